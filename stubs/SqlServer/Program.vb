' Stand-in for Microsoft SQL Server (which can't be had here): the program.
' mono SqlServer.exe <data folder> <sa password>
' Listens on TCP 1433 (TDS) and UDP 1434 (SQL Server Browser: any instance name gets TCP port 1433, and the
' broadcast lists it as SQLEXPRESS) of 127.0.0.1 and of this computer's name,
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
        ' Besides 127.0.0.1, the addresses this computer's name has (Mono gives the network card's
        ' for it), so that a server found by that name is reached; all of them are this machine's own.
        For Each address In {IPAddress.Loopback}.Concat(Dns.GetHostAddresses(Environment.MachineName).Where(Function(a) a.AddressFamily = AddressFamily.InterNetwork AndAlso Not IPAddress.IsLoopback(a)))
            Dim listener As New TcpListener(address, 1433)
            listener.Start()
            Dim udp As New UdpClient(New IPEndPoint(address, 1434))
            For Each work As Threading.ThreadStart In {Sub() Browse(udp), Sub() Accept(listener)}
                Dim th As New Threading.Thread(work) With {.IsBackground = True}
                th.Start()
            Next
        Next
        Console.WriteLine("listening")
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
        Return 0
    End Function

    Private Sub Accept(listener As TcpListener)
        Do
            Dim client = listener.AcceptTcpClient()
            client.NoDelay = True
            Dim s As New Session(client)
            Dim th As New Threading.Thread(AddressOf s.Run) With {.IsBackground = True}
            th.Start()
        Loop
    End Sub

    ''' <summary>
    ''' SSRP: CLNT_UCAST_INST (4) / CLNT_UCAST_EX (3) / CLNT_BCAST_EX (2) get SVR_RESP with the TCP port. The
    ''' listing names a named instance: MSSQLSERVER would be a default instance, which a client can't
    ''' address as computer\instance.
    ''' </summary>
    Private Sub Browse(udp As UdpClient)
        Do
            Try
                Dim from As New IPEndPoint(IPAddress.Any, 0)
                Dim req = udp.Receive(from)
                If req.Length = 0 OrElse req(0) < 2 OrElse req(0) > 4 Then Continue Do
                Dim instance = If(req(0) = 4, Encoding.ASCII.GetString(req, 1, req.Length - 1).TrimEnd(Chr(0)), "SQLEXPRESS")
                Dim text = Encoding.ASCII.GetBytes("ServerName;" & Environment.MachineName & ";InstanceName;" & instance & ";IsClustered;No;Version;15.0.2000.5;tcp;1433;;")
                Dim resp = New Byte() {5, CByte(text.Length And 255), CByte(text.Length >> 8)}.Concat(text).ToArray()
                udp.Send(resp, resp.Length, from)
            Catch ex As Exception
                Console.Error.WriteLine("browser: " & ex.Message)
            End Try
        Loop
    End Sub
End Module
