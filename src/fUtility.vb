''' <summary>
''' Windows form with buttons to list server instances and services, start or stop a chosen service,
''' and run a script from a file or from a text box. One cConfigDB handles the server and service
''' actions, and one cDbScript runs scripts. Each call returns a Boolean, and on failure the handler
''' shows that helper's ExMessage in a message box. Setting ConnectionString passes the same value
''' to both helpers.
''' </summary>
Public Class fUtility
    Private MyDbConf As New cConfigDB
    Private MyDbScript As New cDbScript
    Private mConnectionString As String
    Public Property ConnectionString() As String
        Get
            Return mConnectionString
        End Get
        Set(ByVal value As String)
            mConnectionString = value
            ' Copies the value into both helpers, so later list, service and script calls use the
            ' connection set here.
            MyDbConf.ConnectionString = mConnectionString
            MyDbScript.ConnectionString = mConnectionString
        End Set
    End Property

    Private Sub fUtility_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

    End Sub

    Private Sub bIstanze_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bIstanze.Click
        If MyDbConf.ListaServer Then
            ' The list is cleared only when ListaServer returns True, so a failed call leaves the
            ' previous entries on screen.
            lbServers.Items.Clear()
            For Each item As String In MyDbConf.StringheDescrizione
                lbServers.Items.Add(item)
            Next
        Else
            MsgBox("Errore: " + MyDbConf.ExMessage)
        End If
    End Sub

    Private Sub bServizi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bServizi.Click
        If MyDbConf.ListaServizi Then
            lbServizi.Items.Clear()
            ' Both list buttons read results from the same StringheDescrizione property, so it is
            ' read right after the matching call.
            For Each item As String In MyDbConf.StringheDescrizione
                lbServizi.Items.Add(item)
            Next
        Else
            MsgBox("Errore: " + MyDbConf.ExMessage)
        End If
    End Sub

    Private Sub bAvvia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bAvvia.Click
        Dim serv As String = lbServizi.Text
        ' The list box Text is the selected item's text, so an empty value means no service is
        ' selected.
        If serv = "" Then MsgBox("Selezionare un servizio") : Return

        If MyDbConf.AvviaServizio(serv) Then
            MsgBox("Servizio Avviato")
        Else
            MsgBox(MyDbConf.ExMessage)
        End If
    End Sub

    Private Sub bArresta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bArresta.Click
        Dim serv As String = lbServizi.Text
        If serv = "" Then MsgBox("Selezionare un servizio") : Return

        If MyDbConf.ArrestaServizio(serv) Then
            MsgBox("Servizio Arrestato")
        Else
            MsgBox(MyDbConf.ExMessage)
        End If
    End Sub

    Private Sub bEsegui_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bEsegui.Click
        Dim rs As DialogResult
        rs = ofdDB.ShowDialog()
        If rs <> DialogResult.OK Then Return
        ' An empty file name stops here, even after OK was pressed.
        If ofdDB.FileName = "" Then Return
        If Not MyDbScript.EseguiScriptDaFile(ofdDB.FileName) Then MsgBox("Errore: " + MyDbScript.ExMessage, MsgBoxStyle.Exclamation)
    End Sub

    Private Sub bTesto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bTesto.Click
        If Not MyDbScript.EseguiScript(tbScript.Text) Then MsgBox("Errore: " + MyDbScript.ExMessage, MsgBoxStyle.Exclamation)
    End Sub
End Class
