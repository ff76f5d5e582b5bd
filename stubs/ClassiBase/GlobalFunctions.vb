' Stand-in: sostituto della libreria di base ClassiBase del produttore, con i soli membri chiamati.
' Le ACL di Windows sotto Mono su Linux lanciano PlatformNotSupportedException: qui lo stesso
' lavoro si fa sui permessi POSIX della cartella, tramite Mono.Posix della installazione di Mono.

Imports System.Security.AccessControl

Public Class GlobalFunctions

    'Messaggio dell'ultimo errore
    Public Shared gExMessage As String

    'Bit rwx della classe "others"
    Private Const ALTRI_RWX As Integer = 7

    'Everyone con FullControl e Allow dà lettura, scrittura ed esecuzione agli altri
    Public Shared Function AddDirectorySecurity(ByVal Percorso As String, ByVal Account As String, _
                                                ByVal Diritti As FileSystemRights, _
                                                ByVal Tipo As AccessControlType) As Boolean
        Return CambiaPermessi(Percorso, True)
    End Function

    Public Shared Function RemoveDirectorySecurity(ByVal Percorso As String, ByVal Account As String, _
                                                   ByVal Diritti As FileSystemRights, _
                                                   ByVal Tipo As AccessControlType) As Boolean
        Return CambiaPermessi(Percorso, False)
    End Function

    Private Shared Function CambiaPermessi(ByVal Percorso As String, ByVal Aggiungi As Boolean) As Boolean
        Try
            Dim t As Type = Type.GetType("Mono.Unix.UnixDirectoryInfo, Mono.Posix, Version=4.0.0.0, Culture=neutral, PublicKeyToken=0738eb9f132ed756", True)
            Dim cartella As Object = Activator.CreateInstance(t, Percorso)
            Dim permessi As Integer = CInt(cartella.FileAccessPermissions)
            If Aggiungi Then
                permessi = permessi Or ALTRI_RWX
            Else
                permessi = permessi And Not ALTRI_RWX
            End If
            cartella.FileAccessPermissions = [Enum].ToObject(cartella.FileAccessPermissions.GetType, permessi)
            Return True
        Catch ex As Exception
            gExMessage = ex.Message
            Return False
        End Try
    End Function
End Class
