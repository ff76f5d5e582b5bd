' Stand-in: sostituto della libreria di base ClassiBase del produttore, con i soli membri chiamati.

''' <summary>
''' Lingua letta da un file di testo: righe "[Sezione]" e righe "Chiave=Valore". Sezioni e chiavi
''' si confrontano senza distinguere maiuscole e minuscole.
''' </summary>
Public Class cLanguage

    Private mSezioni As New Dictionary(Of String, Dictionary(Of String, String))(StringComparer.OrdinalIgnoreCase)
    Private mCorrente As Dictionary(Of String, String)

    Public Sub New(ByVal NomeFile As String)
        Dim sezione As Dictionary(Of String, String) = Nothing
        For Each riga As String In IO.File.ReadAllLines(NomeFile)
            Dim r As String = riga.Trim
            If r.StartsWith("[") AndAlso r.EndsWith("]") Then
                sezione = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                mSezioni(r.Substring(1, r.Length - 2).Trim) = sezione
            ElseIf sezione IsNot Nothing AndAlso r.Contains("=") Then
                sezione(r.Substring(0, r.IndexOf("=")).Trim) = r.Substring(r.IndexOf("=") + 1)
            End If
        Next
    End Sub

    'Rende corrente la sezione, se c'è
    Public Function SetSection(ByVal Nome As String) As Boolean
        Return mSezioni.TryGetValue(Nome, mCorrente)
    End Function

    'Il valore della chiave nella sezione corrente, altrimenti il predefinito
    Public Function CercaVoce(ByVal Chiave As String, ByVal Predefinito As String) As String
        Dim valore As String = Nothing
        If mCorrente IsNot Nothing AndAlso mCorrente.TryGetValue(Chiave, valore) Then Return valore
        Return Predefinito
    End Function
End Class
