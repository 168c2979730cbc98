' Declares the client-side WCF contract through which the program calls a remote service for
' license dates, activation codes, support, training videos, blog items, introducer records,
' verification texts and update checks. Every operation is declared twice, once blocking and once
' returning a Task, and each pair carries identical Action and ReplyAction values, so both forms
' send the same request message and wait for the same reply. Callers may use either form. Most
' operations identify a lock either by an integer LockHID or HID, or by an encrypted HIDEncrypt
' string, and the two forms are not interchangeable. The contract keeps no state between calls, so
' any required order, such as the stage 1 and stage 2 code operations, is enforced only by the
' server.
Option Strict On
Option Explicit On


Namespace BelroroService
    
    ''' <summary>
    ''' ConfigurationName is the key that client endpoint settings in the application configuration
    ''' use to find this contract, so renaming it without updating that configuration leaves the
    ''' client unable to locate its endpoint. The Action strings on each operation must stay
    ''' identical to the server's, because the server dispatches incoming messages by matching them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="BelroroService.IUnikeyService")>  _
    Public Interface IUnikeyService
        
        '''<summary>
        '''گرفتن کد فعالسازی اضطراری مرحله 1
        '''</summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/EmergencyCal1", ReplyAction:="http://tempuri.org/IUnikeyService/EmergencyCal1Response")>  _
        Function EmergencyCal1() As String
        
        '''<summary>
        '''گرفتن کد فعالسازی اضطراری مرحله 1
        '''</summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/EmergencyCal1", ReplyAction:="http://tempuri.org/IUnikeyService/EmergencyCal1Response")>  _
        Function EmergencyCal1Async() As System.Threading.Tasks.Task(Of String)
        
        '''<summary>
        '''گرفتن کد فعالسازی اضطراری مرحله 2
        '''</summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/EmergencyCal2", ReplyAction:="http://tempuri.org/IUnikeyService/EmergencyCal2Response")>  _
        Function EmergencyCal2(ByVal Answer As String) As String
        
        '''<summary>
        '''گرفتن کد فعالسازی اضطراری مرحله 2
        '''</summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/EmergencyCal2", ReplyAction:="http://tempuri.org/IUnikeyService/EmergencyCal2Response")>  _
        Function EmergencyCal2Async(ByVal Answer As String) As System.Threading.Tasks.Task(Of String)
        
        '''<summary>
        '''دریافت تاریخ اعتبار لایسنس ها
        '''</summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/GetValidDate", ReplyAction:="http://tempuri.org/IUnikeyService/GetValidDateResponse")>  _
        Function GetValidDate(ByVal LockHID As Integer) As String
        
        '''<summary>
        '''دریافت تاریخ اعتبار لایسنس ها
        '''</summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/GetValidDate", ReplyAction:="http://tempuri.org/IUnikeyService/GetValidDateResponse")>  _
        Function GetValidDateAsync(ByVal LockHID As Integer) As System.Threading.Tasks.Task(Of String)
        
        '''<summary>
        '''گرفتن شماره تلفن پارتنر برای پشتیبانی
        '''</summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/GetPhoneNumber", ReplyAction:="http://tempuri.org/IUnikeyService/GetPhoneNumberResponse")>  _
        Function GetPhoneNumber(ByVal LockHID As Integer) As String
        
        '''<summary>
        '''گرفتن شماره تلفن پارتنر برای پشتیبانی
        '''</summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/GetPhoneNumber", ReplyAction:="http://tempuri.org/IUnikeyService/GetPhoneNumberResponse")>  _
        Function GetPhoneNumberAsync(ByVal LockHID As Integer) As System.Threading.Tasks.Task(Of String)
        
        '''<summary>
        '''تست
        '''</summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/GetTest", ReplyAction:="http://tempuri.org/IUnikeyService/GetTestResponse")>  _
        Function GetTest(ByVal value As String) As String
        
        '''<summary>
        '''تست
        '''</summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/GetTest", ReplyAction:="http://tempuri.org/IUnikeyService/GetTestResponse")>  _
        Function GetTestAsync(ByVal value As String) As System.Threading.Tasks.Task(Of String)
        
        '''<summary>
        '''آیا لایسنس درخواستی پولی است؟
        '''</summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/IsPayMoney", ReplyAction:="http://tempuri.org/IUnikeyService/IsPayMoneyResponse")>  _
        Function IsPayMoney(ByVal LockHID As Integer) As String
        
        '''<summary>
        '''آیا لایسنس درخواستی پولی است؟
        '''</summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/IsPayMoney", ReplyAction:="http://tempuri.org/IUnikeyService/IsPayMoneyResponse")>  _
        Function IsPayMoneyAsync(ByVal LockHID As Integer) As System.Threading.Tasks.Task(Of String)
        
        '''<summary>
        '''دریافت تاریخ اعتبار لایسنس ها
        '''</summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/GetServiceDate", ReplyAction:="http://tempuri.org/IUnikeyService/GetServiceDateResponse")>  _
        Function GetServiceDate(ByVal LockHID As Integer) As String
        
        '''<summary>
        '''دریافت تاریخ اعتبار لایسنس ها
        '''</summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/GetServiceDate", ReplyAction:="http://tempuri.org/IUnikeyService/GetServiceDateResponse")>  _
        Function GetServiceDateAsync(ByVal LockHID As Integer) As System.Threading.Tasks.Task(Of String)
        
        '''<summary>
        '''افزایش اعتبار نرم افزار و دریافت کد فعال سازی
        '''</summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/UpdateValidDatAndGetCodeActive", ReplyAction:="http://tempuri.org/IUnikeyService/UpdateValidDatAndGetCodeActiveResponse")>  _
        Function UpdateValidDatAndGetCodeActive(ByVal LockHID As Integer, ByVal day As Integer) As String
        
        '''<summary>
        '''افزایش اعتبار نرم افزار و دریافت کد فعال سازی
        '''</summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/UpdateValidDatAndGetCodeActive", ReplyAction:="http://tempuri.org/IUnikeyService/UpdateValidDatAndGetCodeActiveResponse")>  _
        Function UpdateValidDatAndGetCodeActiveAsync(ByVal LockHID As Integer, ByVal day As Integer) As System.Threading.Tasks.Task(Of String)
        
        '''<summary>
        '''تولید کد فعال سازی مرحله 1 - فقط با دسترسی به پایگاه داده می تواند کد را تولید کند
        '''</summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/GenerateActiveCode1", ReplyAction:="http://tempuri.org/IUnikeyService/GenerateActiveCode1Response")>  _
        Function GenerateActiveCode1(ByVal LockHID As Integer) As String
        
        '''<summary>
        '''تولید کد فعال سازی مرحله 1 - فقط با دسترسی به پایگاه داده می تواند کد را تولید کند
        '''</summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/GenerateActiveCode1", ReplyAction:="http://tempuri.org/IUnikeyService/GenerateActiveCode1Response")>  _
        Function GenerateActiveCode1Async(ByVal LockHID As Integer) As System.Threading.Tasks.Task(Of String)
        
        '''<summary>
        '''تولید کد فعال سازی مرحله 2 - فقط با دسترسی به پایگاه داده می تواند کد را تولید کند
        '''</summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/GenerateActiveCode2", ReplyAction:="http://tempuri.org/IUnikeyService/GenerateActiveCode2Response")>  _
        Function GenerateActiveCode2(ByVal LockHID As Integer) As String
        
        '''<summary>
        '''تولید کد فعال سازی مرحله 2 - فقط با دسترسی به پایگاه داده می تواند کد را تولید کند
        '''</summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/GenerateActiveCode2", ReplyAction:="http://tempuri.org/IUnikeyService/GenerateActiveCode2Response")>  _
        Function GenerateActiveCode2Async(ByVal LockHID As Integer) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Unlike most operations here, CheckLockHID passes one request object and gets one
        ''' response object back. Its inputs and outputs are therefore the members of those two
        ''' types, not method parameters, and extending the call means changing those types rather
        ''' than this signature.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/CheckLockHID", ReplyAction:="http://tempuri.org/IUnikeyService/CheckLockHIDResponse")>  _
        Function CheckLockHID(ByVal request As CheckLockHIDRequest) As CheckLockHIDResponse
        
        ''' <summary>
        ''' This Task-based twin shares the Action of CheckLockHID, so WCF treats the two as a
        ''' single operation. Awaiting it yields the same response object, or throws the same
        ''' communication or fault exception that the blocking call would raise.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/CheckLockHID", ReplyAction:="http://tempuri.org/IUnikeyService/CheckLockHIDResponse")>  _
        Function CheckLockHIDAsync(ByVal request As CheckLockHIDRequest) As System.Threading.Tasks.Task(Of CheckLockHIDResponse)
        
        ''' <summary>
        ''' GetUnikeyLock identifies the lock by its encrypted string, not by the integer used by
        ''' most other calls, so the caller must already hold the encrypted form. The version string
        ''' and the UpdateVersion flag are sent unchanged, and the reply is deserialized into a
        ''' LockCls object.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/GetUnikeyLock", ReplyAction:="http://tempuri.org/IUnikeyService/GetUnikeyLockResponse")>  _
        Function GetUnikeyLock(ByVal HIDEncrypt As String, ByVal version As String, ByVal UpdateVersion As Boolean) As LockCls
        
        ''' <summary>
        ''' This is the awaitable form of GetUnikeyLock and takes the same three arguments in the
        ''' same order. Because version and HIDEncrypt are both strings, swapping them still
        ''' compiles but sends the wrong values.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/GetUnikeyLock", ReplyAction:="http://tempuri.org/IUnikeyService/GetUnikeyLockResponse")>  _
        Function GetUnikeyLockAsync(ByVal HIDEncrypt As String, ByVal version As String, ByVal UpdateVersion As Boolean) As System.Threading.Tasks.Task(Of LockCls)
        
        ''' <summary>
        ''' PloginUnikey follows the same wrapped request and response shape as CheckLockHID, so
        ''' every field it sends or returns lives on PloginUnikeyRequest and PloginUnikeyResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/PloginUnikey", ReplyAction:="http://tempuri.org/IUnikeyService/PloginUnikeyResponse")>  _
        Function PloginUnikey(ByVal request As PloginUnikeyRequest) As PloginUnikeyResponse
        
        ''' <summary>
        ''' This is the async twin of PloginUnikey, matched to it by the shared Action. The Task
        ''' completes with the PloginUnikeyResponse once the reply arrives.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/PloginUnikey", ReplyAction:="http://tempuri.org/IUnikeyService/PloginUnikeyResponse")>  _
        Function PloginUnikeyAsync(ByVal request As PloginUnikeyRequest) As System.Threading.Tasks.Task(Of PloginUnikeyResponse)
        
        ''' <summary>
        ''' ServerDateTime takes no arguments and returns the server's date and time as a Date,
        ''' giving the client a clock reading that does not come from the local machine. The
        ''' returned value reflects the server's clock at reply time, not the time the call was
        ''' made, so network delay adds to any difference from local time.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/ServerDateTime", ReplyAction:="http://tempuri.org/IUnikeyService/ServerDateTimeResponse")>  _
        Function ServerDateTime() As Date
        
        ''' <summary>
        ''' This Task form of ServerDateTime yields a Date. It uses the same Action, so switching
        ''' between the two forms does not change what the server receives.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/ServerDateTime", ReplyAction:="http://tempuri.org/IUnikeyService/ServerDateTimeResponse")>  _
        Function ServerDateTimeAsync() As System.Threading.Tasks.Task(Of Date)
        
        ''' <summary>
        ''' GetData sends a free-form string and receives a string back. Nothing in the contract
        ''' constrains the format of either, so their meaning is set entirely by the server.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/GetData", ReplyAction:="http://tempuri.org/IUnikeyService/GetDataResponse")>  _
        Function GetData(ByVal value As String) As String
        
        ''' <summary>
        ''' This is the awaitable counterpart of GetData and carries the same single string
        ''' argument.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/GetData", ReplyAction:="http://tempuri.org/IUnikeyService/GetDataResponse")>  _
        Function GetDataAsync(ByVal value As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' GetUserByLockHID takes the integer form of the lock id and returns an array of
        ''' UnikeyService entries, so one id can yield zero, one or several entries. Callers should
        ''' not assume exactly one.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/GetUserByLockHID", ReplyAction:="http://tempuri.org/IUnikeyService/GetUserByLockHIDResponse")>  _
        Function GetUserByLockHID(ByVal HID As Integer) As UnikeyService()
        
        ''' <summary>
        ''' This is the Task form of GetUserByLockHID. Awaiting it produces the same array type.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/GetUserByLockHID", ReplyAction:="http://tempuri.org/IUnikeyService/GetUserByLockHIDResponse")>  _
        Function GetUserByLockHIDAsync(ByVal HID As Integer) As System.Threading.Tasks.Task(Of UnikeyService())
        
        ''' <summary>
        ''' ActiveFullFeatureRequest takes the encrypted lock string and returns an Integer rather
        ''' than a Boolean or text. Its outcome is therefore a numeric code whose meaning is decided
        ''' by the server.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/ActiveFullFeatureRequest", ReplyAction:="http://tempuri.org/IUnikeyService/ActiveFullFeatureRequestResponse")>  _
        Function ActiveFullFeatureRequest(ByVal HIDEncrypt As String) As Integer
        
        ''' <summary>
        ''' This is the awaitable twin of ActiveFullFeatureRequest and yields the same Integer.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/ActiveFullFeatureRequest", ReplyAction:="http://tempuri.org/IUnikeyService/ActiveFullFeatureRequestResponse")>  _
        Function ActiveFullFeatureRequestAsync(ByVal HIDEncrypt As String) As System.Threading.Tasks.Task(Of Integer)
        
        ''' <summary>
        ''' GetRequestSupport takes the encrypted lock string and returns text. Callers that need
        ''' both this and SupportCheck must hold both the encrypted and the integer id forms.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/GetRequestSupport", ReplyAction:="http://tempuri.org/IUnikeyService/GetRequestSupportResponse")>  _
        Function GetRequestSupport(ByVal HIDEncrypt As String) As String
        
        ''' <summary>
        ''' This is the Task form of GetRequestSupport and shares its Action and argument.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/GetRequestSupport", ReplyAction:="http://tempuri.org/IUnikeyService/GetRequestSupportResponse")>  _
        Function GetRequestSupportAsync(ByVal HIDEncrypt As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' SupportCheck takes the integer HID and returns an Integer code, unlike
        ''' GetRequestSupport, which uses the encrypted string and returns text.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/SupportCheck", ReplyAction:="http://tempuri.org/IUnikeyService/SupportCheckResponse")>  _
        Function SupportCheck(ByVal HID As Integer) As Integer
        
        ''' <summary>
        ''' This is the async twin of SupportCheck and yields the same Integer.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/SupportCheck", ReplyAction:="http://tempuri.org/IUnikeyService/SupportCheckResponse")>  _
        Function SupportCheckAsync(ByVal HID As Integer) As System.Threading.Tasks.Task(Of Integer)
        
        '''<summary>
        '''دریافت لیست ویدئوهای اموزش نرم افزار
        '''</summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/GetVideoTrainingList", ReplyAction:="http://tempuri.org/IUnikeyService/GetVideoTrainingListResponse")>  _
        Function GetVideoTrainingList(ByVal HIDEncrypt As String) As VideoViewModel()
        
        '''<summary>
        '''دریافت لیست ویدئوهای اموزش نرم افزار
        '''</summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/GetVideoTrainingList", ReplyAction:="http://tempuri.org/IUnikeyService/GetVideoTrainingListResponse")>  _
        Function GetVideoTrainingListAsync(ByVal HIDEncrypt As String) As System.Threading.Tasks.Task(Of VideoViewModel())
        
        '''<summary>
        '''دریافت 5 مطلب تازه افزوده شده در وبلاگ و پیام های پشتیبانی و اطلاعیه های سامانه
        '''</summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/GetActiveBlogList", ReplyAction:="http://tempuri.org/IUnikeyService/GetActiveBlogListResponse")>  _
        Function GetActiveBlogList() As BlogViewModel()
        
        '''<summary>
        '''دریافت 5 مطلب تازه افزوده شده در وبلاگ و پیام های پشتیبانی و اطلاعیه های سامانه
        '''</summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/GetActiveBlogList", ReplyAction:="http://tempuri.org/IUnikeyService/GetActiveBlogListResponse")>  _
        Function GetActiveBlogListAsync() As System.Threading.Tasks.Task(Of BlogViewModel())
        
        ''' <summary>
        ''' IsExistsIntroMobile is a Boolean lookup keyed by a mobile number string. The same mobile
        ''' string is the key for GetIntro, and IntroCreate stores records of the type GetIntro
        ''' returns.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/IsExistsIntroMobile", ReplyAction:="http://tempuri.org/IUnikeyService/IsExistsIntroMobileResponse")>  _
        Function IsExistsIntroMobile(ByVal mobile As String) As Boolean
        
        ''' <summary>
        ''' This is the awaitable form of IsExistsIntroMobile. The mobile string is sent exactly as
        ''' given, with no trimming or formatting on this side.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/IsExistsIntroMobile", ReplyAction:="http://tempuri.org/IUnikeyService/IsExistsIntroMobileResponse")>  _
        Function IsExistsIntroMobileAsync(ByVal mobile As String) As System.Threading.Tasks.Task(Of Boolean)
        
        ''' <summary>
        ''' IntroCreate sends a whole IntroducerPeopleViewModel and receives only a Boolean, so no
        ''' detail beyond that single value comes back to the caller.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/IntroCreate", ReplyAction:="http://tempuri.org/IUnikeyService/IntroCreateResponse")>  _
        Function IntroCreate(ByVal intro As IntroducerPeopleViewModel) As Boolean
        
        ''' <summary>
        ''' This is the Task form of IntroCreate. It sends the same view model and yields the same
        ''' Boolean.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/IntroCreate", ReplyAction:="http://tempuri.org/IUnikeyService/IntroCreateResponse")>  _
        Function IntroCreateAsync(ByVal intro As IntroducerPeopleViewModel) As System.Threading.Tasks.Task(Of Boolean)
        
        ''' <summary>
        ''' GetIntro looks up a record by mobile string and returns the same
        ''' IntroducerPeopleViewModel type that IntroCreate sends, so records written and read
        ''' through these calls share one shape.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/GetIntro", ReplyAction:="http://tempuri.org/IUnikeyService/GetIntroResponse")>  _
        Function GetIntro(ByVal mobile As String) As IntroducerPeopleViewModel
        
        ''' <summary>
        ''' This is the awaitable twin of GetIntro and yields an IntroducerPeopleViewModel.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/GetIntro", ReplyAction:="http://tempuri.org/IUnikeyService/GetIntroResponse")>  _
        Function GetIntroAsync(ByVal mobile As String) As System.Threading.Tasks.Task(Of IntroducerPeopleViewModel)
        
        ''' <summary>
        ''' SendVerificationCode expects the caller to supply the code itself as the first string
        ''' and the mobile number as the second. Both are strings, so swapping them compiles but
        ''' sends the wrong values. The reply is deserialized into an UltraFastSendRespone object.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/SendVerificationCode", ReplyAction:="http://tempuri.org/IUnikeyService/SendVerificationCodeResponse")>  _
        Function SendVerificationCode(ByVal Code As String, ByVal Mobile As String) As UltraFastSendRespone
        
        ''' <summary>
        ''' This is the Task form of SendVerificationCode. It takes the same argument order, Code
        ''' first and then Mobile.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/SendVerificationCode", ReplyAction:="http://tempuri.org/IUnikeyService/SendVerificationCodeResponse")>  _
        Function SendVerificationCodeAsync(ByVal Code As String, ByVal Mobile As String) As System.Threading.Tasks.Task(Of UltraFastSendRespone)
        
        ''' <summary>
        ''' LastVersion takes no arguments and returns the server's version text as a string. Any
        ''' comparison against the running version is left to the caller.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/LastVersion", ReplyAction:="http://tempuri.org/IUnikeyService/LastVersionResponse")>  _
        Function LastVersion() As String
        
        ''' <summary>
        ''' This is the awaitable twin of LastVersion and yields the same string.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/LastVersion", ReplyAction:="http://tempuri.org/IUnikeyService/LastVersionResponse")>  _
        Function LastVersionAsync() As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' VersionList sends a version string and receives an array of UpdateViewModel entries. The
        ''' version text is passed as-is, with no parsing or validation on this side.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/VersionList", ReplyAction:="http://tempuri.org/IUnikeyService/VersionListResponse")>  _
        Function VersionList(ByVal ver As String) As UpdateViewModel()
        
        ''' <summary>
        ''' This is the Task form of VersionList. Awaiting it yields the same UpdateViewModel array.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/VersionList", ReplyAction:="http://tempuri.org/IUnikeyService/VersionListResponse")>  _
        Function VersionListAsync(ByVal ver As String) As System.Threading.Tasks.Task(Of UpdateViewModel())
        
        ''' <summary>
        ''' UpdateFileLink takes no arguments and returns a string. Whatever the caller does with
        ''' it, the text arrives unchecked by this contract.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/UpdateFileLink", ReplyAction:="http://tempuri.org/IUnikeyService/UpdateFileLinkResponse")>  _
        Function UpdateFileLink() As String
        
        ''' <summary>
        ''' This is the async twin of UpdateFileLink, sharing its Action.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/UpdateFileLink", ReplyAction:="http://tempuri.org/IUnikeyService/UpdateFileLinkResponse")>  _
        Function UpdateFileLinkAsync() As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' UpdateAutoVer takes no arguments and returns a string. Its format, like that of
        ''' LastVersion, is defined only by the server.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/UpdateAutoVer", ReplyAction:="http://tempuri.org/IUnikeyService/UpdateAutoVerResponse")>  _
        Function UpdateAutoVer() As String
        
        ''' <summary>
        ''' This is the awaitable form of UpdateAutoVer and yields the same string.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/UpdateAutoVer", ReplyAction:="http://tempuri.org/IUnikeyService/UpdateAutoVerResponse")>  _
        Function UpdateAutoVerAsync() As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' CreateUpdateLog is declared as a Sub, but it has a ReplyAction and does not set
        ''' IsOneWay, so WCF still runs it as request and reply. The call therefore blocks until the
        ''' server answers, and server faults reach the caller as exceptions.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/CreateUpdateLog", ReplyAction:="http://tempuri.org/IUnikeyService/CreateUpdateLogResponse")>  _
        Sub CreateUpdateLog(ByVal log As UpdateLogViewModel)
        
        ''' <summary>
        ''' This returns a plain Task with no result. Awaiting it completes when the server's empty
        ''' reply arrives, and rethrows any fault the server sends back.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IUnikeyService/CreateUpdateLog", ReplyAction:="http://tempuri.org/IUnikeyService/CreateUpdateLogResponse")>  _
        Function CreateUpdateLogAsync(ByVal log As UpdateLogViewModel) As System.Threading.Tasks.Task
        
    End Interface
    
End Namespace
