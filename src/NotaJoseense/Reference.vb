' Wraps a SOAP web service with eighteen remote operations, each exposed as a blocking call and as
' an event-based asynchronous call. Six operations take one typed request object and return a
' typed reply; the other twelve take two strings, arg0 and arg1, and return one string. A blocking
' call hands its operation name and arguments to the base Invoke and casts the first result back.
' An asynchronous call caches one completion delegate per operation, starts InvokeAsync, and later
' turns the base completion data into a typed event that is raised only if a handler is attached.
' The constructor takes the endpoint from application settings and switches on default credentials
' for a localhost URL, and a flag records whether a caller has chosen credentials explicitly.
Option Strict On
Option Explicit On


Namespace NotaJoseense
    
    ''' <summary>
    ''' The binding name and namespace set the XML namespace used for the operations' wrapper
    ''' elements. DebuggerStepThrough makes the debugger step over these members, so breakpoints
    ''' belong in the calling code.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="NotaFiscalSoapSoapBinding", [Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Public Class NotaFiscalSoap
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each field like this one caches the completion delegate for one operation. The long
        ''' async overload creates it on first use and reuses it afterwards, so all async calls of
        ''' that operation share one delegate. The base class calls it when an exchange ends, and
        ''' the method it points to raises the public event.
        ''' </summary>
        Private ConsultarNfsePorRpsV3OperationCompleted As System.Threading.SendOrPostCallback
        
        Private RecepcionarLoteRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarNfsePorRpsV4OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarNfsePorRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarNfseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarNfseV3OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarNfseV4OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarSituacaoLoteRpsV3OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarSituacaoLoteRpsV4OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarLoteRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RecepcionarLoteRpsV4OperationCompleted As System.Threading.SendOrPostCallback
        
        Private RecepcionarLoteRpsV3OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarLoteRpsV3OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarLoteRpsV4OperationCompleted As System.Threading.SendOrPostCallback
        
        Private CancelarNfseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CancelarNfseV4OperationCompleted As System.Threading.SendOrPostCallback
        
        Private CancelarNfseV3OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarSituacaoLoteRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This flag is True once credentials count as chosen on purpose. The constructor sets it
        ''' for a non-local URL, and the UseDefaultCredentials setter sets it on every assignment.
        ''' While it is False, the Url setter may undo the default credentials that the constructor
        ''' switched on for a local endpoint.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            ' The base constructor runs first so the protocol's own defaults exist before the URL
            ' and credential choices below overwrite them.
            MyBase.New
            ' The endpoint comes from application settings, not from code. Assigning through
            ' Me.Url sends the value through the shadowing setter below rather than straight into
            ' the base property.
            Me.Url = Global.PelsaRa.My.MySettings.Default.PelsaRa_NotaJoseense_NotaFiscalSoap
            ' A URL whose host is localhost and whose port is 1024 or higher, such as localhost on
            ' port 8080, gets the process's default credentials without the caller asking for
            ' them.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' This line must come after the one above. Assigning Me.UseDefaultCredentials goes
                ' through the shadowing setter, which sets the flag to True, so the flag is reset
                ' here to mark the credentials as automatic. If the two lines were swapped, the
                ' flag would stay True and the Url setter could never clear these credentials.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' Any other URL counts as an explicit choice, and nothing in this class sets the
                ' flag back to False. So for such an instance the Url setter never touches
                ' UseDefaultCredentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' This property shadows the base Url instead of overriding it. The credential rule below
        ''' therefore runs only when Url is set through a reference typed as this class; code
        ''' holding the object as SoapHttpClientProtocol writes the base property directly.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Automatic credentials are cleared only when all three conditions hold: the
                ' current URL is local, the flag shows the constructor set them, and the new URL
                ' is not local. Example: built with localhost on port 8080 (credentials on, flag
                ' False), then Url set to a remote host; all three are true, so credentials go off
                ' before the new URL is stored. Setting localhost on port 9000 instead keeps them
                ' on. AndAlso stops early, so the new value is parsed only when the first two
                ' conditions pass; an unparsable value throws there, before anything is stored.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes MyBase directly so the flag stays False. Going through
                    ' Me.UseDefaultCredentials would mark the credentials as explicit, and later
                    ' URL changes could then no longer clear them.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The check above must read the old URL, so this assignment has to come after it.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' This property also shadows its base, so only assignments made through this type mark the
        ''' credential choice as explicit.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' The value is stored on the base first; the flag update that follows is what
                ' protects it from the Url setter.
                MyBase.UseDefaultCredentials = value
                ' The flag is set on every assignment, even when the value is False or unchanged.
                ' Once a caller has touched this property, the Url setter leaves credentials alone
                ' for the life of the instance.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event ConsultarNfsePorRpsV3Completed As ConsultarNfsePorRpsV3CompletedEventHandler
        
        '''<remarks/>
        Public Event RecepcionarLoteRpsCompleted As RecepcionarLoteRpsCompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultarNfsePorRpsV4Completed As ConsultarNfsePorRpsV4CompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultarNfsePorRpsCompleted As ConsultarNfsePorRpsCompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultarNfseCompleted As ConsultarNfseCompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultarNfseV3Completed As ConsultarNfseV3CompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultarNfseV4Completed As ConsultarNfseV4CompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultarSituacaoLoteRpsV3Completed As ConsultarSituacaoLoteRpsV3CompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultarSituacaoLoteRpsV4Completed As ConsultarSituacaoLoteRpsV4CompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultarLoteRpsCompleted As ConsultarLoteRpsCompletedEventHandler
        
        '''<remarks/>
        Public Event RecepcionarLoteRpsV4Completed As RecepcionarLoteRpsV4CompletedEventHandler
        
        '''<remarks/>
        Public Event RecepcionarLoteRpsV3Completed As RecepcionarLoteRpsV3CompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultarLoteRpsV3Completed As ConsultarLoteRpsV3CompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultarLoteRpsV4Completed As ConsultarLoteRpsV4CompletedEventHandler
        
        '''<remarks/>
        Public Event CancelarNfseCompleted As CancelarNfseCompletedEventHandler
        
        '''<remarks/>
        Public Event CancelarNfseV4Completed As CancelarNfseV4CompletedEventHandler
        
        '''<remarks/>
        Public Event CancelarNfseV3Completed As CancelarNfseV3CompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultarSituacaoLoteRpsCompleted As ConsultarSituacaoLoteRpsCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://www.abrasf.org.br/nfse.xsd", ResponseNamespace:="http://www.abrasf.org.br/nfse.xsd", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarNfsePorRpsV3(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal arg0 As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal arg1 As String) As <System.Xml.Serialization.XmlElementAttribute(ElementName:="return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String
            ' The operation name string must match this method's own name, because the protocol
            ' finds the SOAP attributes by that name. Renaming one without the other breaks the
            ' call at run time. Invoke wraps arg0 and arg1 as unqualified child elements of a
            ' wrapper element in the service namespace, sends them, and blocks until the reply is
            ' parsed. SOAP faults and transport failures come out of Invoke as exceptions.
            Dim results() As Object = Me.Invoke("ConsultarNfsePorRpsV3", New Object() {arg0, arg1})
            ' results(0) is the unqualified return element. The cast satisfies Option Strict and
            ' passes Nothing through if the reply had no such element.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultarNfsePorRpsV3Async(ByVal arg0 As String, ByVal arg1 As String)
            ' This overload passes Nothing as the state object, so the completed event reports
            ' UserState as Nothing. Handlers then cannot tell overlapping calls of this operation
            ' apart by their state.
            Me.ConsultarNfsePorRpsV3Async(arg0, arg1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultarNfsePorRpsV3Async(ByVal arg0 As String, ByVal arg1 As String, ByVal userState As Object)
            ' The completion delegate is created only on the first async call of this operation;
            ' later calls reuse the cached instance.
            If (Me.ConsultarNfsePorRpsV3OperationCompleted Is Nothing) Then
                Me.ConsultarNfsePorRpsV3OperationCompleted = AddressOf Me.OnConsultarNfsePorRpsV3OperationCompleted
            End If
            ' InvokeAsync returns at once. When the exchange ends, the base class calls the cached
            ' delegate with its completion data, through the synchronization context captured at
            ' this call, so handlers of a call started on a UI thread run on that thread.
            ' userState comes back unchanged in the event and is also the key CancelAsync uses to
            ' find this call.
            Me.InvokeAsync("ConsultarNfsePorRpsV3", New Object() {arg0, arg1}, Me.ConsultarNfsePorRpsV3OperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarNfsePorRpsV3OperationCompleted(ByVal arg As Object)
            ' The condition reads the event's implicit backing field. With no handler attached,
            ' the result is dropped and no event-args object is built.
            If (Not (Me.ConsultarNfsePorRpsV3CompletedEvent) Is Nothing) Then
                ' The callback receives the base class's completion data typed as Object, so it is
                ' cast back before its parts are copied.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState pass through unchanged. When Error is
                ' set or Cancelled is True, Results may hold nothing usable, so handlers need to
                ' check those two first.
                RaiseEvent ConsultarNfsePorRpsV3Completed(Me, New ConsultarNfsePorRpsV3CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://www.abrasf.org.br/nfse.xsd", ResponseNamespace:="http://www.abrasf.org.br/nfse.xsd", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RecepcionarLoteRps(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal EnviarLoteRpsEnvio As RecepcionarLoteRpsEnviarLoteRpsEnvio) As <System.Xml.Serialization.XmlElementAttribute(ElementName:="EnviarLoteRpsResposta", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> RecepcionarLoteRpsResponseEnviarLoteRpsResposta
            ' The request object travels as a single unqualified element named after the
            ' parameter, EnviarLoteRpsEnvio, and XmlSerializer builds its contents from the
            ' object's serializable members. The wrapper element takes the operation name given
            ' here, so the string and the method name must stay equal.
            Dim results() As Object = Me.Invoke("RecepcionarLoteRps", New Object() {EnviarLoteRpsEnvio})
            ' The reply is matched by its element name, EnviarLoteRpsResposta. XmlSerializer skips
            ' elements it does not recognise, so a reply with a different name yields Nothing here
            ' rather than an error.
            Return CType(results(0),RecepcionarLoteRpsResponseEnviarLoteRpsResposta)
        End Function
        
        '''<remarks/>
        Public Overloads Sub RecepcionarLoteRpsAsync(ByVal EnviarLoteRpsEnvio As RecepcionarLoteRpsEnviarLoteRpsEnvio)
            ' This is the same as the two-argument overload, but with no state object to identify
            ' the call in the completed event.
            Me.RecepcionarLoteRpsAsync(EnviarLoteRpsEnvio, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RecepcionarLoteRpsAsync(ByVal EnviarLoteRpsEnvio As RecepcionarLoteRpsEnviarLoteRpsEnvio, ByVal userState As Object)
            ' The delegate is cached the same way as for every other operation: built once, then
            ' shared by every async RecepcionarLoteRps call on this instance.
            If (Me.RecepcionarLoteRpsOperationCompleted Is Nothing) Then
                Me.RecepcionarLoteRpsOperationCompleted = AddressOf Me.OnRecepcionarLoteRpsOperationCompleted
            End If
            ' The request object is placed in the argument array by reference. Changing it before
            ' the exchange finishes may therefore change what is serialized.
            Me.InvokeAsync("RecepcionarLoteRps", New Object() {EnviarLoteRpsEnvio}, Me.RecepcionarLoteRpsOperationCompleted, userState)
        End Sub
        
        Private Sub OnRecepcionarLoteRpsOperationCompleted(ByVal arg As Object)
            ' Without a subscriber the reply is still received and parsed by the base class, but
            ' it is never passed on.
            If (Not (Me.RecepcionarLoteRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed event args take the raw Results array, and that class decides how the
                ' reply object is read out of it.
                RaiseEvent RecepcionarLoteRpsCompleted(Me, New RecepcionarLoteRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://www.abrasf.org.br/nfse.xsd", ResponseNamespace:="http://www.abrasf.org.br/nfse.xsd", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarNfsePorRpsV4(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal arg0 As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal arg1 As String) As <System.Xml.Serialization.XmlElementAttribute(ElementName:="return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String
            ' This is the same two-string exchange as the V3 query, under its own operation name.
            ' Neither arg0 nor arg1 is inspected here, so empty or Nothing values go to the server
            ' as they are.
            Dim results() As Object = Me.Invoke("ConsultarNfsePorRpsV4", New Object() {arg0, arg1})
            ' The reply string is returned without parsing; any structure inside it is for the
            ' caller to read.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultarNfsePorRpsV4Async(ByVal arg0 As String, ByVal arg1 As String)
            ' The state is Nothing, so a caller running several of these at once has to match
            ' results some other way.
            Me.ConsultarNfsePorRpsV4Async(arg0, arg1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultarNfsePorRpsV4Async(ByVal arg0 As String, ByVal arg1 As String, ByVal userState As Object)
            ' The delegate is created lazily on first use and then reused for all later calls of
            ' this operation.
            If (Me.ConsultarNfsePorRpsV4OperationCompleted Is Nothing) Then
                Me.ConsultarNfsePorRpsV4OperationCompleted = AddressOf Me.OnConsultarNfsePorRpsV4OperationCompleted
            End If
            ' The call starts and this method returns. Results arrive only through
            ' ConsultarNfsePorRpsV4Completed, never as a return value.
            Me.InvokeAsync("ConsultarNfsePorRpsV4", New Object() {arg0, arg1}, Me.ConsultarNfsePorRpsV4OperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarNfsePorRpsV4OperationCompleted(ByVal arg As Object)
            ' The event fires only when at least one handler is attached at the moment of
            ' completion; a handler added later misses this result.
            If (Not (Me.ConsultarNfsePorRpsV4CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The base class's completion data is turned into the typed args for this
                ' operation, keeping error, cancel flag and state.
                RaiseEvent ConsultarNfsePorRpsV4Completed(Me, New ConsultarNfsePorRpsV4CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://www.abrasf.org.br/nfse.xsd", ResponseNamespace:="http://www.abrasf.org.br/nfse.xsd", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarNfsePorRps(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal ConsultarNfseRpsEnvio As ConsultarNfsePorRpsConsultarNfseRpsEnvio) As <System.Xml.Serialization.XmlElementAttribute(ElementName:="ConsultarNfseRpsResposta", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ConsultarNfsePorRpsResponseConsultarNfseRpsResposta
            ' The typed query object becomes an unqualified ConsultarNfseRpsEnvio element inside
            ' the operation wrapper. The reply element ConsultarNfseRpsResposta is parsed back
            ' into the matching response type.
            Dim results() As Object = Me.Invoke("ConsultarNfsePorRps", New Object() {ConsultarNfseRpsEnvio})
            ' The cast succeeds because the response element is declared with this type. A missing
            ' element gives Nothing, which callers must expect.
            Return CType(results(0),ConsultarNfsePorRpsResponseConsultarNfseRpsResposta)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultarNfsePorRpsAsync(ByVal ConsultarNfseRpsEnvio As ConsultarNfsePorRpsConsultarNfseRpsEnvio)
            ' This overload forwards with no state object.
            Me.ConsultarNfsePorRpsAsync(ConsultarNfseRpsEnvio, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultarNfsePorRpsAsync(ByVal ConsultarNfseRpsEnvio As ConsultarNfsePorRpsConsultarNfseRpsEnvio, ByVal userState As Object)
            ' The first async call of this operation creates the callback field; it stays set for
            ' the life of the object.
            If (Me.ConsultarNfsePorRpsOperationCompleted Is Nothing) Then
                Me.ConsultarNfsePorRpsOperationCompleted = AddressOf Me.OnConsultarNfsePorRpsOperationCompleted
            End If
            ' The state object given here is returned in the event and identifies this call to
            ' CancelAsync.
            Me.InvokeAsync("ConsultarNfsePorRps", New Object() {ConsultarNfseRpsEnvio}, Me.ConsultarNfsePorRpsOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarNfsePorRpsOperationCompleted(ByVal arg As Object)
            ' Checking the backing field first avoids building event args when nobody listens.
            If (Not (Me.ConsultarNfsePorRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args for this operation are built from the four parts of the base
                ' completion data.
                RaiseEvent ConsultarNfsePorRpsCompleted(Me, New ConsultarNfsePorRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://www.abrasf.org.br/nfse.xsd", ResponseNamespace:="http://www.abrasf.org.br/nfse.xsd", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarNfse(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal ConsultarNfseEnvio As ConsultarNfseConsultarNfseEnvio) As <System.Xml.Serialization.XmlElementAttribute(ElementName:="ConsultarNfseResposta", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ConsultarNfseResponseConsultarNfseResposta
            ' ConsultarNfseEnvio is the element name used for the request object, and
            ' ConsultarNfseResposta is the name the reply must carry. A server fault raises an
            ' exception here instead of returning a value.
            Dim results() As Object = Me.Invoke("ConsultarNfse", New Object() {ConsultarNfseEnvio})
            ' The first element of the result array is the parsed reply object, cast to its
            ' declared type.
            Return CType(results(0),ConsultarNfseResponseConsultarNfseResposta)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultarNfseAsync(ByVal ConsultarNfseEnvio As ConsultarNfseConsultarNfseEnvio)
            ' This forwards to the three-argument overload with a Nothing state.
            Me.ConsultarNfseAsync(ConsultarNfseEnvio, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultarNfseAsync(ByVal ConsultarNfseEnvio As ConsultarNfseConsultarNfseEnvio, ByVal userState As Object)
            ' The callback is built lazily, as for the other operations, so the field is Nothing
            ' until the first async query.
            If (Me.ConsultarNfseOperationCompleted Is Nothing) Then
                Me.ConsultarNfseOperationCompleted = AddressOf Me.OnConsultarNfseOperationCompleted
            End If
            ' The request object and the cached delegate go to the base class, which runs the
            ' exchange and reports back through the delegate.
            Me.InvokeAsync("ConsultarNfse", New Object() {ConsultarNfseEnvio}, Me.ConsultarNfseOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarNfseOperationCompleted(ByVal arg As Object)
            ' The result is dropped unless a ConsultarNfseCompleted handler exists.
            If (Not (Me.ConsultarNfseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are forwarded so handlers can tell a failed or cancelled
                ' query from a successful one.
                RaiseEvent ConsultarNfseCompleted(Me, New ConsultarNfseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://www.abrasf.org.br/nfse.xsd", ResponseNamespace:="http://www.abrasf.org.br/nfse.xsd", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarNfseV3(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal arg0 As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal arg1 As String) As <System.Xml.Serialization.XmlElementAttribute(ElementName:="return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String
            ' This two-string version of the query sends arg0 and arg1 in that order as
            ' unqualified elements. The server tells them apart only by their element names, so
            ' swapping the arguments changes the request.
            Dim results() As Object = Me.Invoke("ConsultarNfseV3", New Object() {arg0, arg1})
            ' The unqualified return element comes back as a plain string, or as Nothing when it
            ' is absent.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultarNfseV3Async(ByVal arg0 As String, ByVal arg1 As String)
            ' This is the stateless shortcut for the asynchronous V3 query.
            Me.ConsultarNfseV3Async(arg0, arg1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultarNfseV3Async(ByVal arg0 As String, ByVal arg1 As String, ByVal userState As Object)
            ' The delegate is built on the first async V3 query and reused for every later one.
            If (Me.ConsultarNfseV3OperationCompleted Is Nothing) Then
                Me.ConsultarNfseV3OperationCompleted = AddressOf Me.OnConsultarNfseV3OperationCompleted
            End If
            ' The operation name passed here must match the method that carries the SOAP
            ' attributes, just as in the blocking call.
            Me.InvokeAsync("ConsultarNfseV3", New Object() {arg0, arg1}, Me.ConsultarNfseV3OperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarNfseV3OperationCompleted(ByVal arg As Object)
            ' With no handler attached, the completed query's result is discarded.
            If (Not (Me.ConsultarNfseV3CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed V3 args receive the unchanged results array, error, cancel flag and
                ' state.
                RaiseEvent ConsultarNfseV3Completed(Me, New ConsultarNfseV3CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://www.abrasf.org.br/nfse.xsd", ResponseNamespace:="http://www.abrasf.org.br/nfse.xsd", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarNfseV4(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal arg0 As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal arg1 As String) As <System.Xml.Serialization.XmlElementAttribute(ElementName:="return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String
            ' The V4 query sends the same arg0 and arg1 element pair as V3; the two differ here
            ' only in the operation name and the wrapper element built from it.
            Dim results() As Object = Me.Invoke("ConsultarNfseV4", New Object() {arg0, arg1})
            ' The reply string is returned as received.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultarNfseV4Async(ByVal arg0 As String, ByVal arg1 As String)
            ' This forwards with Nothing as the state.
            Me.ConsultarNfseV4Async(arg0, arg1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultarNfseV4Async(ByVal arg0 As String, ByVal arg1 As String, ByVal userState As Object)
            ' The completion delegate is created once per instance for the V4 query.
            If (Me.ConsultarNfseV4OperationCompleted Is Nothing) Then
                Me.ConsultarNfseV4OperationCompleted = AddressOf Me.OnConsultarNfseV4OperationCompleted
            End If
            ' This starts the V4 exchange and returns at once; the result is reported through
            ' ConsultarNfseV4Completed.
            Me.InvokeAsync("ConsultarNfseV4", New Object() {arg0, arg1}, Me.ConsultarNfseV4OperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarNfseV4OperationCompleted(ByVal arg As Object)
            ' Skipping work when no handler is attached keeps an unobserved query from allocating
            ' event args.
            If (Not (Me.ConsultarNfseV4CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The completion data is passed on in the typed V4 args.
                RaiseEvent ConsultarNfseV4Completed(Me, New ConsultarNfseV4CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://www.abrasf.org.br/nfse.xsd", ResponseNamespace:="http://www.abrasf.org.br/nfse.xsd", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarSituacaoLoteRpsV3(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal arg0 As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal arg1 As String) As <System.Xml.Serialization.XmlElementAttribute(ElementName:="return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String
            ' The status query for a batch uses the two-string form. Invoke blocks the calling
            ' thread until the reply or an exception arrives, so on a UI thread the async form
            ' keeps the interface responsive.
            Dim results() As Object = Me.Invoke("ConsultarSituacaoLoteRpsV3", New Object() {arg0, arg1})
            ' The status text comes back unparsed.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultarSituacaoLoteRpsV3Async(ByVal arg0 As String, ByVal arg1 As String)
            ' This overload forwards with no state object.
            Me.ConsultarSituacaoLoteRpsV3Async(arg0, arg1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultarSituacaoLoteRpsV3Async(ByVal arg0 As String, ByVal arg1 As String, ByVal userState As Object)
            ' The delegate is created on first use and cached in its own field, separate from
            ' every other operation's field.
            If (Me.ConsultarSituacaoLoteRpsV3OperationCompleted Is Nothing) Then
                Me.ConsultarSituacaoLoteRpsV3OperationCompleted = AddressOf Me.OnConsultarSituacaoLoteRpsV3OperationCompleted
            End If
            ' The state object is returned in the completed event and is the handle that
            ' CancelAsync looks up.
            Me.InvokeAsync("ConsultarSituacaoLoteRpsV3", New Object() {arg0, arg1}, Me.ConsultarSituacaoLoteRpsV3OperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarSituacaoLoteRpsV3OperationCompleted(ByVal arg As Object)
            ' The event is raised only if something subscribes to
            ' ConsultarSituacaoLoteRpsV3Completed.
            If (Not (Me.ConsultarSituacaoLoteRpsV3CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The base completion data is wrapped in the V3 status args.
                RaiseEvent ConsultarSituacaoLoteRpsV3Completed(Me, New ConsultarSituacaoLoteRpsV3CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://www.abrasf.org.br/nfse.xsd", ResponseNamespace:="http://www.abrasf.org.br/nfse.xsd", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarSituacaoLoteRpsV4(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal arg0 As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal arg1 As String) As <System.Xml.Serialization.XmlElementAttribute(ElementName:="return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String
            ' This status query follows the same pattern as V3, with its own operation name.
            Dim results() As Object = Me.Invoke("ConsultarSituacaoLoteRpsV4", New Object() {arg0, arg1})
            ' The reply is returned as one string.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultarSituacaoLoteRpsV4Async(ByVal arg0 As String, ByVal arg1 As String)
            ' This forwards with a Nothing state.
            Me.ConsultarSituacaoLoteRpsV4Async(arg0, arg1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultarSituacaoLoteRpsV4Async(ByVal arg0 As String, ByVal arg1 As String, ByVal userState As Object)
            ' The callback is built once and then shared by all async V4 status queries.
            If (Me.ConsultarSituacaoLoteRpsV4OperationCompleted Is Nothing) Then
                Me.ConsultarSituacaoLoteRpsV4OperationCompleted = AddressOf Me.OnConsultarSituacaoLoteRpsV4OperationCompleted
            End If
            ' This starts the exchange and returns immediately.
            Me.InvokeAsync("ConsultarSituacaoLoteRpsV4", New Object() {arg0, arg1}, Me.ConsultarSituacaoLoteRpsV4OperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarSituacaoLoteRpsV4OperationCompleted(ByVal arg As Object)
            ' No handler attached means the result is not passed on.
            If (Not (Me.ConsultarSituacaoLoteRpsV4CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState are kept alongside the raw results.
                RaiseEvent ConsultarSituacaoLoteRpsV4Completed(Me, New ConsultarSituacaoLoteRpsV4CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://www.abrasf.org.br/nfse.xsd", ResponseNamespace:="http://www.abrasf.org.br/nfse.xsd", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarLoteRps(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal ConsultarLoteRpsEnvio As ConsultarLoteRpsConsultarLoteRpsEnvio) As <System.Xml.Serialization.XmlElementAttribute(ElementName:="ConsultarLoteRpsResposta", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ConsultarLoteRpsResponseConsultarLoteRpsResposta
            ' The request object is serialized as an unqualified ConsultarLoteRpsEnvio element.
            ' The ConsultarLoteRpsResposta element in the reply is deserialized into the response
            ' type.
            Dim results() As Object = Me.Invoke("ConsultarLoteRps", New Object() {ConsultarLoteRpsEnvio})
            ' A reply that lacks the expected element yields Nothing rather than an exception.
            Return CType(results(0),ConsultarLoteRpsResponseConsultarLoteRpsResposta)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultarLoteRpsAsync(ByVal ConsultarLoteRpsEnvio As ConsultarLoteRpsConsultarLoteRpsEnvio)
            ' This forwards to the overload that takes a state object, passing Nothing.
            Me.ConsultarLoteRpsAsync(ConsultarLoteRpsEnvio, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultarLoteRpsAsync(ByVal ConsultarLoteRpsEnvio As ConsultarLoteRpsConsultarLoteRpsEnvio, ByVal userState As Object)
            ' The lazily created delegate is reused for every async batch query.
            If (Me.ConsultarLoteRpsOperationCompleted Is Nothing) Then
                Me.ConsultarLoteRpsOperationCompleted = AddressOf Me.OnConsultarLoteRpsOperationCompleted
            End If
            ' The request object is passed by reference inside the argument array, so it should
            ' stay unchanged until the completed event fires.
            Me.InvokeAsync("ConsultarLoteRps", New Object() {ConsultarLoteRpsEnvio}, Me.ConsultarLoteRpsOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarLoteRpsOperationCompleted(ByVal arg As Object)
            ' Only a subscribed handler ever sees the batch result.
            If (Not (Me.ConsultarLoteRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args keep the raw results array for their own access to the reply.
                RaiseEvent ConsultarLoteRpsCompleted(Me, New ConsultarLoteRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://www.abrasf.org.br/nfse.xsd", ResponseNamespace:="http://www.abrasf.org.br/nfse.xsd", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RecepcionarLoteRpsV4(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal arg0 As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal arg1 As String) As <System.Xml.Serialization.XmlElementAttribute(ElementName:="return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String
            ' The two-string form of batch submission sends arg0 and arg1 and receives one string.
            ' Nothing in this class checks the strings' content or format.
            Dim results() As Object = Me.Invoke("RecepcionarLoteRpsV4", New Object() {arg0, arg1})
            ' The server's answer is returned as plain text for the caller to read.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub RecepcionarLoteRpsV4Async(ByVal arg0 As String, ByVal arg1 As String)
            ' This forwards with no state object.
            Me.RecepcionarLoteRpsV4Async(arg0, arg1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RecepcionarLoteRpsV4Async(ByVal arg0 As String, ByVal arg1 As String, ByVal userState As Object)
            ' The delegate is created on the first async V4 submission and cached.
            If (Me.RecepcionarLoteRpsV4OperationCompleted Is Nothing) Then
                Me.RecepcionarLoteRpsV4OperationCompleted = AddressOf Me.OnRecepcionarLoteRpsV4OperationCompleted
            End If
            ' This starts the submission and returns. The caller learns the outcome only through
            ' RecepcionarLoteRpsV4Completed.
            Me.InvokeAsync("RecepcionarLoteRpsV4", New Object() {arg0, arg1}, Me.RecepcionarLoteRpsV4OperationCompleted, userState)
        End Sub
        
        Private Sub OnRecepcionarLoteRpsV4OperationCompleted(ByVal arg As Object)
            ' If no handler is attached, the outcome of the submission is not reported anywhere.
            If (Not (Me.RecepcionarLoteRpsV4CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The error is forwarded, so a failed submission reaches the handler rather than
                ' being thrown.
                RaiseEvent RecepcionarLoteRpsV4Completed(Me, New RecepcionarLoteRpsV4CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://www.abrasf.org.br/nfse.xsd", ResponseNamespace:="http://www.abrasf.org.br/nfse.xsd", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RecepcionarLoteRpsV3(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal arg0 As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal arg1 As String) As <System.Xml.Serialization.XmlElementAttribute(ElementName:="return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String
            ' This follows the same two-string submission shape as V4, under its own operation
            ' name.
            Dim results() As Object = Me.Invoke("RecepcionarLoteRpsV3", New Object() {arg0, arg1})
            ' The returned string is passed through unchanged.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub RecepcionarLoteRpsV3Async(ByVal arg0 As String, ByVal arg1 As String)
            ' This is the stateless convenience overload.
            Me.RecepcionarLoteRpsV3Async(arg0, arg1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RecepcionarLoteRpsV3Async(ByVal arg0 As String, ByVal arg1 As String, ByVal userState As Object)
            ' Its own cached delegate keeps V3 completions separate from V4 ones.
            If (Me.RecepcionarLoteRpsV3OperationCompleted Is Nothing) Then
                Me.RecepcionarLoteRpsV3OperationCompleted = AddressOf Me.OnRecepcionarLoteRpsV3OperationCompleted
            End If
            ' The state object supplied here comes back in the completed event unchanged.
            Me.InvokeAsync("RecepcionarLoteRpsV3", New Object() {arg0, arg1}, Me.RecepcionarLoteRpsV3OperationCompleted, userState)
        End Sub
        
        Private Sub OnRecepcionarLoteRpsV3OperationCompleted(ByVal arg As Object)
            ' The event is raised only when a handler is present.
            If (Not (Me.RecepcionarLoteRpsV3CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The V3 submission args receive the four parts of the completion data.
                RaiseEvent RecepcionarLoteRpsV3Completed(Me, New RecepcionarLoteRpsV3CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://www.abrasf.org.br/nfse.xsd", ResponseNamespace:="http://www.abrasf.org.br/nfse.xsd", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarLoteRpsV3(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal arg0 As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal arg1 As String) As <System.Xml.Serialization.XmlElementAttribute(ElementName:="return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String
            ' The two-string batch query is sent under the V3 operation name; the reply is a
            ' single string.
            Dim results() As Object = Me.Invoke("ConsultarLoteRpsV3", New Object() {arg0, arg1})
            ' The cast only tells Option Strict the element's type; the string's content is not
            ' checked.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultarLoteRpsV3Async(ByVal arg0 As String, ByVal arg1 As String)
            ' This forwards with Nothing as the state.
            Me.ConsultarLoteRpsV3Async(arg0, arg1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultarLoteRpsV3Async(ByVal arg0 As String, ByVal arg1 As String, ByVal userState As Object)
            ' The delegate is created once and reused.
            If (Me.ConsultarLoteRpsV3OperationCompleted Is Nothing) Then
                Me.ConsultarLoteRpsV3OperationCompleted = AddressOf Me.OnConsultarLoteRpsV3OperationCompleted
            End If
            ' This starts the exchange; the thread calling it is not blocked.
            Me.InvokeAsync("ConsultarLoteRpsV3", New Object() {arg0, arg1}, Me.ConsultarLoteRpsV3OperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarLoteRpsV3OperationCompleted(ByVal arg As Object)
            ' Nothing is raised without subscribers.
            If (Not (Me.ConsultarLoteRpsV3CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The completion data is wrapped in the V3 batch-query args.
                RaiseEvent ConsultarLoteRpsV3Completed(Me, New ConsultarLoteRpsV3CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://www.abrasf.org.br/nfse.xsd", ResponseNamespace:="http://www.abrasf.org.br/nfse.xsd", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarLoteRpsV4(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal arg0 As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal arg1 As String) As <System.Xml.Serialization.XmlElementAttribute(ElementName:="return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String
            ' The V4 batch query uses the same arg0 and arg1 pair, under its own operation name.
            Dim results() As Object = Me.Invoke("ConsultarLoteRpsV4", New Object() {arg0, arg1})
            ' The reply string is returned as is.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultarLoteRpsV4Async(ByVal arg0 As String, ByVal arg1 As String)
            ' This forwards with no state object.
            Me.ConsultarLoteRpsV4Async(arg0, arg1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultarLoteRpsV4Async(ByVal arg0 As String, ByVal arg1 As String, ByVal userState As Object)
            ' The callback is cached the first time and kept for later calls.
            If (Me.ConsultarLoteRpsV4OperationCompleted Is Nothing) Then
                Me.ConsultarLoteRpsV4OperationCompleted = AddressOf Me.OnConsultarLoteRpsV4OperationCompleted
            End If
            ' The call begins and control returns at once.
            Me.InvokeAsync("ConsultarLoteRpsV4", New Object() {arg0, arg1}, Me.ConsultarLoteRpsV4OperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarLoteRpsV4OperationCompleted(ByVal arg As Object)
            ' The handler check comes before any allocation.
            If (Not (Me.ConsultarLoteRpsV4CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The result, error, cancel flag and state go into the V4 args.
                RaiseEvent ConsultarLoteRpsV4Completed(Me, New ConsultarLoteRpsV4CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://www.abrasf.org.br/nfse.xsd", ResponseNamespace:="http://www.abrasf.org.br/nfse.xsd", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CancelarNfse(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal CancelarNfseEnvio As CancelarNfseCancelarNfseEnvio) As <System.Xml.Serialization.XmlElementAttribute(ElementName:="CancelarNfseResposta", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> CancelarNfseResponseCancelarNfseResposta
            ' The typed cancellation request becomes an unqualified CancelarNfseEnvio element. The
            ' server's CancelarNfseResposta reply is deserialized and returned, so whether the
            ' cancellation succeeded has to be read from that object.
            Dim results() As Object = Me.Invoke("CancelarNfse", New Object() {CancelarNfseEnvio})
            ' A reply without the expected element makes this return Nothing.
            Return CType(results(0),CancelarNfseResponseCancelarNfseResposta)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CancelarNfseAsync(ByVal CancelarNfseEnvio As CancelarNfseCancelarNfseEnvio)
            ' This forwards to the state-taking overload with Nothing.
            Me.CancelarNfseAsync(CancelarNfseEnvio, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CancelarNfseAsync(ByVal CancelarNfseEnvio As CancelarNfseCancelarNfseEnvio, ByVal userState As Object)
            ' The completion delegate is created lazily for cancellation requests.
            If (Me.CancelarNfseOperationCompleted Is Nothing) Then
                Me.CancelarNfseOperationCompleted = AddressOf Me.OnCancelarNfseOperationCompleted
            End If
            ' This remote cancellation is a normal SOAP operation; it is separate from
            ' CancelAsync, which only stops a pending local call.
            Me.InvokeAsync("CancelarNfse", New Object() {CancelarNfseEnvio}, Me.CancelarNfseOperationCompleted, userState)
        End Sub
        
        Private Sub OnCancelarNfseOperationCompleted(ByVal arg As Object)
            ' The handler check skips event-args construction when nobody listens.
            If (Not (Me.CancelarNfseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The cancellation reply reaches handlers inside CancelarNfseCompletedEventArgs
                ' together with any error.
                RaiseEvent CancelarNfseCompleted(Me, New CancelarNfseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://www.abrasf.org.br/nfse.xsd", ResponseNamespace:="http://www.abrasf.org.br/nfse.xsd", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CancelarNfseV4(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal arg0 As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal arg1 As String) As <System.Xml.Serialization.XmlElementAttribute(ElementName:="return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String
            ' The two-string cancellation sends arg0 and arg1 and receives text. An exception here
            ' means the exchange failed, not that the server refused the cancellation.
            Dim results() As Object = Me.Invoke("CancelarNfseV4", New Object() {arg0, arg1})
            ' The server's text answer is returned unparsed.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CancelarNfseV4Async(ByVal arg0 As String, ByVal arg1 As String)
            ' This forwards with no state object.
            Me.CancelarNfseV4Async(arg0, arg1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CancelarNfseV4Async(ByVal arg0 As String, ByVal arg1 As String, ByVal userState As Object)
            ' Its own cached delegate serves every async V4 cancellation.
            If (Me.CancelarNfseV4OperationCompleted Is Nothing) Then
                Me.CancelarNfseV4OperationCompleted = AddressOf Me.OnCancelarNfseV4OperationCompleted
            End If
            ' This starts the V4 cancellation and returns immediately.
            Me.InvokeAsync("CancelarNfseV4", New Object() {arg0, arg1}, Me.CancelarNfseV4OperationCompleted, userState)
        End Sub
        
        Private Sub OnCancelarNfseV4OperationCompleted(ByVal arg As Object)
            ' The result is discarded when no handler is attached.
            If (Not (Me.CancelarNfseV4CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The completion data is passed through to the V4 cancellation args.
                RaiseEvent CancelarNfseV4Completed(Me, New CancelarNfseV4CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://www.abrasf.org.br/nfse.xsd", ResponseNamespace:="http://www.abrasf.org.br/nfse.xsd", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CancelarNfseV3(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal arg0 As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal arg1 As String) As <System.Xml.Serialization.XmlElementAttribute(ElementName:="return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String
            ' The V3 cancellation mirrors V4 except for the operation name sent to the server.
            Dim results() As Object = Me.Invoke("CancelarNfseV3", New Object() {arg0, arg1})
            ' The reply string is handed back unchanged.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CancelarNfseV3Async(ByVal arg0 As String, ByVal arg1 As String)
            ' This is the stateless convenience overload.
            Me.CancelarNfseV3Async(arg0, arg1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CancelarNfseV3Async(ByVal arg0 As String, ByVal arg1 As String, ByVal userState As Object)
            ' The delegate is built on first use and kept for the life of the instance.
            If (Me.CancelarNfseV3OperationCompleted Is Nothing) Then
                Me.CancelarNfseV3OperationCompleted = AddressOf Me.OnCancelarNfseV3OperationCompleted
            End If
            ' The state object given here is returned in the completed event.
            Me.InvokeAsync("CancelarNfseV3", New Object() {arg0, arg1}, Me.CancelarNfseV3OperationCompleted, userState)
        End Sub
        
        Private Sub OnCancelarNfseV3OperationCompleted(ByVal arg As Object)
            ' The event fires only for attached handlers.
            If (Not (Me.CancelarNfseV3CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four completion parts go into the V3 cancellation args.
                RaiseEvent CancelarNfseV3Completed(Me, New CancelarNfseV3CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://www.abrasf.org.br/nfse.xsd", ResponseNamespace:="http://www.abrasf.org.br/nfse.xsd", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarSituacaoLoteRps(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal ConsultarSituacaoLoteRpsEnvio As ConsultarSituacaoLoteRpsConsultarSituacaoLoteRpsEnvio) As <System.Xml.Serialization.XmlElementAttribute(ElementName:="ConsultarSituacaoLoteRpsResposta", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ConsultarSituacaoLoteRpsResponseConsultarSituacaoLoteRpsResposta
            ' The typed status request travels as ConsultarSituacaoLoteRpsEnvio, and the reply
            ' element ConsultarSituacaoLoteRpsResposta is read back into its response type.
            Dim results() As Object = Me.Invoke("ConsultarSituacaoLoteRps", New Object() {ConsultarSituacaoLoteRpsEnvio})
            ' The parsed reply, or Nothing if the element was absent, is returned to the caller.
            Return CType(results(0),ConsultarSituacaoLoteRpsResponseConsultarSituacaoLoteRpsResposta)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultarSituacaoLoteRpsAsync(ByVal ConsultarSituacaoLoteRpsEnvio As ConsultarSituacaoLoteRpsConsultarSituacaoLoteRpsEnvio)
            ' This forwards with Nothing as the state.
            Me.ConsultarSituacaoLoteRpsAsync(ConsultarSituacaoLoteRpsEnvio, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultarSituacaoLoteRpsAsync(ByVal ConsultarSituacaoLoteRpsEnvio As ConsultarSituacaoLoteRpsConsultarSituacaoLoteRpsEnvio, ByVal userState As Object)
            ' This is the last of the lazily cached completion delegates, one per operation.
            If (Me.ConsultarSituacaoLoteRpsOperationCompleted Is Nothing) Then
                Me.ConsultarSituacaoLoteRpsOperationCompleted = AddressOf Me.OnConsultarSituacaoLoteRpsOperationCompleted
            End If
            ' This starts the status query and returns without waiting.
            Me.InvokeAsync("ConsultarSituacaoLoteRps", New Object() {ConsultarSituacaoLoteRpsEnvio}, Me.ConsultarSituacaoLoteRpsOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarSituacaoLoteRpsOperationCompleted(ByVal arg As Object)
            ' Results go nowhere unless ConsultarSituacaoLoteRpsCompleted has a handler.
            If (Not (Me.ConsultarSituacaoLoteRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed status args are built from the base completion data.
                RaiseEvent ConsultarSituacaoLoteRpsCompleted(Me, New ConsultarSituacaoLoteRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' This passes straight to the base class, which finds the pending call by the same
            ' userState object that was given to one of the Async overloads. A call started with
            ' Nothing as its state cannot be told apart from others this way.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' The function decides whether a URL points at this machine: it needs a host of localhost,
        ''' in any letter case, and a port of 1024 or higher.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing returns False before System.Uri is built, so the constructor and the Url
            ' setter can pass an unset URL.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' The Uri constructor throws UriFormatException for a relative or malformed string,
            ' and that exception reaches whoever assigned the URL.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' For example, localhost on port 8080 gives True. Localhost with no port uses the
            ' scheme's default port, 80 for http, which fails the port test and gives False. A
            ' machine name or a loopback IP address on port 8080 fails the host test, because only
            ' the literal host name is compared.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
