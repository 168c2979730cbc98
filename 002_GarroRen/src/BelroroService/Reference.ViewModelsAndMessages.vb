' Defines the shapes exchanged with a remote service. Six data-contract classes are read and
' written through their properties by the DataContractSerializer, and four message-contract
' classes each map one request or reply envelope. Each data-contract class keeps a private backing
' field per member. Its property setter stores a value and raises PropertyChanged only when the
' value differs. An ExtensionData slot, declared or inherited, keeps unrecognized incoming
' elements so they survive a read-modify-write round trip. UltraFastSendRespone extends
' BaseResponseApiModel and reuses its event and raise method, while the message contracts are
' plain public fields ordered for the wire, with no change notification.
Option Strict On
Option Explicit On


Namespace BelroroService
    
    ''' <summary>
    ''' The contract Name and Namespace must match what the service publishes. If either changes,
    ''' the serializer treats incoming elements as unknown, leaves these properties at their
    ''' defaults and parks the data in ExtensionData. Serializable also lets field-based formatters
    ''' copy the private fields directly, bypassing the properties.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="BlogViewModel", [Namespace]:="http://schemas.datacontract.org/2004/07/BelroroAutomation.DataLayer.ViewModel"),  _
     System.SerializableAttribute()>  _
    Public Class BlogViewModel
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Excluded from field-based formatting because only the DataContractSerializer uses it, so
        ''' a field-based copy of this object drops any unknown members it was holding.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets field-based deserialization of a payload that lacks this field
        ''' succeed, leaving it Nothing instead of failing. Every backing field below carries it for
        ''' the same reason.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CommentField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ImageField() As Byte
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ImageNameField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private LinkField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RegisterDateShamsiField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TitleField As String
        
        ''' <summary>
        ''' The DataContractSerializer fills this with any elements it does not recognize and writes
        ''' them back on the next serialize, so extra members sent by the service are not lost. It
        ''' is hidden from designer property grids and, unlike the data members, raises no change
        ''' event.
        ''' </summary>
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The serializer reads and writes through this property, so deserialization runs the
        ''' setter. A freshly created object has no handler attached yet, so the raise is a no-op
        ''' during that pass.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Comment() As String
            Get
                Return Me.CommentField
            End Get
            Set
                ' This compares references, not text. Assigning a different String instance with
                ' the same characters still stores it and raises the event, while reassigning the
                ' same instance, or Nothing over Nothing, does nothing.
                If (Object.ReferenceEquals(Me.CommentField, value) <> true) Then
                    Me.CommentField = value
                    Me.RaisePropertyChanged("Comment")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ID() As Integer
            Get
                Return Me.IDField
            End Get
            Set
                ' This is a value comparison: setting 5 when ID is already 5 raises nothing. If
                ' the element is absent on the wire the field stays 0, which cannot be told apart
                ' from an explicit 0.
                If (Me.IDField.Equals(value) <> true) Then
                    Me.IDField = value
                    Me.RaisePropertyChanged("ID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Image() As Byte()
            Get
                Return Me.ImageField
            End Get
            Set
                ' Only the array reference is compared. Changing bytes inside the current array
                ' raises no PropertyChanged, so listeners see a change only when a new array is
                ' assigned, even one with identical contents.
                If (Object.ReferenceEquals(Me.ImageField, value) <> true) Then
                    Me.ImageField = value
                    Me.RaisePropertyChanged("Image")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ImageName() As String
            Get
                Return Me.ImageNameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ImageNameField, value) <> true) Then
                    Me.ImageNameField = value
                    Me.RaisePropertyChanged("ImageName")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Link() As String
            Get
                Return Me.LinkField
            End Get
            Set
                If (Object.ReferenceEquals(Me.LinkField, value) <> true) Then
                    Me.LinkField = value
                    Me.RaisePropertyChanged("Link")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property RegisterDateShamsi() As String
            Get
                Return Me.RegisterDateShamsiField
            End Get
            Set
                If (Object.ReferenceEquals(Me.RegisterDateShamsiField, value) <> true) Then
                    Me.RegisterDateShamsiField = value
                    Me.RaisePropertyChanged("RegisterDateShamsi")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Title() As String
            Get
                Return Me.TitleField
            End Get
            Set
                If (Object.ReferenceEquals(Me.TitleField, value) <> true) Then
                    Me.TitleField = value
                    Me.RaisePropertyChanged("Title")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Every data-member setter raises this with its own property name. Listeners such as data
        ''' bindings use that string to refresh the matching member.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Listeners match on the passed name, so it must equal the property name exactly. The
        ''' setters here always pass their own name and never Nothing or an empty string.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Uses the same pattern as BlogViewModel, with one Integer key and four strings. No Order is
    ''' set, so the serializer writes members in alphabetical order.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="IntroducerPeopleViewModel", [Namespace]:="http://schemas.datacontract.org/2004/07/BelroroAutomation.DataLayer.ViewModel"),  _
     System.SerializableAttribute()>  _
    Public Class IntroducerPeopleViewModel
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IntroducerMobileField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IntroducerNameField As String
        
        ''' <summary>
        ''' This is an Integer, so a missing element leaves 0 rather than Nothing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private LockIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MobileField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NameField As String
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IntroducerMobile() As String
            Get
                Return Me.IntroducerMobileField
            End Get
            Set
                ' The reference comparison works as in the other string setters: an equal string
                ' in a new instance still raises the event.
                If (Object.ReferenceEquals(Me.IntroducerMobileField, value) <> true) Then
                    Me.IntroducerMobileField = value
                    Me.RaisePropertyChanged("IntroducerMobile")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IntroducerName() As String
            Get
                Return Me.IntroducerNameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.IntroducerNameField, value) <> true) Then
                    Me.IntroducerNameField = value
                    Me.RaisePropertyChanged("IntroducerName")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property LockID() As Integer
            Get
                Return Me.LockIDField
            End Get
            Set
                ' This is a value comparison on the Integer, so reassigning the current number
                ' raises nothing.
                If (Me.LockIDField.Equals(value) <> true) Then
                    Me.LockIDField = value
                    Me.RaisePropertyChanged("LockID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Mobile() As String
            Get
                Return Me.MobileField
            End Get
            Set
                If (Object.ReferenceEquals(Me.MobileField, value) <> true) Then
                    Me.MobileField = value
                    Me.RaisePropertyChanged("Mobile")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Name() As String
            Get
                Return Me.NameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NameField, value) <> true) Then
                    Me.NameField = value
                    Me.RaisePropertyChanged("Name")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' KnownType lets the serializer accept an UltraFastSendRespone element wherever this base type
    ''' is declared. Without it, a derived payload would be rejected as an unexpected type. Its
    ''' contract namespace differs from the view-model classes above.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="BaseResponseApiModel", [Namespace]:="http://schemas.datacontract.org/2004/07/SmsIrRestful"),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(GarroRen.BelroroService.UltraFastSendRespone)),  _
     System.SerializableAttribute()>  _
    Public Class BaseResponseApiModel
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Boolean defaults to False, so a reply missing this element reads as unsuccessful.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IsSuccessfulField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MessageField As String
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IsSuccessful() As Boolean
            Get
                Return Me.IsSuccessfulField
            End Get
            Set
                ' The Boolean is compared by value: setting True over True raises nothing.
                If (Me.IsSuccessfulField.Equals(value) <> true) Then
                    Me.IsSuccessfulField = value
                    Me.RaisePropertyChanged("IsSuccessful")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Message() As String
            Get
                Return Me.MessageField
            End Get
            Set
                ' The reference comparison works as in the other string setters.
                If (Object.ReferenceEquals(Me.MessageField, value) <> true) Then
                    Me.MessageField = value
                    Me.RaisePropertyChanged("Message")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' This is protected so UltraFastSendRespone can notify through the inherited event. A
        ''' derived class cannot RaiseEvent an event declared in its base, so this method is its
        ''' only route.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Adds one member on top of the base reply. On the wire the base members IsSuccessful and
    ''' Message come first, then VerificationCodeId, because the serializer writes base-class
    ''' members before derived ones. ExtensionData and PropertyChanged come from the base.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="UltraFastSendRespone", [Namespace]:="http://schemas.datacontract.org/2004/07/SmsIrRestful"),  _
     System.SerializableAttribute()>  _
    Public Class UltraFastSendRespone
        Inherits BaseResponseApiModel
        
        ''' <summary>
        ''' This is a Long, so a reply without this element leaves 0.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private VerificationCodeIdField As Long
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property VerificationCodeId() As Long
            Get
                Return Me.VerificationCodeIdField
            End Get
            Set
                ' The Long is compared by value, and the notification goes through the base
                ' class's protected raise method.
                If (Me.VerificationCodeIdField.Equals(value) <> true) Then
                    Me.VerificationCodeIdField = value
                    Me.RaisePropertyChanged("VerificationCodeId")
                End If
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Uses the same pattern as the other view models: one Integer key and four strings, written
    ''' alphabetically because no Order is given.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="UpdateViewModel", [Namespace]:="http://schemas.datacontract.org/2004/07/BelroroAutomation.DataLayer.ViewModel"),  _
     System.SerializableAttribute()>  _
    Public Class UpdateViewModel
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ItemCommentField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ItemTitleField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ShamsiDateField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private VersionField As String
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ID() As Integer
            Get
                Return Me.IDField
            End Get
            Set
                ' The Integer is compared by value: an unchanged ID raises no event.
                If (Me.IDField.Equals(value) <> true) Then
                    Me.IDField = value
                    Me.RaisePropertyChanged("ID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ItemComment() As String
            Get
                Return Me.ItemCommentField
            End Get
            Set
                ' The reference comparison works as in the other string setters.
                If (Object.ReferenceEquals(Me.ItemCommentField, value) <> true) Then
                    Me.ItemCommentField = value
                    Me.RaisePropertyChanged("ItemComment")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ItemTitle() As String
            Get
                Return Me.ItemTitleField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ItemTitleField, value) <> true) Then
                    Me.ItemTitleField = value
                    Me.RaisePropertyChanged("ItemTitle")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ShamsiDate() As String
            Get
                Return Me.ShamsiDateField
            End Get
            Set
                ' ShamsiDate is held as text, so no date parsing or validation happens here; any
                ' string is stored as given.
                If (Object.ReferenceEquals(Me.ShamsiDateField, value) <> true) Then
                    Me.ShamsiDateField = value
                    Me.RaisePropertyChanged("ShamsiDate")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Version() As String
            Get
                Return Me.VersionField
            End Get
            Set
                ' Version is a plain string. Nothing here compares or parses version numbers, and
                ' only reference inequality triggers the event.
                If (Object.ReferenceEquals(Me.VersionField, value) <> true) Then
                    Me.VersionField = value
                    Me.RaisePropertyChanged("Version")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Holds both a typed Date and a text ShamsiDate. The two are independent fields, and setting
    ''' one never updates the other.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="UpdateLogViewModel", [Namespace]:="http://schemas.datacontract.org/2004/07/BelroroAutomation.DataLayer.ViewModel"),  _
     System.SerializableAttribute()>  _
    Public Class UpdateLogViewModel
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Date is a value type, so when the element is missing the field stays at Date.MinValue
        ''' rather than Nothing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DateField As Date
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ErrorMessagField As String
        
        ''' <summary>
        ''' Fk_ID is held as text while HID is an Integer, so absent Fk_ID reads as Nothing and
        ''' absent HID reads as 0.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Fk_IDField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private HIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IsSuccessField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NewVersionField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OldVersionField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ShamsiDateField As String
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The brackets escape the Visual Basic keyword Date, and the serialized member name is
        ''' still Date.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property [Date]() As Date
            Get
                Return Me.DateField
            End Get
            Set
                ' Date.Equals compares ticks only. Two values with the same ticks but a different
                ' Kind count as equal, so no event is raised.
                If (Me.DateField.Equals(value) <> true) Then
                    Me.DateField = value
                    Me.RaisePropertyChanged("Date")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ErrorMessag() As String
            Get
                Return Me.ErrorMessagField
            End Get
            Set
                ' The reference comparison works as in the other string setters.
                If (Object.ReferenceEquals(Me.ErrorMessagField, value) <> true) Then
                    Me.ErrorMessagField = value
                    Me.RaisePropertyChanged("ErrorMessag")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Fk_ID() As String
            Get
                Return Me.Fk_IDField
            End Get
            Set
                If (Object.ReferenceEquals(Me.Fk_IDField, value) <> true) Then
                    Me.Fk_IDField = value
                    Me.RaisePropertyChanged("Fk_ID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property HID() As Integer
            Get
                Return Me.HIDField
            End Get
            Set
                ' The Integer is compared by value: assigning the current HID raises nothing.
                If (Me.HIDField.Equals(value) <> true) Then
                    Me.HIDField = value
                    Me.RaisePropertyChanged("HID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IsSuccess() As Boolean
            Get
                Return Me.IsSuccessField
            End Get
            Set
                ' The Boolean is compared by value, and the default False is what an omitted
                ' element yields.
                If (Me.IsSuccessField.Equals(value) <> true) Then
                    Me.IsSuccessField = value
                    Me.RaisePropertyChanged("IsSuccess")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property NewVersion() As String
            Get
                Return Me.NewVersionField
            End Get
            Set
                ' NewVersion and OldVersion are separate strings with no comparison between them
                ' here. Each raises its own event only when its reference changes.
                If (Object.ReferenceEquals(Me.NewVersionField, value) <> true) Then
                    Me.NewVersionField = value
                    Me.RaisePropertyChanged("NewVersion")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property OldVersion() As String
            Get
                Return Me.OldVersionField
            End Get
            Set
                If (Object.ReferenceEquals(Me.OldVersionField, value) <> true) Then
                    Me.OldVersionField = value
                    Me.RaisePropertyChanged("OldVersion")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ShamsiDate() As String
            Get
                Return Me.ShamsiDateField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ShamsiDateField, value) <> true) Then
                    Me.ShamsiDateField = value
                    Me.RaisePropertyChanged("ShamsiDate")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' This is a message contract. With IsWrapped set, the body is one wrapper element named by
    ''' WrapperName, holding each MessageBodyMember in ascending Order. Members are public fields,
    ''' so assigning them raises no change notification.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="CheckLockHID", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class CheckLockHIDRequest
        
        ''' <summary>
        ''' Order 0 places this first inside the wrapper. As a Long, an unassigned value is sent as
        ''' 0.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public LockHID As Long
        
        ''' <summary>
        ''' The parameterless constructor lets the type be created empty and filled field by field.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The convenience constructor sets the single body member in one step.
        ''' </summary>
        Public Sub New(ByVal LockHID As Long)
            MyBase.New
            Me.LockHID = LockHID
        End Sub
    End Class
    
    ''' <summary>
    ''' The reply carries two body members: the result at Order 0 and syscode at Order 1. A caller
    ''' therefore gets a syscode value back alongside the result.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="CheckLockHIDResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class CheckLockHIDResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public CheckLockHIDResult As Integer
        
        ''' <summary>
        ''' Order 1 places this after the result inside the wrapper, and an omitted element leaves
        ''' 0.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=1)>  _
        Public syscode As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Assigns both body members in parameter order, which matches their Order values.
        ''' </summary>
        Public Sub New(ByVal CheckLockHIDResult As Integer, ByVal syscode As Integer)
            MyBase.New
            Me.CheckLockHIDResult = CheckLockHIDResult
            Me.syscode = syscode
        End Sub
    End Class
    
    ''' <summary>
    ''' Sends both LockHID and syscode in the wrapper. Changing an Order value changes the element
    ''' sequence written to the wire.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="PloginUnikey", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class PloginUnikeyRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public LockHID As Long
        
        ''' <summary>
        ''' Order 1 places this after LockHID.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=1)>  _
        Public syscode As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Assigns both request members, with the parameter order matching the wire order.
        ''' </summary>
        Public Sub New(ByVal LockHID As Long, ByVal syscode As Integer)
            MyBase.New
            Me.LockHID = LockHID
            Me.syscode = syscode
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="PloginUnikeyResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class PloginUnikeyResponse
        
        ''' <summary>
        ''' This is an array of UShort, left Nothing if the reply omits it, so check it before
        ''' indexing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public PloginUnikeyResult() As UShort
        
        ''' <summary>
        ''' Returned alongside the array at Order 1. If the element is missing, a Date keeps
        ''' Date.MinValue.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=1)>  _
        Public dt As Date
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the array reference as given, so later changes to the caller's array show through
        ''' this field.
        ''' </summary>
        Public Sub New(ByVal PloginUnikeyResult() As UShort, ByVal dt As Date)
            MyBase.New
            Me.PloginUnikeyResult = PloginUnikeyResult
            Me.dt = dt
        End Sub
    End Class
End Namespace
