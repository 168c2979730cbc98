Namespace My.Resources

    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("UpdateFiles.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property SuccecfulAction() As String
            Get
                Return ResourceManager.GetString("SuccecfulAction")
            End Get
        End Property

        Friend ReadOnly Property UpdateOperationErr() As String
            Get
                Return ResourceManager.GetString("UpdateOperationErr")
            End Get
        End Property
    End Module
End Namespace
