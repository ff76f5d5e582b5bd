''' <summary>
''' Checks that cDbScript runs a script text or a file's content as one batch against its
''' ConnectionString. On failure it returns False and keeps the server or file error in ExMessage. A
''' GO separator makes the whole batch fail, so no statement of it runs. Each test creates its own
''' database in a fresh folder and drops it in Finally.
''' </summary>
Public Class cDbScriptTest

    Private mCartella As String = NuovaCartella()

    <Fact>
    Public Sub EseguiScript_CreaTabella_GoFallisce()
        CreaDb("Script1", mCartella)
        Try
            Dim s As New cDbScript With {.ConnectionString = AMMINISTRATORE & ";Initial Catalog=Script1"}
            Assert.True(s.EseguiScript("CREATE TABLE t1 (id int)" & vbCrLf & "CREATE TABLE t2 (id int)"))
            ' Both CREATE statements ran in a single call, in order.
            Assert.Equal({"t1", "t2"}, Elenco("SELECT name FROM sys.objects", s.ConnectionString))

            'GO non è T-SQL: tutto il batch è rifiutato
            Assert.False(s.EseguiScript("CREATE TABLE t3 (id int)" & vbCrLf & "GO" & vbCrLf & "CREATE TABLE t4 (id int)"))
            Assert.Contains("Incorrect syntax near 'GO'.", s.ExMessage)
            ' Unchanged objects show that t3 was not created either.
            Assert.Equal({"t1", "t2"}, Elenco("SELECT name FROM sys.objects", s.ConnectionString))
        Finally
            EliminaDb("Script1")
        End Try
    End Sub

    <Fact>
    Public Sub EseguiScriptDaFile_LeggeEdEsegue()
        CreaDb("Script2", mCartella)
        Try
            Dim file As String = IO.Path.Combine(mCartella, "script.sql")
            IO.File.WriteAllText(file, "CREATE TABLE dafile (id int)")
            Dim s As New cDbScript With {.ConnectionString = AMMINISTRATORE & ";Initial Catalog=Script2"}
            Assert.True(s.EseguiScriptDaFile(file))
            Assert.Contains("dafile", Elenco("SELECT name FROM sys.objects", s.ConnectionString))
        Finally
            EliminaDb("Script2")
        End Try
    End Sub

    <Fact>
    Public Sub EseguiScriptDaFile_FileMancante()
        Dim s As New cDbScript With {.ConnectionString = AMMINISTRATORE}
        Assert.False(s.EseguiScriptDaFile(IO.Path.Combine(mCartella, "manca.sql")))
        ' A missing file fails before any SQL runs, and the message names the file.
        Assert.Contains("manca.sql", s.ExMessage)
    End Sub
End Class
