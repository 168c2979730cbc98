' Stand-in for Microsoft SQL Server (which can't be had here): the program.
' mono SqlServer.exe <data folder> <sa password>
' Listens on 127.0.0.1 TCP 1433 (TDS) and UDP 1434 (SQL Server Browser: any instance name gets TCP port 1433),
' keeps its databases as SQLite files in the data folder and runs until killed.
Imports System.Net
Imports System.Net.Sockets

Module Program
    Function Main(args As String()) As Integer
        If args.Length < 2 Then
            Console.Error.WriteLine("usage: mono SqlServer.exe <data folder> <sa password>")
            Return 2
        End If
        Catalog.Init(args(0), args(1))
        For Each f In {GetType(FnGetDate), GetType(FnDbId), GetType(FnDbName), GetType(FnSuserSname), GetType(FnObjectId)}
            SqliteFunction.RegisterFunction(f)
        Next
        Dim listener As New TcpListener(IPAddress.Loopback, 1433)
        listener.Start()
        Dim udp As New UdpClient(New IPEndPoint(IPAddress.Loopback, 1434))
        Dim browser As New Threading.Thread(Sub() Browse(udp)) With {.IsBackground = True}
        browser.Start()
        Console.WriteLine("listening")
        Do
            Dim client = listener.AcceptTcpClient()
            client.NoDelay = True
            Dim s As New Session(client)
            Dim th As New Threading.Thread(AddressOf s.Run) With {.IsBackground = True}
            th.Start()
        Loop
    End Function

    ''' <summary>SSRP: CLNT_UCAST_INST (4) / CLNT_UCAST_EX (3) / CLNT_BCAST_EX (2) get SVR_RESP with the TCP port.</summary>
    Private Sub Browse(udp As UdpClient)
        Do
            Try
                Dim from As New IPEndPoint(IPAddress.Any, 0)
                Dim req = udp.Receive(from)
                If req.Length = 0 OrElse req(0) < 2 OrElse req(0) > 4 Then Continue Do
                Dim instance = If(req(0) = 4, Encoding.ASCII.GetString(req, 1, req.Length - 1).TrimEnd(Chr(0)), "MSSQLSERVER")
                Dim text = Encoding.ASCII.GetBytes("ServerName;" & Environment.MachineName & ";InstanceName;" & instance & ";IsClustered;No;Version;15.0.2000.5;tcp;1433;;")
                Dim resp = New Byte() {5, CByte(text.Length And 255), CByte(text.Length >> 8)}.Concat(text).ToArray()
                udp.Send(resp, resp.Length, from)
            Catch ex As Exception
                Console.Error.WriteLine("browser: " & ex.Message)
            End Try
        Loop
    End Sub
End Module
