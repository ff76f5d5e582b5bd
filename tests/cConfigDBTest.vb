Imports System.Data.SqlClient

Public Class cConfigDBTest

    ''' <summary>
    ''' One cConfigDB on the administrator connection serves the server-level calls of each test, so
    ''' its ExMessage keeps the text of an earlier failure until something overwrites it.
    ''' </summary>
    Private mConf As New cConfigDB With {.ConnectionString = AMMINISTRATORE}
    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own empty temporary folder
    ''' and file checks see only the files that test made.
    ''' </summary>
    Private mCartella As String = NuovaCartella()

    <Fact>
    Public Sub DimensioneDatabase_DaSpDatabases()
        CreaDb("Dim1", mCartella)
        Try
            ' Expected size in KB is the two file lengths in bytes added and then integer-divided
            ' by 1024. For example, 8,388,608 + 8,388,608 bytes give 16,384 KB.
            Dim atteso As Long = (New IO.FileInfo(IO.Path.Combine(mCartella, "Dim1.mdf")).Length + New IO.FileInfo(IO.Path.Combine(mCartella, "Dim1_log.ldf")).Length) \ 1024
            Assert.Equal(atteso, mConf.DimensioneDatabase("Dim1"))
            ' Guards against the equality passing only because both sides are zero.
            Assert.True(atteso > 0)
            ' A database that does not exist gives 0. This is distinct from the -1 of a failed
            ' connection in the next test.
            Assert.Equal(0L, mConf.DimensioneDatabase("NonCe"))
        Finally
            EliminaDb("Dim1")
        End Try
    End Sub

    <Fact>
    Public Sub DimensioneDatabase_ConnessioneFallita()
        ' A login the server does not know, with a short connect timeout so the failure comes back
        ' quickly.
        Dim c As New cConfigDB With {.ConnectionString = "Data Source=.\" & ISTANZA & ";User ID=nessuno;Password=x;Connect Timeout=5"}
        ' A connection failure makes the method return -1 and leave the server's error text in
        ' ExMessage.
        Assert.Equal(-1L, c.DimensioneDatabase("master"))
        Assert.Contains("Login failed for user 'nessuno'", c.ExMessage)
    End Sub

    <Fact>
    Public Sub NomiFile_DelDatabaseDellaConnessione()
        CreaDb("Nomi1", mCartella)
        Try
            ' NomiFile takes no name: it reads the files of the database named by Initial Catalog
            ' and fills FileData and FileLog with the same paths CreaDb built.
            Dim c As New cConfigDB With {.ConnectionString = AMMINISTRATORE & ";Initial Catalog=Nomi1"}
            Assert.True(c.NomiFile())
            Assert.Equal(IO.Path.Combine(mCartella, "Nomi1.mdf"), c.FileData)
            Assert.Equal(IO.Path.Combine(mCartella, "Nomi1_log.ldf"), c.FileLog)
        Finally
            EliminaDb("Nomi1")
        End Try
    End Sub

    <Fact>
    Public Sub EliminaDb_TogliDatabaseEFile()
        CreaDb("Elim1", mCartella)
        ' Dropping must also delete the physical files, which the empty folder check below proves.
        Assert.True(mConf.EliminaDb("Elim1"))
        Assert.DoesNotContain("Elim1", Databases())
        Assert.Empty(IO.Directory.GetFiles(mCartella))
        'Un nome che non c'è non è un errore
        Assert.True(mConf.EliminaDb("Elim1"))
    End Sub

    <Fact>
    Public Sub RinominaDb_NuovoNomeStessiFile()
        CreaDb("Rin1", mCartella)
        Try
            ' Renaming changes only the name: Rin2 still uses Rin1.mdf. Afterwards the database is
            ' in MULTI_USER access, whatever mode the rename used on the way.
            Assert.True(mConf.RinominaDb("Rin1", "Rin2"))
            Assert.Contains("Rin2", Databases())
            Assert.DoesNotContain("Rin1", Databases())
            Dim c As New cConfigDB With {.ConnectionString = AMMINISTRATORE & ";Initial Catalog=Rin2"}
            Assert.True(c.NomiFile())
            Assert.Equal(IO.Path.Combine(mCartella, "Rin1.mdf"), c.FileData)
            Assert.Equal("MULTI_USER", Elenco("SELECT user_access_desc FROM sys.databases WHERE name = @p0", AMMINISTRATORE, "Rin2")(0))

            ' The old name no longer exists, so renaming from it fails and the server message is
            ' kept.
            Assert.False(mConf.RinominaDb("Rin1", "Rin3"))
            Assert.Contains("The database 'Rin1' does not exist", mConf.ExMessage)
        Finally
            EliminaDb("Rin2")
        End Try
    End Sub

    <Fact>
    Public Sub SetSingleUser_SetMultiUser()
        CreaDb("Utenti1", mCartella)
        Try
            ' Each switch is read back from sys.databases, not trusted from the returned flag.
            Assert.True(mConf.SetSingleUser("Utenti1"))
            Assert.Equal("SINGLE_USER", Elenco("SELECT user_access_desc FROM sys.databases WHERE name = @p0", AMMINISTRATORE, "Utenti1")(0))
            Assert.True(mConf.SetMultiUser("Utenti1"))
            Assert.Equal("MULTI_USER", Elenco("SELECT user_access_desc FROM sys.databases WHERE name = @p0", AMMINISTRATORE, "Utenti1")(0))

            Assert.False(mConf.SetSingleUser("NonCe"))
            Assert.Contains("'NonCe'", mConf.ExMessage)
            ' Clearing the message shows that SetMultiUser writes its own error text instead of
            ' the test seeing the one left by SetSingleUser.
            mConf.ExMessage = ""
            Assert.False(mConf.SetMultiUser("NonCe"))
            Assert.Contains("'NonCe'", mConf.ExMessage)
        Finally
            EliminaDb("Utenti1")
        End Try
    End Sub

    <Fact>
    Public Sub ScollegaDb_CollegaDb_TornanoLeTabelle()
        CreaDb("Scol1", mCartella)
        Try
            ' A table is created so that reattaching can be shown to restore the content and not
            ' only the name.
            Esegui("CREATE TABLE prova (id int, nome nvarchar(50))", AMMINISTRATORE & ";Initial Catalog=Scol1")
            ' Detaching removes the database from the server but leaves its data file on disk for
            ' CollegaDb to reuse.
            Assert.True(mConf.ScollegaDb("Scol1"))
            Assert.DoesNotContain("Scol1", Databases())
            Assert.True(IO.File.Exists(IO.Path.Combine(mCartella, "Scol1.mdf")))

            ' CollegaDb takes the name, then the data path, then the log path.
            Assert.True(mConf.CollegaDb("Scol1", IO.Path.Combine(mCartella, "Scol1.mdf"), IO.Path.Combine(mCartella, "Scol1_log.ldf")))
            Assert.Contains("prova", Elenco("SELECT name FROM sys.objects", AMMINISTRATORE & ";Initial Catalog=Scol1"))

            'File mancanti
            Assert.False(mConf.CollegaDb("Scol2", IO.Path.Combine(mCartella, "manca.mdf"), IO.Path.Combine(mCartella, "manca.ldf")))
            ' When the files are missing, attach fails and the message names the absent data file.
            Assert.Contains("manca.mdf", mConf.ExMessage)
        Finally
            EliminaDb("Scol1")
        End Try
    End Sub

    <Fact>
    Public Sub AggiungiLogin_EliminaLogin()
        ' Pooling=false makes each Elenco call a real login. Otherwise a pooled connection from
        ' before the drop could be reused, and the failed-login checks would not reach the server.
        Dim accesso As String = "Data Source=.\" & ISTANZA & ";User ID=operatore;Password=Segreta1;Pooling=false"
        Try
            Assert.True(mConf.AggiungiLogin("master", "operatore", "Segreta1"))
            ' sysadmin lets the new login list sys.databases over its own connection.
            Assert.True(mConf.AggiungiRuolo("operatore", "sysadmin"))
            Assert.Contains("master", Elenco("SELECT name FROM sys.databases", accesso))
            'Stessa login una seconda volta
            Assert.False(mConf.AggiungiLogin("master", "operatore", "Altra"))
            ' A second create of the same login is refused with the server's "already exists"
            ' text.
            Assert.Contains("already exists", mConf.ExMessage)
            'Password sbagliata
            Assert.Throws(Of SqlException)(Sub() Elenco("SELECT name FROM sys.databases", accesso.Replace("Segreta1", "Sbagliata")))
        Finally
            ' Dropping in Finally removes the login even when an assertion fails. Otherwise the
            ' next run's AggiungiLogin would hit "already exists".
            Assert.True(mConf.EliminaLogin("operatore"))
        End Try
        ' Once the login is dropped, the same connection string is refused at login.
        Dim ex As SqlException = Assert.Throws(Of SqlException)(Sub() Elenco("SELECT name FROM sys.databases", accesso))
        Assert.Contains("Login failed for user 'operatore'", ex.Message)
        ' Dropping a login that is gone returns False, unlike EliminaDb, which accepts a missing
        ' database.
        Assert.False(mConf.EliminaLogin("operatore"))
    End Sub

    <Fact>
    Public Sub AggiungiRuolo_SoloRuoliDiServer()
        Assert.True(mConf.AggiungiLogin("master", "ruoli1", "Segreta1"))
        Try
            Assert.True(mConf.AggiungiRuolo("ruoli1", "sysadmin"))
            ' Only fixed server roles are accepted. A database role such as db_owner fails with
            ' the server's message.
            Assert.False(mConf.AggiungiRuolo("ruoli1", "db_owner"))
            Assert.Contains("'db_owner' is not a fixed server role.", mConf.ExMessage)
        Finally
            mConf.EliminaLogin("ruoli1")
        End Try
    End Sub

    <Fact>
    Public Sub CompattaDatabase_NonPiuGrande()
        CreaDb("Comp1", mCartella)
        Try
            Dim dati As String = IO.Path.Combine(mCartella, "Comp1.mdf")
            Dim prima As Long = mConf.DimensioneDatabase("Comp1")
            Using fs As New IO.FileStream(dati, IO.FileMode.Open)
                ' Padding the data file on disk by 52,428,800 bytes adds 51,200 KB to the reported
                ' size. Compacting must then bring the size back to at most the starting value.
                fs.SetLength(fs.Length + 50 * 1024 * 1024)
            End Using
            Assert.True(mConf.DimensioneDatabase("Comp1") > prima)
            Assert.True(mConf.CompattaDatabase("Comp1"))
            Assert.True(mConf.DimensioneDatabase("Comp1") <= prima)
            ' Compacting a missing database fails, with its name in the message.
            Assert.False(mConf.CompattaDatabase("NonCe"))
            Assert.Contains("'NonCe'", mConf.ExMessage)
        Finally
            EliminaDb("Comp1")
        End Try
    End Sub
End Class
