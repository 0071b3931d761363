' Declares the WCF service contract that a client proxy uses to reach the registration service. It
' covers a test echo, a composite data round trip, lists of US states and world countries, and
' product registration calls to fetch, look up by key, register and deauthorize. Each operation is
' declared twice: once as a synchronous call and once as a Begin/End pair. WCF treats each pair as
' one asynchronous operation because the Begin method carries AsyncPattern:=true and the End
' method has the same name after its prefix. The service picks the operation from the Action and
' ReplyAction strings, not from the .NET names, so both forms of an operation must keep identical
' strings.
Namespace SeltevanRegistration
    
    ''' <summary>
    ''' ConfigurationName is the contract name that the client endpoint in the application
    ''' configuration must cite. Changing it here without changing the configuration leaves the
    ''' proxy with no matching endpoint.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="SeltevanRegistration.ISeltevanRegistration")>  _
    Public Interface ISeltevanRegistration
        
        ''' <summary>
        ''' In the synchronous form the caller blocks until the reply carrying the ReplyAction
        ''' arrives. The argument value travels as the single element of the request body.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISeltevanRegistration/test_wcf_service", ReplyAction:="http://tempuri.org/ISeltevanRegistration/test_wcf_serviceResponse")>  _
        Function test_wcf_service(ByVal value As String) As String
        
        ''' <summary>
        ''' Begin half of the asynchronous form. callback and asyncState are not sent to the
        ''' service. WCF invokes callback when the reply arrives and hands asyncState back through
        ''' the returned IAsyncResult.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(AsyncPattern:=true, Action:="http://tempuri.org/ISeltevanRegistration/test_wcf_service", ReplyAction:="http://tempuri.org/ISeltevanRegistration/test_wcf_serviceResponse")>  _
        Function Begintest_wcf_service(ByVal value As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        
        ''' <summary>
        ''' Takes the IAsyncResult returned by Begintest_wcf_service and blocks if the reply has not
        ''' arrived yet. It returns the reply string, or raises any fault the call produced. It
        ''' needs no attribute because WCF pairs it with its Begin method by name.
        ''' </summary>
        Function Endtest_wcf_service(ByVal result As System.IAsyncResult) As String
        
        ''' <summary>
        ''' The CompositeType argument is serialized into the request, and a new instance is
        ''' deserialized from the reply. Any change the service makes reaches the caller only
        ''' through the return value, never through the object that was passed in.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISeltevanRegistration/GetDataUsingDataContract", ReplyAction:="http://tempuri.org/ISeltevanRegistration/GetDataUsingDataContractResponse")>  _
        Function GetDataUsingDataContract(ByVal composite As CompositeType) As CompositeType
        
        <System.ServiceModel.OperationContractAttribute(AsyncPattern:=true, Action:="http://tempuri.org/ISeltevanRegistration/GetDataUsingDataContract", ReplyAction:="http://tempuri.org/ISeltevanRegistration/GetDataUsingDataContractResponse")>  _
        Function BeginGetDataUsingDataContract(ByVal composite As CompositeType, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        
        Function EndGetDataUsingDataContract(ByVal result As System.IAsyncResult) As CompositeType
        
        ''' <summary>
        ''' Takes no arguments. The reply is deserialized into a new us_state array on every call,
        ''' so callers can keep or change the array without affecting later calls.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_Get_us_states", ReplyAction:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_Get_us_statesResponse")>  _
        Function SeltevanWS_Get_us_states() As us_state()
        
        <System.ServiceModel.OperationContractAttribute(AsyncPattern:=true, Action:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_Get_us_states", ReplyAction:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_Get_us_statesResponse")>  _
        Function BeginSeltevanWS_Get_us_states(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        
        ''' <summary>
        ''' Returns the same array type as the synchronous form, and must be given the IAsyncResult
        ''' from BeginSeltevanWS_Get_us_states.
        ''' </summary>
        Function EndSeltevanWS_Get_us_states(ByVal result As System.IAsyncResult) As us_state()
        
        ''' <summary>
        ''' Same shape as the states lookup, but with its own Action, so the service routes it to
        ''' the countries operation.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_Get_world_countries", ReplyAction:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_Get_world_countriesResponse")>  _
        Function SeltevanWS_Get_world_countries() As world_country()
        
        <System.ServiceModel.OperationContractAttribute(AsyncPattern:=true, Action:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_Get_world_countries", ReplyAction:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_Get_world_countriesResponse")>  _
        Function BeginSeltevanWS_Get_world_countries(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        
        Function EndSeltevanWS_Get_world_countries(ByVal result As System.IAsyncResult) As world_country()
        
        ''' <summary>
        ''' Parameter names become the element names in the request body. Renaming seltevan_key or
        ''' registration_id breaks the call even though the .NET signature still compiles.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_get_product_registration", ReplyAction:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_get_product_registrationResponse")>  _
        Function SeltevanWS_get_product_registration(ByVal seltevan_key As String, ByVal registration_id As Integer) As String
        
        ''' <summary>
        ''' Keeps the seltevan_key and registration_id names of the synchronous form, since both
        ''' forms must produce the same request message.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(AsyncPattern:=true, Action:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_get_product_registration", ReplyAction:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_get_product_registrationResponse")>  _
        Function BeginSeltevanWS_get_product_registration(ByVal seltevan_key As String, ByVal registration_id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        
        Function EndSeltevanWS_get_product_registration(ByVal result As System.IAsyncResult) As String
        
        ''' <summary>
        ''' Unlike the other registration calls, this returns a seltevan_product_registration object
        ''' rather than a string.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_placeholder", ReplyAction:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_placeholderResponse")>  _
        Function SeltevanWS_placeholder(ByVal seltevan_key As String) As seltevan_product_registration
        
        <System.ServiceModel.OperationContractAttribute(AsyncPattern:=true, Action:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_placeholder", ReplyAction:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_placeholderResponse")>  _
        Function BeginSeltevanWS_placeholder(ByVal seltevan_key As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        
        ''' <summary>
        ''' Returns the deserialized seltevan_product_registration, matching the return type of the
        ''' synchronous call.
        ''' </summary>
        Function EndSeltevanWS_placeholder(ByVal result As System.IAsyncResult) As seltevan_product_registration
        
        ''' <summary>
        ''' inreg and product_code go to the service as two separate string elements. The reply is a
        ''' single string, and the contract places no limit on its format.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_register_product", ReplyAction:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_register_productResponse")>  _
        Function SeltevanWS_register_product(ByVal inreg As String, ByVal product_code As String) As String
        
        <System.ServiceModel.OperationContractAttribute(AsyncPattern:=true, Action:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_register_product", ReplyAction:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_register_productResponse")>  _
        Function BeginSeltevanWS_register_product(ByVal inreg As String, ByVal product_code As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        
        Function EndSeltevanWS_register_product(ByVal result As System.IAsyncResult) As String
        
        ''' <summary>
        ''' Has the same request shape as SeltevanWS_register_product but a different Action, which
        ''' is the only thing that routes it to deauthorization. Swapping the two Action strings
        ''' would swap the operations without any compile error.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_deauthorize_product", ReplyAction:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_deauthorize_productResponse")>  _
        Function SeltevanWS_deauthorize_product(ByVal inreg As String, ByVal product_code As String) As String
        
        <System.ServiceModel.OperationContractAttribute(AsyncPattern:=true, Action:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_deauthorize_product", ReplyAction:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_deauthorize_productResponse")>  _
        Function BeginSeltevanWS_deauthorize_product(ByVal inreg As String, ByVal product_code As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        
        Function EndSeltevanWS_deauthorize_product(ByVal result As System.IAsyncResult) As String
    End Interface
End Namespace
