' Shows how large the data database (CEAMTF) and the configuration database (CEAMTF_CONFIG) are on
' the local SQL Server instance named by DataSource, lists the archive databases, and lets the
' user recreate, archive or drop databases. The caller sets DataSource and MyPath, then calls
' CaricaDati, which also fills the archive list through RefreshList. Each change follows the same
' order: confirm, grant full rights on MyPath, change the database, revoke the rights, poll the
' databases with ProvaCollegamento, and reload. Modificato tells the caller whether any database
' was dropped, renamed or created while the form was open.
Imports ClassiBase

Public Class fDimData
    Implements ClassiBase.ILanguage

    ''' <summary>
    ''' Helper for size queries, drops and renames; its ConnectionString is reset before each use
    ''' because NuovoArchivia points it at master.
    ''' </summary>
    Private mConfDb As New cConfigDB
    ''' <summary>
    ''' Helper that lists archive databases and installs a new data database; its DataSource is
    ''' copied from mDataSource before each call.
    ''' </summary>
    Private mInstDb As New cInstallDB

    ''' <summary>
    ''' Set to True once a drop or rename succeeds, and stays True even if the reinstall that
    ''' follows fails.
    ''' </summary>
    Private mModificato As Boolean = False

    Private mDataSource As String 'proprietà
    Private mMyPath As String 'proprietà

    Private mConnectionString As String
    Private mPulsanti As String

    ''' <summary>
    ''' Set by CaricaDati: True when it finds the data database, False when it does not.
    ''' </summary>
    Private mExDati As Boolean = True

    Public Property DataSource() As String
        Get
            Return mDataSource
        End Get
        Set(ByVal value As String)
            mDataSource = value
        End Set
    End Property

    Public Property MyPath() As String
        Get
            Return mMyPath
        End Get
        Set(ByVal value As String)
            mMyPath = value
        End Set
    End Property

    ''' <summary>
    ''' Read by the caller after the form closes to decide whether to reload anything that depends
    ''' on the databases.
    ''' </summary>
    Public ReadOnly Property Modificato() As Boolean
        Get
            Return mModificato
        End Get
    End Property

#Region " Lingua "

    ''' <summary>
    ''' Default texts, overwritten by UpdateLanguage when the language file has a matching entry.
    ''' </summary>
    Private mNoDb As String = "Db non trovato"
    Private mErrLettConf As String = "Errore nella lettura della dimensione del database configurazione. "
    Private mErrLettDati As String = "Errore nella lettura della dimensione del database dati. "
    Private mErrLettArch As String = "Errore nella lettura degli archivi dati. "
    Private mDatiPersi As String = "Tutti i dati andranno persi. Continuare?"
    Private mArchiviaDb As String = "Il Database sarà archiviato. Continuare?"
    Private mPronto As String = "Pronto"
    Private mOpInCor As String = "Operazione in corso..."
    Private mCaricamento As String = "Caricamento..."

#End Region

    ''' <summary>
    ''' Fills the size labels and bars for both databases, then the archive list, and sets mExDati,
    ''' which decides whether the action buttons ask for confirmation.
    ''' </summary>
    Public Sub CaricaDati()
        lPronto.Text = mCaricamento
        Me.Update()

        ' Uses Windows authentication against the named instance on this machine.
        mConfDb.ConnectionString = "Data Source=.\" & mDataSource & ";Integrated Security=True"

        ' A positive result is the size in KB, 0 means the database was not found, and any other
        ' value is a read error whose text is in ExMessage.
        Dim i As Long = mConfDb.DimensioneDatabase("CEAMTF")
        Dim perc As Int32 = 0
        ' On a read error mExDati keeps its previous value.
        If i > 0 Then
            mExDati = True
            ldim.Text = i.ToString & "KB"
            ' The percentage and bar are shown only for the instance named sqlexpress, measured
            ' against a fixed 4,000,000 KB ceiling. Other instances show just the size.
            If mDataSource.ToLower = "sqlexpress" Then
                ' For example, i = 3,000,000 gives 75, which is not below 70 but is below 90, so
                ' the label turns yellow. i = 1,000,000 gives 25, so it turns lime.
                perc = FormatNumber(i / (4000 * 1000) * 100, 0)
                lPerc.Text = perc.ToString & "%"
                If perc < 70 Then
                    lPerc.BackColor = Color.Lime
                ElseIf perc < 90 Then
                    lPerc.BackColor = Color.Yellow
                Else
                    lPerc.BackColor = Color.Red
                End If
                pbDim.Minimum = 0
                pbDim.Maximum = 4000 * 1000
                ' Clamped because a Value above Maximum would make the ProgressBar throw. Sizes
                ' over the ceiling show a full bar while the label still shows the real
                ' percentage.
                If i <= 4000 * 1000 Then
                    pbDim.Value = i
                Else
                    pbDim.Value = 4000 * 1000
                End If
            End If
        Else
            If i = 0 Then
                ldim.Text = mNoDb
                mExDati = False
            Else
                MsgBox(mErrLettDati & mConfDb.ExMessage, MsgBoxStyle.Critical, "Configurazione Database")
            End If
        End If

        ' Same steps for the configuration database, except that mExDati is left unchanged and the
        ' error box uses the form title.
        i = mConfDb.DimensioneDatabase("CEAMTF_CONFIG")
        If i > 0 Then
            ldimConf.Text = i.ToString & "KB"
            If mDataSource.ToLower = "sqlexpress" Then
                perc = FormatNumber(i / (4000 * 1000) * 100, 0)
                lPercConf.Text = perc.ToString & "%"
                If perc < 70 Then
                    lPercConf.BackColor = Color.Lime
                ElseIf perc < 90 Then
                    lPercConf.BackColor = Color.Yellow
                Else
                    lPercConf.BackColor = Color.Red
                End If
                pbDimConf.Minimum = 0
                pbDimConf.Maximum = 4000 * 1000
                If i <= 4000 * 1000 Then
                    pbDimConf.Value = i
                Else
                    pbDimConf.Value = 4000 * 1000
                End If
            End If
        Else
            If i = 0 Then
                ldimConf.Text = mNoDb
            Else
                MsgBox(mErrLettConf & mConfDb.ExMessage, MsgBoxStyle.Critical, Me.Text)
            End If
        End If

        ' Runs even when either size read failed, so the archive list is always reloaded.
        RefreshList()
        lPronto.Text = mPronto
    End Sub

    ''' <summary>
    ''' UserActive is raised first in every button handler, so the owner learns of activity before
    ''' the form closes or any work begins.
    ''' </summary>
    Private Sub bOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bOk.Click
        RaiseEvent UserActive()
        Me.Close()
    End Sub

    ''' <summary>
    ''' On failure the list keeps its previous items, which ProvaCollegamento will still poll.
    ''' </summary>
    Private Sub RefreshList()
        mInstDb.DataSource = mDataSource
        If mInstDb.SerHistDB() Then
            lbArchivi.Items.Clear()
            For Each s As String In mInstDb.HistoricalDb
                lbArchivi.Items.Add(s)
            Next
        Else
            MsgBox(mErrLettArch & mInstDb.ExMessage, MsgBoxStyle.Critical, Me.Text)
        End If
    End Sub

    ''' <summary>
    ''' Drops the data database and installs a new one in its place.
    ''' </summary>
    Private Sub bNuovoElimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bNuovoElimina.Click
        RaiseEvent UserActive()
        ' With no data database there is nothing to lose, so the confirmation is skipped.
        If mExDati Then
            If MsgBox(mDatiPersi, MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, "Ralravik Telecontrollo") <> MsgBoxResult.Yes Then Exit Sub
        End If

        lPronto.Text = mOpInCor
        Me.Refresh()

        ' If the grant fails, nothing is touched and the handler returns without revoking
        ' anything.
        If GlobalFunctions.AddDirectorySecurity(mMyPath, "Everyone", _
                        Security.AccessControl.FileSystemRights.FullControl, _
                        Security.AccessControl.AccessControlType.Allow) = False Then
            MsgBox(GlobalFunctions.gExMessage, MsgBoxStyle.Critical, Me.Text)
            lPronto.Text = mPronto
            Exit Sub
        End If

        ' Reset here because a previous archive run may have left the connection string pointing
        ' at master.
        mConfDb.ConnectionString = "Data Source=.\" & mDataSource & ";Integrated Security=True"
        If mConfDb.EliminaDb("CEAMTF") Then
            mModificato = True
            mInstDb.DataSource = mDataSource
            ' Differs from the archive path only in the first argument (False here, True in
            ' NuovoArchivia).
            If mInstDb.InstallDBDati(False, mMyPath, True) = False Then
                MsgBox(mInstDb.ExMessage, MsgBoxStyle.Critical, Me.Text)
            End If
        Else
            MsgBox(mConfDb.ExMessage, MsgBoxStyle.Critical, Me.Text)
        End If

        ' Runs whether or not the drop or install succeeded, so the rights granted above are
        ' always revoked after the grant succeeds.
        If GlobalFunctions.RemoveDirectorySecurity(mMyPath, "Everyone", _
                        Security.AccessControl.FileSystemRights.FullControl, _
                        Security.AccessControl.AccessControlType.Allow) = False Then
            MsgBox(GlobalFunctions.gExMessage, MsgBoxStyle.Critical, Me.Text)
        End If

        ' Waits for the databases to accept queries before CaricaDati reads their sizes again.
        ProvaCollegamento()

        CaricaDati()
        lPronto.Text = mPronto
    End Sub

    ''' <summary>
    ''' Keeps the current data database as a timestamped archive and installs a new one; it has the
    ''' same grant, revoke, poll and reload steps as bNuovoElimina_Click.
    ''' </summary>
    Private Sub bNuovoArchivia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bNuovoArchivia.Click
        RaiseEvent UserActive()
        If mExDati Then
            If MsgBox(mArchiviaDb, MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, "Ralravik Telecontrollo") <> MsgBoxResult.Yes Then Exit Sub
        End If

        lPronto.Text = mOpInCor
        Me.Refresh()

        If GlobalFunctions.AddDirectorySecurity(mMyPath, "Everyone", _
                        Security.AccessControl.FileSystemRights.FullControl, _
                        Security.AccessControl.AccessControlType.Allow) = False Then
            MsgBox(GlobalFunctions.gExMessage, MsgBoxStyle.Critical, Me.Text)
            lPronto.Text = mPronto
            Exit Sub
        End If

        NuovoArchivia()

        If GlobalFunctions.RemoveDirectorySecurity(mMyPath, "Everyone", _
                        Security.AccessControl.FileSystemRights.FullControl, _
                        Security.AccessControl.AccessControlType.Allow) = False Then
            MsgBox(GlobalFunctions.gExMessage, MsgBoxStyle.Critical, Me.Text)
        End If

        ProvaCollegamento()

        CaricaDati()
        lPronto.Text = mPronto
    End Sub

    ''' <summary>
    ''' Shows its own error messages and always returns to the caller, which then revokes the
    ''' rights.
    ''' </summary>
    Private Sub NuovoArchivia()
        ' mExDati comes from the last CaricaDati, so it reflects the state when the form was last
        ' loaded.
        If mExDati Then
            ' Connects to master because a database cannot be renamed while connected to itself.
            mConfDb.ConnectionString = "Data Source=.\" & mDataSource & ";Initial Catalog=master;Integrated Security=true"
            ' The yyMMddHHmmss stamp adds twelve digits, so archives sort by creation time and two
            ' archives made within the same second would get the same name.
            If mConfDb.RinominaDb("CEAMTF", "CEAMTF_" & Now.ToString("yyMMddHHmmss")) Then
                mModificato = True
                mInstDb.DataSource = mDataSource
                If mInstDb.InstallDBDati(True, mMyPath, True) = False Then
                    MsgBox(mInstDb.ExMessage, MsgBoxStyle.Critical, Me.Text)
                End If
            Else
                MsgBox(mConfDb.ExMessage, MsgBoxStyle.Critical, Me.Text)
                Exit Sub
            End If
        Else
            ' With no existing data database there is nothing to rename, so only the install runs.
            mInstDb.DataSource = mDataSource
            If mInstDb.InstallDBDati(True, mMyPath, True) Then
                mModificato = True
            Else
                MsgBox(mInstDb.ExMessage, MsgBoxStyle.Critical, Me.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Drops the archive selected in the list; unlike the other actions it refreshes the list
    ''' itself and does not reload the sizes.
    ''' </summary>
    Private Sub bEliminaArchivio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bEliminaArchivio.Click
        RaiseEvent UserActive()
        ' Without a selection SelectedItem would be Nothing, so the handler returns before asking
        ' anything.
        If lbArchivi.SelectedIndex < 0 Then Exit Sub

        If MsgBox(mDatiPersi, MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, "Ralravik Telecontrollo") <> MsgBoxResult.Yes Then Exit Sub

        lPronto.Text = mOpInCor
        Me.Refresh()

        If GlobalFunctions.AddDirectorySecurity(mMyPath, "Everyone", _
                        Security.AccessControl.FileSystemRights.FullControl, _
                        Security.AccessControl.AccessControlType.Allow) = False Then
            MsgBox(GlobalFunctions.gExMessage, MsgBoxStyle.Critical, Me.Text)
            lPronto.Text = mPronto
            Exit Sub
        End If

        mConfDb.ConnectionString = "Data Source=.\" & mDataSource & ";Integrated Security=True"

        If mConfDb.EliminaDb(lbArchivi.SelectedItem.ToString) Then
            mModificato = True
            ' Refreshed before polling so that the dropped archive is no longer in lbArchivi when
            ' ProvaCollegamento goes through it.
            RefreshList()
            ProvaCollegamento()
        Else
            MsgBox(mConfDb.ExMessage, MsgBoxStyle.Critical, Me.Text)
        End If

        If GlobalFunctions.RemoveDirectorySecurity(mMyPath, "Everyone", _
                        Security.AccessControl.FileSystemRights.FullControl, _
                        Security.AccessControl.AccessControlType.Allow) = False Then
            MsgBox(GlobalFunctions.gExMessage, MsgBoxStyle.Critical, Me.Text)
        End If

        lPronto.Text = mPronto
    End Sub

    ''' <summary>
    ''' For each database, retries a simple query until it succeeds or 5 seconds have passed since
    ''' that database's attempt began; then it shows the last error and moves to the next database.
    ''' It uses a SQL login rather than Windows authentication.
    ''' </summary>
    Private Sub ProvaCollegamento()
        Dim tempo As Date = Now
        Dim cdbs As New cDbScript
        cdbs.ConnectionString = "Data Source=.\" & mDataSource & ";Initial Catalog=CEAMTF;User ID=dbuser;Password=<password>"
        'Tenta finchè non riuscirà a connettersi: ovvero finchè non ritornerà True
        Do Until cdbs.EseguiScript("select * from blocchi where TempoInizio>'" & Now.ToString("yyyy-dd-MM HH:mm:ss").Replace(".", ":") & "'")
            'Verifica il tempo
            If tempo.AddSeconds(5) < Now Then
                MsgBox(cdbs.ExMessage, MsgBoxStyle.Critical, Me.Text)
                Exit Do
            End If
        Loop

        'Stessa procedura per il database di configurazione
        tempo = Now
        ' The deadline restarts for each database, so the total wait can reach 5 seconds times (2
        ' + number of archives).
        cdbs.ConnectionString = "Data Source=.\" & mDataSource & ";Initial Catalog=CEAMTF_CONFIG;User ID=dbuser;Password=<password>"
        Do Until cdbs.EseguiScript("select * from confcanali")
            If tempo.AddSeconds(5) < Now Then
                MsgBox(cdbs.ExMessage, MsgBoxStyle.Critical, Me.Text)
                Exit Do
            End If
        Loop

        'Ora aspetta fino a che non riesce a connettersi a tutti i databases
        For Each s As String In lbArchivi.Items
            ' The archives polled are whatever lbArchivi holds when the method is called.
            tempo = Now
            cdbs.ConnectionString = "Data Source=.\" & mDataSource & ";Initial Catalog=" & s & ";User ID=dbuser;Password=<password>"
            Do Until cdbs.EseguiScript("select * from blocchi where TempoInizio>'" & Now.ToString("yyyy-dd-MM HH:mm:ss").Replace(".", ":") & "'")
                If tempo.AddSeconds(5) < Now Then
                    MsgBox(cdbs.ExMessage, MsgBoxStyle.Critical, Me.Text)
                    Exit Do
                End If
            Loop
        Next
    End Sub

    ''' <summary>
    ''' With iPulsanti False the form only displays sizes. The three action buttons are disabled,
    ''' and OK still closes the form.
    ''' </summary>
    Public Sub New(ByVal iPulsanti As Boolean)
        InitializeComponent()

        bNuovoElimina.Enabled = iPulsanti
        bNuovoArchivia.Enabled = iPulsanti
        bEliminaArchivio.Enabled = iPulsanti
    End Sub

    ''' <summary>
    ''' Passes the language to both database helpers first, so their messages are translated even
    ''' when this form has no section of its own.
    ''' </summary>
    Public Sub UpdateLanguage(ByVal Lang As ClassiBase.cLanguage) Implements ClassiBase.ILanguage.UpdateLanguage
        mConfDb.UpdateLanguage(Lang)
        mInstDb.UpdateLanguage(Lang)
        ' Without a section, every text keeps its current value.
        If Lang.SetSection("fDimData") = False Then Return

        mNoDb = Lang.CercaVoce("NoDb", mNoDb)
        mErrLettConf = Lang.CercaVoce("ErrLettConf", mErrLettConf)
        mErrLettDati = Lang.CercaVoce("ErrLettDati", mErrLettDati)
        mErrLettArch = Lang.CercaVoce("mErrLettArch", mErrLettArch)
        mDatiPersi = Lang.CercaVoce("DatiPersi", mDatiPersi)
        mArchiviaDb = Lang.CercaVoce("ArchiviaDb", mArchiviaDb)
        mPronto = Lang.CercaVoce("Pronto", mPronto)
        mOpInCor = Lang.CercaVoce("OpInCor", mOpInCor)
        mCaricamento = Lang.CercaVoce("Caricamento", mCaricamento)

        'Controlli del Form
        Me.Text = Lang.CercaVoce("Title", Me.Text)
        gbDati.Text = Lang.CercaVoce("gbDati", gbDati.Text)
        gbConf.Text = Lang.CercaVoce("gbConf", gbConf.Text)
        label1.Text = Lang.CercaVoce("label1", label1.Text)
        ' Both labels always show the same text, taken from the "label1" entry.
        Label4.Text = label1.Text

        Dim s As String
        ' Each tooltip's current text is passed as the default, so a missing entry leaves it
        ' unchanged.
        s = ToolTip1.GetToolTip(bNuovoElimina)
        s = Lang.CercaVoce("bNuovoElimina", s)
        ToolTip1.SetToolTip(bNuovoElimina, s)
        s = ToolTip1.GetToolTip(bNuovoArchivia)
        s = Lang.CercaVoce("bNuovoArchivia", s)
        ToolTip1.SetToolTip(bNuovoArchivia, s)
        gbArchivi.Text = Lang.CercaVoce("gbArchivi", gbArchivi.Text)
        bEliminaArchivio.Text = Lang.CercaVoce("bEliminaArchivio", bEliminaArchivio.Text)
    End Sub

#Region "Evento: UserActive"

    ''' <summary>
    ''' Raised with no arguments at the start of each button click; handlers must not expect the
    ''' form to be open when it fires from OK.
    ''' </summary>
    Public Event UserActive()

#End Region

End Class
