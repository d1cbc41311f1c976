' Calls a SOAP web service over HTTP and exposes ten of its operations as methods, each taking
' either nothing or one value and returning a String. Every operation has a blocking form that
' calls Invoke and casts the first result, and an Async pair that calls InvokeAsync with a
' per-operation callback which re-raises the outcome as a typed Completed event. The constructor
' takes the endpoint from application settings. The shadowed Url and UseDefaultCredentials
' properties share one flag that decides whether a change of URL may switch default credentials
' off. A handler must be attached to an operation's Completed event before that asynchronous call
' finishes, or its result is dropped.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SysaLio.evvavo
    
    ''' <summary>
    ''' The binding name here is the one the SoapDocumentMethod attributes below belong to.
    ''' DebuggerStepThrough makes step-into skip every member of this class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServerIFSoap", [Namespace]:="http://tempuri.org/")>  _
    Public Class ServerIF
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Callback for ConnectionChkAsync. It is created on the first asynchronous call and reused
        ''' afterwards, so each instance builds this delegate at most once.
        ''' </summary>
        Private ConnectionChkOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for HelloWorldAsync, created lazily in the same create-once way.
        ''' </summary>
        Private HelloWorldOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for ADLoginAsync, created on its first use and kept for later calls.
        ''' </summary>
        Private ADLoginOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for ADLicenseRequestAsync, following the same lazy pattern.
        ''' </summary>
        Private ADLicenseRequestOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for ADLicenseRegetAsync, following the same lazy pattern.
        ''' </summary>
        Private ADLicenseRegetOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for ADLicenseReturnAsync, following the same lazy pattern.
        ''' </summary>
        Private ADLicenseReturnOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for BDLoginAsync, following the same lazy pattern.
        ''' </summary>
        Private BDLoginOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for BDLicenseInfoAsync, following the same lazy pattern.
        ''' </summary>
        Private BDLicenseInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for BDLicenseRequestAsync, following the same lazy pattern.
        ''' </summary>
        Private BDLicenseRequestOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for BDLicenseReturnRequestAsync, following the same lazy pattern.
        ''' </summary>
        Private BDLicenseReturnRequestOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Only the constructor ever sets this to False, and only for a local starting URL. Any
        ''' assignment through the shadowed UseDefaultCredentials sets it to True, and once it is
        ''' True the Url setter never changes credentials again.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' This assignment goes through the shadowed Url setter below, so the local-to-remote
            ' credential check already runs for this first value.
            Me.Url = Global.My.MySettings.Default.EnvironmentTest_evvavo_ServerIF
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This uses the shadowed setter, which also sets the explicit flag to True as a
                ' side effect.
                Me.UseDefaultCredentials = true
                ' This must come after the previous line, because that setter has just set the
                ' flag to True. Resetting it lets the Url setter undo this automatic choice later.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local starting URL the credential setting stays as the base class has
                ' it, and the flag is fixed at True. Later Url changes therefore never touch
                ' credentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows hides the base property, so this logic runs only when the client is used through
        ''' this type. Code holding a base-class reference sets the URL without the credential
        ''' check.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes MyBase directly, not Me, so the explicit flag stays False and
                    ' this stays an automatic change.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new value is stored only after the check, because the check has to read the
                ' previous URL from MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment counts as explicit, even one that writes the value already in place. From
        ''' then on the Url setter leaves credentials alone.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Setting this flag permanently disables the automatic credential switching in the
                ' Url setter.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event ConnectionChkCompleted As ConnectionChkCompletedEventHandler
        
        '''<remarks/>
        Public Event HelloWorldCompleted As HelloWorldCompletedEventHandler
        
        '''<remarks/>
        Public Event ADLoginCompleted As ADLoginCompletedEventHandler
        
        '''<remarks/>
        Public Event ADLicenseRequestCompleted As ADLicenseRequestCompletedEventHandler
        
        '''<remarks/>
        Public Event ADLicenseRegetCompleted As ADLicenseRegetCompletedEventHandler
        
        '''<remarks/>
        Public Event ADLicenseReturnCompleted As ADLicenseReturnCompletedEventHandler
        
        '''<remarks/>
        Public Event BDLoginCompleted As BDLoginCompletedEventHandler
        
        '''<remarks/>
        Public Event BDLicenseInfoCompleted As BDLicenseInfoCompletedEventHandler
        
        '''<remarks/>
        Public Event BDLicenseRequestCompleted As BDLicenseRequestCompletedEventHandler
        
        '''<remarks/>
        Public Event BDLicenseReturnRequestCompleted As BDLicenseReturnRequestCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ConnectionChk", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConnectionChk() As String
            ' Invoke looks up the attributed method by this name string, so the string must match
            ' the method name exactly. The empty array means no parameters are sent. SOAP faults
            ' come back as a SoapException and transport failures as a WebException.
            Dim results() As Object = Me.Invoke("ConnectionChk", New Object(-1) {})
            ' With the wrapped parameter style, the operation's return value is the first element
            ' of results.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConnectionChkAsync()
            ' Passing Nothing as userState leaves no token to tell overlapping calls apart in the
            ' event, or to pass to CancelAsync.
            Me.ConnectionChkAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConnectionChkAsync(ByVal userState As Object)
            ' The delegate is created once and reused for every later ConnectionChkAsync call on
            ' this instance.
            If (Me.ConnectionChkOperationCompleted Is Nothing) Then
                Me.ConnectionChkOperationCompleted = AddressOf Me.OnConnectionChkOperationCompleted
            End If
            ' This returns at once. The outcome, including any error or cancellation, arrives
            ' later through the callback.
            Me.InvokeAsync("ConnectionChk", New Object(-1) {}, Me.ConnectionChkOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The base class passes an InvokeCompletedEventArgs here, boxed as Object to fit
        ''' SendOrPostCallback.
        ''' </summary>
        Private Sub OnConnectionChkOperationCompleted(ByVal arg As Object)
            ' ConnectionChkCompletedEvent is the backing field Visual Basic creates for the event.
            ' When it is Nothing, no handler is attached and the result, including any error, is
            ' discarded.
            If (Not (Me.ConnectionChkCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The results, error, cancelled flag and the caller's userState are copied as they
                ' are into the operation-specific event arguments.
                RaiseEvent ConnectionChkCompleted(Me, New ConnectionChkCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/HelloWorld", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HelloWorld() As String
            ' The name string must equal the method name for Invoke to find its SOAP attribute.
            Dim results() As Object = Me.Invoke("HelloWorld", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub HelloWorldAsync()
            ' This forwards with a Nothing userState.
            Me.HelloWorldAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub HelloWorldAsync(ByVal userState As Object)
            If (Me.HelloWorldOperationCompleted Is Nothing) Then
                Me.HelloWorldOperationCompleted = AddressOf Me.OnHelloWorldOperationCompleted
            End If
            ' The callback field was ensured just above, so InvokeAsync always gets a non-null
            ' delegate.
            Me.InvokeAsync("HelloWorld", New Object(-1) {}, Me.HelloWorldOperationCompleted, userState)
        End Sub
        
        Private Sub OnHelloWorldOperationCompleted(ByVal arg As Object)
            ' If no handler is attached, the HelloWorld result is dropped.
            If (Not (Me.HelloWorldCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent HelloWorldCompleted(Me, New HelloWorldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ADLogin", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ADLogin(ByVal pXmlString As Object) As String
            ' pXmlString is the only element of the array, in parameter order. Because it is typed
            ' Object, its runtime type decides how the XML serializer writes it.
            Dim results() As Object = Me.Invoke("ADLogin", New Object() {pXmlString})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ADLoginAsync(ByVal pXmlString As Object)
            ' This forwards to the two-argument overload with a Nothing userState.
            Me.ADLoginAsync(pXmlString, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ADLoginAsync(ByVal pXmlString As Object, ByVal userState As Object)
            If (Me.ADLoginOperationCompleted Is Nothing) Then
                Me.ADLoginOperationCompleted = AddressOf Me.OnADLoginOperationCompleted
            End If
            ' The same single-element array shape as the blocking ADLogin call is used, so both
            ' forms send identical requests.
            Me.InvokeAsync("ADLogin", New Object() {pXmlString}, Me.ADLoginOperationCompleted, userState)
        End Sub
        
        Private Sub OnADLoginOperationCompleted(ByVal arg As Object)
            ' The result reaches callers only if an ADLoginCompleted handler exists when the call
            ' finishes.
            If (Not (Me.ADLoginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ADLoginCompleted(Me, New ADLoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ADLicenseRequest", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ADLicenseRequest(ByVal pXmlString As Object) As String
            ' The request carries one value, and the reply is read back as a String.
            Dim results() As Object = Me.Invoke("ADLicenseRequest", New Object() {pXmlString})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ADLicenseRequestAsync(ByVal pXmlString As Object)
            Me.ADLicenseRequestAsync(pXmlString, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ADLicenseRequestAsync(ByVal pXmlString As Object, ByVal userState As Object)
            If (Me.ADLicenseRequestOperationCompleted Is Nothing) Then
                Me.ADLicenseRequestOperationCompleted = AddressOf Me.OnADLicenseRequestOperationCompleted
            End If
            ' The userState given here is handed back unchanged in ADLicenseRequestCompleted.
            Me.InvokeAsync("ADLicenseRequest", New Object() {pXmlString}, Me.ADLicenseRequestOperationCompleted, userState)
        End Sub
        
        Private Sub OnADLicenseRequestOperationCompleted(ByVal arg As Object)
            ' Results are discarded when no handler is attached.
            If (Not (Me.ADLicenseRequestCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ADLicenseRequestCompleted(Me, New ADLicenseRequestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ADLicenseReget", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ADLicenseReget(ByVal pXmlString As Object) As String
            ' As with the other operations, a SOAP fault surfaces here as an exception, not as a
            ' return value.
            Dim results() As Object = Me.Invoke("ADLicenseReget", New Object() {pXmlString})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ADLicenseRegetAsync(ByVal pXmlString As Object)
            Me.ADLicenseRegetAsync(pXmlString, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ADLicenseRegetAsync(ByVal pXmlString As Object, ByVal userState As Object)
            If (Me.ADLicenseRegetOperationCompleted Is Nothing) Then
                Me.ADLicenseRegetOperationCompleted = AddressOf Me.OnADLicenseRegetOperationCompleted
            End If
            ' This starts the request and returns, with completion routed to
            ' OnADLicenseRegetOperationCompleted.
            Me.InvokeAsync("ADLicenseReget", New Object() {pXmlString}, Me.ADLicenseRegetOperationCompleted, userState)
        End Sub
        
        Private Sub OnADLicenseRegetOperationCompleted(ByVal arg As Object)
            ' This guard skips the cast and the event when nobody listens.
            If (Not (Me.ADLicenseRegetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ADLicenseRegetCompleted(Me, New ADLicenseRegetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ADLicenseReturn", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ADLicenseReturn(ByVal pXmlString As Object) As String
            ' The operation name string and the method name must stay in step.
            Dim results() As Object = Me.Invoke("ADLicenseReturn", New Object() {pXmlString})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ADLicenseReturnAsync(ByVal pXmlString As Object)
            Me.ADLicenseReturnAsync(pXmlString, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ADLicenseReturnAsync(ByVal pXmlString As Object, ByVal userState As Object)
            If (Me.ADLicenseReturnOperationCompleted Is Nothing) Then
                Me.ADLicenseReturnOperationCompleted = AddressOf Me.OnADLicenseReturnOperationCompleted
            End If
            ' The caller's userState travels with the call and comes back in the event arguments.
            Me.InvokeAsync("ADLicenseReturn", New Object() {pXmlString}, Me.ADLicenseReturnOperationCompleted, userState)
        End Sub
        
        Private Sub OnADLicenseReturnOperationCompleted(ByVal arg As Object)
            ' The result is dropped without a handler.
            If (Not (Me.ADLicenseReturnCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ADLicenseReturnCompleted(Me, New ADLicenseReturnCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/BDLogin", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BDLogin(ByVal pXmlString As Object) As String
            ' One argument is sent, and the first result is cast to String.
            Dim results() As Object = Me.Invoke("BDLogin", New Object() {pXmlString})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub BDLoginAsync(ByVal pXmlString As Object)
            Me.BDLoginAsync(pXmlString, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub BDLoginAsync(ByVal pXmlString As Object, ByVal userState As Object)
            If (Me.BDLoginOperationCompleted Is Nothing) Then
                Me.BDLoginOperationCompleted = AddressOf Me.OnBDLoginOperationCompleted
            End If
            ' This is the asynchronous counterpart of BDLogin with the same request shape.
            Me.InvokeAsync("BDLogin", New Object() {pXmlString}, Me.BDLoginOperationCompleted, userState)
        End Sub
        
        Private Sub OnBDLoginOperationCompleted(ByVal arg As Object)
            ' The event is raised only when a handler is attached.
            If (Not (Me.BDLoginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent BDLoginCompleted(Me, New BDLoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/BDLicenseInfo", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BDLicenseInfo(ByVal pXmlString As Object) As String
            ' This is the blocking call, and it waits for the reply on the calling thread.
            Dim results() As Object = Me.Invoke("BDLicenseInfo", New Object() {pXmlString})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub BDLicenseInfoAsync(ByVal pXmlString As Object)
            Me.BDLicenseInfoAsync(pXmlString, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub BDLicenseInfoAsync(ByVal pXmlString As Object, ByVal userState As Object)
            If (Me.BDLicenseInfoOperationCompleted Is Nothing) Then
                Me.BDLicenseInfoOperationCompleted = AddressOf Me.OnBDLicenseInfoOperationCompleted
            End If
            ' This starts the request and returns immediately.
            Me.InvokeAsync("BDLicenseInfo", New Object() {pXmlString}, Me.BDLicenseInfoOperationCompleted, userState)
        End Sub
        
        Private Sub OnBDLicenseInfoOperationCompleted(ByVal arg As Object)
            ' Without a handler the BDLicenseInfo outcome is discarded.
            If (Not (Me.BDLicenseInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent BDLicenseInfoCompleted(Me, New BDLicenseInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/BDLicenseRequest", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BDLicenseRequest(ByVal pXmlString As Object) As String
            ' One value is sent, and the String reply is read from results(0).
            Dim results() As Object = Me.Invoke("BDLicenseRequest", New Object() {pXmlString})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub BDLicenseRequestAsync(ByVal pXmlString As Object)
            Me.BDLicenseRequestAsync(pXmlString, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub BDLicenseRequestAsync(ByVal pXmlString As Object, ByVal userState As Object)
            If (Me.BDLicenseRequestOperationCompleted Is Nothing) Then
                Me.BDLicenseRequestOperationCompleted = AddressOf Me.OnBDLicenseRequestOperationCompleted
            End If
            ' The completion is routed to OnBDLicenseRequestOperationCompleted.
            Me.InvokeAsync("BDLicenseRequest", New Object() {pXmlString}, Me.BDLicenseRequestOperationCompleted, userState)
        End Sub
        
        Private Sub OnBDLicenseRequestOperationCompleted(ByVal arg As Object)
            ' The guard skips work when no BDLicenseRequestCompleted handler exists.
            If (Not (Me.BDLicenseRequestCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent BDLicenseRequestCompleted(Me, New BDLicenseRequestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/BDLicenseReturnRequest", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BDLicenseReturnRequest(ByVal pXmlString As Object) As String
            ' The last operation follows the same single-argument, String-result shape as the
            ' others.
            Dim results() As Object = Me.Invoke("BDLicenseReturnRequest", New Object() {pXmlString})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub BDLicenseReturnRequestAsync(ByVal pXmlString As Object)
            Me.BDLicenseReturnRequestAsync(pXmlString, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub BDLicenseReturnRequestAsync(ByVal pXmlString As Object, ByVal userState As Object)
            If (Me.BDLicenseReturnRequestOperationCompleted Is Nothing) Then
                Me.BDLicenseReturnRequestOperationCompleted = AddressOf Me.OnBDLicenseReturnRequestOperationCompleted
            End If
            ' This starts the request, and the result comes back through the cached callback.
            Me.InvokeAsync("BDLicenseReturnRequest", New Object() {pXmlString}, Me.BDLicenseReturnRequestOperationCompleted, userState)
        End Sub
        
        Private Sub OnBDLicenseReturnRequestOperationCompleted(ByVal arg As Object)
            ' The event is raised only if a handler is attached.
            If (Not (Me.BDLicenseReturnRequestCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent BDLicenseReturnRequestCompleted(Me, New BDLicenseReturnRequestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' This forwards to the base implementation. A pending call started with the same
            ' userState ends with its Completed event reporting Cancelled, provided a handler is
            ' attached.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' This decides whether a URL counts as local. Both the constructor and the Url setter use
        ''' it.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A Nothing URL is treated as not local and is never parsed.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A string that System.Uri cannot parse as an absolute URI throws here, which makes
            ' the Url setter or the constructor throw as well.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            ' Every other URL counts as non-local.
            Return false
        End Function
    End Class
End Namespace
