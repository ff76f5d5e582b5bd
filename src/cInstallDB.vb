Imports ClassiBase

Imports System.Data.SqlClient

''' <summary>
''' Installa il database dati CEAMTF sull'istanza locale DataSource e cerca i suoi archivi.
''' </summary>
Public Class cInstallDB : Implements ILanguage

    Private mCreaDb As String = "Creazione database dati..."
    Private mCreaLogin As String = "Creazione login..."
    Private mCreaUtente As String = "Creazione utente..."
    Private mCreaTabelle As String = "Creazione tabelle..."
    Private mCreaProcedure As String = "Creazione procedure..."

    Private mDataSource As String
    ''' <summary>
    ''' Overwritten by each caught exception and never cleared on success, so it is meaningful only
    ''' after a call returned False.
    ''' </summary>
    Private mExMessage As String

    'Archivi trovati da SerHistDB
    Private mHistoricalDb As New List(Of String)

    'Nome dell'istanza, per esempio "SQLEXPRESS"
    Public Property DataSource() As String
        Get
            Return mDataSource
        End Get
        Set(ByVal Value As String)
            mDataSource = Value
        End Set
    End Property

    'Messaggio dell'ultima eccezione catturata
    Public ReadOnly Property ExMessage() As String
        Get
            Return mExMessage
        End Get
    End Property

    Public ReadOnly Property HistoricalDb() As List(Of String)
        Get
            Return mHistoricalDb
        End Get
    End Property

    'Cerca gli archivi del database dati: CEAMTF_ seguito dai 12 caratteri della data
    '(yyMMddHHmmss) che gli dà fDimData quando lo archivia
    Public Function SerHistDB() As Boolean
        Dim ExitValue As Boolean = True
        Dim cn As New SqlConnection("Data Source=.\" & mDataSource & ";Integrated Security=True")
        Try
            cn.Open()
            Dim dr As SqlDataReader = New SqlCommand("SELECT name FROM sys.databases", cn).ExecuteReader()
            mHistoricalDb.Clear()
            While dr.Read()
                If dr.GetString(0).ToUpper Like "CEAMTF_############" Then mHistoricalDb.Add(dr.GetString(0))
            End While
            dr.Close()
            mHistoricalDb.Sort(StringComparer.OrdinalIgnoreCase)
        Catch ex As Exception
            mExMessage = ex.Message
            ExitValue = False
        Finally
            cn.Dispose()
        End Try

        Return ExitValue
    End Function

    'Crea il database dati CEAMTF con i file in Percorso, la login e l'utente dbuser, le tabelle
    'e le procedure. I file non prendono mai il nome di un file già presente: con Archivio, o se
    'CEAMTF.mdf o CEAMTF_log.ldf ci sono già, il nome porta la data yyMMddHHmmss.
    'Il primo passo che fallisce termina l'installazione.
    Public Function InstallDBDati(ByVal Archivio As Boolean, _
                                  ByVal Percorso As String, _
                                  ByVal MostraBarra As Boolean) As Boolean
        Dim ExitValue As Boolean = True
        Dim Barra As fBar = Nothing
        ' Each script is a batch of its own: CREATE PROCEDURE must stand alone in its batch, and
        ' every create follows the drop of the same procedure.
        Dim Procedure() As String = {My.Resources.Ceamtf_sp_drop_get_blocco, My.Resources.Ceamtf_sp_get_blocco, _
                                     My.Resources.Ceamtf_sp_drop_get_tempo, My.Resources.Ceamtf_sp_get_tempo, _
                                     My.Resources.Ceamtf_sp_drop_insert_blocco, My.Resources.Ceamtf_sp_insert_blocco, _
                                     My.Resources.Ceamtf_sp_drop_insert_misure, My.Resources.Ceamtf_sp_insert_misure, _
                                     My.Resources.Ceamtf_sp_drop_update_blocco, My.Resources.Ceamtf_sp_update_blocco}

        Dim FileDati As String = IO.Path.Combine(Percorso, "CEAMTF.mdf")
        Dim FileLog As String = IO.Path.Combine(Percorso, "CEAMTF_log.ldf")
        If Archivio OrElse IO.File.Exists(FileDati) OrElse IO.File.Exists(FileLog) Then
            Dim Tempo As String = Now.ToString("yyMMddHHmmss")
            FileDati = IO.Path.Combine(Percorso, "CEAMTF_" & Tempo & ".mdf")
            FileLog = IO.Path.Combine(Percorso, "CEAMTF_" & Tempo & "_log.ldf")
        End If

        Dim cn As New SqlConnection("Data Source=.\" & mDataSource & ";Integrated Security=True")
        Try
            If MostraBarra Then
                Barra = New fBar
                Barra.ProgressMin = 0
                Barra.ProgressMax = 5 + Procedure.Length
                Barra.Show()
            End If
            cn.Open()

            Avanza(Barra, mCreaDb)
            ' CREATE DATABASE takes no variables: the script builds its statement from the two
            ' parameters with QUOTENAME.
            Dim sc As New SqlCommand(My.Resources.Ceamtf_createdb, cn)
            sc.Parameters.Add("@FileDati", SqlDbType.NVarChar, 260).Value = FileDati
            sc.Parameters.Add("@FileLog", SqlDbType.NVarChar, 260).Value = FileLog
            sc.ExecuteNonQuery()

            Avanza(Barra, mCreaLogin)
            Esegui(cn, My.Resources.createuser)

            cn.ChangeDatabase("CEAMTF")
            Avanza(Barra, mCreaUtente)
            Esegui(cn, My.Resources.Ceamtf_createuser)

            Avanza(Barra, mCreaTabelle)
            Esegui(cn, My.Resources.Ceamtf_tab_blocchi)
            Avanza(Barra, mCreaTabelle)
            Esegui(cn, My.Resources.Ceamtf_tab_misure)

            For Each s As String In Procedure
                Avanza(Barra, mCreaProcedure)
                Esegui(cn, s)
            Next
        Catch ex As Exception
            mExMessage = ex.Message
            ExitValue = False
        Finally
            cn.Dispose()
            If Barra IsNot Nothing Then Barra.Close()
        End Try

        Return ExitValue
    End Function

    Private Sub Esegui(ByVal cn As SqlConnection, ByVal Testo As String)
        Dim sc As New SqlCommand(Testo, cn)
        sc.ExecuteNonQuery()
        sc.Dispose()
    End Sub

    'Un passo avanti sulla barra, se è mostrata
    Private Sub Avanza(ByVal Barra As fBar, ByVal Testo As String)
        If Barra Is Nothing Then Return
        Barra.LabelAv = Testo
        Barra.ProgressValue += 1
        Barra.Refresh()
        Application.DoEvents()
    End Sub

    Public Sub UpdateLanguage(ByVal Lang As cLanguage) Implements ClassiBase.ILanguage.UpdateLanguage
        If Lang.SetSection("cInstallDB") Then
            mCreaDb = Lang.CercaVoce("CreaDb", mCreaDb)
            mCreaLogin = Lang.CercaVoce("CreaLogin", mCreaLogin)
            mCreaUtente = Lang.CercaVoce("CreaUtente", mCreaUtente)
            mCreaTabelle = Lang.CercaVoce("CreaTabelle", mCreaTabelle)
            mCreaProcedure = Lang.CercaVoce("CreaProcedure", mCreaProcedure)
        End If
    End Sub
End Class
