' Stand-in: sostituto di SQL Server, non un server vero. Qui la lettura del T-SQL che il progetto
' manda: ogni batch è letto tutto prima di eseguirne una parte, come fa SQL Server, e diventa una
' lista di azioni. Quello che non conosce è rifiutato con l'errore 102.

Friend Enum TipoToken
    Parola
    Variabile
    Stringa
    Numero
    Simbolo
    Fine
End Enum

Friend Class Token
    Public Tipo As TipoToken
    Public Testo As String
    'Identificatore fra [ ] o " ": mai una parola chiave
    Public Quotato As Boolean
    Public Pos As Integer
End Class

Friend Class Analizzatore

    Private Shared ReadOnly Istruzioni As String() = {"USE", "ALTER", "IF", "SELECT", "CREATE", "DROP", "DBCC", "EXEC", "EXECUTE", "DECLARE", "SET"}

    Private mToken As New List(Of Token)
    Private i As Integer
    Private mTesto As String
    Private S As Sessione
    Private V As Dictionary(Of String, Object)
    Private mDichiarate As HashSet(Of String)

    Public Sub New(ByVal Testo As String, ByVal Sessione As Sessione, ByVal Variabili As Dictionary(Of String, Object))
        mTesto = Testo
        S = Sessione
        V = Variabili
        mDichiarate = New HashSet(Of String)(V.Keys, StringComparer.OrdinalIgnoreCase)
        Dividi()
    End Sub

#Region " Token "

    Private Sub Dividi()
        Dim p As Integer = 0
        Dim n As Integer = mTesto.Length
        While True
            While p < n AndAlso Char.IsWhiteSpace(mTesto(p))
                p += 1
            End While
            If p + 1 < n AndAlso mTesto.Substring(p, 2) = "--" Then
                While p < n AndAlso mTesto(p) <> vbLf
                    p += 1
                End While
                Continue While
            End If
            If p + 1 < n AndAlso mTesto.Substring(p, 2) = "/*" Then
                Dim f As Integer = mTesto.IndexOf("*/", p + 2)
                p = If(f < 0, n, f + 2)
                Continue While
            End If
            Dim t As New Token With {.Pos = p}
            mToken.Add(t)
            If p >= n Then
                t.Tipo = TipoToken.Fine
                t.Testo = ""
                Exit While
            End If
            Dim c As Char = mTesto(p)
            If (c = "N"c OrElse c = "n"c) AndAlso p + 1 < n AndAlso mTesto(p + 1) = "'"c Then
                p += 1
                c = "'"c
            End If
            If c = "'"c OrElse c = "["c OrElse c = """"c Then
                Dim chiude As Char = If(c = "["c, "]"c, c)
                Dim sb As New Text.StringBuilder
                p += 1
                While True
                    If p >= n Then Throw New ErroreSql(105, 15, "Unclosed quotation mark after the character string '" & sb.ToString & "'.")
                    If mTesto(p) = chiude Then
                        If p + 1 < n AndAlso mTesto(p + 1) = chiude Then
                            sb.Append(chiude)
                            p += 2
                            Continue While
                        End If
                        p += 1
                        Exit While
                    End If
                    sb.Append(mTesto(p))
                    p += 1
                End While
                t.Testo = sb.ToString
                t.Tipo = If(c = "'"c, TipoToken.Stringa, TipoToken.Parola)
                t.Quotato = (c <> "'"c)
            ElseIf Char.IsLetterOrDigit(c) OrElse c = "_"c OrElse c = "@"c OrElse c = "#"c Then
                Dim inizio As Integer = p
                p += 1
                While p < n AndAlso (Char.IsLetterOrDigit(mTesto(p)) OrElse "_@#$".Contains(mTesto(p)) OrElse (Char.IsDigit(c) AndAlso mTesto(p) = "."c))
                    p += 1
                End While
                t.Testo = mTesto.Substring(inizio, p - inizio)
                t.Tipo = If(c = "@"c, TipoToken.Variabile, If(Char.IsDigit(c), TipoToken.Numero, TipoToken.Parola))
                If t.Tipo = TipoToken.Numero AndAlso Not IsNumeric(t.Testo) Then
                    'Un numero seguito da lettere, come 3MB: il numero, poi la parola
                    Dim k As Integer = 0
                    While Char.IsDigit(t.Testo(k)) OrElse t.Testo(k) = "."c
                        k += 1
                    End While
                    p = inizio + k
                    t.Testo = t.Testo.Substring(0, k)
                End If
            Else
                Dim due As String = If(p + 1 < n, mTesto.Substring(p, 2), "")
                t.Testo = If(due = "<=" OrElse due = ">=" OrElse due = "<>" OrElse due = "!=", due, c.ToString)
                t.Tipo = TipoToken.Simbolo
                p += t.Testo.Length
            End If
        End While
    End Sub

    Private ReadOnly Property Corrente() As Token
        Get
            Return mToken(i)
        End Get
    End Property

    'Il testo per "Incorrect syntax near": alla fine del testo, l'ultimo token
    Private Function Errore() As ErroreSql
        Dim t As Token = If(Corrente.Tipo = TipoToken.Fine AndAlso i > 0, mToken(i - 1), Corrente)
        Return ErroreSql.Sintassi(t.Testo)
    End Function

    Private Function E(ByVal Parola As String) As Boolean
        Return Corrente.Tipo = TipoToken.Parola AndAlso Not Corrente.Quotato AndAlso String.Equals(Corrente.Testo, Parola, StringComparison.OrdinalIgnoreCase)
    End Function

    Private Function Prendi(ByVal ParamArray Parole As String()) As Boolean
        For Each p As String In Parole
            If E(p) Then
                i += 1
                Return True
            End If
        Next
        Return False
    End Function

    Private Sub Richiedi(ByVal ParamArray Parole As String())
        If Not Prendi(Parole) Then Throw Errore()
    End Sub

    Private Function Simbolo(ByVal Testo As String) As Boolean
        If Corrente.Tipo = TipoToken.Simbolo AndAlso Corrente.Testo = Testo Then
            i += 1
            Return True
        End If
        Return False
    End Function

    Private Sub RichiediSimbolo(ByVal Testo As String)
        If Not Simbolo(Testo) Then Throw Errore()
    End Sub

    'Il testo del token, che deve essere del tipo dato
    Private Function Prossimo(ByVal Tipo As TipoToken) As String
        If Corrente.Tipo <> Tipo Then Throw Errore()
        Return TestoToken()
    End Function

    Private Function Identificatore() As String
        Return Prossimo(TipoToken.Parola)
    End Function

    'Nome in più parti, come sys.databases o [dbo].[blocchi]
    Private Function NomeOggetto() As List(Of String)
        Dim parti As New List(Of String) From {Identificatore()}
        While Simbolo(".")
            parti.Add(Identificatore())
        End While
        Return parti
    End Function

    Private Function Variabile() As String
        Return Prossimo(TipoToken.Variabile)
    End Function

    Private Function InizioIstruzione() As Boolean
        Return Corrente.Tipo = TipoToken.Fine OrElse (Corrente.Tipo = TipoToken.Simbolo AndAlso Corrente.Testo = ";") OrElse Istruzioni.Any(Function(p) E(p))
    End Function

#End Region

#Region " Istruzioni "

    Public Function Batch() As List(Of Action)
        Dim lista As New List(Of Action)
        Do
            While Simbolo(";")
            End While
            If Corrente.Tipo = TipoToken.Fine Then Exit Do
            If lista.Count > 0 AndAlso E("CREATE") AndAlso mToken(i + 1).Tipo = TipoToken.Parola AndAlso "PROCEDURE PROC".Split(" "c).Contains(mToken(i + 1).Testo.ToUpper) Then
                Throw New ErroreSql(111, 15, "'CREATE/ALTER PROCEDURE' must be the first statement in a query batch.")
            End If
            lista.Add(Istruzione())
        Loop
        Return lista
    End Function

    Private Function Istruzione() As Action
        Dim inizio As Integer = Corrente.Pos
        If Prendi("USE") Then
            Dim nome As String = Identificatore()
            Return Sub() S.Usa(nome)
        ElseIf Prendi("ALTER") Then
            Richiedi("DATABASE")
            Dim nome As String = Identificatore()
            Richiedi("SET")
            Dim singolo As Boolean = E("SINGLE_USER")
            Richiedi("SINGLE_USER", "MULTI_USER")
            If Prendi("WITH") Then
                ' ROLLBACK IMMEDIATE and NO_WAIT are read and ignored: only the flag changes, and
                ' no other connection is closed or rolled back as SQL Server would do.
                If Prendi("ROLLBACK") Then Richiedi("IMMEDIATE") Else Richiedi("NO_WAIT")
            End If
            Return Sub() CercaDb(nome, 5011, 14, "User does not have permission to alter database '{0}', the database does not exist, or the database is not in a state that allows access checks.").SingleUser = singolo
        ElseIf Prendi("IF") Then
            Dim non As Boolean = Prendi("NOT")
            Richiedi("EXISTS")
            RichiediSimbolo("(")
            Dim sel As Func(Of Risultato) = Seleziona()
            RichiediSimbolo(")")
            Dim corpo As Action = Istruzione()
            Return Sub()
                       ' IF accepts only [NOT] EXISTS followed by a single statement, with no ELSE
                       ' or BEGIN...END, both of which SQL Server allows.
                       If (sel().Righe.Count > 0) <> non Then corpo()
                   End Sub
        ElseIf E("SELECT") Then
            Dim sel As Func(Of Risultato) = Seleziona()
            Return Sub() S.Emetti(sel())
        ElseIf Prendi("CREATE") Then
            Return Crea(inizio)
        ElseIf Prendi("DROP") Then
            Dim cosa As String = Corrente.Testo.ToUpper
            Richiedi("DATABASE", "PROCEDURE", "PROC", "TABLE")
            ' Only the last part of the name is kept, so a schema or database prefix is dropped
            ' silently, and IF EXISTS or a list of names is not read.
            Dim nome As String = NomeOggetto().Last
            Return Sub() S.Elimina(cosa, nome)
        ElseIf Prendi("DBCC") Then
            Richiedi("SHRINKDATABASE")
            RichiediSimbolo("(")
            Dim nome As String = Identificatore()
            If Simbolo(",") AndAlso Corrente.Tipo = TipoToken.Numero Then i += 1
            RichiediSimbolo(")")
            Return Sub() CercaDb(nome, 2520, 16, "Could not find database '{0}'. The database either does not exist, or was dropped before a statement tried to use it. Verify if the database exists by querying the sys.databases view.").Compatta()
        ElseIf Prendi("EXEC", "EXECUTE") Then
            If Simbolo("(") Then
                Dim testo As Func(Of Object) = Espressione()
                RichiediSimbolo(")")
                'Il testo dinamico non vede le variabili del batch
                Return Sub() S.EseguiBatch(CStr(testo()), New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase))
            End If
            Dim nome As String = NomeOggetto().Last
            Dim argomenti As New List(Of KeyValuePair(Of String, Func(Of Object)))
            If Not InizioIstruzione() Then
                Do
                    Dim chiave As String = ""
                    If Corrente.Tipo = TipoToken.Variabile AndAlso mToken(i + 1).Testo = "=" Then
                        chiave = Variabile()
                        i += 1
                    End If
                    argomenti.Add(New KeyValuePair(Of String, Func(Of Object))(chiave, Espressione()))
                Loop While Simbolo(",")
            End If
            Return Sub() S.Procedura(nome, argomenti.Select(Function(a) New KeyValuePair(Of String, Object)(a.Key, a.Value.Invoke())).ToList)
        ElseIf Prendi("DECLARE") Then
            Dim azioni As New List(Of Action)
            Do
                Dim nome As String = Variabile()
                ' The declared type is read and discarded, so a value is stored as given: after
                ' DECLARE @n int = '5', @n holds the string "5", where SQL Server converts it to
                ' 5.
                Tipo()
                Dim valore As Func(Of Object) = Function() Nothing
                If Simbolo("=") Then valore = Espressione()
                mDichiarate.Add(nome)
                azioni.Add(Sub() V(nome) = valore())
            Loop While Simbolo(",")
            Return Sub() azioni.ForEach(Sub(a) a())
        ElseIf Prendi("SET") Then
            Dim nome As String = Variabile()
            If Not mDichiarate.Contains(nome) Then Throw NonDichiarata(nome)
            RichiediSimbolo("=")
            Dim valore As Func(Of Object) = Espressione()
            Return Sub() V(nome) = valore()
        End If
        Throw Errore()
    End Function

    Private Function Crea(ByVal Inizio As Integer) As Action
        If Prendi("DATABASE") Then
            Dim nome As String = Identificatore()
            Dim dati As Dictionary(Of String, String) = Nothing
            Dim log As Dictionary(Of String, String) = Nothing
            If Prendi("ON") Then
                Prendi("PRIMARY")
                ' Only one file spec is read per ON clause: a second file after a comma, which SQL
                ' Server allows, ends in a syntax error here when Batch reads the comma as a new
                ' statement.
                dati = SpecificaFile()
                If Prendi("LOG") Then
                    Richiedi("ON")
                    log = SpecificaFile()
                End If
            End If
            Return Sub() S.CreaDatabase(nome, dati, log)
        ElseIf Prendi("LOGIN") Then
            Dim nome As String = Identificatore()
            Richiedi("WITH")
            Richiedi("PASSWORD")
            RichiediSimbolo("=")
            Dim password As String = Prossimo(TipoToken.Stringa)
            'Le altre opzioni (CHECK_POLICY, DEFAULT_DATABASE, ...) sono lette e ignorate
            While Simbolo(",")
                Identificatore()
                RichiediSimbolo("=")
                If Corrente.Tipo = TipoToken.Fine OrElse Corrente.Tipo = TipoToken.Simbolo Then Throw Errore()
                i += 1
            End While
            Return Sub() S.CreaLogin(nome, password)
        ElseIf Prendi("USER") Then
            Dim nome As String = Identificatore()
            Dim login As String = nome
            If Prendi("FOR", "FROM") Then
                Richiedi("LOGIN")
                login = Identificatore()
            End If
            Return Sub() S.CreaUtente(nome, login)
        ElseIf Prendi("TABLE") Then
            Dim nome As String = NomeOggetto().Last
            Dim colonne As New List(Of Colonna)
            RichiediSimbolo("(")
            Do
                ' Table constraints are skipped up to the next comma and are never enforced.
                If Not Prendi("CONSTRAINT", "PRIMARY", "FOREIGN", "UNIQUE", "CHECK") Then
                    colonne.Add(New Colonna(Identificatore(), Tipo()))
                End If
                'Vincoli e proprietà della colonna fino alla virgola
                Dim livello As Integer = 0
                While Corrente.Tipo <> TipoToken.Fine AndAlso Not (livello = 0 AndAlso (Corrente.Testo = "," OrElse Corrente.Testo = ")") AndAlso Corrente.Tipo = TipoToken.Simbolo)
                    If Corrente.Tipo = TipoToken.Simbolo AndAlso Corrente.Testo = "(" Then livello += 1
                    If Corrente.Tipo = TipoToken.Simbolo AndAlso Corrente.Testo = ")" Then livello -= 1
                    i += 1
                End While
            Loop While Simbolo(",")
            RichiediSimbolo(")")
            Return Sub() S.CreaTabella(nome, colonne)
        ElseIf Prendi("PROCEDURE", "PROC") Then
            Dim nome As String = NomeOggetto().Last
            ' The body is not parsed: everything up to AS is skipped and the rest is stored as
            ' text, so a body with a syntax error is accepted, while SQL Server reports the error
            ' at CREATE.
            While Not Prendi("AS")
                If Corrente.Tipo = TipoToken.Fine Then Throw Errore()
                i += 1
            End While
            If Corrente.Tipo = TipoToken.Fine Then Throw Errore()
            'Il corpo arriva alla fine del batch
            Dim testo As String = mTesto.Substring(Inizio)
            i = mToken.Count - 1
            Return Sub() S.CreaProcedura(nome, testo)
        End If
        Throw Errore()
    End Function

    '( NAME = x, FILENAME = N'...', SIZE = 3MB, ... ): chiave e valore, le dimensioni in byte
    Private Function SpecificaFile() As Dictionary(Of String, String)
        Dim spec As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        RichiediSimbolo("(")
        Do
            Dim chiave As String = Identificatore()
            RichiediSimbolo("=")
            Select Case Corrente.Tipo
                Case TipoToken.Numero
                    Dim valore As Double = Val(Corrente.Testo)
                    i += 1
                    Dim unita As Integer = Array.IndexOf({"KB", "MB", "GB", "TB"}, Corrente.Testo.ToUpper)
                    If unita >= 0 AndAlso Corrente.Tipo = TipoToken.Parola Then i += 1 Else unita = 1
                    spec(chiave) = CLng(valore * 1024 ^ (unita + 1)).ToString
                Case TipoToken.Stringa, TipoToken.Parola
                    spec(chiave) = TestoToken()
                Case Else
                    Throw Errore()
            End Select
        Loop While Simbolo(",")
        RichiediSimbolo(")")
        Return spec
    End Function

    Private Function TestoToken() As String
        i += 1
        Return mToken(i - 1).Testo
    End Function

    'Un tipo SQL con i suoi argomenti, come nvarchar(260) o decimal(18,2)
    Private Function Tipo() As String
        Dim t As String = Identificatore()
        If Simbolo("(") Then
            Dim argomenti As New List(Of String)
            Do
                If Corrente.Tipo <> TipoToken.Numero AndAlso Not E("MAX") Then Throw Errore()
                argomenti.Add(TestoToken())
            Loop While Simbolo(",")
            RichiediSimbolo(")")
            t &= "(" & String.Join(",", argomenti) & ")"
        End If
        Return t
    End Function

    'SELECT * | colonna, ... FROM nome [WHERE colonna op valore [AND ...]]
    Private Function Seleziona() As Func(Of Risultato)
        Richiedi("SELECT")
        Dim colonne As List(Of String) = Nothing
        If Not Simbolo("*") Then
            colonne = New List(Of String)
            Do
                colonne.Add(Identificatore())
            Loop While Simbolo(",")
        End If
        Richiedi("FROM")
        Dim nome As List(Of String) = NomeOggetto()
        Dim condizioni As New List(Of Tuple(Of String, String, Func(Of Object)))
        If Prendi("WHERE") Then
            Do
                Dim colonna As String = Identificatore()
                Dim op As String = Corrente.Testo
                If Corrente.Tipo <> TipoToken.Simbolo OrElse Not {"=", "<>", "!=", "<", ">", "<=", ">="}.Contains(op) Then Throw Errore()
                i += 1
                condizioni.Add(Tuple.Create(colonna, op, Espressione()))
            Loop While Prendi("AND")
        End If
        Return Function()
                   Dim r As Risultato = S.Vista(nome)
                   For Each c In condizioni
                       Dim k As Integer = r.Indice(c.Item1)
                       Dim valore As Object = c.Item3.Invoke()
                       r.Righe = r.Righe.Where(Function(riga) Confronta(riga(k), c.Item2, valore)).ToList
                   Next
                   If colonne Is Nothing Then Return r
                   Dim indici As List(Of Integer) = colonne.Select(Function(c) r.Indice(c)).ToList
                   Dim p As New Risultato
                   p.Colonne = indici.Select(Function(k) r.Colonne(k)).ToList
                   p.Righe = r.Righe.Select(Function(riga) indici.Select(Function(k) riga(k)).ToArray).ToList
                   Return p
               End Function
    End Function

    Private Shared Function Confronta(ByVal a As Object, ByVal op As String, ByVal b As Object) As Boolean
        If a Is Nothing OrElse b Is Nothing Then Return False
        Dim c As Integer
        If IsNumeric(a) AndAlso IsNumeric(b) Then
            c = CDec(a).CompareTo(CDec(b))
        Else
            ' A number against a non-numeric string is compared as text, ordinally and
            ' case-insensitively; SQL Server compares strings by collation and raises a conversion
            ' error when such a string meets a number.
            c = String.Compare(CStr(a), CStr(b), StringComparison.OrdinalIgnoreCase)
        End If
        Select Case op
            Case "=" : Return c = 0
            Case "<>", "!=" : Return c <> 0
            Case "<" : Return c < 0
            Case ">" : Return c > 0
            Case "<=" : Return c <= 0
            Case Else : Return c >= 0
        End Select
    End Function

#End Region

#Region " Espressioni "

    'Termini uniti da +: stringhe concatenate, numeri sommati, NULL se un termine è NULL
    Private Function Espressione() As Func(Of Object)
        Dim f As Func(Of Object) = Termine()
        While Simbolo("+")
            Dim a As Func(Of Object) = f
            Dim b As Func(Of Object) = Termine()
            f = Function()
                    Dim x As Object = a()
                    Dim y As Object = b()
                    If x Is Nothing OrElse y Is Nothing Then Return Nothing
                    ' If either operand is a string, the two are concatenated: '1' + 2 gives "12"
                    ' here, while SQL Server converts the string to int by type precedence and
                    ' returns 3.
                    If TypeOf x Is String OrElse TypeOf y Is String Then Return CStr(x) & CStr(y)
                    Return CDec(x) + CDec(y)
                End Function
        End While
        Return f
    End Function

    Private Function Termine() As Func(Of Object)
        Dim t As Token = Corrente
        Select Case t.Tipo
            Case TipoToken.Stringa
                i += 1
                Return Function() t.Testo
            Case TipoToken.Numero
                i += 1
                Return Function() CDec(Val(t.Testo))
            Case TipoToken.Variabile
                i += 1
                If Not mDichiarate.Contains(t.Testo) Then Throw NonDichiarata(t.Testo)
                Return Function() V(t.Testo)
        End Select
        If Simbolo("(") Then
            Dim f As Func(Of Object) = Espressione()
            RichiediSimbolo(")")
            Return f
        ElseIf Prendi("NULL") Then
            Return Function() Nothing
        ElseIf Prendi("QUOTENAME") Then
            RichiediSimbolo("(")
            Dim nome As Func(Of Object) = Espressione()
            Dim segno As Func(Of Object) = Function() "["
            If Simbolo(",") Then segno = Espressione()
            RichiediSimbolo(")")
            Return Function()
                       Dim n As Object = nome()
                       Dim q As String = CStr(segno())
                       If n Is Nothing Then Return Nothing
                       ' Any character is accepted as the quote and is used on both sides, so
                       ' QUOTENAME('a', '(') gives "(a(" where SQL Server gives "(a)"; SQL Server
                       ' also returns NULL for input over 128 characters, which is not checked
                       ' here.
                       Dim chiude As String = If(q = "[" OrElse q = "]", "]", q)
                       Return If(q = "]", "[", q) & CStr(n).Replace(chiude, chiude & chiude) & chiude
                   End Function
        End If
        Throw Errore()
    End Function

    Private Shared Function NonDichiarata(ByVal Nome As String) As ErroreSql
        Return New ErroreSql(137, 15, "Must declare the scalar variable """ & Nome & """.")
    End Function

#End Region

End Class
