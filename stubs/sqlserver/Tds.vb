' Stand-in: sostituto di SQL Server, non un server vero. Qui la parte di TDS 7.4 (MS-TDS) che usa
' System.Data.SqlClient di Mono: PRELOGIN senza cifratura, LOGIN7, batch SQL, RPC, e i token delle
' risposte.

Imports System.IO
Imports System.Net.Sockets
Imports System.Text

'I token di una risposta, scritti in little-endian
Friend Class Risposta
    Public Const TOKEN_DONE As Byte = &HFD
    Public Const TOKEN_DONEPROC As Byte = &HFE
    Public Const TOKEN_DONEINPROC As Byte = &HFF
    Public Const DONE_MORE As Integer = &H1
    Public Const DONE_ERROR As Integer = &H2
    Public Const DONE_COUNT As Integer = &H10

    'SQL_Latin1_General_CP1_CI_AS
    Private Shared ReadOnly Collazione As Byte() = {&H9, &H4, &HD0, &H0, &H34}

    Private ms As New MemoryStream
    Private bw As New BinaryWriter(ms)

    Public Sub Scrivi(ByVal ParamArray Dati As Byte())
        bw.Write(Dati)
    End Sub

    Public Sub U16(ByVal v As Integer)
        bw.Write(CUShort(v))
    End Sub

    Public Sub I32(ByVal v As Integer)
        bw.Write(v)
    End Sub

    Private Sub BVarChar(ByVal s As String)
        bw.Write(CByte(s.Length))
        bw.Write(Encoding.Unicode.GetBytes(s))
    End Sub

    Public Sub EnvChange(ByVal Tipo As Byte, ByVal Nuovo As String, ByVal Vecchio As String)
        Scrivi(&HE3)
        U16(3 + 2 * (Nuovo.Length + Vecchio.Length))
        Scrivi(Tipo)
        BVarChar(Nuovo)
        BVarChar(Vecchio)
    End Sub

    Public Sub EnvCollazione()
        Scrivi(&HE3)
        U16(8)
        Scrivi(7, 5)
        Scrivi(Collazione)
        Scrivi(0)
    End Sub

    'Conferma del reset di una connessione ripresa dal pool
    Public Sub EnvReset()
        Scrivi(&HE3)
        U16(3)
        Scrivi(18, 0, 0)
    End Sub

    Public Sub LoginAck()
        Dim nome As String = "Microsoft SQL Server"
        Scrivi(&HAD)
        U16(10 + 2 * nome.Length)
        Scrivi(1, &H74, 0, 0, 4)
        BVarChar(nome)
        Scrivi(10, 50, 6, &H40)
    End Sub

    Public Sub Errore(ByVal e As ErroreSql)
        Dim nomeServer As String = Istanza
        Scrivi(&HAA)
        U16(4 + 1 + 1 + 2 + 2 * e.Message.Length + 1 + 2 * nomeServer.Length + 1 + 4)
        I32(e.Numero)
        Scrivi(1, e.Classe)
        U16(e.Message.Length)
        bw.Write(Encoding.Unicode.GetBytes(e.Message))
        BVarChar(nomeServer)
        BVarChar("")
        ' The line number is always 1 and the procedure name is empty, where a real server reports
        ' the line and procedure that raised the error.
        I32(1)
    End Sub

    Public Sub Done(ByVal Token As Byte, ByVal Stato As Integer, ByVal Righe As Long)
        Scrivi(Token)
        U16(Stato)
        U16(0)
        bw.Write(Righe)
    End Sub

    Public Sub ReturnStatus(ByVal Valore As Integer)
        Scrivi(&H79)
        I32(Valore)
    End Sub

    Public Sub ColMetadata(ByVal Colonne As List(Of Colonna))
        Scrivi(&H81)
        U16(Colonne.Count)
        For Each c As Colonna In Colonne
            I32(0)
            ' Every column is marked nullable, unlike a real server, which reports each column's
            ' own nullability.
            U16(&H1) 'nullable
            TipoInfo(c.Tipo)
            BVarChar(c.Nome)
        Next
    End Sub

    'TYPE_INFO dal nome del tipo SQL
    Private Sub TipoInfo(ByVal Tipo As String)
        Dim base As String = Tipo.Split("("c)(0)
        Dim arg As String() = If(Tipo.Contains("("), Tipo.Substring(base.Length + 1).TrimEnd(")"c).Split(","c), {})
        Dim lunghezza As Integer = If(arg.Length = 0, 1, If(arg(0) = "max", -1, CInt(Val(arg(0)))))
        Select Case base
            Case "int", "bigint", "smallint", "tinyint"
                Scrivi(&H26, CByte(Array.IndexOf({"tinyint", "smallint", "", "int", "", "", "", "bigint"}, base) + 1))
            Case "bit"
                Scrivi(&H68, 1)
            Case "float", "real"
                Scrivi(&H6D, If(base = "float", 8, 4))
            Case "datetime", "smalldatetime", "date"
                Scrivi(&H6F, If(base = "smalldatetime", 4, 8))
            Case "decimal", "numeric"
                Dim precisione As Integer = If(arg.Length = 0, 18, lunghezza)
                Scrivi(&H6A, CByte(If(precisione < 10, 5, If(precisione < 20, 9, If(precisione < 29, 13, 17)))), CByte(precisione), CByte(If(arg.Length > 1, Val(arg(1)), 0)))
            Case "uniqueidentifier"
                Scrivi(&H24, 16)
            Case "varchar", "char", "text"
                Scrivi(If(base = "char", &HAF, &HA7))
                U16(If(lunghezza < 0 OrElse base = "text", &HFFFF, lunghezza))
                Scrivi(Collazione)
            Case Else
                ' Any type not listed above, such as varbinary or xml, is described here as
                ' nvarchar, while a real server sends each type's own TYPE_INFO.
                Scrivi(If(base = "nchar", &HEF, &HE7))
                U16(If(lunghezza < 0 OrElse base = "ntext", &HFFFF, If(base = "sysname", 256, 2 * lunghezza)))
                Scrivi(Collazione)
        End Select
    End Sub

    'Una riga: le viste di sistema hanno solo interi e stringhe
    Public Sub Riga(ByVal Colonne As List(Of Colonna), ByVal Valori As Object())
        Scrivi(&HD1)
        For k As Integer = 0 To Colonne.Count - 1
            Dim v As Object = Valori(k)
            If Colonne(k).Tipo = "int" Then
                If v Is Nothing Then Scrivi(0) Else Scrivi(4) : I32(CInt(v))
            ElseIf v Is Nothing Then
                U16(&HFFFF)
            Else
                Dim b As Byte() = If(Colonne(k).Tipo.StartsWith("n"), Encoding.Unicode, Encoding.GetEncoding(1252)).GetBytes(CStr(v))
                U16(b.Length)
                Scrivi(b)
            End If
        Next
    End Sub

    Public Function Prendi() As Byte()
        bw.Flush()
        Dim b As Byte() = ms.ToArray
        ms.SetLength(0)
        Return b
    End Function
End Class

'Un client collegato
Friend Class Connessione

    Private mClient As TcpClient
    Private mFlusso As NetworkStream
    Private S As New Sessione

    Public Sub New(ByVal Client As TcpClient)
        mClient = Client
        mFlusso = Client.GetStream
    End Sub

    Public Sub Servi()
        Try
            Dim tipo As Byte
            Dim stato As Byte
            Do
                Dim dati As Byte() = Leggi(tipo, stato)
                If dati Is Nothing Then Exit Do
                SyncLock Blocco
                    Select Case tipo
                        Case &H12
                            PreLogin()
                        Case &H10
                            If Not Login(dati) Then Exit Do
                        Case &H1, &H3
                            Richiesta(tipo, stato, dati)
                        Case &H6
                            S.Uscita.Done(Risposta.TOKEN_DONE, &H20, 0)
                        Case Else
                            Exit Do
                    End Select
                    Invia(S.Uscita.Prendi())
                End SyncLock
            Loop
        Catch ex As IOException
            'Il client ha chiuso
        Finally
            mClient.Close()
        End Try
    End Sub

    'Un messaggio intero, dai pacchetti fino a quello con EOM
    Private Function Leggi(ByRef Tipo As Byte, ByRef Stato As Byte) As Byte()
        Dim ms As New MemoryStream
        Dim primo As Boolean = True
        Do
            Dim testa As Byte() = LeggiTutto(8)
            If testa Is Nothing Then Return Nothing
            If primo Then Tipo = testa(0) : Stato = testa(1)
            primo = False
            Dim corpo As Byte() = LeggiTutto(testa(2) * 256 + testa(3) - 8)
            If corpo Is Nothing Then Return Nothing
            ms.Write(corpo, 0, corpo.Length)
            If (testa(1) And 1) = 1 Then Return ms.ToArray
        Loop
    End Function

    Private Function LeggiTutto(ByVal n As Integer) As Byte()
        Dim b(n - 1) As Byte
        Dim letti As Integer = 0
        While letti < n
            Dim k As Integer = mFlusso.Read(b, letti, n - letti)
            If k = 0 Then Return Nothing
            letti += k
        End While
        Return b
    End Function

    'La risposta in pacchetti di tipo 4 da al più 4096 byte
    Private Sub Invia(ByVal Dati As Byte())
        Dim pos As Integer = 0
        Dim numero As Byte = 1
        Do
            ' The 4096-byte packet size ignores the size the client asks for in LOGIN7, which a
            ' real server honours and confirms with a packet-size ENVCHANGE.
            Dim n As Integer = Math.Min(4088, Dati.Length - pos)
            Dim fine As Boolean = pos + n >= Dati.Length
            ' The SPID in bytes 4 and 5 is always 51 here, whereas a real server puts the
            ' session's own id.
            Dim testa As Byte() = {4, CByte(If(fine, 1, 0)), CByte((n + 8) \ 256), CByte((n + 8) Mod 256), 0, 51, numero, 0}
            mFlusso.Write(testa, 0, 8)
            mFlusso.Write(Dati, pos, n)
            pos += n
            numero = CByte((numero + 1) Mod 256)
            If fine Then Exit Do
        Loop
    End Sub

    'VERSION 10.50.1600, ENCRYPTION non supportata: la sessione resta in chiaro
    Private Sub PreLogin()
        S.Uscita.Scrivi(0, 0, 26, 0, 6, 1, 0, 32, 0, 1, 2, 0, 33, 0, 1, 3, 0, 34, 0, 0, 4, 0, 34, 0, 1, &HFF)
        S.Uscita.Scrivi(10, 50, 6, &H40, 0, 0, 2, 0, 0)
    End Sub

    Private Shared Function Campo(ByVal d As Byte(), ByVal Pos As Integer) As String
        Return Encoding.Unicode.GetString(d, BitConverter.ToUInt16(d, Pos), 2 * BitConverter.ToUInt16(d, Pos + 2))
    End Function

    'LOGIN7: con la sicurezza integrata (fIntSecurity) il token SSPI non è controllato ed è
    'l'amministratore della macchina (sysadmin); le login SQL sono controllate
    Private Function Login(ByVal d As Byte()) As Boolean
        Dim utente As String = Campo(d, 40)
        Dim database As String = Campo(d, 68)
        Dim sysadmin As Boolean = (d(25) And &H80) <> 0
        Try
            ' A real server with integrated security runs an SSPI exchange before LOGINACK; here
            ' no SSPI token is read beyond the flag or sent back.
            If Not sysadmin Then
                Dim pwd As Byte() = New Byte(2 * BitConverter.ToUInt16(d, 46) - 1) {}
                Array.Copy(d, BitConverter.ToUInt16(d, 44), pwd, 0, pwd.Length)
                For k As Integer = 0 To pwd.Length - 1
                    Dim x As Integer = pwd(k) Xor &HA5
                    pwd(k) = CByte(((x And &HF) << 4) Or (x >> 4))
                Next
                Dim l As Login = Nothing
                If Not Logins.TryGetValue(utente, l) OrElse l.Password <> Encoding.Unicode.GetString(pwd) Then
                    Throw New ErroreSql(18456, 14, "Login failed for user '" & utente & "'.")
                End If
                sysadmin = l.Ruoli.Contains("sysadmin")
            End If
            If database = "" Then database = "master"
            Dim db As Database = Nothing
            If Not Databases.TryGetValue(database, db) OrElse Not (sysadmin OrElse db.Utenti.Values.Any(Function(u) String.Equals(u.Login, utente, StringComparison.OrdinalIgnoreCase))) Then
                Throw New ErroreSql(4060, 11, "Cannot open database """ & database & """ requested by the login. The login failed.")
            End If
            S.Db = db
            S.DbIniziale = database
            S.Uscita.EnvChange(1, db.Nome, "master")
            S.Uscita.EnvCollazione()
            S.Uscita.LoginAck()
            S.Uscita.Done(Risposta.TOKEN_DONE, 0, 0)
            Return True
        Catch ex As ErroreSql
            S.Uscita.Errore(ex)
            S.Uscita.Done(Risposta.TOKEN_DONE, Risposta.DONE_ERROR, 0)
            Invia(S.Uscita.Prendi())
            Return False
        End Try
    End Function

    'Batch SQL (1) o RPC (3); lo stato 0x08 o 0x10 chiede il reset della connessione del pool
    Private Sub Richiesta(ByVal Tipo As Byte, ByVal Stato As Byte, ByVal d As Byte())
        Dim rpc As Boolean = (Tipo = 3)
        S.InRpc = rpc
        Try
            If (Stato And &H18) <> 0 Then
                S.Db = CercaDb(S.DbIniziale, 4060, 11, "Cannot open database ""{0}"" requested by the login. The login failed.")
                S.Uscita.EnvReset()
            End If
            'ALL_HEADERS
            Dim pos As Integer = BitConverter.ToInt32(d, 0)
            If Not rpc Then
                S.EseguiBatch(Encoding.Unicode.GetString(d, pos, d.Length - pos), New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase))
                S.Uscita.Done(Risposta.TOKEN_DONE, 0, 0)
                Return
            End If
            Dim nome As String
            Dim n As Integer = BitConverter.ToUInt16(d, pos)
            pos += 2
            If n = &HFFFF Then
                'ProcID 10: sp_executesql
                If BitConverter.ToUInt16(d, pos) <> 10 Then Throw New ErroreSql(2812, 16, "Could not find stored procedure '" & BitConverter.ToUInt16(d, pos) & "'.")
                nome = "sp_executesql"
                pos += 2
            Else
                nome = Encoding.Unicode.GetString(d, pos, 2 * n)
                pos += 2 * n
            End If
            pos += 2
            Dim argomenti As New List(Of KeyValuePair(Of String, Object))
            While pos < d.Length
                Dim chiave As String = Encoding.Unicode.GetString(d, pos + 1, 2 * d(pos))
                pos += 2 + 2 * d(pos)
                argomenti.Add(New KeyValuePair(Of String, Object)(chiave, Valore(d, pos)))
            End While
            S.Procedura(nome, argomenti)
            S.Uscita.ReturnStatus(0)
            S.Uscita.Done(Risposta.TOKEN_DONEPROC, 0, 0)
        Catch ex As ErroreSql
            S.Uscita.Errore(ex)
            S.Uscita.Done(If(rpc, Risposta.TOKEN_DONEPROC, Risposta.TOKEN_DONE), Risposta.DONE_ERROR, 0)
        Catch ex As Exception
            S.Uscita.Errore(New ErroreSql(50000, 16, ex.Message))
            S.Uscita.Done(If(rpc, Risposta.TOKEN_DONEPROC, Risposta.TOKEN_DONE), Risposta.DONE_ERROR, 0)
        End Try
    End Sub

    'Il valore di un parametro RPC: stringhe (anche PLP e NTEXT) e interi
    Private Shared Function Valore(ByVal d As Byte(), ByRef Pos As Integer) As Object
        Dim tipo As Byte = d(Pos)
        Pos += 1
        Select Case tipo
            Case &HE7, &HEF, &HA7, &HAF
                Dim unicode As Boolean = (tipo = &HE7 OrElse tipo = &HEF)
                Dim massimo As Integer = BitConverter.ToUInt16(d, Pos)
                Pos += 7
                Dim ms As New MemoryStream
                If massimo = &HFFFF Then
                    If BitConverter.ToUInt64(d, Pos) = ULong.MaxValue Then Pos += 8 : Return Nothing
                    Pos += 8
                    Do
                        Dim k As Integer = BitConverter.ToInt32(d, Pos)
                        Pos += 4
                        If k = 0 Then Exit Do
                        ms.Write(d, Pos, k)
                        Pos += k
                    Loop
                Else
                    Dim k As Integer = BitConverter.ToUInt16(d, Pos)
                    Pos += 2
                    If k = &HFFFF Then Return Nothing
                    ms.Write(d, Pos, k)
                    Pos += k
                End If
                Return If(unicode, Encoding.Unicode, Encoding.GetEncoding(1252)).GetString(ms.ToArray)
            Case &H63, &H23
                Pos += 9
                Dim k As Integer = BitConverter.ToInt32(d, Pos)
                Pos += 4
                If k < 0 Then Return Nothing
                Pos += k
                Return If(tipo = &H63, Encoding.Unicode, Encoding.GetEncoding(1252)).GetString(d, Pos - k, k)
            Case &H26
                Dim k As Integer = d(Pos + 1)
                Pos += 2 + k
                Select Case k
                    Case 0 : Return Nothing
                    Case 1 : Return CLng(d(Pos - 1))
                    Case 2 : Return CLng(BitConverter.ToInt16(d, Pos - 2))
                    Case 4 : Return CLng(BitConverter.ToInt32(d, Pos - 4))
                    Case Else : Return BitConverter.ToInt64(d, Pos - 8)
                End Select
        End Select
        Throw New ErroreSql(8016, 16, "The incoming tabular data stream (TDS) remote procedure call (RPC) protocol stream is incorrect. Parameter type 0x" & Hex(tipo) & " is not supported here.")
    End Function
End Class
