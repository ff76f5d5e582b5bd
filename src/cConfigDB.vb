' Administers a local SQL Server installation and its databases. cConfigDB switches the server's
' authentication mode through SMO and restarts its Windows service when the mode changed, lists
' instances and services through the SMO WMI provider, and starts and stops services. It also
' attaches, detaches, drops, renames, shrinks and measures databases and manages logins over
' ADO.NET. cDbScript sends a T-SQL text or file to the server. Each database method opens its own
' SqlConnection from ConnectionString, so that property must be set before any call, and disposes
' it before returning. Errors caught inside the Try blocks become a False or negative result with
' the exception text in ExMessage; ExMessage is written only on failure, so it may still hold text
' from an earlier call.
Imports System.ServiceProcess

Imports Microsoft.SqlServer.Management
Imports Microsoft.SqlServer.Management.Common
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Smo.Wmi
Imports ClassiBase

Imports System.Data.SqlClient

''' <summary>
''' The six message fields below start with Italian defaults and are replaced only through
''' UpdateLanguage, the ILanguage member this class provides.
''' </summary>
Public Class cConfigDB : Implements ILanguage

    Private mStopSql As String = "Errore nello stop del servizio MSSQL"
    Private mStartSql As String = "Errore nell'avvio del servizio MSSQL"
    Private mStartSer As String = "Servizio già avviato"
    Private mErrStartSer As String = "Errore nell'avvio del servizio"
    Private mStopSer As String = "Servizio già arrestato"
    Private mErrStopSer As String = "Errore nell'arresto del servizio"

    Private mConnectionString As String
    Private mExMessage As String

    ''' <summary>
    ''' A single list instance is reused. ListaServer and ListaServizi clear it before refilling it,
    ''' so it holds only the latest listing. The property hands out this same live object, so a
    ''' caller's reference sees later refills.
    ''' </summary>
    Private mStringheDescrizione As New List(Of String)

    'Questi due nomi di file, saranno restituiti dopo aver effettuato la ricerca
    'sulle proprietà del database
    Private mFileData As String
    ''' <summary>
    ''' Written only by NomiFile. A later call that finds no matching file row leaves the previous
    ''' value in place.
    ''' </summary>
    Private mFileLog As String

    Public ReadOnly Property FileData() As String
        Get
            Return mFileData
        End Get
    End Property
    Public ReadOnly Property FileLog() As String
        Get
            Return mFileLog
        End Get
    End Property

    'Inizializzatore della stringa di connessione. Con le classe "Scan" può essere ottenuta
    'una stringa valida
    Public Property ConnectionString() As String
        Get
            Return mConnectionString
        End Get
        Set(ByVal Value As String)
            mConnectionString = Value
        End Set
    End Property
    'Messaggio dell'ultima eccezione catturata
    Public Property ExMessage() As String
        Get
            Return mExMessage
        End Get
        Set(ByVal Value As String)
            mExMessage = Value
        End Set
    End Property

    'Una volta effettuata la ListaServer() o ListServizi, il risultato sarà in questa proprietà
    Public ReadOnly Property StringheDescrizione() As List(Of String)
        Get
            Return mStringheDescrizione
        End Get
    End Property

    'Effettua il cambio della modalità di autenticazione sul server, e riavvia il servizio, per
    'registrare le modifiche. 
    'NomeIstanza: per esempio "MyServer\SQLEXPRESS"
    'LoginMode: LM_INTEGRATED per Intergata a Windows, oppure LM_MIXED per Mista di Windows e SqlServer
    'NomeServizio: per esempio "MSSQL$SQLEXPRESS"
    Public Enum LOGIN_MODE
        LM_INTEGRATED
        LM_MIXED
    End Enum

    ''' <summary>
    ''' Connects through SMO, compares the server's current login mode with the requested one, and
    ''' calls Alter only when they differ. Only in that case is the service stopped and started,
    ''' with up to 40 seconds allowed for each step. Example: the server is already Mixed and
    ''' LM_MIXED is requested, so nothing is altered, nothing restarts, and the result is True. A
    ''' change in authentication mode takes effect only after the restart.
    ''' </summary>
    Public Function CambiaAutenticazioneServer(ByVal NomeIstanza As String, _
                                               ByVal LoginMode As LOGIN_MODE, _
                                               ByVal NomeServizio As String) As Boolean
        Dim ExitValue As Boolean = True
        Dim Modificato As Boolean

        Modificato = False
        Dim sc As New ServiceProcess.ServiceController
        Dim sv As Microsoft.SqlServer.Management.Smo.Server = Nothing

        Try
            sv = New Microsoft.SqlServer.Management.Smo.Server(NomeIstanza)
            sv.ConnectionContext.Connect()

            If LoginMode = LOGIN_MODE.LM_INTEGRATED Then
                If sv.Settings.LoginMode <> Microsoft.SqlServer.Management.Smo.ServerLoginMode.Integrated Then
                    sv.Settings.LoginMode = Microsoft.SqlServer.Management.Smo.ServerLoginMode.Integrated
                    Modificato = True
                End If
            Else
                If sv.Settings.LoginMode <> Microsoft.SqlServer.Management.Smo.ServerLoginMode.Mixed Then
                    sv.Settings.LoginMode = Microsoft.SqlServer.Management.Smo.ServerLoginMode.Mixed
                    Modificato = True
                End If
            End If

            If Modificato Then sv.Settings.Alter()
            ' The SMO connection is closed before the service is stopped, so it is not held open
            ' across the restart.
            sv.ConnectionContext.Disconnect()

            If Modificato Then
                'Il server SQL è riavviato soltanto se é stato effettivamente modificato una informazione
                sc.ServiceName = NomeServizio
                ' Stop throws when the service name is unknown or the service cannot be stopped.
                ' Start is then never reached, and the method returns False.
                sc.Stop()
                ' WaitForStatus throws a timeout exception after 40 seconds. If that happens after
                ' Stop, the catch returns False and the service may be left stopped.
                sc.WaitForStatus(ServiceProcess.ServiceControllerStatus.Stopped, New TimeSpan(0, 0, 40))
                sc.ServiceName = NomeServizio
                sc.Start()
                sc.WaitForStatus(ServiceProcess.ServiceControllerStatus.Running, New TimeSpan(0, 0, 40))
            End If


        Catch ex As Exception
            ExitValue = False
            mExMessage = ex.Message
            ' When reading or changing the login mode fails, the SMO connection opened above is closed here too.
            If sv IsNot Nothing Then sv.ConnectionContext.Disconnect()
        Finally
            ' Runs on every path, so the ServiceController is released whether the restart
            ' happened, was skipped, or failed.
            sc.Dispose()
        End Try

        Return ExitValue

    End Function
    'Effettua la ricerca di tutte le istanze fatte da SQL Server
    Public Function ListaServer() As Boolean
        ' ManagedComputer built without a name targets the local machine through WMI. Each
        ' instance name, such as "SQLEXPRESS", is added to StringheDescrizione. If the enumeration
        ' fails partway, the list keeps the names gathered before the error.
        Dim ExitValue As Boolean = True

        Try
            Dim mc As New Microsoft.SqlServer.Management.Smo.Wmi.ManagedComputer
            Dim srv As Microsoft.SqlServer.Management.Smo.Wmi.ServerInstance
            mStringheDescrizione.Clear()
            For Each srv In mc.ServerInstances
                mStringheDescrizione.Add(srv.Name)
            Next
        Catch ex As Exception
            ExitValue = False
            mExMessage = ex.Message
        End Try

        Return ExitValue
    End Function
    'Effettua la ricerca di tutti i servizi di Windows
    Public Function ListaServizi() As Boolean
        Dim ExitValue As Boolean = True
        Try
            ' Reads the Services collection of the SMO WMI ManagedComputer for the local machine.
            ' StringheDescrizione is replaced with their names in the same way as in ListaServer.
            Dim mc As New Microsoft.SqlServer.Management.Smo.Wmi.ManagedComputer
            Dim srv As Microsoft.SqlServer.Management.Smo.Wmi.Service
            mStringheDescrizione.Clear()
            For Each srv In mc.Services
                mStringheDescrizione.Add(srv.Name)
            Next
        Catch ex As Exception
            ExitValue = False
            mExMessage = ex.Message
        End Try

        Return ExitValue
    End Function
    'Avvia il servizio specificato. NomeServizio = "MSSQL$SQLEXPRESS"
    Public Function AvviaServizio(ByVal NomeServizio As String) As Boolean
        Dim ExitValue As Boolean = True

        Dim sc As New ServiceProcess.ServiceController
        Try

            sc.ServiceName = NomeServizio
            sc.Start()
            sc.WaitForStatus(ServiceProcess.ServiceControllerStatus.Running, New TimeSpan(0, 0, 40))
        Catch ex As Exception
            ExitValue = False
            mExMessage = ex.Message
        Finally
            sc.Dispose()
        End Try

        Return ExitValue
    End Function
    ''' <summary>
    ''' Mirror of AvviaServizio. It stops the named service and waits up to 40 seconds for Stopped;
    ''' a service that is already stopped or unknown yields False with the reason in ExMessage.
    ''' </summary>
    Public Function ArrestaServizio(ByVal NomeServizio As String) As Boolean
        Dim ExitValue As Boolean = True
        Dim sc As New ServiceProcess.ServiceController
        Try
            sc.ServiceName = NomeServizio
            sc.Stop()
            sc.WaitForStatus(ServiceProcess.ServiceControllerStatus.Stopped, New TimeSpan(0, 0, 40))
        Catch ex As Exception
            ExitValue = False
            mExMessage = ex.Message
        Finally
            sc.Dispose()
        End Try

        Return ExitValue
    End Function

    ''' <summary>
    ''' Calls sp_attach_db with one data file and one log file. Values are passed as parameters, not
    ''' spliced into SQL text. A string longer than the declared size, 100 characters for the name
    ''' or 260 for a path, is cut to that length before it reaches the server.
    ''' </summary>
    Public Function CollegaDb(ByVal DBName As String, _
                              ByVal DataFile As String, _
                              ByVal LogFile As String) As Boolean
        Dim ExitValue As Boolean = True
        Dim sc As SqlCommand
        Dim sp As SqlParameter
        Dim cn As New SqlConnection(mConnectionString)
        Try
            cn.Open()
        Catch ex As Exception
            mExMessage = ex.Message
            ExitValue = False
            ' When the connection cannot be opened, control jumps straight to the shared cleanup
            ' at myExit and skips the command block.
            GoTo myExit
        End Try


        Try
            sc = New SqlCommand("sp_attach_db", cn)
            sc.CommandType = CommandType.StoredProcedure

            sp = sc.Parameters.Add("@dbname", SqlDbType.NVarChar, 100)
            sp.Value = DBName
            sp = sc.Parameters.Add("@filename1", SqlDbType.NVarChar, 260)
            sp.Value = DataFile
            sp = sc.Parameters.Add("@filename2", SqlDbType.NVarChar, 260)
            sp.Value = LogFile

            sc.ExecuteNonQuery()
        Catch ex As Exception
            mExMessage = ex.Message
            ExitValue = False
            GoTo myExit
        End Try

myExit:
        ' Disposing the SqlConnection also closes it, which returns it to the pool.
        If Not cn Is Nothing Then cn.Dispose()
        Return ExitValue

    End Function

    ''' <summary>
    ''' Creates a SQL Server login with sp_addlogin, setting its password and its default database
    ''' to DBName. Each value is limited to 100 characters by its parameter size.
    ''' </summary>
    Public Function AggiungiLogin(ByVal DBName As String, _
                                  ByVal UserName As String, _
                                  ByVal Password As String) As Boolean
        Dim ExitValue As Boolean = True


        Dim sc As SqlCommand
        Dim sp As SqlParameter
        Dim cn As New SqlConnection(mConnectionString)
        Try
            cn.Open()
        Catch ex As Exception
            mExMessage = ex.Message
            ExitValue = False
            GoTo myExit
        End Try

        Try
            sc = New SqlCommand("sp_addlogin", cn)
            sc.CommandType = CommandType.StoredProcedure

            sp = sc.Parameters.Add("@loginame", SqlDbType.NVarChar, 100)
            sp.Value = UserName
            sp = sc.Parameters.Add("@passwd", SqlDbType.NVarChar, 100)
            sp.Value = Password
            sp = sc.Parameters.Add("@defdb", SqlDbType.NVarChar, 100)
            sp.Value = DBName
            sc.ExecuteNonQuery()
        Catch ex As Exception
            mExMessage = ex.Message
            ExitValue = False
            GoTo myExit
        End Try

myExit:
        If Not cn Is Nothing Then cn.Dispose()
        Return ExitValue

    End Function

    ''' <summary>
    ''' Uses sp_addsrvrolemember, which grants a server-level role. DBRole must therefore name a
    ''' fixed server role such as "sysadmin", and Username must be an existing login, for instance
    ''' one made by AggiungiLogin.
    ''' </summary>
    Public Function AggiungiRuolo(ByVal Username As String, ByVal DBRole As String) As Boolean
        Dim ExitValue As Boolean = True

        Dim sc As SqlCommand
        Dim sp As SqlParameter
        Dim cn As New SqlConnection(mConnectionString)
        Try
            cn.Open()
        Catch ex As Exception
            mExMessage = ex.Message
            ExitValue = False
            GoTo myExit
        End Try

        Try
            sc = New SqlCommand("sp_addsrvrolemember", cn)
            sc.CommandType = CommandType.StoredProcedure

            sp = sc.Parameters.Add("@rolename", SqlDbType.NVarChar, 100)
            sp.Value = DBRole
            sp = sc.Parameters.Add("@loginame", SqlDbType.NVarChar, 100)
            sp.Value = Username
            sc.ExecuteNonQuery()
        Catch ex As Exception
            mExMessage = ex.Message
            ExitValue = False
            GoTo myExit
        End Try

myExit:
        If Not cn Is Nothing Then cn.Dispose()
        Return ExitValue

    End Function

    ''' <summary>
    ''' First forces the database into SINGLE_USER WITH ROLLBACK IMMEDIATE, which disconnects other
    ''' sessions and rolls back their open transactions, then runs sp_detach_db on the same
    ''' connection. If the detach step fails, the database stays in single-user mode.
    ''' </summary>
    Public Function ScollegaDb(ByVal DBName As String) As Boolean
        Dim ExitValue As Boolean = True
        Dim sc As SqlCommand
        Dim sp As SqlParameter
        Dim cn As New SqlConnection(mConnectionString)
        Try
            cn.Open()
        Catch ex As Exception
            mExMessage = ex.Message
            ExitValue = False
            GoTo myExit
        End Try

        Try
            Dim cmd As String

            ' USE master moves this connection out of the target database before it is altered.
            ' Any "]" in the name is doubled so the name stays inside one bracketed identifier;
            ' for example "a]b" becomes [a]]b].
            cmd = "USE master;ALTER DATABASE [" & DBName.Replace("]", "]]") & "] SET SINGLE_USER WITH ROLLBACK IMMEDIATE"
            sc = New SqlCommand(cmd, cn)
            sc.ExecuteNonQuery()

            sc = New SqlCommand("sp_detach_db", cn)
            sc.CommandType = CommandType.StoredProcedure

            sp = sc.Parameters.Add("@dbname", SqlDbType.NVarChar, 100)
            sp.Value = DBName
            sc.ExecuteNonQuery()
        Catch ex As Exception
            mExMessage = ex.Message
            ExitValue = False
            GoTo myExit
        End Try

myExit:
        If Not cn Is Nothing Then cn.Dispose()
        Return ExitValue
    End Function

    Public Function EliminaDb(ByVal DBName As String) As Boolean
        Dim ExitValue As Boolean = True

        Dim sc As SqlCommand
        Dim cn As New SqlConnection(mConnectionString)
        Try
            cn.Open()
        Catch ex As Exception
            mExMessage = ex.Message
            ExitValue = False
            GoTo myExit
        End Try

        Try

            Dim cmd As String


            ' The name appears twice with different escaping. Single quotes are doubled inside the
            ' N'...' literal, so "O'Brien" becomes N'O''Brien', and "]" is doubled inside the
            ' brackets. Because of the IF EXISTS guard, a database that does not exist makes both
            ' statements do nothing, and the method returns True.
            cmd = "USE master;IF EXISTS (SELECT name FROM sys.databases WHERE name = N'" & DBName.Replace("'", "''") & "') " & _
                    "ALTER DATABASE [" & DBName.Replace("]", "]]") & _
                    "] SET SINGLE_USER WITH ROLLBACK IMMEDIATE"
            sc = New SqlCommand(cmd, cn)
            sc.ExecuteNonQuery()

            ' Runs on the same connection, which is still in master after the previous batch, so
            ' the DROP is not blocked by this session using the target database.
            cmd = "IF EXISTS (SELECT name FROM sys.databases WHERE name = N'" & DBName.Replace("'", "''") & "') " & _
                                                 "DROP DATABASE [" & DBName.Replace("]", "]]") & "]"
            sc = New SqlCommand(cmd, cn)
            sc.ExecuteNonQuery()

        Catch ex As Exception
            mExMessage = ex.Message
            ExitValue = False
        End Try

myExit:
        If Not cn Is Nothing Then cn.Dispose()
        Return ExitValue

    End Function
    'Tutti i database sono creati con un account Windows / administrator. 
    'Pertanto devono essere messi a disposizoone per le varie utenze dell'applicazione.
    'Se viene cambiato il nome del database per esempio in "Palo Verde", alle utenze
    'verrà negato l'accesso
    Public Function RinominaDb(ByVal DBName As String, ByVal NewName As String) As Boolean
        ' The sequence is single user, then sp_renamedb with 128-character parameters, then multi
        ' user under the new name. If DBName does not exist, the guarded ALTER is skipped and
        ' sp_renamedb raises an error, giving False. If the rename fails after the ALTER, the old
        ' database is left in single-user mode.
        Dim ExitValue As Boolean = True
        Dim sc As SqlCommand
        Dim sp As SqlParameter
        Dim cn As New SqlConnection(mConnectionString)
        Try
            cn.Open()
        Catch ex As Exception
            mExMessage = ex.Message
            ExitValue = False
            GoTo myExit
        End Try

        Try
            Dim cmd As String


            cmd = "USE master;IF EXISTS (SELECT name FROM sys.databases WHERE name = N'" & DBName.Replace("'", "''") & "') " & _
                    "ALTER DATABASE [" & DBName.Replace("]", "]]") & _
                    "] SET SINGLE_USER WITH ROLLBACK IMMEDIATE"
            sc = New SqlCommand(cmd, cn)
            sc.ExecuteNonQuery()

            sc = New SqlCommand("sp_renamedb", cn)
            sc.CommandType = CommandType.StoredProcedure

            sp = sc.Parameters.Add("@dbname", SqlDbType.NVarChar, 128)
            sp.Value = DBName
            sp = sc.Parameters.Add("@newname", SqlDbType.NVarChar, 128)
            sp.Value = NewName
            sc.ExecuteNonQuery()

            'Rimette in "multi user" il database
            cmd = "USE master;ALTER DATABASE [" & NewName.Replace("]", "]]") & "] SET MULTI_USER WITH ROLLBACK IMMEDIATE"
            sc = New SqlCommand(cmd, cn)
            sc.ExecuteNonQuery()

            'Dispose cancella in modo certo e sicuro anche se è appena stato eseguito
            'un comando con ExecuteNonQuery. La questione un pò strana è che on SQL server 2008
            'funziona tutto, mentre effettuando la connessione al database SQL Server 2008 R2 (versione
            'aggiornata del 2008 e compatibile) non viene eseguita l'istruzione sc.ExecuteNonQuery()
            'InoltreSqlException non viene lanciata.
            sc.Dispose()

        Catch ex As Exception
            mExMessage = ex.Message
            ExitValue = False
        End Try

myExit:
        If Not cn Is Nothing Then cn.Dispose()
        Return ExitValue
        
    End Function

    ''' <summary>
    ''' Puts the database into single-user mode and rolls back other sessions at once. SetMultiUser
    ''' is the call that reverses it.
    ''' </summary>
    Public Function SetSingleUser(ByVal DBName As String) As Boolean
        Dim ExitValue As Boolean = True
        Dim sc As SqlCommand
        Dim cn As New SqlConnection(mConnectionString)
        Try
            cn.Open()
        Catch ex As Exception
            mExMessage = ex.Message
            ExitValue = False
            GoTo myExit
        End Try

        Try

            Dim cmd As String


            cmd = "USE master;ALTER DATABASE [" & DBName.Replace("]", "]]") & "] SET SINGLE_USER WITH ROLLBACK IMMEDIATE"
            sc = New SqlCommand(cmd, cn)
            sc.ExecuteNonQuery()

        Catch ex As Exception
            mExMessage = ex.Message
            ExitValue = False
        End Try

myExit:
        If Not cn Is Nothing Then cn.Dispose()
        Return ExitValue

    End Function

    ''' <summary>
    ''' Returns the database to multi-user mode, for example after SetSingleUser or after a failed
    ''' ScollegaDb or RinominaDb.
    ''' </summary>
    Public Function SetMultiUser(ByVal DBName As String) As Boolean
        Dim ExitValue As Boolean = True
        Dim sc As SqlCommand
        Dim cn As New SqlConnection(mConnectionString)
        Try
            cn.Open()
        Catch ex As Exception
            mExMessage = ex.Message
            ExitValue = False
            GoTo myExit
        End Try

        Try

            Dim cmd As String


            cmd = "USE master;ALTER DATABASE [" & DBName.Replace("]", "]]") & "] SET MULTI_USER WITH ROLLBACK IMMEDIATE"
            sc = New SqlCommand(cmd, cn)
            sc.ExecuteNonQuery()

        Catch ex As Exception
            mExMessage = ex.Message
            ExitValue = False
        End Try

myExit:
        If Not cn Is Nothing Then cn.Dispose()
        Return ExitValue

    End Function

    ''' <summary>
    ''' Removes a login with sp_droplogin. The server refuses the call while the login still owns
    ''' objects or databases, and the method then returns False.
    ''' </summary>
    Public Function EliminaLogin(ByVal UserName As String) As Boolean
        Dim ExitValue As Boolean = True

        Dim sc As SqlCommand
        Dim sp As SqlParameter
        Dim cn As New SqlConnection(mConnectionString)
        Try
            cn.Open()
        Catch ex As Exception
            mExMessage = ex.Message
            ExitValue = False
            GoTo myExit
        End Try

        Try
            sc = New SqlCommand("sp_droplogin", cn)
            sc.CommandType = CommandType.StoredProcedure

            sp = sc.Parameters.Add("@loginame", SqlDbType.NVarChar, 100)
            sp.Value = UserName
            sc.ExecuteNonQuery()
        Catch ex As Exception
            mExMessage = ex.Message
            ExitValue = False
            GoTo myExit
        End Try

myExit:
        If Not cn Is Nothing Then cn.Dispose()
        Return ExitValue
    End Function

    ''' <summary>
    ''' Issues DBCC SHRINKDATABASE with no target percentage. The command runs under SqlCommand's
    ''' default 30-second timeout, so a long shrink surfaces as a timeout exception and a False
    ''' result.
    ''' </summary>
    Public Function CompattaDatabase(ByVal NomeDB As String) As Boolean
        Dim ExitValue As Boolean = True


        'DBCC-Transact-SQL
        'Library
        '    Transact-SQL Reference
        '        Database Console Commands(Transact-SQL)
        'DBCC Transact SQL

        Dim sc As SqlCommand
        Dim cn As New SqlConnection(mConnectionString)
        Try
            cn.Open()
        Catch ex As Exception
            mExMessage = ex.Message
            ExitValue = False
            GoTo myExit
        End Try
        Dim cmd As String

        Try
            cmd = "DBCC SHRINKDATABASE([" & NomeDB.Replace("]", "]]") & "])"
            sc = New SqlCommand(cmd, cn)
            sc.ExecuteNonQuery()
        Catch ex As Exception
            mExMessage = ex.Message
            ExitValue = False
            GoTo myExit
        End Try

myExit:
        If Not cn Is Nothing Then cn.Dispose()

        Return ExitValue
        
    End Function

    ''' <summary>
    ''' Result codes are -1 when the connection fails, -2 when the query fails, and 0 when no row
    ''' matches NomeDB. Otherwise the result is the DATABASE_SIZE column of sp_databases, which the
    ''' procedure reports in kilobytes. Example: a row ("Vendite", 20480) returns 20480 for
    ''' "Vendite".
    ''' </summary>
    Public Function DimensioneDatabase(ByVal NomeDB As String) As Long


        Dim ExitValue As Long = 0
        Dim cn As New SqlConnection(mConnectionString)
        Try
            cn.Open()
        Catch ex As Exception
            mExMessage = ex.Message
            ExitValue = -1
            GoTo myExit
        End Try

        Dim cmd As String
        Try
            Dim da As SqlDataAdapter
            Dim ds As New DataSet
            Dim dr As DataRow

            cmd = "exec sp_databases"
            da = New SqlDataAdapter(cmd, cn)
            da.Fill(ds, "MyColl")

            For Each dr In ds.Tables("MyColl").Rows
                ' The match is on the exact whole name. Every row is scanned, and a match simply
                ' stores its size.
                If dr("DATABASE_NAME").ToString = NomeDB Then
                    ExitValue = CLng(dr("DATABASE_SIZE"))
                End If
            Next

        Catch ex As Exception
            mExMessage = ex.Message
            ExitValue = -2
        End Try

myExit:
        If Not cn Is Nothing Then cn.Dispose()
        Return ExitValue

    End Function
    'Cerca i nomi dei file con i dati e il log del database. Prima di effettuare
    'questa ricerca, occorre prima di connettersi ad un database preciso, in genere "master"
    Public Function NomiFile() As Boolean
        Dim ExitValue As Boolean = True
        Dim sql As String
        Dim cn As New SqlConnection(mConnectionString)
        Try
            cn.Open()
        Catch ex As Exception
            mExMessage = ex.Message
            ExitValue = False
            GoTo myExit
        End Try

        Try
            Dim da As SqlDataAdapter
            Dim ds As New DataSet
            Dim dr As DataRow

            sql = "select * from sys.database_files"

            da = New SqlDataAdapter(sql, cn)
            da.Fill(ds, "MyColl")

            For Each dr In ds.Tables("MyColl").Rows
                If dr("physical_name").ToString.ToLower.EndsWith("mdf") Then
                    mFileData = dr("physical_name").ToString
                Else
                    mFileLog = dr("physical_name").ToString
                End If
            Next

        Catch ex As Exception
            mExMessage = ex.Message
            ExitValue = False
        End Try

myExit:
        If Not cn Is Nothing Then cn.Dispose()
        Return ExitValue

    End Function

    ''' <summary>
    ''' When SetSection finds the "cConfigDb" section, each message is looked up by its key with the
    ''' current text passed along. When SetSection returns False, every message keeps its existing
    ''' text.
    ''' </summary>
    Public Sub UpdateLanguage(ByVal Lang As cLanguage) Implements ClassiBase.ILanguage.UpdateLanguage
        If Lang.SetSection("cConfigDb") Then
            mStopSql = Lang.CercaVoce("StopSql", mStopSql)
            mStartSql = Lang.CercaVoce("StartSql", mStartSql)
            mStartSer = Lang.CercaVoce("StartSer", mStartSer)
            mErrStartSer = Lang.CercaVoce("ErrStartSer", mErrStartSer)
            mStopSer = Lang.CercaVoce("StopSer", mStopSer)
            mErrStopSer = Lang.CercaVoce("ErrStopSer", mErrStopSer)
        End If
    End Sub
End Class

''' <summary>
''' Sends script text to the server as one SqlCommand. Lines with the GO batch separator are not
''' split out, so a script that contains them fails with a syntax error and must be sent as separate
''' calls.
''' </summary>
Public Class cDbScript

    Private mConnectionString As String
    Private mExMessage As String
    ''' <summary>
    ''' 30 matches SqlCommand's own default timeout in seconds.
    ''' </summary>
    Private mCommandTimeout As Integer = 30

    Public Property ConnectionString() As String
        Get
            Return mConnectionString
        End Get
        Set(ByVal Value As String)
            mConnectionString = Value
        End Set
    End Property

    ''' <summary>
    ''' Read-only here, unlike in cConfigDB. It is set only when a read, connect or execute step
    ''' fails.
    ''' </summary>
    Public ReadOnly Property ExMessage() As String
        Get
            Return mExMessage
        End Get
    End Property

    Public Property CommandTimeout() As Integer
        Get
            Return mCommandTimeout
        End Get
        Set(ByVal Value As Integer)
            mCommandTimeout = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads the whole file into memory and passes it to EseguiScript. A missing or unreadable file
    ''' is caught here, giving False with the reason in ExMessage.
    ''' </summary>
    Public Function EseguiScriptDaFile(ByVal NomeFile As String) As Boolean
        Dim TestoScript As String

        Try
            TestoScript = My.Computer.FileSystem.ReadAllText(NomeFile)
            Return EseguiScript(TestoScript)
        Catch ex As Exception
            mExMessage = ex.Message
            Return False
        End Try


    End Function

    Public Function EseguiScript(ByVal Testo As String) As Boolean
        Dim ExitValue As Boolean = True


        Dim sc As SqlCommand
        Dim cn As New SqlConnection(mConnectionString)
        Try
            cn.Open()
        Catch ex As Exception
            mExMessage = ex.Message
            ExitValue = False
            GoTo myExit
        End Try

        Try
            sc = New SqlCommand(Testo, cn)
            ' Leaving the command at its default has the same effect as assigning 30. A value of 0
            ' means wait indefinitely. A negative value makes the assignment throw, which the
            ' catch turns into False.
            If mCommandTimeout <> 30 Then sc.CommandTimeout = mCommandTimeout
            sc.ExecuteNonQuery()
            ' Dispose is reached only when execution succeeds. The connection is disposed at
            ' myExit on every path.
            sc.Dispose()
        Catch ex As Exception
            mExMessage = ex.Message
            ExitValue = False
        End Try

myExit:
        If Not cn Is Nothing Then cn.Dispose()

        Return ExitValue

    End Function
End Class
