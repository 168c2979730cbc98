Imports System.Data.SqlClient

Namespace MySqlServer
    ''' <summary>
    ''' A SQL Server connection: computer\instance, database and connect timeout, logged in with
    ''' the Windows user or with the program's SQL login (R_ConnectionUserName/R_ConnectionUserPass).
    ''' </summary>
    Public Class MyConnection
        Public Enum ConectionConectivityEnum
            Ok = 0
            Success = 0
            Connected = 0
            Valid = 0
            Failed = 1
        End Enum

        Public Shared R_ConnectionUserName As String = "bastanuser"
        Public Shared R_ConnectionUserPass As String = BelroroSqlSetting.mehruserpass()

        Public Property ComputerName As String
        Public Property ServerName As String
        Public Property DatabaseName As String
        Public Property ConnectionTimeOut As Integer
        Public Property SuspendUser As Boolean
        Private ConnectWithUser As Boolean

        ' The callers pass three more flags and two numbers whose meaning the project's files do
        ' not show; they are accepted as given.
        Public Sub New(ComputerName As String, ServerName As String, DatabaseName As String, TimeOut As Integer, ConnectWithUser As Boolean,
                       Optional Flag2 As Boolean = False, Optional Flag3 As Boolean = False, Optional Value1 As Integer = 30, Optional Value2 As Integer = 0)
            Me.ComputerName = ComputerName
            Me.ServerName = ServerName
            Me.DatabaseName = DatabaseName
            Me.ConnectionTimeOut = TimeOut
            Me.ConnectWithUser = ConnectWithUser
        End Sub

        ''' <summary>Parses the text that CnnStringDisplay gives.</summary>
        Public Sub New(CnnStringDisplay As String, ConnectWithUser As Boolean, Flag2 As Boolean, Flag3 As Boolean, Value1 As Integer, Value2 As Integer)
            Dim Builder As New SqlConnectionStringBuilder(CnnStringDisplay)
            Dim Source() As String = Builder.DataSource.Split("\"c)
            ComputerName = Source(0)
            ServerName = If(Source.Length > 1, Source(1), "")
            DatabaseName = Builder.InitialCatalog
            ConnectionTimeOut = Builder.ConnectTimeout
            Me.ConnectWithUser = ConnectWithUser
        End Sub

        Private ReadOnly Property DataSource As String
            Get
                Dim Computer As String = If(ComputerName = "" Or ComputerName = ".", ".", ComputerName)
                Return If(ServerName = "", Computer, Computer & "\" & ServerName)
            End Get
        End Property

        Public ReadOnly Property CnnStringDisplay As String
            Get
                Return "data source=" & DataSource & ";initial catalog=" & DatabaseName & ";connect timeout=" & ConnectionTimeOut
            End Get
        End Property

        Public ReadOnly Property ConnectionString As String
            Get
                Dim Builder As New SqlConnectionStringBuilder(CnnStringDisplay)
                If ConnectWithUser Then
                    Builder.IntegratedSecurity = True
                Else
                    Builder.UserID = R_ConnectionUserName
                    Builder.Password = R_ConnectionUserPass
                End If
                Return Builder.ConnectionString
            End Get
        End Property

        ''' <summary>True when the server runs on another computer than this one.</summary>
        Public ReadOnly Property IsSqlClient As Boolean
            Get
                Dim Computer As String = ComputerName.ToLower
                Return Not (Computer = "" Or Computer = "." Or Computer = "localhost" Or Computer = "127.0.0.1" Or Computer = "(local)" Or Computer = My.Computer.Name.ToLower)
            End Get
        End Property

        Public Function TestConectivity() As ConectionConectivityEnum
            Dim Cnn As SqlConnection = Nothing
            Try
                Cnn = New SqlConnection(ConnectionString)
                Cnn.Open()
                Return ConectionConectivityEnum.Ok
            Catch ex As Exception
                ' A failed open leaves its pool repeating that failure for seconds without trying;
                ' a new pool makes the next test (after the login is made) really try.
                If Cnn IsNot Nothing Then SqlConnection.ClearPool(Cnn)
                Return ConectionConectivityEnum.Failed
            Finally
                If Cnn IsNot Nothing Then Cnn.Dispose()
            End Try
        End Function

        ''' <summary>The path of the database's data file, as the server has it.</summary>
        Public ReadOnly Property PhyisicalName As String
            Get
                Return ExecuteScalar("select physical_name from sys.database_files where type = 0")
            End Get
        End Property

        Public Function ExecuteScalar(Sql As String) As Object
            Dim Cmd As New CustomCommand(Sql, Me, CommandType.Text)
            Try
                Return Cmd.ExecuteScalar()
            Finally
                Cmd.Dispose()
            End Try
        End Function
    End Class
End Namespace
