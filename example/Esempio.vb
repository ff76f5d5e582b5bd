' Esempio: la parte del chiamante, cioè del programma di telecontrollo che usa la libreria.
' Uso: Esempio.exe <istanza> <cartella dati> [file lingua]

Module Esempio

    Sub Main(ByVal Argomenti As String())
        If Argomenti.Length < 2 Then
            Console.WriteLine("Uso: Esempio.exe <istanza> <cartella dati> [file lingua]")
            Return
        End If

        Dim dimensioni As New ConfigurazioneDB.fDimData(True)
        dimensioni.DataSource = Argomenti(0)
        dimensioni.MyPath = Argomenti(1)
        If Argomenti.Length > 2 Then dimensioni.UpdateLanguage(New ClassiBase.cLanguage(Argomenti(2)))
        dimensioni.CaricaDati()
        dimensioni.ShowDialog()

        Dim utilita As New ConfigurazioneDB.fUtility
        utilita.ConnectionString = "Data Source=.\" & Argomenti(0) & ";Integrated Security=True"
        utilita.ShowDialog()

        Console.WriteLine("Modificato: " & dimensioni.Modificato)
    End Sub
End Module
