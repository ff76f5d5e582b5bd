' Stand-in: sostituto di SQL Server, non un server vero. Qui una connessione: il database corrente,
' chi è collegato, e quello che fanno le istruzioni e le procedure di sistema che il progetto usa.

Imports System.IO

Friend Class Sessione

    Public Db As Database
    Public DbIniziale As String
    Public Uscita As New Risposta
    'Nelle RPC i risultati si chiudono con DONEINPROC
    Public InRpc As Boolean

    'Parametri delle procedure di sistema, nell'ordine in cui si possono passare senza nome
    Private Shared ReadOnly Parametri As New Dictionary(Of String, String())(StringComparer.OrdinalIgnoreCase) From {
        {"sp_executesql", {"@stmt", "@params"}},
        {"sp_databases", {}},
        {"sp_attach_db", {"@dbname"}.Concat(Enumerable.Range(1, 16).Select(Function(k) "@filename" & k)).ToArray},
        {"sp_detach_db", {"@dbname", "@skipchecks", "@keepfulltextindexfile"}},
        {"sp_renamedb", {"@dbname", "@newname"}},
        {"sp_addlogin", {"@loginame", "@passwd", "@defdb", "@deflanguage", "@sid", "@encryptopt"}},
        {"sp_droplogin", {"@loginame"}},
        {"sp_addsrvrolemember", {"@loginame", "@rolename"}},
        {"sp_addrolemember", {"@rolename", "@membername"}}}

    'Legge tutto il batch, poi lo esegue: un errore di sintassi non lascia eseguire nulla
    Public Sub EseguiBatch(ByVal Testo As String, ByVal Variabili As Dictionary(Of String, Object))
        For Each azione As Action In New Analizzatore(Testo, Me, Variabili).Batch()
            azione()
        Next
    End Sub

    Public Sub Usa(ByVal Nome As String)
        Dim vecchio As String = Db.Nome
        Db = CercaDb(Nome, 911, 16, "Database '{0}' does not exist. Make sure that the name is entered correctly.")
        Uscita.EnvChange(1, Db.Nome, vecchio)
    End Sub

    Public Sub Emetti(ByVal r As Risultato)
        Uscita.ColMetadata(r.Colonne)
        For Each riga As Object() In r.Righe
            Uscita.Riga(r.Colonne, riga)
        Next
        Uscita.Done(If(InRpc, Risposta.TOKEN_DONEINPROC, Risposta.TOKEN_DONE), Risposta.DONE_MORE Or Risposta.DONE_COUNT, r.Righe.Count)
    End Sub

    Public Sub CreaDatabase(ByVal Nome As String, ByVal Dati As Dictionary(Of String, String), ByVal Log As Dictionary(Of String, String))
        Dim db As Database = DbPredefinito(Nome)
        NomeLibero(Nome)
        If Dati IsNot Nothing Then
            If Dati.ContainsKey("NAME") Then db.NomeDati = Dati("NAME")
            If Dati.ContainsKey("FILENAME") Then db.FileDati = Dati("FILENAME")
            If Dati.ContainsKey("SIZE") Then db.DimDati = CLng(Dati("SIZE"))
        End If
        If Log IsNot Nothing Then
            If Log.ContainsKey("NAME") Then db.NomeLog = Log("NAME")
            If Log.ContainsKey("FILENAME") Then db.FileLog = Log("FILENAME")
            If Log.ContainsKey("SIZE") Then db.DimLog = CLng(Log("SIZE"))
        End If
        db.CreaFile()
        NuovoDb(db)
    End Sub

    Public Sub Elimina(ByVal Cosa As String, ByVal Nome As String)
        Select Case Cosa
            Case "DATABASE"
                ' Dropping a database here never checks whether a session is still using it; SQL
                ' Server refuses with error 3702 while the database is in use.
                Dim db As Database = CercaDb(Nome, 3701, 11, "Cannot drop the database '{0}', because it does not exist or you do not have permission.")
                Databases.Remove(Nome)
                File.Delete(db.FileDati)
                File.Delete(db.FileLog)
            Case "TABLE"
                If Not Db.Tabelle.Remove(Nome) Then Throw New ErroreSql(3701, 11, "Cannot drop the table '" & Nome & "', because it does not exist or you do not have permission.")
                Db.Salva()
            Case Else
                If Not Db.Procedure.Remove(Nome) Then Throw New ErroreSql(3701, 11, "Cannot drop the procedure '" & Nome & "', because it does not exist or you do not have permission.")
                Db.Salva()
        End Select
    End Sub

    Public Sub CreaLogin(ByVal Nome As String, ByVal Password As String)
        If Logins.ContainsKey(Nome) Then Throw New ErroreSql(15025, 16, "The server principal '" & Nome & "' already exists.")
        Logins(Nome) = New Login With {.Password = Password}
    End Sub

    Public Sub CreaUtente(ByVal Nome As String, ByVal NomeLogin As String)
        CercaLogin(NomeLogin)
        If Db.Utenti.ContainsKey(Nome) Then Throw New ErroreSql(15023, 16, "User, group, or role '" & Nome & "' already exists in the current database.")
        Db.Utenti(Nome) = New Utente With {.Login = NomeLogin}
        Db.Salva()
    End Sub

    Private Sub NuovoOggetto(ByVal Nome As String)
        If Db.Tabelle.ContainsKey(Nome) OrElse Db.Procedure.ContainsKey(Nome) Then
            Throw New ErroreSql(2714, 16, "There is already an object named '" & Nome & "' in the database.")
        End If
    End Sub

    Public Sub CreaTabella(ByVal Nome As String, ByVal Colonne As List(Of Colonna))
        NuovoOggetto(Nome)
        Db.Tabelle(Nome) = Colonne
        Db.Salva()
    End Sub

    Public Sub CreaProcedura(ByVal Nome As String, ByVal Testo As String)
        NuovoOggetto(Nome)
        Db.Procedure(Nome) = Testo
        Db.Salva()
    End Sub

    'Le viste di sistema usate dal progetto, o una tabella del database corrente (senza righe)
    Public Function Vista(ByVal Nome As List(Of String)) As Risultato
        Dim r As New Risultato
        Dim ultimo As String = Nome.Last
        If Nome.Count >= 2 AndAlso String.Equals(Nome(Nome.Count - 2), "sys", StringComparison.OrdinalIgnoreCase) Then
            Select Case ultimo.ToLower
                Case "databases"
                    Colonne(r, "name nvarchar(128)", "database_id int", "user_access_desc nvarchar(60)")
                    Dim k As Integer = 0
                    ' database_id here is the position in this listing, so it shifts when an
                    ' earlier database is removed; SQL Server keeps each database's own id, with
                    ' master's being 1.
                    For Each d As Database In Databases.Values
                        k += 1
                        r.Righe.Add({d.Nome, k, If(d.SingleUser, "SINGLE_USER", "MULTI_USER")})
                    Next
                    Return r
                Case "server_principals"
                    Colonne(r, "name nvarchar(128)", "type nvarchar(1)", "type_desc nvarchar(60)")
                    For Each l As String In Logins.Keys
                        r.Righe.Add({l, "S", "SQL_LOGIN"})
                    Next
                    For Each ruolo As String In RuoliServer
                        r.Righe.Add({ruolo, "R", "SERVER_ROLE"})
                    Next
                    Return r
                Case "objects"
                    Colonne(r, "name nvarchar(128)", "type nvarchar(2)", "type_desc nvarchar(60)")
                    For Each t As String In Db.Tabelle.Keys
                        r.Righe.Add({t, "U", "USER_TABLE"})
                    Next
                    For Each p As String In Db.Procedure.Keys
                        r.Righe.Add({p, "P", "SQL_STORED_PROCEDURE"})
                    Next
                    Return r
                Case "database_files"
                    Colonne(r, "file_id int", "type int", "type_desc nvarchar(60)", "name nvarchar(128)", "physical_name nvarchar(260)", "size int")
                    r.Righe.Add({1, 0, "ROWS", Db.NomeDati, Db.FileDati, CInt(New FileInfo(Db.FileDati).Length \ 8192)})
                    r.Righe.Add({2, 1, "LOG", Db.NomeLog, Db.FileLog, CInt(New FileInfo(Db.FileLog).Length \ 8192)})
                    Return r
            End Select
        ElseIf Db.Tabelle.ContainsKey(ultimo) Then
            ' A user table is listed with its columns but never with rows, unlike SQL Server,
            ' which returns the stored rows.
            r.Colonne.AddRange(Db.Tabelle(ultimo))
            Return r
        End If
        Throw New ErroreSql(208, 16, "Invalid object name '" & String.Join(".", Nome) & "'.")
    End Function

    Private Shared Sub Colonne(ByVal r As Risultato, ByVal ParamArray Definizioni As String())
        For Each d As String In Definizioni
            r.Colonne.Add(New Colonna(d.Split(" "c)(0), d.Split(" "c)(1)))
        Next
    End Sub

    'Una procedura di sistema, con argomenti per nome (@x) o per posizione (nome vuoto)
    Public Sub Procedura(ByVal Nome As String, ByVal Argomenti As List(Of KeyValuePair(Of String, Object)))
        Dim nomi As String() = Nothing
        ' Only the system procedures in Parametri can be run: a procedure made with CREATE
        ' PROCEDURE is stored, but EXEC of it gives error 2812 here, while SQL Server runs it.
        If Not Parametri.TryGetValue(Nome, nomi) Then Throw New ErroreSql(2812, 16, "Could not find stored procedure '" & Nome & "'.")
        Dim a As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        For k As Integer = 0 To Argomenti.Count - 1
            ' A positional argument after a named one is taken by its position here, and an
            ' unknown @name is kept without error; SQL Server rejects both.
            If Argomenti(k).Key = "" AndAlso k >= nomi.Length Then
                Throw New ErroreSql(8144, 16, "Procedure or function " & Nome & " has too many arguments specified.")
            End If
            a(If(Argomenti(k).Key = "", nomi(k), Argomenti(k).Key)) = Argomenti(k).Value
        Next
        Dim Arg = Function(p As String) As String
                      If a.ContainsKey(p) AndAlso a(p) IsNot Nothing Then Return CStr(a(p))
                      Throw New ErroreSql(201, 16, "Procedure or function '" & Nome & "' expects parameter '" & p & "', which was not supplied.")
                  End Function

        Select Case Nome.ToLower
            Case "sp_executesql"
                'Gli argomenti dopo @stmt e @params sono le variabili del testo
                Dim variabili As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
                ' The declarations in @params are not read, so every extra argument becomes a
                ' variable, whereas SQL Server requires each one to be declared there.
                For Each v In a
                    If Array.IndexOf(nomi, v.Key.ToLower) < 0 Then variabili(v.Key) = v.Value
                Next
                EseguiBatch(Arg("@stmt"), variabili)
            Case "sp_databases"
                Dim r As New Risultato
                Colonne(r, "DATABASE_NAME nvarchar(128)", "DATABASE_SIZE int", "REMARKS varchar(254)")
                For Each d As Database In Databases.Values
                    r.Righe.Add({d.Nome, CInt(d.DimensioneKB), Nothing})
                Next
                Emetti(r)
            Case "sp_attach_db"
                Dim file As String() = {Arg("@filename1"), Arg("@filename2")}
                For Each f As String In file
                    If Not IO.File.Exists(f) Then Throw New ErroreSql(5120, 16, "Unable to open the physical file """ & f & """. Operating system error 2: ""2(The system cannot find the file specified.)"".")
                Next
                NuovoDb(Database.Carica(Arg("@dbname"), file(0), file(1)))
            Case "sp_detach_db"
                Databases.Remove(CercaDb(Arg("@dbname"), 15010, 16, MANCA).Nome)
            Case "sp_renamedb"
                Dim db As Database = CercaDb(Arg("@dbname"), 15010, 16, MANCA)
                NomeLibero(Arg("@newname"))
                Databases.Remove(db.Nome)
                db.Nome = Arg("@newname")
                NuovoDb(db)
            Case "sp_addlogin"
                CreaLogin(Arg("@loginame"), Arg("@passwd"))
            Case "sp_droplogin"
                ' SQL Server refuses sp_droplogin while the login is mapped to a user in any
                ' database; here the login is removed regardless.
                CercaLogin(Arg("@loginame"))
                Logins.Remove(Arg("@loginame"))
            Case "sp_addsrvrolemember"
                If Not RuoliServer.Contains(Arg("@rolename").ToLower) Then
                    Throw New ErroreSql(15402, 16, "'" & Arg("@rolename") & "' is not a fixed server role.")
                End If
                CercaLogin(Arg("@loginame")).Ruoli.Add(Arg("@rolename"))
            Case "sp_addrolemember"
                If Not RuoliDb.Contains(Arg("@rolename").ToLower) Then
                    Throw New ErroreSql(15151, 16, "Cannot alter the role '" & Arg("@rolename") & "', because it does not exist or you do not have permission.")
                End If
                If Not Db.Utenti.ContainsKey(Arg("@membername")) Then
                    Throw New ErroreSql(15410, 11, "User or role '" & Arg("@membername") & "' does not exist in this database.")
                End If
                Db.Utenti(Arg("@membername")).Ruoli.Add(Arg("@rolename"))
                Db.Salva()
        End Select
    End Sub

    Private Const MANCA As String = "The database '{0}' does not exist. Supply a valid database name. To see available databases, use sys.databases."
End Class
