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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("PelvaVel.Resources", GetType(Resources).Assembly)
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
        
        Friend ReadOnly Property AutoUpdateFilterCantLoadFromFile() As String
            Get
                Return ResourceManager.GetString("AutoUpdateFilterCantLoadFromFile", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property AutoUpdateLayoutCantLoadFromFile() As String
            Get
                Return ResourceManager.GetString("AutoUpdateLayoutCantLoadFromFile", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BackupDateTitle() As String
            Get
                Return ResourceManager.GetString("BackupDateTitle", resourceCulture)
            End Get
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
        
        Friend ReadOnly Property BackupNameTitle() As String
            Get
                Return ResourceManager.GetString("BackupNameTitle", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BackupStarted() As String
            Get
                Return ResourceManager.GetString("BackupStarted", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BackupTimeTitle() As String
            Get
                Return ResourceManager.GetString("BackupTimeTitle", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CannotCreateBelroroUser() As String
            Get
                Return ResourceManager.GetString("CannotCreateBelroroUser", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CnnTestNotSuccess() As String
            Get
                Return ResourceManager.GetString("CnnTestNotSuccess", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CnnTestSuccess() As String
            Get
                Return ResourceManager.GetString("CnnTestSuccess", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ConnectionErrorMsg() As String
            Get
                Return ResourceManager.GetString("ConnectionErrorMsg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DefaultTitle() As String
            Get
                Return ResourceManager.GetString("DefaultTitle", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrForCopySndFileBakup() As String
            Get
                Return ResourceManager.GetString("ErrForCopySndFileBakup", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrInUpdateFilter() As String
            Get
                Return ResourceManager.GetString("ErrInUpdateFilter", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrInUpdateLayouts() As String
            Get
                Return ResourceManager.GetString("ErrInUpdateLayouts", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrMsgDefaultConnectionStrCantRemove() As String
            Get
                Return ResourceManager.GetString("ErrMsgDefaultConnectionStrCantRemove", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrMSGNoAvailableConnection() As String
            Get
                Return ResourceManager.GetString("ErrMSGNoAvailableConnection", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property EXCEmptyFileNotFound() As String
            Get
                Return ResourceManager.GetString("EXCEmptyFileNotFound", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property EXCFileWithThisDatabaseNameExist() As String
            Get
                Return ResourceManager.GetString("EXCFileWithThisDatabaseNameExist", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property EXCNewConnectionHasProblem() As String
            Get
                Return ResourceManager.GetString("EXCNewConnectionHasProblem", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FileNotFound() As String
            Get
                Return ResourceManager.GetString("FileNotFound", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FileNotSelected() As String
            Get
                Return ResourceManager.GetString("FileNotSelected", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MsgUploadSuccessforScripts() As String
            Get
                Return ResourceManager.GetString("MsgUploadSuccessforScripts", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MsgUploadSuccessforScriptsButSomeErrors() As String
            Get
                Return ResourceManager.GetString("MsgUploadSuccessforScriptsButSomeErrors", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property NoConnectionExitMsg() As String
            Get
                Return ResourceManager.GetString("NoConnectionExitMsg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property NoValidCnnSelectCnnStr() As String
            Get
                Return ResourceManager.GetString("NoValidCnnSelectCnnStr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PathNotFound() As String
            Get
                Return ResourceManager.GetString("PathNotFound", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RestoreAsk() As String
            Get
                Return ResourceManager.GetString("RestoreAsk", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RestoreDoneSuccess() As String
            Get
                Return ResourceManager.GetString("RestoreDoneSuccess", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RestoreStarted() As String
            Get
                Return ResourceManager.GetString("RestoreStarted", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ScriptLogSaved() As String
            Get
                Return ResourceManager.GetString("ScriptLogSaved", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SelectWizardStepByStepErr() As String
            Get
                Return ResourceManager.GetString("SelectWizardStepByStepErr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SqlRunWithErrorMsg() As String
            Get
                Return ResourceManager.GetString("SqlRunWithErrorMsg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SuccecfulAction() As String
            Get
                Return ResourceManager.GetString("SuccecfulAction", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property UnzipStarted() As String
            Get
                Return ResourceManager.GetString("UnzipStarted", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property UpdateGridFilterssComplete() As String
            Get
                Return ResourceManager.GetString("UpdateGridFilterssComplete", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property UpdateGridLayoutsComplete() As String
            Get
                Return ResourceManager.GetString("UpdateGridLayoutsComplete", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property UpdatePrintLayoutsComplete() As String
            Get
                Return ResourceManager.GetString("UpdatePrintLayoutsComplete", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ZipStarted() As String
            Get
                Return ResourceManager.GetString("ZipStarted", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
