' Defines the data contracts and asynchronous result types used to exchange product registration
' data with a WCF service in the SeltevanRegistration XML namespace. The contract classes
' CompositeType, us_state, world_country and seltevan_product_registration are read and written by
' the DataContractSerializer through their DataMember properties. Each keeps incoming elements it
' has no property for in ExtensionData, and each setter raises PropertyChanged only when it
' decides the stored value has changed. The CompletedEventArgs classes carry the outcome of a
' finished asynchronous call. When Result is read, they first rethrow any error or cancellation,
' then cast the first element of the stored results array to that call's return type. Lookup calls
' yield arrays of us_state or world_country, while the registration calls yield either a string or
' a seltevan_product_registration.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization

Namespace SeltevanRegistration
    
    ''' <summary>
    ''' The DataContract Name and Namespace fix the XML element name and namespace that the
    ''' serializer matches, so renaming the class leaves the wire format alone, but changing either
    ''' attribute value stops it matching what the service sends. Serializable also allows
    ''' field-based formatters to persist the private fields, and DebuggerStepThrough makes the
    ''' debugger step over these members.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="CompositeType", [Namespace]:="http://schemas.datacontract.org/2004/07/SeltevanRegistration"),  _
     System.SerializableAttribute()>  _
    Public Class CompositeType
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' NonSerialized keeps field-based formatters from writing this field; only the
        ''' DataContractSerializer fills it, through the ExtensionData property.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' When a field-based formatter reads a stream that lacks this field, OptionalField lets
        ''' deserialization succeed and leaves the field at its default, False here.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private BoolValueField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private StringValueField As String
        
        ''' <summary>
        ''' On read, the serializer stores elements that match no DataMember here, and on write it
        ''' emits them again. A record received with extra fields therefore keeps them through a
        ''' read-modify-send cycle. Browsable(false) hides the property from property grids, and its
        ''' setter raises no PropertyChanged.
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
        ''' DataMember without a Name uses the property name as the element name, and members
        ''' without an Order are written sorted by name, so BoolValue is written before StringValue.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property BoolValue() As Boolean
            Get
                Return Me.BoolValueField
            End Get
            Set
                ' Boolean Equals compares values, so setting True twice in a row stores and
                ' notifies only once.
                If (Me.BoolValueField.Equals(value) <> true) Then
                    Me.BoolValueField = value
                    ' The field is assigned before the event is raised, so a handler that reads
                    ' BoolValue already sees the new value.
                    Me.RaisePropertyChanged("BoolValue")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property StringValue() As String
            Get
                Return Me.StringValueField
            End Get
            Set
                ' ReferenceEquals compares identity, not text. Assigning a different String
                ' instance with the same characters, such as one built at run time, still counts
                ' as a change and raises the event. Assigning Nothing when the field is already
                ' Nothing raises nothing.
                If (Object.ReferenceEquals(Me.StringValueField, value) <> true) Then
                    Me.StringValueField = value
                    Me.RaisePropertyChanged("StringValue")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' One event serves every property of the instance; the argument carries the exact property
        ''' name, which is what bindings match against.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected, so derived classes can raise the event for their own properties. RaiseEvent
        ''' does nothing when there are no subscribers. Handlers run synchronously inside the
        ''' setter, so an exception from a handler leaves the setter after the field has already
        ''' changed.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' One entry of the state list the service returns, made of an abbreviation and a name; neither
    ''' string is checked for length, format or Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "3.0.0.0"),  _
     System.SerializableAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="us_state", [Namespace]:="http://schemas.datacontract.org/2004/07/SeltevanRegistration"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class us_state
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Stays Nothing until a setter or the deserializer assigns it.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private state_abbrevField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private state_nameField As String
        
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
        ''' Written as the element state_abbrev; sorting by name places it before state_name.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property state_abbrev() As String
            Get
                Return Me.state_abbrevField
            End Get
            Set
                ' Same identity test as the other string setters, so equal text in a new String
                ' instance still notifies.
                If (Object.ReferenceEquals(Me.state_abbrevField, value) <> true) Then
                    Me.state_abbrevField = value
                    Me.RaisePropertyChanged("state_abbrev")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property state_name() As String
            Get
                Return Me.state_nameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.state_nameField, value) <> true) Then
                    Me.state_nameField = value
                    Me.RaisePropertyChanged("state_name")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' One entry of the country list, with the same shape and change rules as us_state but holding
    ''' a code and a name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "3.0.0.0"),  _
     System.SerializableAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="world_country", [Namespace]:="http://schemas.datacontract.org/2004/07/SeltevanRegistration"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class world_country
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private country_codeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private country_nameField As String
        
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
        ''' Element name country_code, written before country_name.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property country_code() As String
            Get
                Return Me.country_codeField
            End Get
            Set
                ' A change is detected by reference, not content, as in the other string setters.
                If (Object.ReferenceEquals(Me.country_codeField, value) <> true) Then
                    Me.country_codeField = value
                    Me.RaisePropertyChanged("country_code")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property country_name() As String
            Get
                Return Me.country_nameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.country_nameField, value) <> true) Then
                    Me.country_nameField = value
                    Me.RaisePropertyChanged("country_name")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' A single registration record carrying contact, address, agreement, key and status data.
    ''' Every member is optional on the wire, so any subset may arrive, and unset strings read as
    ''' Nothing. Members are written sorted by name rather than in declaration order, so file_image
    ''' through registration_id go out before the seltevan_ members, and state_code goes out last.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "3.0.0.0"),  _
     System.SerializableAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="seltevan_product_registration", [Namespace]:="http://schemas.datacontract.org/2004/07/SeltevanRegistration"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class seltevan_product_registration
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private address1Field As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private address2Field As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private cityField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private company_nameField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private country_codeField As String
        
        ''' <summary>
        ''' Nullable, so Nothing means no expiry date is known, which is different from a
        ''' Date.MinValue value.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private date_expiresField As System.Nullable(Of Date)
        
        ''' <summary>
        ''' Nothing until an agreement date is supplied; it is not linked in code to read_agreement,
        ''' so either can be set without the other.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private date_read_agreementField As System.Nullable(Of Date)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private date_registeredField As System.Nullable(Of Date)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private electronic_signatureField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private email_addressField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private seltevan_keyField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private seltevan_messageField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private seltevan_productField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private file_imageField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private first_nameField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ip_addressField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private last_nameField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private phone1Field As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private postalField As String
        
        ''' <summary>
        ''' Three states: Nothing when no answer was recorded, True or False otherwise.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private read_agreementField As System.Nullable(Of Boolean)
        
        ''' <summary>
        ''' A plain Boolean, so a missing value reads as False and cannot be told apart from an
        ''' explicit False, unlike read_agreement.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private registeredField As Boolean
        
        ''' <summary>
        ''' Defaults to 0 on a new instance and when a field-based stream lacks it.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private registration_idField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private state_codeField As String
        
        ''' <summary>
        ''' Holds any registration elements from the service that have no property here, so they are
        ''' sent back unchanged when this record is written again.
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
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property address1() As String
            Get
                Return Me.address1Field
            End Get
            Set
                ' Identity comparison: the same text in a different String instance is still
                ' treated as a change.
                If (Object.ReferenceEquals(Me.address1Field, value) <> true) Then
                    Me.address1Field = value
                    Me.RaisePropertyChanged("address1")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property address2() As String
            Get
                Return Me.address2Field
            End Get
            Set
                If (Object.ReferenceEquals(Me.address2Field, value) <> true) Then
                    Me.address2Field = value
                    Me.RaisePropertyChanged("address2")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property city() As String
            Get
                Return Me.cityField
            End Get
            Set
                If (Object.ReferenceEquals(Me.cityField, value) <> true) Then
                    Me.cityField = value
                    Me.RaisePropertyChanged("city")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property company_name() As String
            Get
                Return Me.company_nameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.company_nameField, value) <> true) Then
                    Me.company_nameField = value
                    Me.RaisePropertyChanged("company_name")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property country_code() As String
            Get
                Return Me.country_codeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.country_codeField, value) <> true) Then
                    Me.country_codeField = value
                    Me.RaisePropertyChanged("country_code")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' A Nullable(Of Date) member is written with a nil marker when it is Nothing rather than
        ''' being left out.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property date_expires() As System.Nullable(Of Date)
            Get
                Return Me.date_expiresField
            End Get
            Set
                ' Nullable Equals treats Nothing and Nothing as equal, so there is no event, and
                ' Nothing versus a date as unequal. Two dates are compared by Ticks only, so
                ' assigning the same instant with a different Kind counts as unchanged, and the
                ' field keeps its old Kind.
                If (Me.date_expiresField.Equals(value) <> true) Then
                    Me.date_expiresField = value
                    Me.RaisePropertyChanged("date_expires")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property date_read_agreement() As System.Nullable(Of Date)
            Get
                Return Me.date_read_agreementField
            End Get
            Set
                ' Same Nullable comparison as date_expires: clearing an already empty date raises
                ' nothing.
                If (Me.date_read_agreementField.Equals(value) <> true) Then
                    Me.date_read_agreementField = value
                    Me.RaisePropertyChanged("date_read_agreement")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property date_registered() As System.Nullable(Of Date)
            Get
                Return Me.date_registeredField
            End Get
            Set
                ' Same Nullable comparison: assigning the identical Ticks value a second time
                ' raises nothing.
                If (Me.date_registeredField.Equals(value) <> true) Then
                    Me.date_registeredField = value
                    Me.RaisePropertyChanged("date_registered")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property electronic_signature() As String
            Get
                Return Me.electronic_signatureField
            End Get
            Set
                If (Object.ReferenceEquals(Me.electronic_signatureField, value) <> true) Then
                    Me.electronic_signatureField = value
                    Me.RaisePropertyChanged("electronic_signature")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property email_address() As String
            Get
                Return Me.email_addressField
            End Get
            Set
                If (Object.ReferenceEquals(Me.email_addressField, value) <> true) Then
                    Me.email_addressField = value
                    Me.RaisePropertyChanged("email_address")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property seltevan_key() As String
            Get
                Return Me.seltevan_keyField
            End Get
            Set
                If (Object.ReferenceEquals(Me.seltevan_keyField, value) <> true) Then
                    Me.seltevan_keyField = value
                    Me.RaisePropertyChanged("seltevan_key")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property seltevan_message() As String
            Get
                Return Me.seltevan_messageField
            End Get
            Set
                If (Object.ReferenceEquals(Me.seltevan_messageField, value) <> true) Then
                    Me.seltevan_messageField = value
                    Me.RaisePropertyChanged("seltevan_message")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property seltevan_product() As String
            Get
                Return Me.seltevan_productField
            End Get
            Set
                If (Object.ReferenceEquals(Me.seltevan_productField, value) <> true) Then
                    Me.seltevan_productField = value
                    Me.RaisePropertyChanged("seltevan_product")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property file_image() As String
            Get
                Return Me.file_imageField
            End Get
            Set
                If (Object.ReferenceEquals(Me.file_imageField, value) <> true) Then
                    Me.file_imageField = value
                    Me.RaisePropertyChanged("file_image")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property first_name() As String
            Get
                Return Me.first_nameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.first_nameField, value) <> true) Then
                    Me.first_nameField = value
                    Me.RaisePropertyChanged("first_name")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ip_address() As String
            Get
                Return Me.ip_addressField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ip_addressField, value) <> true) Then
                    Me.ip_addressField = value
                    Me.RaisePropertyChanged("ip_address")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property last_name() As String
            Get
                Return Me.last_nameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.last_nameField, value) <> true) Then
                    Me.last_nameField = value
                    Me.RaisePropertyChanged("last_name")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property phone1() As String
            Get
                Return Me.phone1Field
            End Get
            Set
                If (Object.ReferenceEquals(Me.phone1Field, value) <> true) Then
                    Me.phone1Field = value
                    Me.RaisePropertyChanged("phone1")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property postal() As String
            Get
                Return Me.postalField
            End Get
            Set
                If (Object.ReferenceEquals(Me.postalField, value) <> true) Then
                    Me.postalField = value
                    Me.RaisePropertyChanged("postal")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Tri-state member; callers must handle Nothing as well as True and False.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property read_agreement() As System.Nullable(Of Boolean)
            Get
                Return Me.read_agreementField
            End Get
            Set
                ' Nothing and False are unequal here, so moving from Nothing to False stores the
                ' value and raises the event.
                If (Me.read_agreementField.Equals(value) <> true) Then
                    Me.read_agreementField = value
                    Me.RaisePropertyChanged("read_agreement")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property registered() As Boolean
            Get
                Return Me.registeredField
            End Get
            Set
                ' Setting False on a new instance raises nothing, because the field already
                ' defaults to False.
                If (Me.registeredField.Equals(value) <> true) Then
                    Me.registeredField = value
                    Me.RaisePropertyChanged("registered")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property registration_id() As Integer
            Get
                Return Me.registration_idField
            End Get
            Set
                ' Setting 0 on a new instance raises nothing, because 0 is already the default;
                ' any other value, such as 42, stores and notifies once.
                If (Me.registration_idField.Equals(value) <> true) Then
                    Me.registration_idField = value
                    Me.RaisePropertyChanged("registration_id")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property state_code() As String
            Get
                Return Me.state_codeField
            End Get
            Set
                ' Identity comparison, as in the other string setters.
                If (Object.ReferenceEquals(Me.state_codeField, value) <> true) Then
                    Me.state_codeField = value
                    Me.RaisePropertyChanged("state_code")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' A freshly deserialized instance has no subscribers, because the event is not a data
        ''' member.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Handlers run on the thread that calls the setter, including the deserializer's thread
        ''' while it populates the record.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Passed to the completion handler of an asynchronous call whose return value is a string.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class test_wcf_serviceCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the call's return values; only element 0 is ever read. The array is kept by
        ''' reference, so later changes by the creator show through Result.
        ''' </summary>
        Private results() As Object
        
        Public Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class stores the error, cancelled flag and user state, exposed as Error,
            ' Cancelled and UserState.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Each read performs the error check and the cast again; nothing is cached.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                ' Throws a TargetInvocationException wrapping Error when an error was recorded,
                ' otherwise an InvalidOperationException when the call was cancelled. Handlers
                ' should check Error and Cancelled before reading Result.
                Me.RaiseExceptionIfNecessary
                ' With Option Strict Off, CType from Object to String converts, so a boxed Integer
                ' 5 would come back as "5" and Nothing stays Nothing. A Nothing results array
                ' raises NullReferenceException, and an empty one raises IndexOutOfRangeException.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for the call whose return value is a CompositeType.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class GetDataUsingDataContractCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Public Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As CompositeType
            Get
                Me.RaiseExceptionIfNecessary
                ' A reference cast: Nothing passes through, and any element that is not a
                ' CompositeType raises InvalidCastException.
                Return CType(Me.results(0),CompositeType)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for the state lookup, whose return value is an array of us_state.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class SeltevanWS_Get_us_statesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Public Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As us_state()
            Get
                Me.RaiseExceptionIfNecessary
                ' The element must already be a us_state array or Nothing; the cast does not
                ' convert an Object array element by element.
                Return CType(Me.results(0),us_state())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for the country lookup, whose return value is an array of
    ''' world_country.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class SeltevanWS_Get_world_countriesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Public Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As world_country()
            Get
                Me.RaiseExceptionIfNecessary
                ' Like the state lookup, the stored element must already be a world_country array
                ' or Nothing.
                Return CType(Me.results(0),world_country())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for the product registration lookup.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class SeltevanWS_get_product_registrationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Public Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' The same error and cancellation check runs before the string cast, so a failed
                ' call never reaches the cast.
                Me.RaiseExceptionIfNecessary
                ' This call's Result is a plain string, not a seltevan_product_registration
                ' record.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for the call that returns a full seltevan_product_registration record.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class SeltevanWS_placeholderCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Public Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Every read returns the same stored instance, so edits made through one reference are
        ''' visible through any other.
        ''' </summary>
        Public ReadOnly Property Result() As seltevan_product_registration
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing passes through the cast, and an element of any other type raises
                ' InvalidCastException.
                Return CType(Me.results(0),seltevan_product_registration)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for the register call, whose return value is a string.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class SeltevanWS_register_productCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Public Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' The string is returned as the service sent it, converted only if the element is
                ' not already a String.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for the deauthorize call, whose return value is a string.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class SeltevanWS_deauthorize_productCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Public Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' A failed or cancelled deauthorize throws here instead of returning a string.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
End Namespace
