Imports System.Linq
Imports System.Reflection

Public Class fDimDataTest
    Implements IDisposable

    Private mCartella As String = NuovaCartella()
    ''' <summary>
    ''' Kept in a field so Dispose can release the form the test opened.
    ''' </summary>
    Private mForm As fDimData

    Public Sub New()
        PulisciCeamtf()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If mForm IsNot Nothing Then mForm.Dispose()
        PulisciCeamtf()
    End Sub

    'Come il programma: New(True), DataSource, MyPath, CaricaDati; poi il form si mostra
    Private Function Apri() As fDimData
        ' Same order as the program: construct, set DataSource and MyPath, load the data, then
        ' show the form.
        mForm = New fDimData(True) With {.DataSource = ISTANZA, .MyPath = mCartella}
        mForm.CaricaDati()
        mForm.Show()
        Return mForm
    End Function

    Private Function Testo(ByVal Nome As String) As String
        ' Find searches nested containers such as group boxes and takes the first match.
        Return Controllo(Of Control)(mForm, Nome).Text
    End Function

    Private Function Archivi() As ListBox
        Return Controllo(Of ListBox)(mForm, "lbArchivi")
    End Function

    Private Function Clic(ByVal Pulsante As String) As List(Of String)
        ' The click runs inside RispondiMessaggi, so each confirmation is answered Yes and the
        ' list holds the texts shown, in order.
        Return RispondiMessaggi(Sub() Controllo(Of Button)(mForm, Pulsante).PerformClick())
    End Function

    'I bit rwx degli "altri" sulla cartella
    Private Function PermessiAltri() As Integer
        ' stat -c %a prints the octal mode, e.g. "770". The last digit is the bits for others, so
        ' "770" gives 0.
        Dim p As New Process With {.StartInfo = New ProcessStartInfo("stat", "-c %a " & mCartella) With {.RedirectStandardOutput = True, .UseShellExecute = False}}
        p.Start()
        Dim modo As String = p.StandardOutput.ReadToEnd.Trim
        p.WaitForExit()
        Return CInt(modo.Substring(modo.Length - 1))
    End Function

    <Fact>
    Public Sub CaricaDati_DimensioniEArchivi()
        CreaConfigurazione(mCartella)
        ' An archive plus a new CEAMTF installed with the archive flag, next to the configuration
        ' database.
        CreaArchivio("CEAMTF_250101120000", mCartella)
        Dim inst As New cInstallDB With {.DataSource = ISTANZA}
        Assert.True(inst.InstallDBDati(True, mCartella, False), inst.ExMessage)
        Apri()
        Dim conf As New cConfigDB With {.ConnectionString = AMMINISTRATORE}
        Dim dimensione As Long = conf.DimensioneDatabase("CEAMTF")
        Assert.Equal(dimensione & "KB", Testo("ldim"))
        Assert.Equal(conf.DimensioneDatabase("CEAMTF_CONFIG") & "KB", Testo("ldimConf"))
        ' A fresh install is at 0% on a lime background. The bar value equals the size in KB.
        Assert.Equal("0%", Testo("lPerc"))
        Assert.Equal(Color.Lime, Controllo(Of Label)(mForm, "lPerc").BackColor)
        Assert.Equal(CInt(dimensione), Controllo(Of ProgressBar)(mForm, "pbDim").Value)
        Assert.Equal({"CEAMTF_250101120000"}, Archivi.Items.Cast(Of String))
        Assert.Equal("Pronto", Testo("lPronto"))
    End Sub

    <Fact>
    Public Sub CaricaDati_ColoriDellaPercentuale()
        CreaDb("CEAMTF", mCartella)
        Apri()
        Dim dati As String = IO.Path.Combine(mCartella, "CEAMTF.mdf")
        Dim log As Long = New IO.FileInfo(IO.Path.Combine(mCartella, "CEAMTF_log.ldf")).Length \ 1024
        ' Each case gives the target total in KB, the shown percent, the colour and the bar value.
        ' The figures fit a 4,000,000 KB limit: 2,900,000 is 72.5%, shown as 73% on yellow.
        ' 3,700,000 is 92.5%, shown as 93% on red. 4,100,000 shows 103% while the bar stops at
        ' 4,000,000.
        For Each caso In {Tuple.Create(2900000L, "73%", Color.Yellow, 2900000), Tuple.Create(3700000L, "93%", Color.Red, 3700000),
                          Tuple.Create(4100000L, "103%", Color.Red, 4000000)}
            Using fs As New IO.FileStream(dati, IO.FileMode.Open)
                ' The data file is sized so that data plus log reach the target. With a log of
                ' 8,192 KB and a target of 2,900,000 KB, the data file becomes 2,891,808 KB.
                fs.SetLength((caso.Item1 - log) * 1024)
            End Using
            ' Loading again on the open form refreshes the labels for the new size.
            mForm.CaricaDati()
            Assert.Equal(caso.Item2, Testo("lPerc"))
            Assert.Equal(caso.Item3, Controllo(Of Label)(mForm, "lPerc").BackColor)
            Assert.Equal(caso.Item4, Controllo(Of ProgressBar)(mForm, "pbDim").Value)
        Next
    End Sub

    <Fact>
    Public Sub CaricaDati_DatabaseMancanti()
        ' With no CEAMTF databases at all, both size labels show the missing-database text and the
        ' list has no archives.
        Apri()
        Assert.Equal("Db non trovato", Testo("ldim"))
        Assert.Equal("Db non trovato", Testo("ldimConf"))
        Assert.Empty(Archivi.Items)
    End Sub

    <Fact>
    Public Sub NuovoElimina_DatabaseNuovo()
        CreaConfigurazione(mCartella)
        CreaDb("CEAMTF", mCartella)
        Esegui("CREATE TABLE vecchia (id int)", AMMINISTRATORE & ";Initial Catalog=CEAMTF")
        Apri()
        ' Exactly one question is asked. After Yes, the old database is replaced by a fresh
        ' install that reuses the plain file names.
        Assert.Equal({"Tutti i dati andranno persi. Continuare?"}, Clic("bNuovoElimina"))
        Dim oggetti As List(Of String) = Elenco("SELECT name FROM sys.objects", AMMINISTRATORE & ";Initial Catalog=CEAMTF")
        Assert.DoesNotContain("vecchia", oggetti)
        Assert.Contains("blocchi", oggetti)
        Assert.Equal(IO.Path.Combine(mCartella, "CEAMTF.mdf"), FileDi("CEAMTF")(0))
        Assert.True(mForm.Modificato)
        ' After the operation, others have no rights on the database folder.
        Assert.Equal(0, PermessiAltri())
    End Sub

    <Fact>
    Public Sub NuovoArchivia_ArchivioENuovoDatabase()
        CreaConfigurazione(mCartella)
        InstallaCeamtf(mCartella)
        Apri()
        Assert.Equal({"Il Database sarà archiviato. Continuare?"}, Clic("bNuovoArchivia"))
        ' Single fails unless exactly one archive is listed. The archive keeps CEAMTF.mdf and the
        ' new database gets the suffixed files.
        Dim archivio As String = Archivi.Items.Cast(Of String).Single
        Assert.Matches("^CEAMTF_\d{12}$", archivio)
        Assert.Equal(IO.Path.Combine(mCartella, "CEAMTF.mdf"), FileDi(archivio)(0))
        Assert.Matches("CEAMTF_\d{12}\.mdf$", FileDi("CEAMTF")(0))
        Assert.True(mForm.Modificato)
        Assert.Equal(0, PermessiAltri())
    End Sub

    <Fact>
    Public Sub NuovoEliminaPoiNuovoArchivia_DatabaseAppenaCreato()
        CreaConfigurazione(mCartella)
        Apri()
        'Senza CEAMTF nessuna domanda: il database si crea
        Assert.Empty(Clic("bNuovoElimina"))
        ' Without an existing CEAMTF, the click creates the database and asks nothing.
        Assert.Contains("CEAMTF", Databases())
        'Ora CEAMTF c'è: si chiede e si archivia
        Assert.Equal({"Il Database sarà archiviato. Continuare?"}, Clic("bNuovoArchivia"))
        Assert.Matches("^CEAMTF_\d{12}$", Archivi.Items.Cast(Of String).Single)
        Assert.Contains("CEAMTF", Databases())
    End Sub

    <Fact>
    Public Sub NuovoElimina_CartellaMancante_NonToccaNulla()
        CreaDb("CEAMTF", mCartella)
        Apri()
        ' The folder is changed after loading, so the failure comes from the click itself.
        mForm.MyPath = IO.Path.Combine(mCartella, "manca")
        Dim messaggi As List(Of String) = Clic("bNuovoElimina")
        ' The confirmation is followed by a second, non-empty error message. The database stays
        ' and Modificato remains False.
        Assert.Equal(2, messaggi.Count)
        Assert.NotEqual("", messaggi(1))
        Assert.Contains("CEAMTF", Databases())
        Assert.False(mForm.Modificato)
    End Sub

    <Fact>
    Public Sub EliminaArchivio_SoloIlSelezionato()
        CreaConfigurazione(mCartella)
        CreaArchivio("CEAMTF_250101120000", mCartella)
        InstallaCeamtf(mCartella)
        Apri()
        'Nulla selezionato: nessuna domanda, nulla cambia
        Assert.Empty(Clic("bEliminaArchivio"))
        ' With no selection nothing is dropped.
        Assert.Contains("CEAMTF_250101120000", Databases())

        ' Selecting the only archive enables the deletion, which asks once and then empties the
        ' list.
        Archivi.SelectedIndex = 0
        Assert.Equal({"Tutti i dati andranno persi. Continuare?"}, Clic("bEliminaArchivio"))
        Assert.DoesNotContain("CEAMTF_250101120000", Databases())
        Assert.Empty(Archivi.Items)
        Assert.True(mForm.Modificato)
    End Sub

    <Fact>
    Public Sub Ok_UserActiveEChiude()
        Apri()
        Dim attivo As Boolean = False
        ' Pressing OK raises UserActive and hides the form. Nothing changed, so Modificato stays
        ' False.
        AddHandler mForm.UserActive, Sub() attivo = True
        Clic("bOk")
        Assert.True(attivo)
        Assert.False(mForm.Visible)
        Assert.False(mForm.Modificato)
    End Sub

    <Fact>
    Public Sub UpdateLanguage_TestiDallaSezione()
        ' Neither loaded nor shown, so the texts read next are the ones the constructor set.
        mForm = New fDimData(True) With {.DataSource = ISTANZA, .MyPath = mCartella}
        ' ToolTip1 is a non-public instance property, so it is read through reflection.
        Dim suggerimenti As ToolTip = CType(GetType(fDimData).GetProperty("ToolTip1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(mForm), ToolTip)
        Dim prima As String() = {mForm.Text, Testo("gbDati"), Testo("label1"), suggerimenti.GetToolTip(Controllo(Of Button)(mForm, "bNuovoElimina"))}

        'Senza la sezione fDimData restano i testi di prima
        mForm.UpdateLanguage(Lingua("[altro]" & vbLf & "Title=Altro"))
        ' A language file without an [fDimData] section leaves every text and tooltip unchanged.
        Assert.Equal(prima, {mForm.Text, Testo("gbDati"), Testo("label1"), suggerimenti.GetToolTip(Controllo(Of Button)(mForm, "bNuovoElimina"))})

        mForm.UpdateLanguage(Lingua("[fDimData]" & vbLf & "Title=Database Configuration" & vbLf & "gbDati=Data" & vbLf & "gbConf=Configuration" & vbLf &
                                    "label1=Size:" & vbLf & "gbArchivi=Archives" & vbLf & "bEliminaArchivio=Delete archive" & vbLf &
                                    "bNuovoElimina=New, delete the old one" & vbLf & "bNuovoArchivia=New, archive the old one" & vbLf & "NoDb=Db not found"))
        Assert.Equal("Database Configuration", mForm.Text)
        ' The single label1 key sets both label1 and Label4.
        Assert.Equal({"Data", "Configuration", "Size:", "Size:", "Archives", "Delete archive"},
                     {Testo("gbDati"), Testo("gbConf"), Testo("label1"), Testo("Label4"), Testo("gbArchivi"), Testo("bEliminaArchivio")})
        Assert.Equal("New, delete the old one", suggerimenti.GetToolTip(Controllo(Of Button)(mForm, "bNuovoElimina")))
        Assert.Equal("New, archive the old one", suggerimenti.GetToolTip(Controllo(Of Button)(mForm, "bNuovoArchivia")))
        mForm.CaricaDati()
        ' NoDb replaces the missing-database text that CaricaDati writes, and no CEAMTF exists
        ' here.
        Assert.Equal("Db not found", Testo("ldim"))
    End Sub
End Class
