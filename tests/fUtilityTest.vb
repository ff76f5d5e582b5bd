''' <summary>
''' Tests the fUtility form through its buttons. xUnit builds a new instance per test, so each test
''' gets a fresh Util1 database that the constructor creates and Dispose drops after closing the
''' form.
''' </summary>
Public Class fUtilityTest
    Implements IDisposable

    Private mCartella As String = NuovaCartella()
    ''' <summary>
    ''' The catalog name must match the name passed to CreaDb and EliminaDb.
    ''' </summary>
    Private mForm As New fUtility With {.ConnectionString = AMMINISTRATORE & ";Initial Catalog=Util1"}

    Public Sub New()
        CreaDb("Util1", mCartella)
        mForm.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mForm.Dispose()
        EliminaDb("Util1")
    End Sub

    <Fact>
    Public Sub EseguiTesto_SullaConnessione()
        Controllo(Of TextBox)(mForm, "tbScript").Text = "CREATE TABLE dalform (id int)"
        ' An empty message list means the script ran without error.
        Assert.Empty(RispondiMessaggi(Sub() Controllo(Of Button)(mForm, "bTesto").PerformClick()))
        Assert.Contains("dalform", Elenco("SELECT name FROM sys.objects", mForm.ConnectionString))

        Controllo(Of TextBox)(mForm, "tbScript").Text = "SELECT * FROM manca"
        Dim messaggi As List(Of String) = RispondiMessaggi(Sub() Controllo(Of Button)(mForm, "bTesto").PerformClick())
        ' Single also requires that exactly one message was shown.
        Assert.StartsWith("Errore: Invalid object name 'manca'.", messaggi.Single)
    End Sub

    <Fact>
    Public Sub AvviaArresta_SenzaServizioSelezionato()
        ' With no service selected, each button must show only this message.
        For Each p As String In {"bAvvia", "bArresta"}
            Assert.Equal({"Selezionare un servizio"}, RispondiMessaggi(Sub() Controllo(Of Button)(mForm, p).PerformClick()))
        Next
    End Sub
End Class
