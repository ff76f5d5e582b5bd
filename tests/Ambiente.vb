Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Linq

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Aiuti comuni dei test: i test girano contro il sostituto di SQL Server avviato da
''' stubs/sqlserver/esegui-con-sqlserver.sh, istanza SQLEXPRESS, con il ticket Kerberos del suo regno.
''' </summary>
Friend Module Ambiente

    Public Const ISTANZA As String = "SQLEXPRESS"
    Public Const AMMINISTRATORE As String = "Data Source=.\" & ISTANZA & ";Integrated Security=True"

    'Una cartella nuova e vuota per i file dei database
    Public Function NuovaCartella() As String
        Dim c As String = IO.Path.Combine(IO.Path.GetTempPath, "configdb-" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(c)
        Return c
    End Function

    'Un comando sulla connessione; i valori arrivano come parametri @p0, @p1, ...
    Private Function Comando(ByVal cn As SqlConnection, ByVal Testo As String, ByVal Valori As Object()) As SqlCommand
        Dim sc As New SqlCommand(Testo, cn)
        For k As Integer = 0 To Valori.Length - 1
            sc.Parameters.AddWithValue("@p" & k, Valori(k))
        Next
        Return sc
    End Function

    Public Sub Esegui(ByVal Testo As String, ByVal Connessione As String, ByVal ParamArray Valori As Object())
        Using cn As New SqlConnection(Connessione)
            cn.Open()
            Comando(cn, Testo, Valori).ExecuteNonQuery()
        End Using
    End Sub

    'La prima colonna di ogni riga
    Public Function Elenco(ByVal Testo As String, ByVal Connessione As String, ByVal ParamArray Valori As Object()) As List(Of String)
        Dim l As New List(Of String)
        Using cn As New SqlConnection(Connessione)
            cn.Open()
            Using dr As SqlDataReader = Comando(cn, Testo, Valori).ExecuteReader()
                While dr.Read()
                    l.Add(dr.GetValue(0).ToString)
                End While
            End Using
        End Using
        Return l
    End Function

    Public Function Databases() As List(Of String)
        Return Elenco("SELECT name FROM sys.databases", AMMINISTRATORE)
    End Function

    'CREATE DATABASE non prende variabili: il comando si compone con QUOTENAME dai parametri
    Public Sub CreaDb(ByVal Nome As String, ByVal Cartella As String)
        Esegui("DECLARE @c nvarchar(max)" & vbLf &
               "SET @c = N'CREATE DATABASE ' + QUOTENAME(@p0) + N' ON PRIMARY (NAME = ' + QUOTENAME(@p0) + N', FILENAME = N' + QUOTENAME(@p1, '''') + " &
               "N') LOG ON (NAME = ' + QUOTENAME(@p0 + N'_log') + N', FILENAME = N' + QUOTENAME(@p2, '''') + N')'" & vbLf &
               "EXEC (@c)", AMMINISTRATORE, Nome, IO.Path.Combine(Cartella, Nome & ".mdf"), IO.Path.Combine(Cartella, Nome & "_log.ldf"))
    End Sub

    Public Sub EliminaDb(ByVal ParamArray Nomi As String())
        For Each n As String In Nomi
            Dim c As New cConfigDB With {.ConnectionString = AMMINISTRATORE}
            Assert.True(c.EliminaDb(n), c.ExMessage)
        Next
    End Sub

    'Toglie il database dati, i suoi archivi e la configurazione
    Public Sub PulisciCeamtf()
        EliminaDb(Databases().Where(Function(n) n.ToUpper.StartsWith("CEAMTF")).ToArray)
    End Sub

    'Il database di configurazione con la tabella che fDimData interroga come dbuser, come lo
    'crea il programma di telecontrollo
    Public Sub CreaConfigurazione(ByVal Cartella As String)
        Dim s As New cDbScript With {.ConnectionString = AMMINISTRATORE}
        Assert.True(s.EseguiScript("IF NOT EXISTS (SELECT name FROM sys.server_principals WHERE name = N'dbuser') " &
                                   "CREATE LOGIN [dbuser] WITH PASSWORD = N'<password>', CHECK_POLICY = OFF"), s.ExMessage)
        CreaDb("CEAMTF_CONFIG", Cartella)
        s.ConnectionString = AMMINISTRATORE & ";Initial Catalog=CEAMTF_CONFIG"
        Assert.True(s.EseguiScript("CREATE USER [dbuser] FOR LOGIN [dbuser]" & vbLf & "CREATE TABLE confcanali (IdCanale int, Nome nvarchar(50))"), s.ExMessage)
    End Sub

    Public Sub InstallaCeamtf(ByVal Cartella As String)
        Dim inst As New cInstallDB With {.DataSource = ISTANZA}
        Assert.True(inst.InstallDBDati(False, Cartella, False), inst.ExMessage)
    End Sub

    'Un archivio come lo fa fDimData: il database dati installato e poi rinominato
    Public Sub CreaArchivio(ByVal Nome As String, ByVal Cartella As String)
        InstallaCeamtf(Cartella)
        Assert.True(New cConfigDB With {.ConnectionString = AMMINISTRATORE}.RinominaDb("CEAMTF", Nome))
    End Sub

    'I file fisici del database, dati e log
    Public Function FileDi(ByVal Nome As String) As String()
        Return Elenco("SELECT physical_name FROM sys.database_files", AMMINISTRATORE & ";Initial Catalog=" & Nome).ToArray
    End Function

    'Una lingua dal testo di un file
    Public Function Lingua(ByVal Testo As String) As ClassiBase.cLanguage
        Dim file As String = IO.Path.GetTempFileName
        IO.File.WriteAllText(file, Testo)
        Return New ClassiBase.cLanguage(file)
    End Function

    'Esegue l'azione rispondendo Sì (o OK) a ogni finestra di messaggio; restituisce i testi mostrati
    Public Function RispondiMessaggi(ByVal Azione As Action) As List(Of String)
        Dim testi As New List(Of String)
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                                   If Not f.GetType.Name = "MessageBoxForm" Then Continue For
                                   testi.Add(CStr(f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                   Dim pulsanti = f.Controls.OfType(Of Button)()
                                   Dim si As Button = If(pulsanti.FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Yes"), pulsanti.First)
                                   si.PerformClick()
                               Next
                           End Sub
        t.Start()
        Try
            Azione()
        Finally
            t.Stop()
            t.Dispose()
        End Try
        Return testi
    End Function

    'Un controllo del form per nome
    Public Function Controllo(Of T As Control)(ByVal f As Form, ByVal Nome As String) As T
        Return CType(f.Controls.Find(Nome, True)(0), T)
    End Function
End Module
