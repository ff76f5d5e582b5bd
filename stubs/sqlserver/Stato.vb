' Stand-in: sostituto di SQL Server, non un server vero. Qui lo stato che tiene: database con i
' loro file su disco, login con password e ruoli di server, utenti, tabelle (senza righe) e procedure.

Imports System.IO
Imports System.Text

'Errore con il numero, la classe e il testo di SQL Server
Friend Class ErroreSql
    Inherits Exception
    Public ReadOnly Numero As Integer
    Public ReadOnly Classe As Byte

    Public Sub New(ByVal Numero As Integer, ByVal Classe As Byte, ByVal Testo As String)
        MyBase.New(Testo)
        Me.Numero = Numero
        Me.Classe = Classe
    End Sub

    Public Shared Function Sintassi(ByVal Vicino As String) As ErroreSql
        Return New ErroreSql(102, 15, "Incorrect syntax near '" & Vicino & "'.")
    End Function
End Class

'Una colonna: nome e tipo SQL, per esempio "nvarchar(128)"
Friend Class Colonna
    Public Nome As String
    Public Tipo As String
    Public Sub New(ByVal Nome As String, ByVal Tipo As String)
        Me.Nome = Nome
        Me.Tipo = Tipo.ToLower
    End Sub
End Class

'Un insieme di righe, da una vista di sistema o da una tabella
Friend Class Risultato
    Public Colonne As New List(Of Colonna)
    Public Righe As New List(Of Object())

    Public Function Indice(ByVal Nome As String) As Integer
        Dim i As Integer = Colonne.FindIndex(Function(c) String.Equals(c.Nome, Nome, StringComparison.OrdinalIgnoreCase))
        If i < 0 Then Throw New ErroreSql(207, 16, "Invalid column name '" & Nome & "'.")
        Return i
    End Function
End Class

Friend Class Login
    Public Password As String
    Public Ruoli As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
End Class

Friend Class Utente
    Public Login As String
    Public Ruoli As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
End Class

Friend Class Database
    Public Nome As String
    Public FileDati As String
    Public FileLog As String
    Public NomeDati As String
    Public NomeLog As String
    'Dimensioni date alla creazione: DBCC SHRINKDATABASE riporta i file a queste
    Public DimDati As Long
    Public DimLog As Long
    Public SingleUser As Boolean
    Public Utenti As New Dictionary(Of String, Utente)(StringComparer.OrdinalIgnoreCase)
    Public Tabelle As New Dictionary(Of String, List(Of Colonna))(StringComparer.OrdinalIgnoreCase)
    Public Procedure As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    Private Const FIRMA As String = "STANDIN1"

    'Crea i due file alla loro dimensione; un file che c'è già è rifiutato come fa SQL Server
    Public Sub CreaFile()
        For Each f As String In {FileDati, FileLog}
            If File.Exists(f) Then
                Throw New ErroreSql(5170, 16, "Cannot create file '" & f & "' because it already exists. Change the file path or the file name, and retry the operation.")
            End If
        Next
        Using fs As New FileStream(FileLog, FileMode.CreateNew)
            fs.SetLength(DimLog)
        End Using
        Salva()
    End Sub

    'Il catalogo sta all'inizio del file dati, così torna con sp_attach_db
    Public Sub Salva()
        ' A real .mdf is made of 8 KB pages. This data file instead starts with the signature, a
        ' 4-byte length and the catalog as tab-separated UTF-8 text with no table rows. The rest
        ' of the file is only padding up to DimDati.
        Dim sb As New StringBuilder
        sb.Append("D" & vbTab & NomeDati & vbTab & NomeLog & vbTab & DimDati & vbTab & DimLog & vbLf)
        For Each u In Utenti
            sb.Append("U" & vbTab & u.Key & vbTab & u.Value.Login & vbTab & String.Join(",", u.Value.Ruoli) & vbLf)
        Next
        For Each t In Tabelle
            sb.Append("T" & vbTab & t.Key)
            For Each c As Colonna In t.Value
                sb.Append(vbTab & c.Nome & " " & c.Tipo)
            Next
            sb.Append(vbLf)
        Next
        For Each p In Procedure
            sb.Append("P" & vbTab & p.Key & vbTab & Convert.ToBase64String(Encoding.UTF8.GetBytes(p.Value)) & vbLf)
        Next
        Dim dati As Byte() = Encoding.UTF8.GetBytes(sb.ToString)
        Using fs As New FileStream(FileDati, FileMode.OpenOrCreate)
            Dim bw As New BinaryWriter(fs)
            bw.Write(Encoding.ASCII.GetBytes(FIRMA))
            bw.Write(dati.Length)
            bw.Write(dati)
            bw.Flush()
            If fs.Length < DimDati Then fs.SetLength(DimDati)
        End Using
    End Sub

    Public Shared Function Carica(ByVal Nome As String, ByVal FileDati As String, ByVal FileLog As String) As Database
        Dim db As New Database With {.Nome = Nome, .FileDati = FileDati, .FileLog = FileLog}
        Using br As New BinaryReader(File.OpenRead(FileDati))
            If Encoding.ASCII.GetString(br.ReadBytes(FIRMA.Length)) <> FIRMA Then
                Throw New ErroreSql(5172, 16, "The header for file '" & FileDati & "' is not a valid database file header.")
            End If
            Dim testo As String = Encoding.UTF8.GetString(br.ReadBytes(br.ReadInt32()))
            For Each riga As String In testo.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
                Dim p As String() = riga.Split(CChar(vbTab))
                Select Case p(0)
                    Case "D"
                        db.NomeDati = p(1) : db.NomeLog = p(2) : db.DimDati = CLng(p(3)) : db.DimLog = CLng(p(4))
                    Case "U"
                        Dim u As New Utente With {.Login = p(2)}
                        u.Ruoli.UnionWith(p(3).Split({","c}, StringSplitOptions.RemoveEmptyEntries))
                        db.Utenti(p(1)) = u
                    Case "T"
                        db.Tabelle(p(1)) = p.Skip(2).Select(Function(c) New Colonna(c.Substring(0, c.IndexOf(" ")), c.Substring(c.IndexOf(" ") + 1))).ToList
                    Case "P"
                        db.Procedure(p(1)) = Encoding.UTF8.GetString(Convert.FromBase64String(p(2)))
                End Select
            Next
        End Using
        Return db
    End Function

    'Dimensione in KB dalle lunghezze vere dei file
    Public Function DimensioneKB() As Long
        Return (New FileInfo(FileDati).Length + New FileInfo(FileLog).Length) \ 1024
    End Function

    Public Sub Compatta()
        ' The real DBCC SHRINKDATABASE moves pages to free space at the end of each file. Here
        ' nothing moves: the data file is cut to its creation size, or to the end of the catalog
        ' if that is longer, and the log is cut to its creation size.
        Using fs As New FileStream(FileDati, FileMode.Open)
            Dim br As New BinaryReader(fs)
            br.ReadBytes(FIRMA.Length)
            fs.SetLength(Math.Max(DimDati, FIRMA.Length + 4 + br.ReadInt32()))
        End Using
        Using fs As New FileStream(FileLog, FileMode.Open)
            fs.SetLength(DimLog)
        End Using
    End Sub
End Class

'Lo stato del server, comune a tutte le connessioni
Friend Module Server
    ''' <summary>
    ''' The instance name is fixed, and every error token reports it as the server name; a real
    ''' server reports the name of the instance it runs as.
    ''' </summary>
    Public Istanza As String = "SQLEXPRESS"
    Public CartellaDati As String
    Public Databases As New Dictionary(Of String, Database)(StringComparer.OrdinalIgnoreCase)
    Public Logins As New Dictionary(Of String, Login)(StringComparer.OrdinalIgnoreCase)
    Public ReadOnly Blocco As New Object

    Public ReadOnly RuoliServer As String() = {"sysadmin", "securityadmin", "serveradmin", "setupadmin", "processadmin", "diskadmin", "dbcreator", "bulkadmin"}
    Public ReadOnly RuoliDb As String() = {"db_owner", "db_accessadmin", "db_securityadmin", "db_ddladmin", "db_backupoperator", "db_datareader", "db_datawriter", "db_denydatareader", "db_denydatawriter"}

    Public Function CercaDb(ByVal Nome As String, ByVal Numero As Integer, ByVal Classe As Byte, ByVal Testo As String) As Database
        Dim db As Database = Nothing
        If Databases.TryGetValue(Nome, db) Then Return db
        Throw New ErroreSql(Numero, Classe, String.Format(Testo, Nome))
    End Function

    Public Function CercaLogin(ByVal Nome As String) As Login
        Dim l As Login = Nothing
        If Logins.TryGetValue(Nome, l) Then Return l
        Throw New ErroreSql(15007, 16, "'" & Nome & "' is not a valid login or you do not have permission.")
    End Function

    'Un nome già preso dà 1801
    Public Sub NomeLibero(ByVal Nome As String)
        If Databases.ContainsKey(Nome) Then
            Throw New ErroreSql(1801, 16, "Database '" & Nome & "' already exists. Choose a different database name.")
        End If
    End Sub

    Public Sub NuovoDb(ByVal db As Database)
        NomeLibero(db.Nome)
        Databases(db.Nome) = db
    End Sub

    'Un database con i file nella cartella dati, per master e per CREATE DATABASE senza file
    Public Function DbPredefinito(ByVal Nome As String) As Database
        Return New Database With {.Nome = Nome, .NomeDati = Nome, .NomeLog = Nome & "_log",
                                  .FileDati = Path.Combine(CartellaDati, Nome & ".mdf"),
                                  .FileLog = Path.Combine(CartellaDati, Nome & "_log.ldf"),
                                  .DimDati = 3 * 1024 * 1024, .DimLog = 1024 * 1024}
    End Function
End Module
