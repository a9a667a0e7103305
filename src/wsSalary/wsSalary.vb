Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace wsSalary
    
    ''' <summary>
    ''' SOAP client for the payroll service. Every operation has the same four parts: a blocking
    ''' method, two Async overloads, a private completion callback, and a public Completed event.
    ''' Blocking calls throw SoapException when the server reports a fault and WebException on
    ''' network failure or timeout. The inherited Timeout defaults to 100 seconds.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8922"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="wsSalarySoap", [Namespace]:="http://tempuri.org/")>  _
    Public Class wsSalary
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Holds the callback that InvokeAsync runs when a HelloWorldAsync request ends. It stays
        ''' Nothing until the first async HelloWorld call creates it, and that delegate serves every
        ''' later call.
        ''' </summary>
        Private HelloWorldOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The same lazy callback slot for DataFillAsync. Once set, it points at
        ''' OnDataFillOperationCompleted.
        ''' </summary>
        Private DataFillOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for DataFillPageAsync, shared by every DataFillPage call made on this
        ''' instance.
        ''' </summary>
        Private DataFillPageOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for DataFillLimitAsync, filled on its first use.
        ''' </summary>
        Private DataFillLimitOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for DataFillUserParamAsync, filled on its first use.
        ''' </summary>
        Private DataFillUserParamOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for uiMstUpload_SaveSalaryAsync. Each operation keeps its own slot, so
        ''' every completion is routed to the matching event.
        ''' </summary>
        Private uiMstUpload_SaveSalaryOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for uiUploadsalary_MasterAsync, filled on its first use.
        ''' </summary>
        Private uiUploadsalary_MasterOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for uiUploadbpjs_MasterAsync, filled on its first use.
        ''' </summary>
        Private uiUploadbpjs_MasterOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetpayrollAsync, filled on its first use.
        ''' </summary>
        Private GetpayrollOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetcutiAsync, filled on its first use.
        ''' </summary>
        Private GetcutiOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for uiUploadCuti_MasterAsync, filled on its first use.
        ''' </summary>
        Private uiUploadCuti_MasterOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only while the credential setting came from the constructor's local-service rule.
        ''' It turns True when the constructor sees a non-local URL, or whenever the shadowed
        ''' UseDefaultCredentials setter runs. Only the constructor ever sets it back to False.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' The endpoint comes from application settings. A local service on a high port gets the
        ''' Windows logon credentials automatically. The flag stays False so that a later Url change
        ''' can switch the credentials back off. Any other URL counts as an explicit choice, so the
        ''' Url setter never touches the credentials for it.
        ''' </summary>
        Public Sub New()
            ' The base constructor runs first, so inherited settings such as Timeout hold their
            ' defaults before the endpoint and credentials below are chosen.
            MyBase.New
            ' This assignment goes through the shadowed Url setter. Its reset can do no harm here,
            ' because UseDefaultCredentials is still at the base default of False. The settings
            ' value must be an absolute URI: the next line parses it with System.Uri, and a
            ' malformed value makes the constructor throw.
            Me.Url = My.MySettings.Default.RALVIVIK_wsSalary_wsSalary
            ' Example: a settings URL with host localhost and port 8080 passes both tests and
            ' takes this branch. The same host on the default HTTP port 80 fails the port test and
            ' goes to Else.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' This must come after the assignment above, because the shadowed
                ' UseDefaultCredentials setter has just set the flag to True. Clearing it keeps
                ' the choice automatic, and that is what lets the Url setter switch the
                ' credentials off again.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' UseDefaultCredentials keeps the base default of False here. Only the flag
                ' changes.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base property so that changing the endpoint can also reset the credential
        ''' choice made in the constructor.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' The old URL is tested before it is overwritten below. Credentials are cleared
                ' only when three things hold: the constructor switched them on for a local
                ' service, the caller has never set UseDefaultCredentials, and the new URL is not
                ' local. Assigning MyBase.Url first would make the first test read the new value
                ' and skip the reset.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' MyBase is written rather than Me so that the flag stays False, since going
                    ' through the shadowed setter would mark the choice explicit. Example: a
                    ' client built for localhost on port 8080 and then pointed at a remote host
                    ' stops sending logon credentials. Pointing it back at localhost does not turn
                    ' them on again, because only the constructor does that.
                    MyBase.UseDefaultCredentials = false
                End If
                ' When the old URL was local and the flag is False, a value that System.Uri cannot
                ' parse throws UriFormatException in the test above. This store is then skipped
                ' and the old URL stays in place. In every other case the value is stored without
                ' being parsed.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property only to record that the caller chose the credential setting.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' After this, only a new instance brings back the automatic local-service
                ' behaviour, because nothing but the constructor resets the flag.
                MyBase.UseDefaultCredentials = value
                ' Any assignment, even to the same value, marks the choice as explicit. After
                ' that, the Url setter never clears it again.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Handlers read the returned string from e.Result. VB backs this event with the implicit
        ''' HelloWorldCompletedEvent field, which the callback tests for Nothing.
        ''' </summary>
        Public Event HelloWorldCompleted As HelloWorldCompletedEventHandler
        
        ''' <summary>
        ''' Handlers get the success flag from e.Result and the server's DataSet from e.dataset.
        ''' </summary>
        Public Event DataFillCompleted As DataFillCompletedEventHandler
        
        ''' <summary>
        ''' Carries the same pair as DataFillCompleted, Result and dataset, for a DataFillPage call.
        ''' </summary>
        Public Event DataFillPageCompleted As DataFillPageCompletedEventHandler
        
        ''' <summary>
        ''' Carries Result and dataset for DataFillLimitAsync.
        ''' </summary>
        Public Event DataFillLimitCompleted As DataFillLimitCompletedEventHandler
        
        ''' <summary>
        ''' Besides Result and dataset, handlers read the returned slength value from e.slength.
        ''' </summary>
        Public Event DataFillUserParamCompleted As DataFillUserParamCompletedEventHandler
        
        ''' <summary>
        ''' Carries only the Boolean Result of the save.
        ''' </summary>
        Public Event uiMstUpload_SaveSalaryCompleted As uiMstUpload_SaveSalaryCompletedEventHandler
        
        ''' <summary>
        ''' Handlers read Result, the returned objdst DataSet and the server's Message.
        ''' </summary>
        Public Event uiUploadsalary_MasterCompleted As uiUploadsalary_MasterCompletedEventHandler
        
        ''' <summary>
        ''' Carries Result, objdst and Message, in the same layout as
        ''' uiUploadsalary_MasterCompleted.
        ''' </summary>
        Public Event uiUploadbpjs_MasterCompleted As uiUploadbpjs_MasterCompletedEventHandler
        
        ''' <summary>
        ''' Carries only the Boolean Result of GetpayrollAsync.
        ''' </summary>
        Public Event GetpayrollCompleted As GetpayrollCompletedEventHandler
        
        ''' <summary>
        ''' Carries only the Boolean Result of GetcutiAsync.
        ''' </summary>
        Public Event GetcutiCompleted As GetcutiCompletedEventHandler
        
        ''' <summary>
        ''' Carries Result, objdst and Message for uiUploadCuti_MasterAsync.
        ''' </summary>
        Public Event uiUploadCuti_MasterCompleted As uiUploadCuti_MasterCompletedEventHandler
        
        ''' <summary>
        ''' The first string is sent as the SOAPAction header. Literal use with the Wrapped style
        ''' places the arguments inside one element named after the operation, in the request
        ''' namespace. Invoke finds this attribute by looking up the method whose name equals its
        ''' first argument, so renaming the method without changing that string breaks the call.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/HelloWorld", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HelloWorld() As String
            ' With no parameters and no ByRef values, the reply array holds a single item: the
            ' return string at index 0.
            Dim results() As Object = Me.Invoke("HelloWorld", New Object(-1) {})
            ' A reply with no value gives Nothing here rather than an exception, because CType to
            ' String passes Nothing through.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub HelloWorldAsync()
            ' Passing Nothing as userState means the call cannot be matched by CancelAsync.
            Me.HelloWorldAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns as soon as the request is queued. The string arrives later through
        ''' HelloWorldCompleted, never as a return value.
        ''' </summary>
        Public Overloads Sub HelloWorldAsync(ByVal userState As Object)
            ' The delegate is created once on first use and reused for every later call of this
            ' operation.
            If (Me.HelloWorldOperationCompleted Is Nothing) Then
                Me.HelloWorldOperationCompleted = AddressOf Me.OnHelloWorldOperationCompleted
            End If
            ' New Object(-1) {} is an empty argument array, because the operation takes no
            ' parameters.
            Me.InvokeAsync("HelloWorld", New Object(-1) {}, Me.HelloWorldOperationCompleted, userState)
        End Sub
        
        Private Sub OnHelloWorldOperationCompleted(ByVal arg As Object)
            ' The event is raised only when a handler is attached. With no subscriber, the result
            ' and any server or network error from the background call are dropped without trace.
            If (Not (Me.HelloWorldCompletedEvent) Is Nothing) Then
                ' InvokeAsync always hands InvokeCompletedEventArgs to this callback. In a Windows
                ' Forms app started on the UI thread, the event is posted back to that thread, so
                ' handlers may touch controls directly.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are copied through unchanged, so a failed call still raises
                ' the event. The handler decides what to do by checking e.Error and e.Cancelled.
                RaiseEvent HelloWorldCompleted(Me, New HelloWorldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Uses the same binding settings as HelloWorld. The DataSet is serialized to XML on the
        ''' way out and rebuilt from XML on the way back, so the reply always yields a new object
        ''' rather than filling the one passed in.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DataFill", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DataFill(ByRef dataset As System.Data.DataSet, ByVal procedure As String, ByVal criteria As String, ByVal channel_id As String, ByVal username As String, ByVal usernameweb As String, ByVal user_password As String) As Boolean
            ' The argument array must follow the parameter order of the service contract. In the
            ' reply, index 0 holds the return value, and the ByRef parameters follow from index 1
            ' in declaration order.
            Dim results() As Object = Me.Invoke("DataFill", New Object() {dataset, procedure, criteria, channel_id, username, usernameweb, user_password})
            ' The caller's dataset is sent to the server and then replaced by the one that comes
            ' back. References held to the old object do not see the returned rows.
            dataset = CType(results(1),System.Data.DataSet)
            ' False is the server's own answer and arrives without an exception. SOAP faults and
            ' network errors throw instead, so a failed call never shows up as a False return.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub DataFillAsync(ByVal dataset As System.Data.DataSet, ByVal procedure As String, ByVal criteria As String, ByVal channel_id As String, ByVal username As String, ByVal usernameweb As String, ByVal user_password As String)
            ' Forwards to the full overload with userState Nothing, so results come back only
            ' through DataFillCompleted.
            Me.DataFillAsync(dataset, procedure, criteria, channel_id, username, usernameweb, user_password, Nothing)
        End Sub
        
        ''' <summary>
        ''' The Async overloads take every parameter ByVal, so the caller's dataset is never
        ''' updated. Returned values reach the caller only through the results carried by
        ''' DataFillCompleted. The userState comes back in the event and identifies the call for
        ''' CancelAsync.
        ''' </summary>
        Public Overloads Sub DataFillAsync(ByVal dataset As System.Data.DataSet, ByVal procedure As String, ByVal criteria As String, ByVal channel_id As String, ByVal username As String, ByVal usernameweb As String, ByVal user_password As String, ByVal userState As Object)
            ' The lazy creation takes no lock. Two threads starting DataFillAsync at once may each
            ' build a delegate, which does no harm because both point at the same method.
            If (Me.DataFillOperationCompleted Is Nothing) Then
                Me.DataFillOperationCompleted = AddressOf Me.OnDataFillOperationCompleted
            End If
            ' InvokeAsync looks up the DataFill method by this name and serializes the array
            ' against that method's parameter list. The array must therefore keep the same order
            ' as in the blocking call.
            Me.InvokeAsync("DataFill", New Object() {dataset, procedure, criteria, channel_id, username, usernameweb, user_password}, Me.DataFillOperationCompleted, userState)
        End Sub
        
        Private Sub OnDataFillOperationCompleted(ByVal arg As Object)
            If (Not (Me.DataFillCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The dataset returned by the server sits at index 1 of Results and is exposed as
                ' DataFillCompletedEventArgs.dataset.
                RaiseEvent DataFillCompleted(Me, New DataFillCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same binding as DataFill, with the two paging integers sent between criteria and
        ''' channel_id.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DataFillPage", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DataFillPage(ByRef dataset As System.Data.DataSet, ByVal procedure As String, ByVal criteria As String, ByVal currpage As Integer, ByVal page As Integer, ByVal channel_id As String, ByVal username As String, ByVal usernameweb As String, ByVal user_password As String) As Boolean
            ' currpage and page are passed to the server unchanged, with no range check on this
            ' side.
            Dim results() As Object = Me.Invoke("DataFillPage", New Object() {dataset, procedure, criteria, currpage, page, channel_id, username, usernameweb, user_password})
            ' Index 1 is still the dataset even though currpage and page sit among the inputs,
            ' because the reply holds only the return value and the ByRef parameters.
            dataset = CType(results(1),System.Data.DataSet)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Delegates with userState Nothing. The returned dataset is reachable only from
        ''' DataFillPageCompletedEventArgs.dataset.
        ''' </summary>
        Public Overloads Sub DataFillPageAsync(ByVal dataset As System.Data.DataSet, ByVal procedure As String, ByVal criteria As String, ByVal currpage As Integer, ByVal page As Integer, ByVal channel_id As String, ByVal username As String, ByVal usernameweb As String, ByVal user_password As String)
            Me.DataFillPageAsync(dataset, procedure, criteria, currpage, page, channel_id, username, usernameweb, user_password, Nothing)
        End Sub
        
        Public Overloads Sub DataFillPageAsync(ByVal dataset As System.Data.DataSet, ByVal procedure As String, ByVal criteria As String, ByVal currpage As Integer, ByVal page As Integer, ByVal channel_id As String, ByVal username As String, ByVal usernameweb As String, ByVal user_password As String, ByVal userState As Object)
            If (Me.DataFillPageOperationCompleted Is Nothing) Then
                Me.DataFillPageOperationCompleted = AddressOf Me.OnDataFillPageOperationCompleted
            End If
            ' currpage and page are boxed into the Object array as Integer values and written as
            ' XML integers.
            Me.InvokeAsync("DataFillPage", New Object() {dataset, procedure, criteria, currpage, page, channel_id, username, usernameweb, user_password}, Me.DataFillPageOperationCompleted, userState)
        End Sub
        
        Private Sub OnDataFillPageOperationCompleted(ByVal arg As Object)
            If (Not (Me.DataFillPageCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DataFillPageCompleted(Me, New DataFillPageCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same binding as DataFill. The request element carries five values, with limit as an XML
        ''' integer.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DataFillLimit", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DataFillLimit(ByRef dataset As System.Data.DataSet, ByVal procedure As String, ByVal criteria As String, ByVal limit As Integer, ByVal channel_id As String) As Boolean
            ' limit is passed unchanged. This call sends no user or password fields, unlike
            ' DataFill.
            Dim results() As Object = Me.Invoke("DataFillLimit", New Object() {dataset, procedure, criteria, limit, channel_id})
            ' Of the five inputs only the dataset is ByRef, so the reply again holds the flag at 0
            ' and the dataset at 1.
            dataset = CType(results(1),System.Data.DataSet)
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub DataFillLimitAsync(ByVal dataset As System.Data.DataSet, ByVal procedure As String, ByVal criteria As String, ByVal limit As Integer, ByVal channel_id As String)
            ' Forwards with userState Nothing, so results arrive only through
            ' DataFillLimitCompleted.
            Me.DataFillLimitAsync(dataset, procedure, criteria, limit, channel_id, Nothing)
        End Sub
        
        Public Overloads Sub DataFillLimitAsync(ByVal dataset As System.Data.DataSet, ByVal procedure As String, ByVal criteria As String, ByVal limit As Integer, ByVal channel_id As String, ByVal userState As Object)
            If (Me.DataFillLimitOperationCompleted Is Nothing) Then
                Me.DataFillLimitOperationCompleted = AddressOf Me.OnDataFillLimitOperationCompleted
            End If
            ' limit travels boxed as an Integer in the fourth slot, matching the parameter order
            ' of DataFillLimit.
            Me.InvokeAsync("DataFillLimit", New Object() {dataset, procedure, criteria, limit, channel_id}, Me.DataFillLimitOperationCompleted, userState)
        End Sub
        
        Private Sub OnDataFillLimitOperationCompleted(ByVal arg As Object)
            If (Not (Me.DataFillLimitCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DataFillLimitCompleted(Me, New DataFillLimitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same binding as DataFill. slength is a ByRef Double, so the contract both sends it and
        ''' receives it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DataFillUserParam", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DataFillUserParam(ByRef dataset As System.Data.DataSet, ByVal procedure As String, ByVal user As String, ByVal criteria As String, ByRef slength As Double) As Boolean
            ' slength travels both ways. Its value is sent, and the server's value is written back
            ' from index 2, after the dataset at index 1.
            Dim results() As Object = Me.Invoke("DataFillUserParam", New Object() {dataset, procedure, user, criteria, slength})
            dataset = CType(results(1),System.Data.DataSet)
            ' Example: sending slength 0 and getting 25 back leaves 25 in the caller's variable.
            ' The indexes matter: reading index 1 here would cast a DataSet to Double and throw
            ' InvalidCastException.
            slength = CType(results(2),Double)
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub DataFillUserParamAsync(ByVal dataset As System.Data.DataSet, ByVal procedure As String, ByVal user As String, ByVal criteria As String, ByVal slength As Double)
            ' The slength passed here is sent to the server, but the caller's variable cannot
            ' receive the value that comes back.
            Me.DataFillUserParamAsync(dataset, procedure, user, criteria, slength, Nothing)
        End Sub
        
        Public Overloads Sub DataFillUserParamAsync(ByVal dataset As System.Data.DataSet, ByVal procedure As String, ByVal user As String, ByVal criteria As String, ByVal slength As Double, ByVal userState As Object)
            If (Me.DataFillUserParamOperationCompleted Is Nothing) Then
                Me.DataFillUserParamOperationCompleted = AddressOf Me.OnDataFillUserParamOperationCompleted
            End If
            Me.InvokeAsync("DataFillUserParam", New Object() {dataset, procedure, user, criteria, slength}, Me.DataFillUserParamOperationCompleted, userState)
        End Sub
        
        Private Sub OnDataFillUserParamOperationCompleted(ByVal arg As Object)
            If (Not (Me.DataFillUserParamCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The returned slength is read later from index 2, through
                ' DataFillUserParamCompletedEventArgs.slength.
                RaiseEvent DataFillUserParamCompleted(Me, New DataFillUserParamCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same binding as the other operations. nik, amount and component go in that order inside
        ''' the request element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/uiMstUpload_SaveSalary", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function uiMstUpload_SaveSalary(ByVal nik As String, ByVal amount As Decimal, ByVal component As String) As Boolean
            ' amount is sent as an XML decimal, so no precision is lost in transit. Only a Boolean
            ' comes back, with no message.
            Dim results() As Object = Me.Invoke("uiMstUpload_SaveSalary", New Object() {nik, amount, component})
            ' A server that rejects the save returns False here with no message, so the caller
            ' gets no reason. Faults still throw.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub uiMstUpload_SaveSalaryAsync(ByVal nik As String, ByVal amount As Decimal, ByVal component As String)
            ' Only the Boolean comes back, through uiMstUpload_SaveSalaryCompleted.
            Me.uiMstUpload_SaveSalaryAsync(nik, amount, component, Nothing)
        End Sub
        
        Public Overloads Sub uiMstUpload_SaveSalaryAsync(ByVal nik As String, ByVal amount As Decimal, ByVal component As String, ByVal userState As Object)
            If (Me.uiMstUpload_SaveSalaryOperationCompleted Is Nothing) Then
                Me.uiMstUpload_SaveSalaryOperationCompleted = AddressOf Me.OnuiMstUpload_SaveSalaryOperationCompleted
            End If
            Me.InvokeAsync("uiMstUpload_SaveSalary", New Object() {nik, amount, component}, Me.uiMstUpload_SaveSalaryOperationCompleted, userState)
        End Sub
        
        Private Sub OnuiMstUpload_SaveSalaryOperationCompleted(ByVal arg As Object)
            If (Not (Me.uiMstUpload_SaveSalaryCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent uiMstUpload_SaveSalaryCompleted(Me, New uiMstUpload_SaveSalaryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' objdst and Message are both ByRef, so the blocking call replaces both of the caller's
        ''' variables.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/uiUploadsalary_Master", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function uiUploadsalary_Master(ByRef objdst As System.Data.DataSet, ByVal component_id As String, ByVal username As String, ByRef Message As String) As Boolean
            ' Message is sent with whatever the caller put in it, then overwritten from index 2.
            ' The dataset comes back at index 1 and the success flag at index 0.
            Dim results() As Object = Me.Invoke("uiUploadsalary_Master", New Object() {objdst, component_id, username, Message})
            ' From here the caller's objdst variable points to the server's DataSet and no longer
            ' refers to the one that was sent.
            objdst = CType(results(1),System.Data.DataSet)
            ' Whatever Message held before is lost, even on a True result. If the server returns
            ' no Message, Nothing is left in the variable.
            Message = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub uiUploadsalary_MasterAsync(ByVal objdst As System.Data.DataSet, ByVal component_id As String, ByVal username As String, ByVal Message As String)
            ' Message is sent ByVal here, so the caller's string is not overwritten. The server's
            ' text comes back as uiUploadsalary_MasterCompletedEventArgs.Message.
            Me.uiUploadsalary_MasterAsync(objdst, component_id, username, Message, Nothing)
        End Sub
        
        Public Overloads Sub uiUploadsalary_MasterAsync(ByVal objdst As System.Data.DataSet, ByVal component_id As String, ByVal username As String, ByVal Message As String, ByVal userState As Object)
            If (Me.uiUploadsalary_MasterOperationCompleted Is Nothing) Then
                Me.uiUploadsalary_MasterOperationCompleted = AddressOf Me.OnuiUploadsalary_MasterOperationCompleted
            End If
            ' The argument order matches the blocking uiUploadsalary_Master, which InvokeAsync
            ' finds by this name to serialize the array.
            Me.InvokeAsync("uiUploadsalary_Master", New Object() {objdst, component_id, username, Message}, Me.uiUploadsalary_MasterOperationCompleted, userState)
        End Sub
        
        Private Sub OnuiUploadsalary_MasterOperationCompleted(ByVal arg As Object)
            If (Not (Me.uiUploadsalary_MasterCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent uiUploadsalary_MasterCompleted(Me, New uiUploadsalary_MasterCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same parameter shape as uiUploadsalary_Master, but with its own SOAPAction and operation
        ''' name, so the request goes to the uiUploadbpjs_Master operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/uiUploadbpjs_Master", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function uiUploadbpjs_Master(ByRef objdst As System.Data.DataSet, ByVal component_id As String, ByVal username As String, ByRef Message As String) As Boolean
            ' Same reply layout as uiUploadsalary_Master: flag at 0, dataset at 1, Message at 2.
            Dim results() As Object = Me.Invoke("uiUploadbpjs_Master", New Object() {objdst, component_id, username, Message})
            objdst = CType(results(1),System.Data.DataSet)
            Message = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub uiUploadbpjs_MasterAsync(ByVal objdst As System.Data.DataSet, ByVal component_id As String, ByVal username As String, ByVal Message As String)
            Me.uiUploadbpjs_MasterAsync(objdst, component_id, username, Message, Nothing)
        End Sub
        
        Public Overloads Sub uiUploadbpjs_MasterAsync(ByVal objdst As System.Data.DataSet, ByVal component_id As String, ByVal username As String, ByVal Message As String, ByVal userState As Object)
            If (Me.uiUploadbpjs_MasterOperationCompleted Is Nothing) Then
                Me.uiUploadbpjs_MasterOperationCompleted = AddressOf Me.OnuiUploadbpjs_MasterOperationCompleted
            End If
            Me.InvokeAsync("uiUploadbpjs_Master", New Object() {objdst, component_id, username, Message}, Me.uiUploadbpjs_MasterOperationCompleted, userState)
        End Sub
        
        Private Sub OnuiUploadbpjs_MasterOperationCompleted(ByVal arg As Object)
            If (Not (Me.uiUploadbpjs_MasterCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent uiUploadbpjs_MasterCompleted(Me, New uiUploadbpjs_MasterCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Two string parameters and no ByRef values, so the reply holds only the Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Getpayroll", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Getpayroll(ByVal tahun As String, ByVal bulan As String) As Boolean
            ' tahun and bulan are sent as strings exactly as given. This call blocks until the
            ' server finishes, so long processing runs into the Timeout limit. GetpayrollAsync
            ' avoids blocking the UI thread.
            Dim results() As Object = Me.Invoke("Getpayroll", New Object() {tahun, bulan})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub GetpayrollAsync(ByVal tahun As String, ByVal bulan As String)
            Me.GetpayrollAsync(tahun, bulan, Nothing)
        End Sub
        
        Public Overloads Sub GetpayrollAsync(ByVal tahun As String, ByVal bulan As String, ByVal userState As Object)
            If (Me.GetpayrollOperationCompleted Is Nothing) Then
                Me.GetpayrollOperationCompleted = AddressOf Me.OnGetpayrollOperationCompleted
            End If
            ' Returns at once. A server fault or network failure arrives as e.Error on
            ' GetpayrollCompleted rather than as an exception here.
            Me.InvokeAsync("Getpayroll", New Object() {tahun, bulan}, Me.GetpayrollOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetpayrollOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetpayrollCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetpayrollCompleted(Me, New GetpayrollCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Getcuti", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Getcuti(ByVal tahun As String) As Boolean
            ' Blocks until the server returns, under the same Timeout limit as Getpayroll.
            Dim results() As Object = Me.Invoke("Getcuti", New Object() {tahun})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub GetcutiAsync(ByVal tahun As String)
            Me.GetcutiAsync(tahun, Nothing)
        End Sub
        
        Public Overloads Sub GetcutiAsync(ByVal tahun As String, ByVal userState As Object)
            If (Me.GetcutiOperationCompleted Is Nothing) Then
                Me.GetcutiOperationCompleted = AddressOf Me.OnGetcutiOperationCompleted
            End If
            ' The reply carries only the flag, so the tahun sent here does not come back in the
            ' event.
            Me.InvokeAsync("Getcuti", New Object() {tahun}, Me.GetcutiOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetcutiOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetcutiCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetcutiCompleted(Me, New GetcutiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/uiUploadCuti_Master", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function uiUploadCuti_Master(ByRef objdst As System.Data.DataSet, ByVal tahun As String, ByVal username As String, ByRef Message As String) As Boolean
            ' Same reply layout as the other upload calls: flag at 0, dataset at 1, Message at 2.
            ' Here tahun is sent where those calls send component_id.
            Dim results() As Object = Me.Invoke("uiUploadCuti_Master", New Object() {objdst, tahun, username, Message})
            objdst = CType(results(1),System.Data.DataSet)
            Message = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub uiUploadCuti_MasterAsync(ByVal objdst As System.Data.DataSet, ByVal tahun As String, ByVal username As String, ByVal Message As String)
            Me.uiUploadCuti_MasterAsync(objdst, tahun, username, Message, Nothing)
        End Sub
        
        Public Overloads Sub uiUploadCuti_MasterAsync(ByVal objdst As System.Data.DataSet, ByVal tahun As String, ByVal username As String, ByVal Message As String, ByVal userState As Object)
            If (Me.uiUploadCuti_MasterOperationCompleted Is Nothing) Then
                Me.uiUploadCuti_MasterOperationCompleted = AddressOf Me.OnuiUploadCuti_MasterOperationCompleted
            End If
            Me.InvokeAsync("uiUploadCuti_Master", New Object() {objdst, tahun, username, Message}, Me.uiUploadCuti_MasterOperationCompleted, userState)
        End Sub
        
        Private Sub OnuiUploadCuti_MasterOperationCompleted(ByVal arg As Object)
            If (Not (Me.uiUploadCuti_MasterCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent uiUploadCuti_MasterCompleted(Me, New uiUploadCuti_MasterCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels only the pending call started with this same userState. A cancelled call still
        ''' raises its Completed event, with Cancelled set to True.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' The base CancelAsync is Protected. This shadowing Sub makes it callable from outside
            ' the class.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides only from the host name and the port. The path plays no part.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' With no URL there is nothing to parse, so it is treated as non-local.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' New System.Uri throws UriFormatException for a relative or malformed URL, so a bad
            ' settings URL makes the constructor throw.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Port is the explicit port or the scheme's default, so a URL with no port reads 80
            ' for http and fails here. The host must equal localhost in any letter case. A numeric
            ' loopback address or the machine name gives False.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' sender is the wsSalary instance whose callback raised the event, so a handler shared by
    ''' several clients can tell them apart.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8922")>  _
    Public Delegate Sub HelloWorldCompletedEventHandler(ByVal sender As Object, ByVal e As HelloWorldCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8922"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class HelloWorldCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The reply array from InvokeAsync, with the return string at index 0. It holds nothing
        ''' usable when the call failed or was cancelled, which is why the getter checks first.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly, such as the completion callbacks, can build one.
        ''' The array is kept by reference, not copied.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Throws a TargetInvocationException wrapping Error when the call failed, or an
                ' InvalidOperationException when it was cancelled, before the array is touched.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8922")>  _
    Public Delegate Sub DataFillCompletedEventHandler(ByVal sender As Object, ByVal e As DataFillCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8922"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class DataFillCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The reply array, with the flag at index 0 and the returned DataSet at index 1: the same
        ''' layout the blocking DataFill reads.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only by OnDataFillOperationCompleted, from the fields of InvokeCompletedEventArgs.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                ' Handlers should test e.Error and e.Cancelled before reading Result, because
                ' reading it after a failure throws rather than returning False.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        ''' <summary>
        ''' Named in lower case after the DataFill parameter it mirrors. Each read returns the same
        ''' DataSet object held in the array, so changes made through one read show in the next.
        ''' </summary>
        Public ReadOnly Property dataset() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8922")>  _
    Public Delegate Sub DataFillPageCompletedEventHandler(ByVal sender As Object, ByVal e As DataFillPageCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8922"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class DataFillPageCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same two-slot layout as DataFillCompletedEventArgs: flag at 0, dataset at 1.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        ''' <summary>
        ''' The currpage and page values sent are not in the reply. A handler that needs them must
        ''' carry them in userState.
        ''' </summary>
        Public ReadOnly Property dataset() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8922")>  _
    Public Delegate Sub DataFillLimitCompletedEventHandler(ByVal sender As Object, ByVal e As DataFillLimitCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8922"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class DataFillLimitCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Flag at 0 and dataset at 1. The limit that was sent is not echoed back.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property dataset() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8922")>  _
    Public Delegate Sub DataFillUserParamCompletedEventHandler(ByVal sender As Object, ByVal e As DataFillUserParamCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8922"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class DataFillUserParamCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Three slots: flag at 0, dataset at 1 and slength at 2, matching the reads in the
        ''' blocking DataFillUserParam.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property dataset() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),System.Data.DataSet)
            End Get
        End Property
        
        ''' <summary>
        ''' Example: if the server sends back 25, this returns 25, even though a different value was
        ''' passed to DataFillUserParamAsync. Like the other getters, it throws after a failure
        ''' instead of returning 0.
        ''' </summary>
        Public ReadOnly Property slength() As Double
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),Double)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8922")>  _
    Public Delegate Sub uiMstUpload_SaveSalaryCompletedEventHandler(ByVal sender As Object, ByVal e As uiMstUpload_SaveSalaryCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8922"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class uiMstUpload_SaveSalaryCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Only index 0 is used. It holds the flag for the save.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                ' After a fault this throws instead of returning False. A failed save and a
                ' rejected save are told apart by whether e.Error is set.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8922")>  _
    Public Delegate Sub uiUploadsalary_MasterCompletedEventHandler(ByVal sender As Object, ByVal e As uiUploadsalary_MasterCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8922"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class uiUploadsalary_MasterCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Three slots: flag at 0, objdst at 1, Message at 2.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        ''' <summary>
        ''' Returns the DataSet the server sent back, a different object from the one passed to
        ''' uiUploadsalary_MasterAsync.
        ''' </summary>
        Public ReadOnly Property objdst() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),System.Data.DataSet)
            End Get
        End Property
        
        ''' <summary>
        ''' The server's text, read from index 2. It may be Nothing when the server sent none.
        ''' </summary>
        Public ReadOnly Property Message() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8922")>  _
    Public Delegate Sub uiUploadbpjs_MasterCompletedEventHandler(ByVal sender As Object, ByVal e As uiUploadbpjs_MasterCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8922"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class uiUploadbpjs_MasterCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same three-slot layout as uiUploadsalary_MasterCompletedEventArgs.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property objdst() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),System.Data.DataSet)
            End Get
        End Property
        
        Public ReadOnly Property Message() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8922")>  _
    Public Delegate Sub GetpayrollCompletedEventHandler(ByVal sender As Object, ByVal e As GetpayrollCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8922"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetpayrollCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Only index 0 is used. tahun and bulan are not echoed back, so a handler that needs them
        ''' can pass them in userState.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8922")>  _
    Public Delegate Sub GetcutiCompletedEventHandler(ByVal sender As Object, ByVal e As GetcutiCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8922"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetcutiCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Only index 0 is used. The tahun that was sent is not echoed back.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8922")>  _
    Public Delegate Sub uiUploadCuti_MasterCompletedEventHandler(ByVal sender As Object, ByVal e As uiUploadCuti_MasterCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8922"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class uiUploadCuti_MasterCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Flag at 0, objdst at 1 and Message at 2, as for the other upload events.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property objdst() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),System.Data.DataSet)
            End Get
        End Property
        
        ''' <summary>
        ''' Like the other getters, this throws after a failure or cancellation rather than
        ''' returning Nothing, so a handler never reads a Message from a failed call.
        ''' </summary>
        Public ReadOnly Property Message() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
End Namespace
