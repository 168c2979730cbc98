' Gives the program a typed proxy for a remote service contract. Each public method passes its
' arguments unchanged to the channel that System.ServiceModel's ClientBase keeps for
' IUnikeyService, and returns whatever that channel returns. A caller picks an endpoint through
' one of the constructors, then calls either the blocking form or the Task-returning form of an
' operation. Both forms use the same channel, which ClientBase opens on first use and shares
' across every call on the instance. CheckLockHID and PloginUnikey exchange request and response
' objects, so each also has an overload that builds the request and copies response fields into
' ByRef parameters. No method here checks input, retries, converts or caches.
Namespace BelroroService
    
    ''' <summary>
    ''' DebuggerStepThrough makes the debugger step over these one-line forwarders instead of into
    ''' them, so stepping from a caller goes straight into the WCF channel call.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class UnikeyServiceClient
        Inherits System.ServiceModel.ClientBase(Of GarroRen.BelroroService.IUnikeyService)
        Implements GarroRen.BelroroService.IUnikeyService
        
        ''' <summary>
        ''' Reads the endpoint for IUnikeyService from the application configuration. If the
        ''' configuration declares several endpoints for this contract, use the overload that takes
        ''' an endpoint name instead.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The name must match the name attribute of an endpoint element for this contract in the
        ''' configuration. The binding, address and behaviors all come from that element.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Keeps the binding and behaviors of the named configuration endpoint but replaces its
        ''' address with this string. The string must be a valid URI, or construction fails.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Same as the string overload, but takes an EndpointAddress object, so the caller can set
        ''' identity or address headers along with the URI.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Reads no configuration at all. The binding and address passed in fully describe the
        ''' endpoint, so the binding must match the one the service exposes.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Blocks until the reply arrives or the binding's send timeout expires. Service faults and
        ''' transport failures reach the caller as exceptions thrown from this call.
        ''' </summary>
        Public Function EmergencyCal1() As String Implements GarroRen.BelroroService.IUnikeyService.EmergencyCal1
            Return MyBase.Channel.EmergencyCal1
        End Function
        
        ''' <summary>
        ''' Returns the channel's task without awaiting it, so failures of the remote call are
        ''' observed by whoever awaits the returned task.
        ''' </summary>
        Public Function EmergencyCal1Async() As System.Threading.Tasks.Task(Of String) Implements GarroRen.BelroroService.IUnikeyService.EmergencyCal1Async
            Return MyBase.Channel.EmergencyCal1Async
        End Function
        
        ''' <summary>
        ''' Answer is forwarded as is. The client neither checks nor transforms it, so Nothing or an
        ''' empty string reaches the service unchanged.
        ''' </summary>
        Public Function EmergencyCal2(ByVal Answer As String) As String Implements GarroRen.BelroroService.IUnikeyService.EmergencyCal2
            Return MyBase.Channel.EmergencyCal2(Answer)
        End Function
        
        Public Function EmergencyCal2Async(ByVal Answer As String) As System.Threading.Tasks.Task(Of String) Implements GarroRen.BelroroService.IUnikeyService.EmergencyCal2Async
            Return MyBase.Channel.EmergencyCal2Async(Answer)
        End Function
        
        ''' <summary>
        ''' The result is a String, not a Date. Any parsing into a date is left to the caller, and
        ''' it must cope with whatever text format the service sends.
        ''' </summary>
        Public Function GetValidDate(ByVal LockHID As Integer) As String Implements GarroRen.BelroroService.IUnikeyService.GetValidDate
            Return MyBase.Channel.GetValidDate(LockHID)
        End Function
        
        Public Function GetValidDateAsync(ByVal LockHID As Integer) As System.Threading.Tasks.Task(Of String) Implements GarroRen.BelroroService.IUnikeyService.GetValidDateAsync
            Return MyBase.Channel.GetValidDateAsync(LockHID)
        End Function
        
        ''' <summary>
        ''' Takes the same Integer LockHID as GetValidDate and returns the service's string
        ''' untouched.
        ''' </summary>
        Public Function GetPhoneNumber(ByVal LockHID As Integer) As String Implements GarroRen.BelroroService.IUnikeyService.GetPhoneNumber
            Return MyBase.Channel.GetPhoneNumber(LockHID)
        End Function
        
        Public Function GetPhoneNumberAsync(ByVal LockHID As Integer) As System.Threading.Tasks.Task(Of String) Implements GarroRen.BelroroService.IUnikeyService.GetPhoneNumberAsync
            Return MyBase.Channel.GetPhoneNumberAsync(LockHID)
        End Function
        
        ''' <summary>
        ''' GetTest and GetData both send one String and return one String. Neither does any
        ''' processing on the client side.
        ''' </summary>
        Public Function GetTest(ByVal value As String) As String Implements GarroRen.BelroroService.IUnikeyService.GetTest
            Return MyBase.Channel.GetTest(value)
        End Function
        
        Public Function GetTestAsync(ByVal value As String) As System.Threading.Tasks.Task(Of String) Implements GarroRen.BelroroService.IUnikeyService.GetTestAsync
            Return MyBase.Channel.GetTestAsync(value)
        End Function
        
        ''' <summary>
        ''' Although the name reads like a yes/no question, the operation returns a String. Callers
        ''' must compare the text themselves instead of testing a Boolean.
        ''' </summary>
        Public Function IsPayMoney(ByVal LockHID As Integer) As String Implements GarroRen.BelroroService.IUnikeyService.IsPayMoney
            Return MyBase.Channel.IsPayMoney(LockHID)
        End Function
        
        Public Function IsPayMoneyAsync(ByVal LockHID As Integer) As System.Threading.Tasks.Task(Of String) Implements GarroRen.BelroroService.IUnikeyService.IsPayMoneyAsync
            Return MyBase.Channel.IsPayMoneyAsync(LockHID)
        End Function
        
        ''' <summary>
        ''' Separate from GetValidDate. The two calls hit different operations even when given the
        ''' same LockHID.
        ''' </summary>
        Public Function GetServiceDate(ByVal LockHID As Integer) As String Implements GarroRen.BelroroService.IUnikeyService.GetServiceDate
            Return MyBase.Channel.GetServiceDate(LockHID)
        End Function
        
        Public Function GetServiceDateAsync(ByVal LockHID As Integer) As System.Threading.Tasks.Task(Of String) Implements GarroRen.BelroroService.IUnikeyService.GetServiceDateAsync
            Return MyBase.Channel.GetServiceDateAsync(LockHID)
        End Function
        
        ''' <summary>
        ''' Arguments are passed in order LockHID, day, and both are Integers. Swapping them still
        ''' compiles, and there is no range check here, so a zero or negative day reaches the
        ''' service as given.
        ''' </summary>
        Public Function UpdateValidDatAndGetCodeActive(ByVal LockHID As Integer, ByVal day As Integer) As String Implements GarroRen.BelroroService.IUnikeyService.UpdateValidDatAndGetCodeActive
            Return MyBase.Channel.UpdateValidDatAndGetCodeActive(LockHID, day)
        End Function
        
        Public Function UpdateValidDatAndGetCodeActiveAsync(ByVal LockHID As Integer, ByVal day As Integer) As System.Threading.Tasks.Task(Of String) Implements GarroRen.BelroroService.IUnikeyService.UpdateValidDatAndGetCodeActiveAsync
            Return MyBase.Channel.UpdateValidDatAndGetCodeActiveAsync(LockHID, day)
        End Function
        
        ''' <summary>
        ''' GenerateActiveCode1 and GenerateActiveCode2 are two independent operations with the same
        ''' signature. Choosing between them is up to the caller.
        ''' </summary>
        Public Function GenerateActiveCode1(ByVal LockHID As Integer) As String Implements GarroRen.BelroroService.IUnikeyService.GenerateActiveCode1
            Return MyBase.Channel.GenerateActiveCode1(LockHID)
        End Function
        
        Public Function GenerateActiveCode1Async(ByVal LockHID As Integer) As System.Threading.Tasks.Task(Of String) Implements GarroRen.BelroroService.IUnikeyService.GenerateActiveCode1Async
            Return MyBase.Channel.GenerateActiveCode1Async(LockHID)
        End Function
        
        Public Function GenerateActiveCode2(ByVal LockHID As Integer) As String Implements GarroRen.BelroroService.IUnikeyService.GenerateActiveCode2
            Return MyBase.Channel.GenerateActiveCode2(LockHID)
        End Function
        
        Public Function GenerateActiveCode2Async(ByVal LockHID As Integer) As System.Threading.Tasks.Task(Of String) Implements GarroRen.BelroroService.IUnikeyService.GenerateActiveCode2Async
            Return MyBase.Channel.GenerateActiveCode2Async(LockHID)
        End Function
        
        ''' <summary>
        ''' EditorBrowsable Advanced hides this request-object overload from IntelliSense by
        ''' default, so callers normally see only the unwrapped overload below. It stays public
        ''' because the interface requires it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function CheckLockHID(ByVal request As GarroRen.BelroroService.CheckLockHIDRequest) As GarroRen.BelroroService.CheckLockHIDResponse Implements GarroRen.BelroroService.IUnikeyService.CheckLockHID
            Return MyBase.Channel.CheckLockHID(request)
        End Function
        
        ''' <summary>
        ''' LockHID is a Long here, while most other operations take an Integer LockHID or HID. The
        ''' service's reply carries two values: the return value and syscode. Example:
        ''' CheckLockHID(12345, code) sends a request whose LockHID is 12345. It then stores the
        ''' response's syscode in code and returns the response's CheckLockHIDResult.
        ''' </summary>
        Public Function CheckLockHID(ByVal LockHID As Long, ByRef syscode As Integer) As Integer
            Dim inValue As GarroRen.BelroroService.CheckLockHIDRequest = New GarroRen.BelroroService.CheckLockHIDRequest()
            inValue.LockHID = LockHID
            ' Calls through the interface, which reaches the request overload above and then the
            ' channel. Any change made to that overload therefore also affects this one.
            Dim retVal As GarroRen.BelroroService.CheckLockHIDResponse = CType(Me,GarroRen.BelroroService.IUnikeyService).CheckLockHID(inValue)
            ' If the channel ever returned Nothing as the response, this line would throw before
            ' syscode is set.
            syscode = retVal.syscode
            Return retVal.CheckLockHIDResult
        End Function
        
        ''' <summary>
        ''' There is no unwrapping async overload. Callers await the response object and read
        ''' syscode and CheckLockHIDResult from it directly.
        ''' </summary>
        Public Function CheckLockHIDAsync(ByVal request As GarroRen.BelroroService.CheckLockHIDRequest) As System.Threading.Tasks.Task(Of GarroRen.BelroroService.CheckLockHIDResponse) Implements GarroRen.BelroroService.IUnikeyService.CheckLockHIDAsync
            Return MyBase.Channel.CheckLockHIDAsync(request)
        End Function
        
        ''' <summary>
        ''' The three arguments are passed positionally. The two String parameters can be swapped
        ''' without a compile error, so argument order matters at every call site.
        ''' </summary>
        Public Function GetUnikeyLock(ByVal HIDEncrypt As String, ByVal version As String, ByVal UpdateVersion As Boolean) As GarroRen.BelroroService.LockCls Implements GarroRen.BelroroService.IUnikeyService.GetUnikeyLock
            Return MyBase.Channel.GetUnikeyLock(HIDEncrypt, version, UpdateVersion)
        End Function
        
        Public Function GetUnikeyLockAsync(ByVal HIDEncrypt As String, ByVal version As String, ByVal UpdateVersion As Boolean) As System.Threading.Tasks.Task(Of GarroRen.BelroroService.LockCls) Implements GarroRen.BelroroService.IUnikeyService.GetUnikeyLockAsync
            Return MyBase.Channel.GetUnikeyLockAsync(HIDEncrypt, version, UpdateVersion)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PloginUnikey(ByVal request As GarroRen.BelroroService.PloginUnikeyRequest) As GarroRen.BelroroService.PloginUnikeyResponse Implements GarroRen.BelroroService.IUnikeyService.PloginUnikey
            Return MyBase.Channel.PloginUnikey(request)
        End Function
        
        ''' <summary>
        ''' syscode is plain input here, of the same type that CheckLockHID hands back through its
        ''' ByRef parameter. dt is output only, and whatever value the caller passes in is
        ''' overwritten.
        ''' </summary>
        Public Function PloginUnikey(ByVal LockHID As Long, ByVal syscode As Integer, ByRef dt As Date) As UShort()
            Dim inValue As GarroRen.BelroroService.PloginUnikeyRequest = New GarroRen.BelroroService.PloginUnikeyRequest()
            inValue.LockHID = LockHID
            inValue.syscode = syscode
            Dim retVal As GarroRen.BelroroService.PloginUnikeyResponse = CType(Me,GarroRen.BelroroService.IUnikeyService).PloginUnikey(inValue)
            ' dt is assigned from the response before the UShort array is returned. Both values
            ' come from the same single round trip.
            dt = retVal.dt
            Return retVal.PloginUnikeyResult
        End Function
        
        ''' <summary>
        ''' As with CheckLockHIDAsync, the async caller gets the raw response and must read dt and
        ''' PloginUnikeyResult from it.
        ''' </summary>
        Public Function PloginUnikeyAsync(ByVal request As GarroRen.BelroroService.PloginUnikeyRequest) As System.Threading.Tasks.Task(Of GarroRen.BelroroService.PloginUnikeyResponse) Implements GarroRen.BelroroService.IUnikeyService.PloginUnikeyAsync
            Return MyBase.Channel.PloginUnikeyAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the Date exactly as deserialized from the reply. No time-zone or local-clock
        ''' adjustment happens here.
        ''' </summary>
        Public Function ServerDateTime() As Date Implements GarroRen.BelroroService.IUnikeyService.ServerDateTime
            Return MyBase.Channel.ServerDateTime
        End Function
        
        Public Function ServerDateTimeAsync() As System.Threading.Tasks.Task(Of Date) Implements GarroRen.BelroroService.IUnikeyService.ServerDateTimeAsync
            Return MyBase.Channel.ServerDateTimeAsync
        End Function
        
        Public Function GetData(ByVal value As String) As String Implements GarroRen.BelroroService.IUnikeyService.GetData
            Return MyBase.Channel.GetData(value)
        End Function
        
        Public Function GetDataAsync(ByVal value As String) As System.Threading.Tasks.Task(Of String) Implements GarroRen.BelroroService.IUnikeyService.GetDataAsync
            Return MyBase.Channel.GetDataAsync(value)
        End Function
        
        ''' <summary>
        ''' Returns an array as received. Nothing in this method replaces a Nothing reply with an
        ''' empty array, so callers should handle both.
        ''' </summary>
        Public Function GetUserByLockHID(ByVal HID As Integer) As GarroRen.BelroroService.UnikeyService() Implements GarroRen.BelroroService.IUnikeyService.GetUserByLockHID
            Return MyBase.Channel.GetUserByLockHID(HID)
        End Function
        
        Public Function GetUserByLockHIDAsync(ByVal HID As Integer) As System.Threading.Tasks.Task(Of GarroRen.BelroroService.UnikeyService()) Implements GarroRen.BelroroService.IUnikeyService.GetUserByLockHIDAsync
            Return MyBase.Channel.GetUserByLockHIDAsync(HID)
        End Function
        
        ''' <summary>
        ''' Takes the String HIDEncrypt rather than an Integer HID. The client does no conversion
        ''' between the two forms, and the caller must supply whichever one the operation expects.
        ''' </summary>
        Public Function ActiveFullFeatureRequest(ByVal HIDEncrypt As String) As Integer Implements GarroRen.BelroroService.IUnikeyService.ActiveFullFeatureRequest
            Return MyBase.Channel.ActiveFullFeatureRequest(HIDEncrypt)
        End Function
        
        Public Function ActiveFullFeatureRequestAsync(ByVal HIDEncrypt As String) As System.Threading.Tasks.Task(Of Integer) Implements GarroRen.BelroroService.IUnikeyService.ActiveFullFeatureRequestAsync
            Return MyBase.Channel.ActiveFullFeatureRequestAsync(HIDEncrypt)
        End Function
        
        ''' <summary>
        ''' Same HIDEncrypt input as ActiveFullFeatureRequest, but it returns a String instead of an
        ''' Integer code.
        ''' </summary>
        Public Function GetRequestSupport(ByVal HIDEncrypt As String) As String Implements GarroRen.BelroroService.IUnikeyService.GetRequestSupport
            Return MyBase.Channel.GetRequestSupport(HIDEncrypt)
        End Function
        
        Public Function GetRequestSupportAsync(ByVal HIDEncrypt As String) As System.Threading.Tasks.Task(Of String) Implements GarroRen.BelroroService.IUnikeyService.GetRequestSupportAsync
            Return MyBase.Channel.GetRequestSupportAsync(HIDEncrypt)
        End Function
        
        ''' <summary>
        ''' Takes an Integer HID, unlike the neighboring support operations that take HIDEncrypt.
        ''' </summary>
        Public Function SupportCheck(ByVal HID As Integer) As Integer Implements GarroRen.BelroroService.IUnikeyService.SupportCheck
            Return MyBase.Channel.SupportCheck(HID)
        End Function
        
        Public Function SupportCheckAsync(ByVal HID As Integer) As System.Threading.Tasks.Task(Of Integer) Implements GarroRen.BelroroService.IUnikeyService.SupportCheckAsync
            Return MyBase.Channel.SupportCheckAsync(HID)
        End Function
        
        ''' <summary>
        ''' Returns an array of VideoViewModel exactly as received, without any filtering or sorting
        ''' on the client.
        ''' </summary>
        Public Function GetVideoTrainingList(ByVal HIDEncrypt As String) As GarroRen.BelroroService.VideoViewModel() Implements GarroRen.BelroroService.IUnikeyService.GetVideoTrainingList
            Return MyBase.Channel.GetVideoTrainingList(HIDEncrypt)
        End Function
        
        Public Function GetVideoTrainingListAsync(ByVal HIDEncrypt As String) As System.Threading.Tasks.Task(Of GarroRen.BelroroService.VideoViewModel()) Implements GarroRen.BelroroService.IUnikeyService.GetVideoTrainingListAsync
            Return MyBase.Channel.GetVideoTrainingListAsync(HIDEncrypt)
        End Function
        
        ''' <summary>
        ''' Needs no argument. The whole list comes from the service in one call.
        ''' </summary>
        Public Function GetActiveBlogList() As GarroRen.BelroroService.BlogViewModel() Implements GarroRen.BelroroService.IUnikeyService.GetActiveBlogList
            Return MyBase.Channel.GetActiveBlogList
        End Function
        
        Public Function GetActiveBlogListAsync() As System.Threading.Tasks.Task(Of GarroRen.BelroroService.BlogViewModel()) Implements GarroRen.BelroroService.IUnikeyService.GetActiveBlogListAsync
            Return MyBase.Channel.GetActiveBlogListAsync
        End Function
        
        ''' <summary>
        ''' Answers with a Boolean about the given mobile string. Formatting or normalizing the
        ''' number is the caller's job.
        ''' </summary>
        Public Function IsExistsIntroMobile(ByVal mobile As String) As Boolean Implements GarroRen.BelroroService.IUnikeyService.IsExistsIntroMobile
            Return MyBase.Channel.IsExistsIntroMobile(mobile)
        End Function
        
        Public Function IsExistsIntroMobileAsync(ByVal mobile As String) As System.Threading.Tasks.Task(Of Boolean) Implements GarroRen.BelroroService.IUnikeyService.IsExistsIntroMobileAsync
            Return MyBase.Channel.IsExistsIntroMobileAsync(mobile)
        End Function
        
        ''' <summary>
        ''' The view model is serialized as it is passed in. Only the Boolean reply tells the caller
        ''' how the call went.
        ''' </summary>
        Public Function IntroCreate(ByVal intro As GarroRen.BelroroService.IntroducerPeopleViewModel) As Boolean Implements GarroRen.BelroroService.IUnikeyService.IntroCreate
            Return MyBase.Channel.IntroCreate(intro)
        End Function
        
        Public Function IntroCreateAsync(ByVal intro As GarroRen.BelroroService.IntroducerPeopleViewModel) As System.Threading.Tasks.Task(Of Boolean) Implements GarroRen.BelroroService.IUnikeyService.IntroCreateAsync
            Return MyBase.Channel.IntroCreateAsync(intro)
        End Function
        
        ''' <summary>
        ''' A lookup by mobile string that returns a single IntroducerPeopleViewModel, or whatever
        ''' the service sends if nothing matches.
        ''' </summary>
        Public Function GetIntro(ByVal mobile As String) As GarroRen.BelroroService.IntroducerPeopleViewModel Implements GarroRen.BelroroService.IUnikeyService.GetIntro
            Return MyBase.Channel.GetIntro(mobile)
        End Function
        
        Public Function GetIntroAsync(ByVal mobile As String) As System.Threading.Tasks.Task(Of GarroRen.BelroroService.IntroducerPeopleViewModel) Implements GarroRen.BelroroService.IUnikeyService.GetIntroAsync
            Return MyBase.Channel.GetIntroAsync(mobile)
        End Function
        
        ''' <summary>
        ''' Code comes first and Mobile second. Both are Strings, so reversing them compiles and
        ''' silently sends the wrong values.
        ''' </summary>
        Public Function SendVerificationCode(ByVal Code As String, ByVal Mobile As String) As GarroRen.BelroroService.UltraFastSendRespone Implements GarroRen.BelroroService.IUnikeyService.SendVerificationCode
            Return MyBase.Channel.SendVerificationCode(Code, Mobile)
        End Function
        
        Public Function SendVerificationCodeAsync(ByVal Code As String, ByVal Mobile As String) As System.Threading.Tasks.Task(Of GarroRen.BelroroService.UltraFastSendRespone) Implements GarroRen.BelroroService.IUnikeyService.SendVerificationCodeAsync
            Return MyBase.Channel.SendVerificationCodeAsync(Code, Mobile)
        End Function
        
        ''' <summary>
        ''' LastVersion, UpdateFileLink and UpdateAutoVer take no arguments and return service
        ''' strings unchanged.
        ''' </summary>
        Public Function LastVersion() As String Implements GarroRen.BelroroService.IUnikeyService.LastVersion
            Return MyBase.Channel.LastVersion
        End Function
        
        Public Function LastVersionAsync() As System.Threading.Tasks.Task(Of String) Implements GarroRen.BelroroService.IUnikeyService.LastVersionAsync
            Return MyBase.Channel.LastVersionAsync
        End Function
        
        ''' <summary>
        ''' ver is forwarded unchanged. The returned array is whatever the service builds for that
        ''' string.
        ''' </summary>
        Public Function VersionList(ByVal ver As String) As GarroRen.BelroroService.UpdateViewModel() Implements GarroRen.BelroroService.IUnikeyService.VersionList
            Return MyBase.Channel.VersionList(ver)
        End Function
        
        Public Function VersionListAsync(ByVal ver As String) As System.Threading.Tasks.Task(Of GarroRen.BelroroService.UpdateViewModel()) Implements GarroRen.BelroroService.IUnikeyService.VersionListAsync
            Return MyBase.Channel.VersionListAsync(ver)
        End Function
        
        ''' <summary>
        ''' Returns the string the service supplies. Nothing here downloads or validates it.
        ''' </summary>
        Public Function UpdateFileLink() As String Implements GarroRen.BelroroService.IUnikeyService.UpdateFileLink
            Return MyBase.Channel.UpdateFileLink
        End Function
        
        Public Function UpdateFileLinkAsync() As System.Threading.Tasks.Task(Of String) Implements GarroRen.BelroroService.IUnikeyService.UpdateFileLinkAsync
            Return MyBase.Channel.UpdateFileLinkAsync
        End Function
        
        ''' <summary>
        ''' Returns the service's string unchanged, and the client neither parses nor compares it.
        ''' </summary>
        Public Function UpdateAutoVer() As String Implements GarroRen.BelroroService.IUnikeyService.UpdateAutoVer
            Return MyBase.Channel.UpdateAutoVer
        End Function
        
        Public Function UpdateAutoVerAsync() As System.Threading.Tasks.Task(Of String) Implements GarroRen.BelroroService.IUnikeyService.UpdateAutoVerAsync
            Return MyBase.Channel.UpdateAutoVerAsync
        End Function
        
        ''' <summary>
        ''' A Sub, so the caller gets no result back, and success is known only by the absence of an
        ''' exception.
        ''' </summary>
        Public Sub CreateUpdateLog(ByVal log As GarroRen.BelroroService.UpdateLogViewModel) Implements GarroRen.BelroroService.IUnikeyService.CreateUpdateLog
            MyBase.Channel.CreateUpdateLog(log)
        End Sub
        
        ''' <summary>
        ''' The async form returns a plain Task with no result. Awaiting it is the only way to
        ''' observe failures.
        ''' </summary>
        Public Function CreateUpdateLogAsync(ByVal log As GarroRen.BelroroService.UpdateLogViewModel) As System.Threading.Tasks.Task Implements GarroRen.BelroroService.IUnikeyService.CreateUpdateLogAsync
            Return MyBase.Channel.CreateUpdateLogAsync(log)
        End Function
    End Class
End Namespace
