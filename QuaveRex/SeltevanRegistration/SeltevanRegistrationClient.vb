' Wraps a WCF service contract with eight operations, each of which forwards to
' ClientBase.Channel, the proxy the base class builds from the endpoint chosen by the constructor.
' The event-based path uses four members per operation. The XxxAsync method caches three delegates
' and hands its arguments to ClientBase.InvokeAsync as an Object array. The OnBeginXxx adapter
' unpacks that array by index and calls BeginXxx, the OnEndXxx adapter calls EndXxx and wraps the
' reply in a one-element array, and OnXxxCompleted turns the base class's completion data into the
' typed XxxCompleted event. The cached delegate fields are the only state this class keeps, and
' Option Strict On is why every unpack from Object needs an explicit CType.
Option Strict On
Option Explicit On


Namespace SeltevanRegistration
    
    ''' <summary>
    ''' Client for ISeltevanRegistration. Each operation can be called three ways: a blocking call,
    ''' a Begin/End pair, or an Async method that reports through a matching Completed event. After
    ''' the underlying channel faults, this instance cannot be used again; abort it and create a new
    ''' one. DebuggerStepThrough makes the debugger step over these members. The GeneratedCode
    ''' attribute marks the class as produced from the service contract, so regenerating the
    ''' reference replaces any hand changes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class SeltevanRegistrationClient
        Inherits System.ServiceModel.ClientBase(Of QuaveRex.SeltevanRegistration.ISeltevanRegistration)
        Implements QuaveRex.SeltevanRegistration.ISeltevanRegistration
        
        ''' <summary>
        ''' Each operation has three cached delegates: a BeginOperationDelegate for its OnBegin
        ''' adapter, an EndOperationDelegate for its OnEnd adapter, and a SendOrPostCallback for its
        ''' OnCompleted method. All three start as Nothing, are set the first time the matching
        ''' XxxAsync method runs, and are then reused for later calls on this instance.
        ''' </summary>
        Private onBegintest_wcf_serviceDelegate As BeginOperationDelegate
        
        ''' <summary>
        ''' Set to OnEndtest_wcf_service by test_wcf_serviceAsync. InvokeAsync calls it once the
        ''' Begin call has completed, to collect the reply.
        ''' </summary>
        Private onEndtest_wcf_serviceDelegate As EndOperationDelegate
        
        ''' <summary>
        ''' SendOrPostCallback is the shape InvokeAsync uses for the completion step. The base class
        ''' posts it through the synchronization context captured when the Async call was made, so
        ''' under a UI context the Completed event is raised on the UI thread.
        ''' </summary>
        Private ontest_wcf_serviceCompletedDelegate As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Same lifecycle as the test_wcf_service trio: Nothing until GetDataUsingDataContractAsync
        ''' first runs.
        ''' </summary>
        Private onBeginGetDataUsingDataContractDelegate As BeginOperationDelegate
        
        Private onEndGetDataUsingDataContractDelegate As EndOperationDelegate
        
        Private onGetDataUsingDataContractCompletedDelegate As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This begin delegate points at an adapter that ignores its argument array, because the
        ''' operation takes no inputs.
        ''' </summary>
        Private onBeginSeltevanWS_Get_us_statesDelegate As BeginOperationDelegate
        
        Private onEndSeltevanWS_Get_us_statesDelegate As EndOperationDelegate
        
        Private onSeltevanWS_Get_us_statesCompletedDelegate As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The countries trio mirrors the us_states trio, including the adapter that reads no
        ''' argument array.
        ''' </summary>
        Private onBeginSeltevanWS_Get_world_countriesDelegate As BeginOperationDelegate
        
        Private onEndSeltevanWS_Get_world_countriesDelegate As EndOperationDelegate
        
        Private onSeltevanWS_Get_world_countriesCompletedDelegate As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This begin delegate points at the only adapter that unpacks a non-string value, a boxed
        ''' Integer at index 1.
        ''' </summary>
        Private onBeginSeltevanWS_get_product_registrationDelegate As BeginOperationDelegate
        
        Private onEndSeltevanWS_get_product_registrationDelegate As EndOperationDelegate
        
        Private onSeltevanWS_get_product_registrationCompletedDelegate As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The placeholder adapter unpacks a single String from index 0.
        ''' </summary>
        Private onBeginSeltevanWS_placeholderDelegate As BeginOperationDelegate
        
        Private onEndSeltevanWS_placeholderDelegate As EndOperationDelegate
        
        Private onSeltevanWS_placeholderCompletedDelegate As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The register and deauthorize trios both carry two String arguments, in the same order.
        ''' </summary>
        Private onBeginSeltevanWS_register_productDelegate As BeginOperationDelegate
        
        Private onEndSeltevanWS_register_productDelegate As EndOperationDelegate
        
        Private onSeltevanWS_register_productCompletedDelegate As System.Threading.SendOrPostCallback
        
        Private onBeginSeltevanWS_deauthorize_productDelegate As BeginOperationDelegate
        
        Private onEndSeltevanWS_deauthorize_productDelegate As EndOperationDelegate
        
        Private onSeltevanWS_deauthorize_productCompletedDelegate As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Reads the client endpoint for ISeltevanRegistration from the application configuration.
        ''' Construction throws if no endpoint, or more than one, is configured for the contract.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Selects a named client endpoint from configuration. This is the overload to use when
        ''' several endpoints are configured for this contract and the parameterless constructor
        ''' would fail.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Keeps the named endpoint's binding and settings but sends to remoteAddress instead of
        ''' the configured address. The string is parsed as a URI, so a malformed value throws
        ''' during construction.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Same as the string overload, except the address is already an EndpointAddress, so it can
        ''' carry identity or headers along with the URI.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Needs no configuration file: the binding and address passed here define the endpoint
        ''' completely.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Raised by Ontest_wcf_serviceCompleted after a test_wcf_serviceAsync call finishes. A
        ''' failed call does not throw to the caller; the exception arrives in the event args as the
        ''' Error passed through from the base class.
        ''' </summary>
        Public Event test_wcf_serviceCompleted As System.EventHandler(Of test_wcf_serviceCompletedEventArgs)
        
        Public Event GetDataUsingDataContractCompleted As System.EventHandler(Of GetDataUsingDataContractCompletedEventArgs)
        
        ''' <summary>
        ''' Handlers must be attached before the call completes. OnSeltevanWS_Get_us_statesCompleted
        ''' checks for listeners only at that moment.
        ''' </summary>
        Public Event SeltevanWS_Get_us_statesCompleted As System.EventHandler(Of SeltevanWS_Get_us_statesCompletedEventArgs)
        
        Public Event SeltevanWS_Get_world_countriesCompleted As System.EventHandler(Of SeltevanWS_Get_world_countriesCompletedEventArgs)
        
        Public Event SeltevanWS_get_product_registrationCompleted As System.EventHandler(Of SeltevanWS_get_product_registrationCompletedEventArgs)
        
        Public Event SeltevanWS_placeholderCompleted As System.EventHandler(Of SeltevanWS_placeholderCompletedEventArgs)
        
        ''' <summary>
        ''' Like the other Completed events, this one is raised once for each
        ''' SeltevanWS_register_productAsync call that reaches completion.
        ''' </summary>
        Public Event SeltevanWS_register_productCompleted As System.EventHandler(Of SeltevanWS_register_productCompletedEventArgs)
        
        Public Event SeltevanWS_deauthorize_productCompleted As System.EventHandler(Of SeltevanWS_deauthorize_productCompletedEventArgs)
        
        ''' <summary>
        ''' Synchronous path: the calling thread waits for the reply. Faults and communication
        ''' errors from the channel surface here as exceptions rather than return values, and the
        ''' first call through Channel opens the channel if it is not already open.
        ''' </summary>
        Public Function test_wcf_service(ByVal value As String) As String Implements QuaveRex.SeltevanRegistration.ISeltevanRegistration.test_wcf_service
            Return MyBase.Channel.test_wcf_service(value)
        End Function
        
        ''' <summary>
        ''' EditorBrowsable Advanced hides this method from IntelliSense by default. The callback
        ''' runs when the reply is ready, possibly on a worker thread, and asyncState comes back as
        ''' IAsyncResult.AsyncState; the returned IAsyncResult must later be passed to
        ''' Endtest_wcf_service.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function Begintest_wcf_service(ByVal value As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements QuaveRex.SeltevanRegistration.ISeltevanRegistration.Begintest_wcf_service
            Return MyBase.Channel.Begintest_wcf_service(value, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Blocks if the operation has not finished yet, and rethrows any fault or communication
        ''' error from the call. The IAsyncResult must be the one returned by Begintest_wcf_service
        ''' on this same client.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function Endtest_wcf_service(ByVal result As System.IAsyncResult) As String Implements QuaveRex.SeltevanRegistration.ISeltevanRegistration.Endtest_wcf_service
            Return MyBase.Channel.Endtest_wcf_service(result)
        End Function
        
        ''' <summary>
        ''' Matches the BeginOperationDelegate signature so InvokeAsync can start the call without
        ''' knowing its parameter types. inValues is the array built in test_wcf_serviceAsync, with
        ''' the string at index 0, and a Nothing value passes through CType as Nothing.
        ''' </summary>
        Private Function OnBegintest_wcf_service(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Dim value_var As String = CType(inValues(0),String)
            Return Me.Begintest_wcf_service(value_var, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' InvokeAsync works with Object arrays, so the single String reply is wrapped as element
        ''' 0, and the event args later read it from Results. If Endtest_wcf_service throws, the
        ''' base class catches the exception and reports it as the completion Error.
        ''' </summary>
        Private Function OnEndtest_wcf_service(ByVal result As System.IAsyncResult) As Object()
            Dim retVal As String = Me.Endtest_wcf_service(result)
            Return New Object() {retVal}
        End Function
        
        ''' <summary>
        ''' state is the InvokeAsyncCompletedEventArgs the base class posts after the call ends; its
        ''' Results, Error, Cancelled and UserState are copied into the typed args.
        ''' test_wcf_serviceCompletedEvent is the hidden backing field VB creates for the event, so
        ''' the check skips the raise when no handler is attached.
        ''' </summary>
        Private Sub Ontest_wcf_serviceCompleted(ByVal state As Object)
            If (Not (Me.test_wcf_serviceCompletedEvent) Is Nothing) Then
                Dim e As System.ServiceModel.ClientBase(Of QuaveRex.SeltevanRegistration.ISeltevanRegistration).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of QuaveRex.SeltevanRegistration.ISeltevanRegistration).InvokeAsyncCompletedEventArgs)
                RaiseEvent test_wcf_serviceCompleted(Me, New test_wcf_serviceCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Passes Nothing as userState, so handlers see Nothing in UserState and cannot use it to
        ''' tell overlapping calls apart.
        ''' </summary>
        Public Overloads Sub test_wcf_serviceAsync(ByVal value As String)
            Me.test_wcf_serviceAsync(value, Nothing)
        End Sub
        
        ''' <summary>
        ''' The three If blocks build each delegate only on the first call, so later calls reuse the
        ''' same delegate objects instead of allocating new ones.
        ''' </summary>
        Public Overloads Sub test_wcf_serviceAsync(ByVal value As String, ByVal userState As Object)
            If (Me.onBegintest_wcf_serviceDelegate Is Nothing) Then
                Me.onBegintest_wcf_serviceDelegate = AddressOf Me.OnBegintest_wcf_service
            End If
            If (Me.onEndtest_wcf_serviceDelegate Is Nothing) Then
                Me.onEndtest_wcf_serviceDelegate = AddressOf Me.OnEndtest_wcf_service
            End If
            If (Me.ontest_wcf_serviceCompletedDelegate Is Nothing) Then
                Me.ontest_wcf_serviceCompletedDelegate = AddressOf Me.Ontest_wcf_serviceCompleted
            End If
            ' Worked trace: test_wcf_serviceAsync("abc", tag) packs {"abc"}.
            ' OnBegintest_wcf_service reads "abc" from index 0 and calls Begintest_wcf_service. On
            ' completion OnEndtest_wcf_service returns {reply}, and Ontest_wcf_serviceCompleted
            ' raises the event with Results = {reply} and UserState = tag.
            MyBase.InvokeAsync(Me.onBegintest_wcf_serviceDelegate, New Object() {value}, Me.onEndtest_wcf_serviceDelegate, Me.ontest_wcf_serviceCompletedDelegate, userState)
        End Sub
        
        ''' <summary>
        ''' Same call shape as test_wcf_service, but a CompositeType travels both ways instead of a
        ''' String.
        ''' </summary>
        Public Function GetDataUsingDataContract(ByVal composite As CompositeType) As CompositeType Implements QuaveRex.SeltevanRegistration.ISeltevanRegistration.GetDataUsingDataContract
            Return MyBase.Channel.GetDataUsingDataContract(composite)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function BeginGetDataUsingDataContract(ByVal composite As CompositeType, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements QuaveRex.SeltevanRegistration.ISeltevanRegistration.BeginGetDataUsingDataContract
            ' The callback and asyncState go straight to the channel. Completion must be collected
            ' with EndGetDataUsingDataContract on this client.
            Return MyBase.Channel.BeginGetDataUsingDataContract(composite, callback, asyncState)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function EndGetDataUsingDataContract(ByVal result As System.IAsyncResult) As CompositeType Implements QuaveRex.SeltevanRegistration.ISeltevanRegistration.EndGetDataUsingDataContract
            ' Rethrows any failure of the call started by BeginGetDataUsingDataContract and blocks
            ' if the reply has not arrived yet.
            Return MyBase.Channel.EndGetDataUsingDataContract(result)
        End Function
        
        ''' <summary>
        ''' inValues(0) is the value packed by GetDataUsingDataContractAsync. The cast accepts a
        ''' CompositeType or Nothing; any other element type would throw InvalidCastException.
        ''' </summary>
        Private Function OnBeginGetDataUsingDataContract(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Dim composite_var As CompositeType = CType(inValues(0),CompositeType)
            Return Me.BeginGetDataUsingDataContract(composite_var, callback, asyncState)
        End Function
        
        Private Function OnEndGetDataUsingDataContract(ByVal result As System.IAsyncResult) As Object()
            ' The CompositeType reply becomes element 0 of the array that reaches Results.
            Dim retVal As CompositeType = Me.EndGetDataUsingDataContract(result)
            Return New Object() {retVal}
        End Function
        
        Private Sub OnGetDataUsingDataContractCompleted(ByVal state As Object)
            ' No handler means the reply is dropped; the check reads the event's hidden backing
            ' field.
            If (Not (Me.GetDataUsingDataContractCompletedEvent) Is Nothing) Then
                Dim e As System.ServiceModel.ClientBase(Of QuaveRex.SeltevanRegistration.ISeltevanRegistration).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of QuaveRex.SeltevanRegistration.ISeltevanRegistration).InvokeAsyncCompletedEventArgs)
                RaiseEvent GetDataUsingDataContractCompleted(Me, New GetDataUsingDataContractCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
            End If
        End Sub
        
        Public Overloads Sub GetDataUsingDataContractAsync(ByVal composite As CompositeType)
            Me.GetDataUsingDataContractAsync(composite, Nothing)
        End Sub
        
        ''' <summary>
        ''' Delegate caching is identical to test_wcf_serviceAsync; only the operation-specific
        ''' adapters differ.
        ''' </summary>
        Public Overloads Sub GetDataUsingDataContractAsync(ByVal composite As CompositeType, ByVal userState As Object)
            If (Me.onBeginGetDataUsingDataContractDelegate Is Nothing) Then
                Me.onBeginGetDataUsingDataContractDelegate = AddressOf Me.OnBeginGetDataUsingDataContract
            End If
            If (Me.onEndGetDataUsingDataContractDelegate Is Nothing) Then
                Me.onEndGetDataUsingDataContractDelegate = AddressOf Me.OnEndGetDataUsingDataContract
            End If
            If (Me.onGetDataUsingDataContractCompletedDelegate Is Nothing) Then
                Me.onGetDataUsingDataContractCompletedDelegate = AddressOf Me.OnGetDataUsingDataContractCompleted
            End If
            ' The composite is boxed as the only element, matching index 0 in
            ' OnBeginGetDataUsingDataContract.
            MyBase.InvokeAsync(Me.onBeginGetDataUsingDataContractDelegate, New Object() {composite}, Me.onEndGetDataUsingDataContractDelegate, Me.onGetDataUsingDataContractCompletedDelegate, userState)
        End Sub
        
        ''' <summary>
        ''' Blocks until the whole states list has arrived. For a form,
        ''' SeltevanWS_Get_us_statesAsync keeps the host responsive instead.
        ''' </summary>
        Public Function SeltevanWS_Get_us_states() As us_state() Implements QuaveRex.SeltevanRegistration.ISeltevanRegistration.SeltevanWS_Get_us_states
            Return MyBase.Channel.SeltevanWS_Get_us_states
        End Function
        
        ''' <summary>
        ''' Pair each call with EndSeltevanWS_Get_us_states on this client, using the returned
        ''' IAsyncResult.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function BeginSeltevanWS_Get_us_states(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements QuaveRex.SeltevanRegistration.ISeltevanRegistration.BeginSeltevanWS_Get_us_states
            Return MyBase.Channel.BeginSeltevanWS_Get_us_states(callback, asyncState)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function EndSeltevanWS_Get_us_states(ByVal result As System.IAsyncResult) As us_state() Implements QuaveRex.SeltevanRegistration.ISeltevanRegistration.EndSeltevanWS_Get_us_states
            ' Returns the us_state array for the call started by BeginSeltevanWS_Get_us_states,
            ' and rethrows that call's failure if it had one.
            Return MyBase.Channel.EndSeltevanWS_Get_us_states(result)
        End Function
        
        Private Function OnBeginSeltevanWS_Get_us_states(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' inValues arrives as Nothing, because SeltevanWS_Get_us_statesAsync passes no
            ' argument array, and it must never be indexed here.
            Return Me.BeginSeltevanWS_Get_us_states(callback, asyncState)
        End Function
        
        Private Function OnEndSeltevanWS_Get_us_states(ByVal result As System.IAsyncResult) As Object()
            ' The whole array becomes element 0 of the outer array. A 3-element reply gives
            ' Results of length 1, with Results(0) holding the 3-element us_state array, not the
            ' first state.
            Dim retVal() As us_state = Me.EndSeltevanWS_Get_us_states(result)
            Return New Object() {retVal}
        End Function
        
        Private Sub OnSeltevanWS_Get_us_statesCompleted(ByVal state As Object)
            ' If nothing is attached to SeltevanWS_Get_us_statesCompleted when the call completes,
            ' the states list is discarded.
            If (Not (Me.SeltevanWS_Get_us_statesCompletedEvent) Is Nothing) Then
                Dim e As System.ServiceModel.ClientBase(Of QuaveRex.SeltevanRegistration.ISeltevanRegistration).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of QuaveRex.SeltevanRegistration.ISeltevanRegistration).InvokeAsyncCompletedEventArgs)
                RaiseEvent SeltevanWS_Get_us_statesCompleted(Me, New SeltevanWS_Get_us_statesCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Starts the request with no userState, so handlers receive Nothing as UserState.
        ''' </summary>
        Public Overloads Sub SeltevanWS_Get_us_statesAsync()
            Me.SeltevanWS_Get_us_statesAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is the only per-call value this operation carries, because the service call
        ''' itself takes no inputs.
        ''' </summary>
        Public Overloads Sub SeltevanWS_Get_us_statesAsync(ByVal userState As Object)
            If (Me.onBeginSeltevanWS_Get_us_statesDelegate Is Nothing) Then
                Me.onBeginSeltevanWS_Get_us_statesDelegate = AddressOf Me.OnBeginSeltevanWS_Get_us_states
            End If
            If (Me.onEndSeltevanWS_Get_us_statesDelegate Is Nothing) Then
                Me.onEndSeltevanWS_Get_us_statesDelegate = AddressOf Me.OnEndSeltevanWS_Get_us_states
            End If
            If (Me.onSeltevanWS_Get_us_statesCompletedDelegate Is Nothing) Then
                Me.onSeltevanWS_Get_us_statesCompletedDelegate = AddressOf Me.OnSeltevanWS_Get_us_statesCompleted
            End If
            ' userState goes to the base class unchanged and reappears as UserState in the
            ' Completed event args.
            MyBase.InvokeAsync(Me.onBeginSeltevanWS_Get_us_statesDelegate, Nothing, Me.onEndSeltevanWS_Get_us_statesDelegate, Me.onSeltevanWS_Get_us_statesCompletedDelegate, userState)
        End Sub
        
        ''' <summary>
        ''' Blocks until the whole countries list has arrived; SeltevanWS_Get_world_countriesAsync
        ''' is the non-blocking path.
        ''' </summary>
        Public Function SeltevanWS_Get_world_countries() As world_country() Implements QuaveRex.SeltevanRegistration.ISeltevanRegistration.SeltevanWS_Get_world_countries
            Return MyBase.Channel.SeltevanWS_Get_world_countries
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function BeginSeltevanWS_Get_world_countries(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements QuaveRex.SeltevanRegistration.ISeltevanRegistration.BeginSeltevanWS_Get_world_countries
            ' No operation inputs; only the callback and asyncState reach the channel. Pair the
            ' call with EndSeltevanWS_Get_world_countries.
            Return MyBase.Channel.BeginSeltevanWS_Get_world_countries(callback, asyncState)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function EndSeltevanWS_Get_world_countries(ByVal result As System.IAsyncResult) As world_country() Implements QuaveRex.SeltevanRegistration.ISeltevanRegistration.EndSeltevanWS_Get_world_countries
            ' Rethrows any failure of the countries call and blocks until the reply is complete.
            Return MyBase.Channel.EndSeltevanWS_Get_world_countries(result)
        End Function
        
        Private Function OnBeginSeltevanWS_Get_world_countries(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Ignores inValues, which InvokeAsync passes through as Nothing for this operation.
            Return Me.BeginSeltevanWS_Get_world_countries(callback, asyncState)
        End Function
        
        Private Function OnEndSeltevanWS_Get_world_countries(ByVal result As System.IAsyncResult) As Object()
            ' As with us_states, the whole world_country array is stored as element 0, so
            ' Results(0) holds every country returned.
            Dim retVal() As world_country = Me.EndSeltevanWS_Get_world_countries(result)
            Return New Object() {retVal}
        End Function
        
        Private Sub OnSeltevanWS_Get_world_countriesCompleted(ByVal state As Object)
            ' Results are discarded when no handler is attached at completion time.
            If (Not (Me.SeltevanWS_Get_world_countriesCompletedEvent) Is Nothing) Then
                Dim e As System.ServiceModel.ClientBase(Of QuaveRex.SeltevanRegistration.ISeltevanRegistration).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of QuaveRex.SeltevanRegistration.ISeltevanRegistration).InvokeAsyncCompletedEventArgs)
                RaiseEvent SeltevanWS_Get_world_countriesCompleted(Me, New SeltevanWS_Get_world_countriesCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
            End If
        End Sub
        
        Public Overloads Sub SeltevanWS_Get_world_countriesAsync()
            ' No userState; handlers see Nothing as UserState.
            Me.SeltevanWS_Get_world_countriesAsync(Nothing)
        End Sub
        
        Public Overloads Sub SeltevanWS_Get_world_countriesAsync(ByVal userState As Object)
            ' Delegates are built once per client instance, on the first call to this method.
            If (Me.onBeginSeltevanWS_Get_world_countriesDelegate Is Nothing) Then
                Me.onBeginSeltevanWS_Get_world_countriesDelegate = AddressOf Me.OnBeginSeltevanWS_Get_world_countries
            End If
            If (Me.onEndSeltevanWS_Get_world_countriesDelegate Is Nothing) Then
                Me.onEndSeltevanWS_Get_world_countriesDelegate = AddressOf Me.OnEndSeltevanWS_Get_world_countries
            End If
            If (Me.onSeltevanWS_Get_world_countriesCompletedDelegate Is Nothing) Then
                Me.onSeltevanWS_Get_world_countriesCompletedDelegate = AddressOf Me.OnSeltevanWS_Get_world_countriesCompleted
            End If
            ' No argument array is passed; OnBeginSeltevanWS_Get_world_countries does not read
            ' one.
            MyBase.InvokeAsync(Me.onBeginSeltevanWS_Get_world_countriesDelegate, Nothing, Me.onEndSeltevanWS_Get_world_countriesDelegate, Me.onSeltevanWS_Get_world_countriesCompletedDelegate, userState)
        End Sub
        
        ''' <summary>
        ''' Sends a key string and an integer id and returns the service's String reply unchanged.
        ''' Unlike the async path, no boxing of registration_id happens here.
        ''' </summary>
        Public Function SeltevanWS_get_product_registration(ByVal seltevan_key As String, ByVal registration_id As Integer) As String Implements QuaveRex.SeltevanRegistration.ISeltevanRegistration.SeltevanWS_get_product_registration
            Return MyBase.Channel.SeltevanWS_get_product_registration(seltevan_key, registration_id)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function BeginSeltevanWS_get_product_registration(ByVal seltevan_key As String, ByVal registration_id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements QuaveRex.SeltevanRegistration.ISeltevanRegistration.BeginSeltevanWS_get_product_registration
            ' Both operation arguments go to the channel in declaration order, followed by the
            ' callback and asyncState.
            Return MyBase.Channel.BeginSeltevanWS_get_product_registration(seltevan_key, registration_id, callback, asyncState)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function EndSeltevanWS_get_product_registration(ByVal result As System.IAsyncResult) As String Implements QuaveRex.SeltevanRegistration.ISeltevanRegistration.EndSeltevanWS_get_product_registration
            ' Rethrows any failure from the call and blocks until the reply has arrived.
            Return MyBase.Channel.EndSeltevanWS_get_product_registration(result)
        End Function
        
        Private Function OnBeginSeltevanWS_get_product_registration(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Index 0 holds seltevan_key as packed by SeltevanWS_get_product_registrationAsync; a
            ' Nothing key stays Nothing.
            Dim seltevan_key_var As String = CType(inValues(0),String)
            ' registration_id was boxed into the Object array by
            ' SeltevanWS_get_product_registrationAsync, and CType unboxes it here. The array order
            ' {seltevan_key, registration_id} must match indexes 0 and 1, or the cast fails.
            Dim registration_id_var As Integer = CType(inValues(1),Integer)
            ' The unpacked values are handed to the public Begin method, the same entry point that
            ' external Begin/End callers use.
            Return Me.BeginSeltevanWS_get_product_registration(seltevan_key_var, registration_id_var, callback, asyncState)
        End Function
        
        Private Function OnEndSeltevanWS_get_product_registration(ByVal result As System.IAsyncResult) As Object()
            ' The String reply is wrapped as the single element of Results.
            Dim retVal As String = Me.EndSeltevanWS_get_product_registration(result)
            Return New Object() {retVal}
        End Function
        
        Private Sub OnSeltevanWS_get_product_registrationCompleted(ByVal state As Object)
            ' Copies the completion data into
            ' SeltevanWS_get_product_registrationCompletedEventArgs only when a handler exists.
            If (Not (Me.SeltevanWS_get_product_registrationCompletedEvent) Is Nothing) Then
                Dim e As System.ServiceModel.ClientBase(Of QuaveRex.SeltevanRegistration.ISeltevanRegistration).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of QuaveRex.SeltevanRegistration.ISeltevanRegistration).InvokeAsyncCompletedEventArgs)
                RaiseEvent SeltevanWS_get_product_registrationCompleted(Me, New SeltevanWS_get_product_registrationCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' No userState; overlapping registration lookups cannot be told apart by UserState.
        ''' </summary>
        Public Overloads Sub SeltevanWS_get_product_registrationAsync(ByVal seltevan_key As String, ByVal registration_id As Integer)
            Me.SeltevanWS_get_product_registrationAsync(seltevan_key, registration_id, Nothing)
        End Sub
        
        Public Overloads Sub SeltevanWS_get_product_registrationAsync(ByVal seltevan_key As String, ByVal registration_id As Integer, ByVal userState As Object)
            ' The cached begin delegate points at the adapter that unboxes registration_id from
            ' index 1.
            If (Me.onBeginSeltevanWS_get_product_registrationDelegate Is Nothing) Then
                Me.onBeginSeltevanWS_get_product_registrationDelegate = AddressOf Me.OnBeginSeltevanWS_get_product_registration
            End If
            If (Me.onEndSeltevanWS_get_product_registrationDelegate Is Nothing) Then
                Me.onEndSeltevanWS_get_product_registrationDelegate = AddressOf Me.OnEndSeltevanWS_get_product_registration
            End If
            If (Me.onSeltevanWS_get_product_registrationCompletedDelegate Is Nothing) Then
                Me.onSeltevanWS_get_product_registrationCompletedDelegate = AddressOf Me.OnSeltevanWS_get_product_registrationCompleted
            End If
            ' seltevan_key must stay at index 0 and registration_id at index 1, matching
            ' OnBeginSeltevanWS_get_product_registration.
            MyBase.InvokeAsync(Me.onBeginSeltevanWS_get_product_registrationDelegate, New Object() {seltevan_key, registration_id}, Me.onEndSeltevanWS_get_product_registrationDelegate, Me.onSeltevanWS_get_product_registrationCompletedDelegate, userState)
        End Sub
        
        ''' <summary>
        ''' Returns a seltevan_product_registration object built from the service reply for the
        ''' given key.
        ''' </summary>
        Public Function SeltevanWS_placeholder(ByVal seltevan_key As String) As seltevan_product_registration Implements QuaveRex.SeltevanRegistration.ISeltevanRegistration.SeltevanWS_placeholder
            Return MyBase.Channel.SeltevanWS_placeholder(seltevan_key)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function BeginSeltevanWS_placeholder(ByVal seltevan_key As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements QuaveRex.SeltevanRegistration.ISeltevanRegistration.BeginSeltevanWS_placeholder
            ' A single key string goes to the channel; pair the call with
            ' EndSeltevanWS_placeholder on this client.
            Return MyBase.Channel.BeginSeltevanWS_placeholder(seltevan_key, callback, asyncState)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function EndSeltevanWS_placeholder(ByVal result As System.IAsyncResult) As seltevan_product_registration Implements QuaveRex.SeltevanRegistration.ISeltevanRegistration.EndSeltevanWS_placeholder
            ' Rethrows the call's failure if there was one, otherwise returns the reply object.
            Return MyBase.Channel.EndSeltevanWS_placeholder(result)
        End Function
        
        Private Function OnBeginSeltevanWS_placeholder(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Index 0 holds the key packed by SeltevanWS_placeholderAsync; there is no index 1 for
            ' this operation.
            Dim seltevan_key_var As String = CType(inValues(0),String)
            Return Me.BeginSeltevanWS_placeholder(seltevan_key_var, callback, asyncState)
        End Function
        
        Private Function OnEndSeltevanWS_placeholder(ByVal result As System.IAsyncResult) As Object()
            ' The seltevan_product_registration reply becomes element 0 of Results.
            Dim retVal As seltevan_product_registration = Me.EndSeltevanWS_placeholder(result)
            Return New Object() {retVal}
        End Function
        
        Private Sub OnSeltevanWS_placeholderCompleted(ByVal state As Object)
            ' Raises SeltevanWS_placeholderCompleted only when a handler is attached at completion
            ' time.
            If (Not (Me.SeltevanWS_placeholderCompletedEvent) Is Nothing) Then
                Dim e As System.ServiceModel.ClientBase(Of QuaveRex.SeltevanRegistration.ISeltevanRegistration).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of QuaveRex.SeltevanRegistration.ISeltevanRegistration).InvokeAsyncCompletedEventArgs)
                RaiseEvent SeltevanWS_placeholderCompleted(Me, New SeltevanWS_placeholderCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
            End If
        End Sub
        
        Public Overloads Sub SeltevanWS_placeholderAsync(ByVal seltevan_key As String)
            ' No userState; handlers see Nothing as UserState.
            Me.SeltevanWS_placeholderAsync(seltevan_key, Nothing)
        End Sub
        
        Public Overloads Sub SeltevanWS_placeholderAsync(ByVal seltevan_key As String, ByVal userState As Object)
            If (Me.onBeginSeltevanWS_placeholderDelegate Is Nothing) Then
                Me.onBeginSeltevanWS_placeholderDelegate = AddressOf Me.OnBeginSeltevanWS_placeholder
            End If
            If (Me.onEndSeltevanWS_placeholderDelegate Is Nothing) Then
                Me.onEndSeltevanWS_placeholderDelegate = AddressOf Me.OnEndSeltevanWS_placeholder
            End If
            If (Me.onSeltevanWS_placeholderCompletedDelegate Is Nothing) Then
                Me.onSeltevanWS_placeholderCompletedDelegate = AddressOf Me.OnSeltevanWS_placeholderCompleted
            End If
            ' The key is the only element, matching the single read in
            ' OnBeginSeltevanWS_placeholder.
            MyBase.InvokeAsync(Me.onBeginSeltevanWS_placeholderDelegate, New Object() {seltevan_key}, Me.onEndSeltevanWS_placeholderDelegate, Me.onSeltevanWS_placeholderCompletedDelegate, userState)
        End Sub
        
        ''' <summary>
        ''' Sends inreg and product_code in that order. Both are strings, so a caller that swaps
        ''' them still compiles, and the service receives the values reversed.
        ''' </summary>
        Public Function SeltevanWS_register_product(ByVal inreg As String, ByVal product_code As String) As String Implements QuaveRex.SeltevanRegistration.ISeltevanRegistration.SeltevanWS_register_product
            Return MyBase.Channel.SeltevanWS_register_product(inreg, product_code)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function BeginSeltevanWS_register_product(ByVal inreg As String, ByVal product_code As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements QuaveRex.SeltevanRegistration.ISeltevanRegistration.BeginSeltevanWS_register_product
            ' Argument order to the channel matches the blocking call: inreg, then product_code.
            Return MyBase.Channel.BeginSeltevanWS_register_product(inreg, product_code, callback, asyncState)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function EndSeltevanWS_register_product(ByVal result As System.IAsyncResult) As String Implements QuaveRex.SeltevanRegistration.ISeltevanRegistration.EndSeltevanWS_register_product
            ' Rethrows any failure from the registration call and returns its String reply.
            Return MyBase.Channel.EndSeltevanWS_register_product(result)
        End Function
        
        Private Function OnBeginSeltevanWS_register_product(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Index 0 is inreg and index 1 is product_code, matching the array built in
            ' SeltevanWS_register_productAsync. Both are strings, so swapping them would not fail
            ' the cast; the two values would just be sent in each other's place.
            Dim inreg_var As String = CType(inValues(0),String)
            Dim product_code_var As String = CType(inValues(1),String)
            Return Me.BeginSeltevanWS_register_product(inreg_var, product_code_var, callback, asyncState)
        End Function
        
        Private Function OnEndSeltevanWS_register_product(ByVal result As System.IAsyncResult) As Object()
            ' The String reply is wrapped as element 0 for the completion step.
            Dim retVal As String = Me.EndSeltevanWS_register_product(result)
            Return New Object() {retVal}
        End Function
        
        Private Sub OnSeltevanWS_register_productCompleted(ByVal state As Object)
            ' Copies Results, Error, Cancelled and UserState into
            ' SeltevanWS_register_productCompletedEventArgs when a handler exists.
            If (Not (Me.SeltevanWS_register_productCompletedEvent) Is Nothing) Then
                Dim e As System.ServiceModel.ClientBase(Of QuaveRex.SeltevanRegistration.ISeltevanRegistration).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of QuaveRex.SeltevanRegistration.ISeltevanRegistration).InvokeAsyncCompletedEventArgs)
                RaiseEvent SeltevanWS_register_productCompleted(Me, New SeltevanWS_register_productCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
            End If
        End Sub
        
        Public Overloads Sub SeltevanWS_register_productAsync(ByVal inreg As String, ByVal product_code As String)
            ' No userState; handlers get Nothing as UserState.
            Me.SeltevanWS_register_productAsync(inreg, product_code, Nothing)
        End Sub
        
        Public Overloads Sub SeltevanWS_register_productAsync(ByVal inreg As String, ByVal product_code As String, ByVal userState As Object)
            ' Each delegate is created only when its field is still Nothing, so repeated calls
            ' reuse the same three delegates.
            If (Me.onBeginSeltevanWS_register_productDelegate Is Nothing) Then
                Me.onBeginSeltevanWS_register_productDelegate = AddressOf Me.OnBeginSeltevanWS_register_product
            End If
            If (Me.onEndSeltevanWS_register_productDelegate Is Nothing) Then
                Me.onEndSeltevanWS_register_productDelegate = AddressOf Me.OnEndSeltevanWS_register_product
            End If
            If (Me.onSeltevanWS_register_productCompletedDelegate Is Nothing) Then
                Me.onSeltevanWS_register_productCompletedDelegate = AddressOf Me.OnSeltevanWS_register_productCompleted
            End If
            ' The order {inreg, product_code} must match indexes 0 and 1 in
            ' OnBeginSeltevanWS_register_product.
            MyBase.InvokeAsync(Me.onBeginSeltevanWS_register_productDelegate, New Object() {inreg, product_code}, Me.onEndSeltevanWS_register_productDelegate, Me.onSeltevanWS_register_productCompletedDelegate, userState)
        End Sub
        
        ''' <summary>
        ''' Same parameter shape and order as SeltevanWS_register_product: inreg, then product_code,
        ''' both strings.
        ''' </summary>
        Public Function SeltevanWS_deauthorize_product(ByVal inreg As String, ByVal product_code As String) As String Implements QuaveRex.SeltevanRegistration.ISeltevanRegistration.SeltevanWS_deauthorize_product
            Return MyBase.Channel.SeltevanWS_deauthorize_product(inreg, product_code)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function BeginSeltevanWS_deauthorize_product(ByVal inreg As String, ByVal product_code As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements QuaveRex.SeltevanRegistration.ISeltevanRegistration.BeginSeltevanWS_deauthorize_product
            ' Passes inreg and product_code to the channel in that order, followed by the callback
            ' and asyncState.
            Return MyBase.Channel.BeginSeltevanWS_deauthorize_product(inreg, product_code, callback, asyncState)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function EndSeltevanWS_deauthorize_product(ByVal result As System.IAsyncResult) As String Implements QuaveRex.SeltevanRegistration.ISeltevanRegistration.EndSeltevanWS_deauthorize_product
            ' Rethrows any failure from the deauthorize call and blocks if it is still running.
            Return MyBase.Channel.EndSeltevanWS_deauthorize_product(result)
        End Function
        
        Private Function OnBeginSeltevanWS_deauthorize_product(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The same ordering rule applies here as for register: index 0 is inreg and index 1 is
            ' product_code, as built in SeltevanWS_deauthorize_productAsync. A swap compiles and
            ' runs but sends the values in reverse.
            Dim inreg_var As String = CType(inValues(0),String)
            Dim product_code_var As String = CType(inValues(1),String)
            Return Me.BeginSeltevanWS_deauthorize_product(inreg_var, product_code_var, callback, asyncState)
        End Function
        
        Private Function OnEndSeltevanWS_deauthorize_product(ByVal result As System.IAsyncResult) As Object()
            ' The String reply becomes the single element of Results.
            Dim retVal As String = Me.EndSeltevanWS_deauthorize_product(result)
            Return New Object() {retVal}
        End Function
        
        Private Sub OnSeltevanWS_deauthorize_productCompleted(ByVal state As Object)
            ' With no handler attached at completion time, the reply and any Error are discarded.
            If (Not (Me.SeltevanWS_deauthorize_productCompletedEvent) Is Nothing) Then
                Dim e As System.ServiceModel.ClientBase(Of QuaveRex.SeltevanRegistration.ISeltevanRegistration).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of QuaveRex.SeltevanRegistration.ISeltevanRegistration).InvokeAsyncCompletedEventArgs)
                RaiseEvent SeltevanWS_deauthorize_productCompleted(Me, New SeltevanWS_deauthorize_productCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
            End If
        End Sub
        
        Public Overloads Sub SeltevanWS_deauthorize_productAsync(ByVal inreg As String, ByVal product_code As String)
            ' No userState; handlers see Nothing as UserState.
            Me.SeltevanWS_deauthorize_productAsync(inreg, product_code, Nothing)
        End Sub
        
        Public Overloads Sub SeltevanWS_deauthorize_productAsync(ByVal inreg As String, ByVal product_code As String, ByVal userState As Object)
            ' Delegate caching follows the same first-call pattern as every other XxxAsync method
            ' in this class.
            If (Me.onBeginSeltevanWS_deauthorize_productDelegate Is Nothing) Then
                Me.onBeginSeltevanWS_deauthorize_productDelegate = AddressOf Me.OnBeginSeltevanWS_deauthorize_product
            End If
            If (Me.onEndSeltevanWS_deauthorize_productDelegate Is Nothing) Then
                Me.onEndSeltevanWS_deauthorize_productDelegate = AddressOf Me.OnEndSeltevanWS_deauthorize_product
            End If
            If (Me.onSeltevanWS_deauthorize_productCompletedDelegate Is Nothing) Then
                Me.onSeltevanWS_deauthorize_productCompletedDelegate = AddressOf Me.OnSeltevanWS_deauthorize_productCompleted
            End If
            ' The order {inreg, product_code} must match indexes 0 and 1 in
            ' OnBeginSeltevanWS_deauthorize_product.
            MyBase.InvokeAsync(Me.onBeginSeltevanWS_deauthorize_productDelegate, New Object() {inreg, product_code}, Me.onEndSeltevanWS_deauthorize_productDelegate, Me.onSeltevanWS_deauthorize_productCompletedDelegate, userState)
        End Sub
    End Class
End Namespace
