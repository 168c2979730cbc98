' Stand-in for System.Data.Sql.SqlDataSourceEnumerator, which Mono does not implement (its
' GetDataSources throws NotImplementedException, so no SQL Server would ever be listed).
' PelvaVel compiles this file into its root namespace, where SqlEnginesInfo's unchanged call finds
' it ahead of Imports System.Data.Sql. It does the real work: the SQL Server Browser broadcast
' (SSRP CLNT_BCAST_EX, the byte 0x02, to UDP port 1434) on this computer and on the broadcast
' address, then the instances of the SVR_RESP answers that come within a short wait.
' The broadcast address is the SqlBrowserBroadcastAddress setting of the program's config
' (255.255.255.255 where none is set).
Imports System.Net
Imports System.Net.Sockets

Public NotInheritable Class SqlDataSourceEnumerator
    Public Shared ReadOnly Property Instance As New SqlDataSourceEnumerator

    ''' <summary>A row per instance found: ServerName, InstanceName, IsClustered, Version.</summary>
    Public Function GetDataSources() As DataTable
        Dim Table As New DataTable("SqlDataSources")
        For Each Column In {"ServerName", "InstanceName", "IsClustered", "Version"}
            Table.Columns.Add(Column)
        Next
        Dim Broadcast = System.Configuration.ConfigurationManager.AppSettings("SqlBrowserBroadcastAddress")
        Dim Listed As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        Using Udp As New UdpClient(New IPEndPoint(IPAddress.Any, 0))
            Udp.EnableBroadcast = True
            For Each Target As IPAddress In {IPAddress.Loopback, If(Broadcast Is Nothing, IPAddress.Broadcast, IPAddress.Parse(Broadcast))}
                ' A network that can't be reached leaves the other request to answer.
                Try
                    Udp.Send({2}, 1, New IPEndPoint(Target, 1434))
                Catch ex As SocketException
                End Try
            Next
            Dim Waited = Stopwatch.StartNew()
            Do While Waited.ElapsedMilliseconds < 1000
                If Not Udp.Client.Poll(50000, SelectMode.SelectRead) Then Continue Do
                Dim Answer = Udp.Receive(New IPEndPoint(IPAddress.Any, 0))
                ' SVR_RESP: 0x05, the data's length (2 bytes), then a record per instance of
                ' "key;value;" pairs, each record ending in ";;".
                If Answer.Length < 3 OrElse Answer(0) <> 5 Then Continue Do
                Dim Data = Text.Encoding.ASCII.GetString(Answer, 3, Math.Min(Answer.Length - 3, Answer(1) Or CInt(Answer(2)) << 8))
                For Each Record In Data.Split({";;"}, StringSplitOptions.RemoveEmptyEntries)
                    Dim Parts = Record.Split(";"c)
                    Dim Values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                    For i = 0 To Parts.Length - 2 Step 2
                        Values(Parts(i)) = Parts(i + 1)
                    Next
                    Dim Row = Table.NewRow()
                    For Each Column As DataColumn In Table.Columns
                        If Values.ContainsKey(Column.ColumnName) Then Row(Column) = Values(Column.ColumnName)
                    Next
                    ' An instance that answers both the direct and the broadcast request is listed once.
                    If Listed.Add(Row("ServerName") & "\" & Row("InstanceName")) Then Table.Rows.Add(Row)
                Next
            Loop
        End Using
        Return Table
    End Function
End Class
