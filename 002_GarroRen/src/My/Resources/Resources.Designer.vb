Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "15.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("GarroRen.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend ReadOnly Property BackupDoneSuccess() As String
            Get
                Return ResourceManager.GetString("BackupDoneSuccess", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BackupDuplicateFileName() As String
            Get
                Return ResourceManager.GetString("BackupDuplicateFileName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CanNotConnectToServerErr() As String
            Get
                Return ResourceManager.GetString("CanNotConnectToServerErr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DataBaseVersion() As String
            Get
                Return ResourceManager.GetString("DataBaseVersion", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DbName() As String
            Get
                Return ResourceManager.GetString("DbName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property EXCNewConnectionHasProblem() As String
            Get
                Return ResourceManager.GetString("EXCNewConnectionHasProblem", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FileNotSelected() As String
            Get
                Return ResourceManager.GetString("FileNotSelected", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IPServer() As String
            Get
                Return ResourceManager.GetString("IPServer", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property LockHIDNoFoundErr() As String
            Get
                Return ResourceManager.GetString("LockHIDNoFoundErr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property LockHIDNoSupportErr() As String
            Get
                Return ResourceManager.GetString("LockHIDNoSupportErr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property LockHIDNoValidErr() As String
            Get
                Return ResourceManager.GetString("LockHIDNoValidErr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property NotFoundExeFileErr() As String
            Get
                Return ResourceManager.GetString("NotFoundExeFileErr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property NotValidVersionAutoUpdateExeErr() As String
            Get
                Return ResourceManager.GetString("NotValidVersionAutoUpdateExeErr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PathNotFound() As String
            Get
                Return ResourceManager.GetString("PathNotFound", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ProgramVersion() As String
            Get
                Return ResourceManager.GetString("ProgramVersion", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ServerName() As String
            Get
                Return ResourceManager.GetString("ServerName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SuccecfulAction() As String
            Get
                Return ResourceManager.GetString("SuccecfulAction", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property UpdateMinVersionErr() As String
            Get
                Return ResourceManager.GetString("UpdateMinVersionErr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property UpdateOperationErr() As String
            Get
                Return ResourceManager.GetString("UpdateOperationErr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property VersionLastErr() As String
            Get
                Return ResourceManager.GetString("VersionLastErr", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
