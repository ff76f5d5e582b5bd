Imports System.Linq
Imports System.Threading

Public Class cInstallDBTest
    Implements IDisposable

    Private mCartella As String = NuovaCartella()
    Private mInst As New cInstallDB With {.DataSource = ISTANZA}

    ''' <summary>
    ''' xUnit calls the constructor before each test and Dispose after it. Both drop every database
    ''' whose upper-cased name starts with CEAMTF, so each test starts and ends without the data
    ''' database, its archives or the configuration.
    ''' </summary>
    Public Sub New()
        PulisciCeamtf()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        PulisciCeamtf()
    End Sub

    <Fact>
    Public Sub InstallDBDati_DatabaseCompleto()
        ' With True as the third argument the installation shows the fBar form. The UpdateLanguage
        ' test watches it while it runs.
        Assert.True(mInst.InstallDBDati(False, mCartella, True), mInst.ExMessage)
        ' With no old file in the way, the files take the plain names in the given folder.
        Assert.Equal({IO.Path.Combine(mCartella, "CEAMTF.mdf"), IO.Path.Combine(mCartella, "CEAMTF_log.ldf")}, FileDi("CEAMTF"))
        Dim oggetti As List(Of String) = Elenco("SELECT name FROM sys.objects", AMMINISTRATORE & ";Initial Catalog=CEAMTF")
        For Each o As String In {"blocchi", "misure", "get_blocco", "get_tempo", "insert_blocco", "insert_misure", "update_blocco"}
            Assert.Contains(o, oggetti)
        Next
        'dbuser legge blocchi come fa fDimData.ProvaCollegamento
        Assert.Empty(Elenco("select * from blocchi where TempoInizio > @p0",
                            "Data Source=.\" & ISTANZA & ";Initial Catalog=CEAMTF;User ID=dbuser;Password=<password>", Now.ToString("yyyy-MM-dd HH:mm:ss")))
        'La barra è chiusa alla fine
        Assert.Empty(Application.OpenForms.OfType(Of fBar))
    End Sub

    <Fact>
    Public Sub InstallDBDati_ArchivioENomiOccupati()
        CreaArchivio("CEAMTF_250101120000", mCartella)
        ' The archive made by CreaArchivio still owns CEAMTF.mdf, because renaming keeps the
        ' files. The new install therefore gets file names with a 12-digit suffix, while the
        ' archive keeps the plain ones.
        Assert.True(mInst.InstallDBDati(True, mCartella, False), mInst.ExMessage)
        Assert.Matches("CEAMTF_\d{12}\.mdf$", FileDi("CEAMTF")(0))
        Assert.Matches("CEAMTF_\d{12}_log\.ldf$", FileDi("CEAMTF")(1))
        Assert.Equal(IO.Path.Combine(mCartella, "CEAMTF.mdf"), FileDi("CEAMTF_250101120000")(0))

        'Senza Archivio, ma con CEAMTF.mdf ancora dell'archivio: di nuovo nomi con la data
        EliminaDb("CEAMTF")
        ' Without the archive flag the plain file is still taken by the archive, so the suffixed
        ' names appear again.
        Assert.True(mInst.InstallDBDati(False, mCartella, False), mInst.ExMessage)
        Assert.Matches("CEAMTF_\d{12}\.mdf$", FileDi("CEAMTF")(0))
    End Sub

    <Fact>
    Public Sub InstallDBDati_PrimoPassoFallito()
        Assert.True(mInst.InstallDBDati(False, mCartella, False), mInst.ExMessage)
        ' CEAMTF already exists, so the first step fails with the server's message. The progress
        ' form must still be closed afterwards.
        Assert.False(mInst.InstallDBDati(True, mCartella, True))
        Assert.Contains("Database 'CEAMTF' already exists", mInst.ExMessage)
        Assert.Empty(Application.OpenForms.OfType(Of fBar))
    End Sub

    <Fact>
    Public Sub SerHistDB_SoloArchivi()
        ' Of the six names, only two are CEAMTF_ followed by exactly 12 digits. The data database,
        ' the configuration, the 10-digit name and the text suffix are excluded.
        For Each n As String In {"CEAMTF", "CEAMTF_CONFIG", "CEAMTF_260101120000", "CEAMTF_250101120000", "CEAMTF_2501011200", "CEAMTF_VECCHIO"}
            CreaDb(n, mCartella)
        Next
        Assert.True(mInst.SerHistDB(), mInst.ExMessage)
        ' Sequence equality also checks the order: ascending, although the archives were created
        ' newest first.
        Assert.Equal({"CEAMTF_250101120000", "CEAMTF_260101120000"}, mInst.HistoricalDb)
    End Sub

    <Fact>
    Public Sub UpdateLanguage_TestiDellaBarra()
        ' The [cInstallDB] section supplies the text shown on the bar for each installation step.
        mInst.UpdateLanguage(Lingua("[cInstallDB]" & vbLf & "CreaDb=Database" & vbLf & "CreaLogin=Login" & vbLf &
                                    "CreaUtente=Utente" & vbLf & "CreaTabelle=Tabelle" & vbLf & "CreaProcedure=Procedure"))
        'La barra vive sul filo del test: un secondo filo ne legge il testo mentre l'installazione va
        Dim visti As New HashSet(Of String)
        Dim fatto As Boolean = False
        Dim osservatore As New Thread(Sub()
                                          While Not fatto
                                              Try
                                                  ' ToList copies OpenForms while the test thread may
                                                  ' be opening or closing the bar. The catch skips a
                                                  ' pass when the collection changes during the copy,
                                                  ' and the loop simply tries again.
                                                  For Each b As fBar In Application.OpenForms.OfType(Of fBar).ToList
                                                      SyncLock visti
                                                          visti.Add(b.LabelAv)
                                                      End SyncLock
                                                  Next
                                              Catch ex As InvalidOperationException
                                              End Try
                                          End While
                                      End Sub)
        osservatore.Start()
        Assert.True(mInst.InstallDBDati(False, mCartella, True), mInst.ExMessage)
        fatto = True
        osservatore.Join()
        ' The label can be empty between steps, and that value says nothing about the translation.
        visti.Remove("")
        Assert.NotEmpty(visti)
        ' Every non-empty text seen must be one of the translated step names or Label1.
        Assert.Subset(New HashSet(Of String) From {"Database", "Login", "Utente", "Tabelle", "Procedure", "Label1"}, visti)
    End Sub
End Class
