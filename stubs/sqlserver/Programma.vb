' Stand-in: sostituto di SQL Server per i test e l'esempio, non un server vero. Ascolta solo
' sull'interfaccia di loopback: la porta TCP la dà a chi la chiede via SSRP (UDP 1434), come il
' SQL Server Browser.
' Uso: SqlServerStandIn.exe [istanza] [cartella dati]

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Module Programma

    Sub Main(ByVal Argomenti As String())
        If Argomenti.Length > 0 Then Istanza = Argomenti(0)
        CartellaDati = If(Argomenti.Length > 1, Argomenti(1), Path.Combine(Path.GetTempPath, "sqlserver-standin"))
        Directory.CreateDirectory(CartellaDati)

        Dim master As Database = DbPredefinito("master")
        File.Delete(master.FileDati)
        File.Delete(master.FileLog)
        master.CreaFile()
        NuovoDb(master)

        Dim tcp As New TcpListener(IPAddress.Loopback, 0)
        tcp.Start()
        Dim porta As Integer = CType(tcp.LocalEndpoint, IPEndPoint).Port

        Dim udp As New UdpClient(New IPEndPoint(IPAddress.Loopback, 1434))
        Dim browser As New Thread(Sub() Ssrp(udp, porta)) With {.IsBackground = True}
        browser.Start()

        Console.WriteLine("Pronto: istanza " & Istanza & ", porta " & porta)
        Do
            Dim c As New Connessione(tcp.AcceptTcpClient())
            Dim t As New Thread(AddressOf c.Servi) With {.IsBackground = True}
            t.Start()
        Loop
    End Sub

    'CLNT_UCAST_INST (0x04) con il nome dell'istanza: risposta SVR_RESP (0x05) con la porta
    Private Sub Ssrp(ByVal Udp As UdpClient, ByVal Porta As Integer)
        Do
            Dim da As New IPEndPoint(IPAddress.Any, 0)
            Dim richiesta As Byte() = Udp.Receive(da)
            If richiesta.Length < 2 OrElse richiesta(0) <> 4 Then Continue Do
            Dim nome As String = Encoding.ASCII.GetString(richiesta, 1, richiesta.Length - 1).TrimEnd(Chr(0))
            If Not String.Equals(nome, Istanza, StringComparison.OrdinalIgnoreCase) Then Continue Do
            Dim testo As Byte() = Encoding.ASCII.GetBytes("ServerName;" & Dns.GetHostName & ";InstanceName;" & Istanza & ";IsClustered;No;Version;10.50.1600.1;tcp;" & Porta & ";;")
            Dim risposta As New List(Of Byte) From {5, CByte(testo.Length Mod 256), CByte(testo.Length \ 256)}
            risposta.AddRange(testo)
            Udp.Send(risposta.ToArray, risposta.Count, da)
        Loop
    End Sub
End Module
