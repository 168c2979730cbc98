' Defines client-side data contracts that mirror types of a remote service, so that
' DataContractSerializer can turn its XML messages into objects and back. LockCls carries one lock
' record and nests three enums; UnikeyService declares no data members; VideoViewModel describes
' one video entry. Each class follows one pattern: a private backing field per data member, and a
' public DataMember property whose setter stores the value and raises PropertyChanged only when it
' counts as different. An ExtensionData slot keeps elements the contract does not know, so data
' from the service survives a read and a later write. No property depends on another, so they can
' be set in any order.
Option Strict On
Option Explicit On


Namespace BelroroService
    
    ''' <summary>
    ''' The Name and Namespace in the DataContract attribute must match what the service writes,
    ''' because the serializer matches element names and namespaces against them; if they drift, the
    ''' service's messages no longer map onto this type. Serializable also lets the type go through
    ''' formatter-based serialization, which writes the private fields rather than the properties.
    ''' DebuggerStepThrough makes the debugger step over these accessors.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="LockCls", [Namespace]:="http://schemas.datacontract.org/2004/07/MAS_Unikey_WebServiceProject.Class"),  _
     System.SerializableAttribute()>  _
    Public Class LockCls
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the XML elements that the contract does not declare. The serializer fills it on
        ''' read and writes it back on the next write, so extra members sent by the service survive
        ''' a round trip through this client. NonSerialized keeps it out of formatter-based
        ''' serialization, which otherwise writes every field.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField, repeated on every field, lets formatter-based deserialization accept a
        ''' stream that lacks the field instead of failing; the field then keeps its default, here
        ''' False. It has no effect on the data-contract path, where DataMember on the property
        ''' decides what is exchanged.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CheckedField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CodeDayField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CommentField As String
        
        ''' <summary>
        ''' Defaults to Limited, the member with value 0, when it is never set or the element is
        ''' absent.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DateStatusField As LockCls.LockDataStatus
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DiscountField As Decimal
        
        ''' <summary>
        ''' Stays Nothing until it is set or received, and a message without the element leaves it
        ''' Nothing, so readers must check it before indexing. Nothing here fixes its length; the
        ''' size is whatever array is assigned or sent.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FeaturesArrayField() As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private HIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ImpairedLockField As Boolean
        
        ''' <summary>
        ''' Unlike the Date fields in this class, the invoice date is held as text, so no parsing or
        ''' time-zone handling happens here and callers convert it themselves.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private InvoiceDateField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private InvoiceNoField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IsDamageField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IsLostField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IsPayField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private LockCommentField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MaxTrialYearlyField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private BelroroVersionField As String
        
        ''' <summary>
        ''' Short limits the count to the range -32768 through 32767, and nothing here rejects zero
        ''' or negative values.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NetUserCountField As Short
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NetworkLockField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OwnerNameField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PriceField As Decimal
        
        ''' <summary>
        ''' Date fields hold DateTime.MinValue until they are set or when the element is absent, so
        ''' code that checks for an unset date compares against that value.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RegDateField As Date
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SenfNameField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ServerDateField As Date
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ServiceDateField As Date
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SpecialIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SpecialIDCommentField As String
        
        ''' <summary>
        ''' Defaults to UnActive, the member with value 0.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private StatusField As LockCls.LockStatus
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SupportDayField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TelNoField As String
        
        ''' <summary>
        ''' Stored as given, not computed from Price and Discount; setting either of those leaves
        ''' TotalPrice unchanged.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TotalPriceField As Decimal
        
        ''' <summary>
        ''' Nothing here ties TrialUsed to MaxTrialYearly; any Integer, including one above that
        ''' limit or a negative one, is stored as given.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TrialUsedField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TrialValidDateField As Date
        
        ''' <summary>
        ''' Starts at 0, which matches neither UnikeyType member (101 and 102). Set it to a member
        ''' before this object is serialized, since the serializer writes enums by member name and 0
        ''' has none.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Unikey_TypeField As LockCls.UnikeyType
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UpdateVersionDateField As Date
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ValidDateField As Date
        
        ''' <summary>
        ''' The serializer reads and writes this through IExtensibleDataObject. Clearing it drops
        ''' the unknown elements that would otherwise be written back, and assigning another
        ''' object's data replaces them. Unlike the data members, it raises no PropertyChanged.
        ''' </summary>
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' DataMember without a Name makes the element name equal to the property name, so renaming
        ''' the property changes the wire format. Without an Order, the serializer writes the
        ''' members in alphabetical order of those names.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Checked() As Boolean
            Get
                Return Me.CheckedField
            End Get
            Set
                ' Value-type properties compare with Equals, so assigning the current value again
                ' raises no PropertyChanged. Only a real change notifies listeners, which also
                ' stops a bound control that writes the same value back from triggering another
                ' round of notifications.
                If (Me.CheckedField.Equals(value) <> true) Then
                    Me.CheckedField = value
                    Me.RaisePropertyChanged("Checked")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CodeDay() As Integer
            Get
                Return Me.CodeDayField
            End Get
            Set
                If (Me.CodeDayField.Equals(value) <> true) Then
                    Me.CodeDayField = value
                    Me.RaisePropertyChanged("CodeDay")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Comment() As String
            Get
                Return Me.CommentField
            End Get
            Set
                ' Strings compare by reference, not by content. A different String instance with
                ' the same text still counts as a change and raises PropertyChanged, while the
                ' very same instance does not. Assigning Nothing when the field is already Nothing
                ' raises nothing.
                If (Object.ReferenceEquals(Me.CommentField, value) <> true) Then
                    Me.CommentField = value
                    Me.RaisePropertyChanged("Comment")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DateStatus() As LockCls.LockDataStatus
            Get
                Return Me.DateStatusField
            End Get
            Set
                ' Enum Equals compares the underlying integers, so setting the member the field
                ' already holds raises no event.
                If (Me.DateStatusField.Equals(value) <> true) Then
                    Me.DateStatusField = value
                    Me.RaisePropertyChanged("DateStatus")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Discount() As Decimal
            Get
                Return Me.DiscountField
            End Get
            Set
                ' Decimal.Equals ignores scale. Changing Discount from 1.0 to 1.00 is not a
                ' change: the field keeps 1.0 and no event fires, so the scale the caller passed
                ' is lost.
                If (Me.DiscountField.Equals(value) <> true) Then
                    Me.DiscountField = value
                    Me.RaisePropertyChanged("Discount")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property FeaturesArray() As Boolean()
            Get
                Return Me.FeaturesArrayField
            End Get
            Set
                ' Arrays compare by reference, so changing elements of the stored array in place
                ' raises no PropertyChanged. To notify listeners, assign a different array
                ' instance, even one with the same contents.
                If (Object.ReferenceEquals(Me.FeaturesArrayField, value) <> true) Then
                    Me.FeaturesArrayField = value
                    Me.RaisePropertyChanged("FeaturesArray")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property HID() As Integer
            Get
                Return Me.HIDField
            End Get
            Set
                If (Me.HIDField.Equals(value) <> true) Then
                    Me.HIDField = value
                    Me.RaisePropertyChanged("HID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ID() As Integer
            Get
                Return Me.IDField
            End Get
            Set
                If (Me.IDField.Equals(value) <> true) Then
                    Me.IDField = value
                    Me.RaisePropertyChanged("ID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ImpairedLock() As Boolean
            Get
                Return Me.ImpairedLockField
            End Get
            Set
                If (Me.ImpairedLockField.Equals(value) <> true) Then
                    Me.ImpairedLockField = value
                    Me.RaisePropertyChanged("ImpairedLock")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property InvoiceDate() As String
            Get
                Return Me.InvoiceDateField
            End Get
            Set
                If (Object.ReferenceEquals(Me.InvoiceDateField, value) <> true) Then
                    Me.InvoiceDateField = value
                    Me.RaisePropertyChanged("InvoiceDate")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property InvoiceNo() As String
            Get
                Return Me.InvoiceNoField
            End Get
            Set
                If (Object.ReferenceEquals(Me.InvoiceNoField, value) <> true) Then
                    Me.InvoiceNoField = value
                    Me.RaisePropertyChanged("InvoiceNo")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IsDamage() As Boolean
            Get
                Return Me.IsDamageField
            End Get
            Set
                If (Me.IsDamageField.Equals(value) <> true) Then
                    Me.IsDamageField = value
                    Me.RaisePropertyChanged("IsDamage")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IsLost() As Boolean
            Get
                Return Me.IsLostField
            End Get
            Set
                If (Me.IsLostField.Equals(value) <> true) Then
                    Me.IsLostField = value
                    Me.RaisePropertyChanged("IsLost")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IsPay() As Boolean
            Get
                Return Me.IsPayField
            End Get
            Set
                If (Me.IsPayField.Equals(value) <> true) Then
                    Me.IsPayField = value
                    Me.RaisePropertyChanged("IsPay")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property LockComment() As String
            Get
                Return Me.LockCommentField
            End Get
            Set
                If (Object.ReferenceEquals(Me.LockCommentField, value) <> true) Then
                    Me.LockCommentField = value
                    Me.RaisePropertyChanged("LockComment")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property MaxTrialYearly() As Integer
            Get
                Return Me.MaxTrialYearlyField
            End Get
            Set
                If (Me.MaxTrialYearlyField.Equals(value) <> true) Then
                    Me.MaxTrialYearlyField = value
                    Me.RaisePropertyChanged("MaxTrialYearly")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property BelroroVersion() As String
            Get
                Return Me.BelroroVersionField
            End Get
            Set
                If (Object.ReferenceEquals(Me.BelroroVersionField, value) <> true) Then
                    Me.BelroroVersionField = value
                    Me.RaisePropertyChanged("BelroroVersion")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property NetUserCount() As Short
            Get
                Return Me.NetUserCountField
            End Get
            Set
                ' Short.Equals compares the numeric value, so the same count set again is ignored.
                If (Me.NetUserCountField.Equals(value) <> true) Then
                    Me.NetUserCountField = value
                    Me.RaisePropertyChanged("NetUserCount")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property NetworkLock() As Boolean
            Get
                Return Me.NetworkLockField
            End Get
            Set
                If (Me.NetworkLockField.Equals(value) <> true) Then
                    Me.NetworkLockField = value
                    Me.RaisePropertyChanged("NetworkLock")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property OwnerName() As String
            Get
                Return Me.OwnerNameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.OwnerNameField, value) <> true) Then
                    Me.OwnerNameField = value
                    Me.RaisePropertyChanged("OwnerName")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Price() As Decimal
            Get
                Return Me.PriceField
            End Get
            Set
                If (Me.PriceField.Equals(value) <> true) Then
                    Me.PriceField = value
                    Me.RaisePropertyChanged("Price")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property RegDate() As Date
            Get
                Return Me.RegDateField
            End Get
            Set
                ' DateTime.Equals compares only Ticks. Assigning the same instant with a different
                ' Kind, for example Utc instead of Local, stores nothing and raises no event, and
                ' the old Kind stays.
                If (Me.RegDateField.Equals(value) <> true) Then
                    Me.RegDateField = value
                    Me.RaisePropertyChanged("RegDate")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property SenfName() As String
            Get
                Return Me.SenfNameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.SenfNameField, value) <> true) Then
                    Me.SenfNameField = value
                    Me.RaisePropertyChanged("SenfName")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ServerDate() As Date
            Get
                Return Me.ServerDateField
            End Get
            Set
                If (Me.ServerDateField.Equals(value) <> true) Then
                    Me.ServerDateField = value
                    Me.RaisePropertyChanged("ServerDate")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ServiceDate() As Date
            Get
                Return Me.ServiceDateField
            End Get
            Set
                If (Me.ServiceDateField.Equals(value) <> true) Then
                    Me.ServiceDateField = value
                    Me.RaisePropertyChanged("ServiceDate")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property SpecialID() As Integer
            Get
                Return Me.SpecialIDField
            End Get
            Set
                If (Me.SpecialIDField.Equals(value) <> true) Then
                    Me.SpecialIDField = value
                    Me.RaisePropertyChanged("SpecialID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property SpecialIDComment() As String
            Get
                Return Me.SpecialIDCommentField
            End Get
            Set
                If (Object.ReferenceEquals(Me.SpecialIDCommentField, value) <> true) Then
                    Me.SpecialIDCommentField = value
                    Me.RaisePropertyChanged("SpecialIDComment")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Status() As LockCls.LockStatus
            Get
                Return Me.StatusField
            End Get
            Set
                ' Numeric comparison again: casting 1 to LockStatus and assigning it while the
                ' field holds FullActive is not a change.
                If (Me.StatusField.Equals(value) <> true) Then
                    Me.StatusField = value
                    Me.RaisePropertyChanged("Status")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property SupportDay() As Integer
            Get
                Return Me.SupportDayField
            End Get
            Set
                If (Me.SupportDayField.Equals(value) <> true) Then
                    Me.SupportDayField = value
                    Me.RaisePropertyChanged("SupportDay")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TelNo() As String
            Get
                Return Me.TelNoField
            End Get
            Set
                If (Object.ReferenceEquals(Me.TelNoField, value) <> true) Then
                    Me.TelNoField = value
                    Me.RaisePropertyChanged("TelNo")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TotalPrice() As Decimal
            Get
                Return Me.TotalPriceField
            End Get
            Set
                If (Me.TotalPriceField.Equals(value) <> true) Then
                    Me.TotalPriceField = value
                    Me.RaisePropertyChanged("TotalPrice")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TrialUsed() As Integer
            Get
                Return Me.TrialUsedField
            End Get
            Set
                If (Me.TrialUsedField.Equals(value) <> true) Then
                    Me.TrialUsedField = value
                    Me.RaisePropertyChanged("TrialUsed")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TrialValidDate() As Date
            Get
                Return Me.TrialValidDateField
            End Get
            Set
                If (Me.TrialValidDateField.Equals(value) <> true) Then
                    Me.TrialValidDateField = value
                    Me.RaisePropertyChanged("TrialValidDate")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Unikey_Type() As LockCls.UnikeyType
            Get
                Return Me.Unikey_TypeField
            End Get
            Set
                If (Me.Unikey_TypeField.Equals(value) <> true) Then
                    Me.Unikey_TypeField = value
                    Me.RaisePropertyChanged("Unikey_Type")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property UpdateVersionDate() As Date
            Get
                Return Me.UpdateVersionDateField
            End Get
            Set
                If (Me.UpdateVersionDateField.Equals(value) <> true) Then
                    Me.UpdateVersionDateField = value
                    Me.RaisePropertyChanged("UpdateVersionDate")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ValidDate() As Date
            Get
                Return Me.ValidDateField
            End Get
            Set
                If (Me.ValidDateField.Equals(value) <> true) Then
                    Me.ValidDateField = value
                    Me.RaisePropertyChanged("ValidDate")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Raised by the setters after the field has been updated, so a handler that reads the
        ''' property sees the new value. The event carries only the property name, never the old
        ''' value.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected, so a derived class can notify for its own properties through the same event.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Me is the sender, and the name must match the property exactly for data binding to
            ' pick it up. RaiseEvent does nothing when no handler is attached.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
        
        ''' <summary>
        ''' The namespace string is split over two lines and joined with &amp;, which gives the same
        ''' namespace as LockCls itself. The serializer writes enum values by member name, not by
        ''' number, so the names are the wire format; renaming a member breaks the exchange, while
        ''' the integers matter only inside this process.
        ''' </summary>
        <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
         System.Runtime.Serialization.DataContractAttribute(Name:="LockCls.LockDataStatus", [Namespace]:="http://schemas.datacontract.org/2004/07/MAS_Unikey_WebServiceProject.Cla"& _ 
            "ss")>  _
        Public Enum LockDataStatus As Integer
            
            ''' <summary>
            ''' Only members marked EnumMember can be written or read; a value with no member, such
            ''' as an arbitrary integer cast to this type, cannot be written.
            ''' </summary>
            <System.Runtime.Serialization.EnumMemberAttribute()>  _
            Limited = 0
            
            <System.Runtime.Serialization.EnumMemberAttribute()>  _
            Unlimited = 1
        End Enum
        
        ''' <summary>
        ''' The values are 0, 1 and 3 with no 2, so integer arithmetic on Status does not step
        ''' through the members. A cast of 2 to LockStatus yields a value that has no member name to
        ''' write.
        ''' </summary>
        <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
         System.Runtime.Serialization.DataContractAttribute(Name:="LockCls.LockStatus", [Namespace]:="http://schemas.datacontract.org/2004/07/MAS_Unikey_WebServiceProject.Cla"& _ 
            "ss")>  _
        Public Enum LockStatus As Integer
            
            <System.Runtime.Serialization.EnumMemberAttribute()>  _
            UnActive = 0
            
            <System.Runtime.Serialization.EnumMemberAttribute()>  _
            FullActive = 1
            
            <System.Runtime.Serialization.EnumMemberAttribute()>  _
            FullActiveUniqueID = 3
        End Enum
        
        ''' <summary>
        ''' The values start at 101, not 0, so a default-initialized field of this type holds no
        ''' member.
        ''' </summary>
        <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
         System.Runtime.Serialization.DataContractAttribute(Name:="LockCls.UnikeyType", [Namespace]:="http://schemas.datacontract.org/2004/07/MAS_Unikey_WebServiceProject.Cla"& _ 
            "ss")>  _
        Public Enum UnikeyType As Integer
            
            <System.Runtime.Serialization.EnumMemberAttribute()>  _
            Unikey_Time = 101
            
            <System.Runtime.Serialization.EnumMemberAttribute()>  _
            Unikey_Pro = 102
        End Enum
    End Class
    
    ''' <summary>
    ''' Declares no data members, so every element the serializer finds inside this contract goes
    ''' into ExtensionData and is written back unchanged. Code can pass the object along but cannot
    ''' read its content through properties. Its contract namespace differs from LockCls's, so the
    ''' serializer never confuses the two.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="UnikeyService", [Namespace]:="http://schemas.datacontract.org/2004/07/"),  _
     System.SerializableAttribute()>  _
    Public Class UnikeyService
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The only state this class holds; it starts as Nothing until the serializer or a caller
        ''' assigns it.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Uses its own contract namespace, distinct from LockCls. Members with the same names in both
    ''' types, such as ID and Comment, never cross over, because the serializer tells the types
    ''' apart by name and namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="VideoViewModel", [Namespace]:="http://schemas.datacontract.org/2004/07/BelroroAutomation.DataLayer.ViewModel"),  _
     System.SerializableAttribute()>  _
    Public Class VideoViewModel
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CategoryField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CommentField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IsNewField As Boolean
        
        ''' <summary>
        ''' Held as plain text; nothing here checks its form, so consumers that open it must check
        ''' it themselves.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private LinkField As String
        
        ''' <summary>
        ''' Text rather than Date, unlike LockCls.RegDate, so sorting or comparing these values
        ''' orders them as strings, character by character, not by time.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RegisterDateField As String
        
        ''' <summary>
        ''' Defaults to 0 when the element is absent, so several entries without it all share 0 and
        ''' their relative order is left to whoever sorts them.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SortField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TitleField As String
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Category() As String
            Get
                Return Me.CategoryField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CategoryField, value) <> true) Then
                    Me.CategoryField = value
                    Me.RaisePropertyChanged("Category")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Comment() As String
            Get
                Return Me.CommentField
            End Get
            Set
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
                If (Me.IDField.Equals(value) <> true) Then
                    Me.IDField = value
                    Me.RaisePropertyChanged("ID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IsNew() As Boolean
            Get
                Return Me.IsNewField
            End Get
            Set
                If (Me.IsNewField.Equals(value) <> true) Then
                    Me.IsNewField = value
                    Me.RaisePropertyChanged("IsNew")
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
        Public Property RegisterDate() As String
            Get
                Return Me.RegisterDateField
            End Get
            Set
                If (Object.ReferenceEquals(Me.RegisterDateField, value) <> true) Then
                    Me.RegisterDateField = value
                    Me.RaisePropertyChanged("RegisterDate")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Sort() As Integer
            Get
                Return Me.SortField
            End Get
            Set
                If (Me.SortField.Equals(value) <> true) Then
                    Me.SortField = value
                    Me.RaisePropertyChanged("Sort")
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
        ''' Works as in LockCls: raised after the field changes, with only the property name.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Each class keeps its own copy of this helper, because they share no base class other
        ''' than Object.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
End Namespace
