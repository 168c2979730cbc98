Imports System.Data.SqlClient

Namespace MySqlServer
    ''' <summary>
    ''' A command on a MyConnection, by default a stored procedure on R_DefaultConnection.
    ''' </summary>
    Public Class CustomCommand
        Implements IDisposable

        ''' <summary>
        ''' Wraps one SqlCommand on its own new SqlConnection, built from a MyConnection's
        ''' ConnectionString or from the shared R_DefaultConnection when no connection is passed.
        ''' Callers set parameters by name, then call Execute, ExecuteScalar or Fill. Each of these
        ''' opens the connection on demand and closes it afterwards, unless BeginTrans has attached
        ''' a transaction, which keeps the connection open until Commit or RollBack. Dispose
        ''' releases both the connection and the command, so callers dispose in a Finally block.
        ''' </summary>
        Public Shared R_DefaultConnection As MyConnection
        Public Shared R_QueryTimeOut As Integer

        Private ReadOnly Cmd As SqlCommand

        ' The 4th argument and the two flags are passed by the callers with a meaning the
        ' project's files do not show; they are accepted as given.
        Public Sub New(Text As String, Optional Cnn As MyConnection = Nothing, Optional Type As CommandType = CommandType.StoredProcedure,
                       Optional Owner As Object = Nothing, Optional Flag1 As Boolean = False, Optional Flag2 As Boolean = False, Optional TimeOut As Integer = 0)
            If Cnn Is Nothing Then Cnn = R_DefaultConnection
            ' Each command creates its own connection object from the connection string, and
            ' Dispose later disposes it together with the command.
            Cmd = New SqlCommand(Text, New SqlConnection(Cnn.ConnectionString))
            Cmd.CommandType = Type
            ' Timeout order: a positive TimeOut argument comes first, then a positive
            ' R_QueryTimeOut, otherwise 30 seconds. For example, TimeOut 0 with R_QueryTimeOut 120
            ' gives 120.
            Cmd.CommandTimeout = If(TimeOut > 0, TimeOut, If(R_QueryTimeOut > 0, R_QueryTimeOut, 30))
        End Sub

        Public Shared Sub ClearAllPools()
            SqlConnection.ClearAllPools()
        End Sub

        Private Shared Function ParamName(Name As String) As String
            ' Makes "keyname" and "@keyname" refer to the same parameter.
            Return If(Name.StartsWith("@"), Name, "@" & Name)
        End Function

        Private Function Find(Name As String) As SqlParameter
            For Each P As SqlParameter In Cmd.Parameters
                ' The match ignores case, so "@Keyvalue" and "@KeyValue" are one parameter.
                If String.Equals(P.ParameterName, ParamName(Name), StringComparison.OrdinalIgnoreCase) Then Return P
            Next
            Return Nothing
        End Function

        ''' <summary>The named parameter, added when the command has none yet.</summary>
        Private Function Param(Name As String) As SqlParameter
            ' An existing parameter is reused, so setting a name twice overwrites its value rather
            ' than adding a duplicate.
            Return If(Find(Name), Cmd.Parameters.Add(New SqlParameter With {.ParameterName = ParamName(Name)}))
        End Function

        Private Shared Sub SetValue(P As SqlParameter, Value As Object)
            ' Nothing becomes DBNull.Value, so the parameter is sent as SQL NULL.
            P.Value = If(Value, DBNull.Value)
            If TypeOf Value Is Byte() Then
                ' Byte arrays are sent as varbinary with Size -1, meaning max length.
                P.SqlDbType = SqlDbType.VarBinary
                P.Size = -1
            End If
        End Sub

        ''' <summary>Takes name/value pairs: "@Name", value, "@Other", value ...</summary>
        Public Sub Parameters(ParamArray NameValuePairs As Object())
            ' Steps through the array two at a time, with the name at i and the value at i+1. For
            ' {"@a", 1, "@b", 2} the loop runs for i = 0 and i = 2.
            For i = 0 To NameValuePairs.Length - 2 Step 2
                SetValue(Param(NameValuePairs(i)), NameValuePairs(i + 1))
            Next
        End Sub

        Public Sub ChangeParameters(ParamArray NameValuePairs As Object())
            Parameters(NameValuePairs)
        End Sub

        Public Sub Parameter(Name As String, Value As Object, Direction As ParameterDirection)
            Dim P = Param(Name)
            SetValue(P, Value)
            P.Direction = Direction
        End Sub

        Public Sub Parameter(Name As String, Value As Object, Size As Integer, Direction As ParameterDirection)
            Dim P = Param(Name)
            SetValue(P, Value)
            P.Size = Size
            P.Direction = Direction
        End Sub

        ''' <summary>The parameter's value after Execute; Nothing for NULL.</summary>
        Public Function Parameter(Name As String) As Object
            Dim P = Find(Name)
            ' Output parameters are read back here after Execute, and a DBNull comes back as
            ' Nothing.
            Return If(P Is Nothing OrElse IsDBNull(P.Value), Nothing, P.Value)
        End Function

        Private Sub Open()
            ' Skips the open when a running transaction already holds the connection open.
            If Cmd.Connection.State <> ConnectionState.Open Then Cmd.Connection.Open()
        End Sub

        ''' <summary>Closes the connection unless a transaction is running on it.</summary>
        Private Sub Release()
            If Cmd.Transaction Is Nothing Then Cmd.Connection.Close()
        End Sub

        Public Function Execute(Optional InTransaction As Boolean = False) As Integer
            Open()
            Try
                ' The Finally releases the connection even when the statement throws.
                Return Cmd.ExecuteNonQuery()
            Finally
                Release()
            End Try
        End Function

        Public Function ExecuteScalar() As Object
            Open()
            Try
                Return Cmd.ExecuteScalar()
            Finally
                Release()
            End Try
        End Function

        Public Function Fill() As DataTable
            Dim Table As New DataTable
            Open()
            Try
                Using Adapter As New SqlDataAdapter(Cmd)
                    Adapter.Fill(Table)
                End Using
            Finally
                Release()
            End Try
            Return Table
        End Function

        Public Sub BeginTrans()
            Open()
            ' Attaching the transaction to the command puts later executes inside it and stops
            ' Release from closing the connection between them.
            Cmd.Transaction = Cmd.Connection.BeginTransaction()
        End Sub

        Public Sub Commit()
            Cmd.Transaction.Commit()
            ' Cleared before Release so that Release really closes the connection.
            Cmd.Transaction = Nothing
            Release()
        End Sub

        Public Sub RollBack()
            ' Returns quietly when no transaction is running, so a Catch can call it whether or
            ' not BeginTrans was reached.
            If Cmd.Transaction Is Nothing Then Exit Sub
            Cmd.Transaction.Rollback()
            Cmd.Transaction = Nothing
            Release()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Disposes the connection that New created for this command.
            Cmd.Connection.Dispose()
            Cmd.Dispose()
        End Sub
    End Class
End Namespace
