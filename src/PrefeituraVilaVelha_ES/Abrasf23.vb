' Wraps a SOAP web service in the nfse.abrasf.org.br namespace whose operations each take one XML
' document as a string and return a string. Each operation has three entry points: a blocking call
' through Invoke, an Async overload that omits user state, and an Async overload that starts
' InvokeAsync with a completion delegate created once per operation. That delegate raises the
' operation's Completed event only if someone has subscribed. The constructor takes the endpoint
' from the application settings. The shadowed Url and UseDefaultCredentials properties share one
' flag, so Windows credentials switched on automatically for a local endpoint are switched off
' again when the URL moves to a remote host.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PrefeituraVilaVelha_ES
    
    ''' <summary>
    ''' The binding attribute ties every SoapDocumentMethod below to the nfseSOAPBinding binding in
    ''' the service namespace. DebuggerStepThrough makes the debugger step over these members rather
    ''' than into them. DesignerCategory "code" opens the class in the code editor instead of a
    ''' designer surface.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="nfseSOAPBinding", [Namespace]:="http://nfse.abrasf.org.br")>  _
    Public Class Abrasf23
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Holds one callback per operation, each set to its On...OperationCompleted handler the
        ''' first time the matching Async method runs. The same delegate instance is then reused for
        ''' every later asynchronous call of that operation.
        ''' </summary>
        Private consultarLoteRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private cancelarNfseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private recepcionarLoteRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private consultarNfsePorRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private consultarNfsePorFaixaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private consultarNfseServicoPrestadoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private recepcionarLoteRpsSincronoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private consultarNfseServicoTomadoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private gerarNfseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private substituirNfseOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Is true once the caller has chosen credentials, or when the first endpoint was not
        ''' local. While it is false, the Url setter may turn default credentials back off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            ' The base constructor runs first, so base defaults such as the timeout are in place
            ' before the URL is assigned.
            MyBase.New
            ' The assignment goes through the shadowed Url setter below, not straight to the base
            ' property. The endpoint therefore comes from the application settings default, and
            ' callers can override it afterwards.
            Me.Url = Global.PelsaRa.My.MySettings.Default.PelsaRa_PrefeituraVilaVelha_ES_Abrasf23
            ' For an endpoint on localhost at port 1024 or higher, Windows default credentials are
            ' turned on. The shadowed setter used here sets the flag to true, so the next line
            ' must come after it to reset the flag to false. That records the choice as automatic
            ' rather than as the caller's.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' The first endpoint is remote, so credentials count as the caller's choice from
                ' the start. Later URL changes will never reset them.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url, so code holding this type goes through the credential check below.
        ''' Code holding the object as its base class type sets the base Url directly and skips the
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
                    MyBase.UseDefaultCredentials = false
                End If
                ' The base URL is stored only after the test, because the test needs both the old
                ' value in MyBase.Url and the new one in value.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadowed so that any assignment by the caller, true or false, also marks the choice as
        ''' explicit.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Once this is set, the Url setter will never again override the caller's
                ' credential choice on this instance.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event consultarLoteRpsCompleted As consultarLoteRpsCompletedEventHandler
        
        '''<remarks/>
        Public Event cancelarNfseCompleted As cancelarNfseCompletedEventHandler
        
        '''<remarks/>
        Public Event recepcionarLoteRpsCompleted As recepcionarLoteRpsCompletedEventHandler
        
        '''<remarks/>
        Public Event consultarNfsePorRpsCompleted As consultarNfsePorRpsCompletedEventHandler
        
        '''<remarks/>
        Public Event consultarNfsePorFaixaCompleted As consultarNfsePorFaixaCompletedEventHandler
        
        '''<remarks/>
        Public Event consultarNfseServicoPrestadoCompleted As consultarNfseServicoPrestadoCompletedEventHandler
        
        '''<remarks/>
        Public Event recepcionarLoteRpsSincronoCompleted As recepcionarLoteRpsSincronoCompletedEventHandler
        
        '''<remarks/>
        Public Event consultarNfseServicoTomadoCompleted As consultarNfseServicoTomadoCompletedEventHandler
        
        '''<remarks/>
        Public Event gerarNfseCompleted As gerarNfseCompletedEventHandler
        
        '''<remarks/>
        Public Event substituirNfseCompleted As substituirNfseCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://nfse.abrasf.org.br", ResponseNamespace:="http://nfse.abrasf.org.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function consultarLoteRps(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String
            ' Invoke wraps xml in a request element named after the operation, in the service
            ' namespace, with an unqualified child element. It blocks until the reply arrives. A
            ' SOAP fault or a transport error surfaces as an exception here, not as a return
            ' value.
            Dim results() As Object = Me.Invoke("consultarLoteRps", New Object() {xml})
            ' The reply has one out value, the unqualified "return" element, so the string result
            ' is the first and only slot of the array.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub consultarLoteRpsAsync(ByVal xml As String)
            ' Passes Nothing as the user state, so CancelAsync cannot tell this call apart from
            ' others started the same way.
            Me.consultarLoteRpsAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub consultarLoteRpsAsync(ByVal xml As String, ByVal userState As Object)
            ' The delegate is created on first use and kept in the field. Later calls skip this
            ' branch and reuse it.
            If (Me.consultarLoteRpsOperationCompleted Is Nothing) Then
                Me.consultarLoteRpsOperationCompleted = AddressOf Me.OnconsultarLoteRpsOperationCompleted
            End If
            ' Returns at once. Following the event-based asynchronous pattern, the completion
            ' callback is marshalled to the synchronization context that was current when this
            ' call was made.
            Me.InvokeAsync("consultarLoteRps", New Object() {xml}, Me.consultarLoteRpsOperationCompleted, userState)
        End Sub
        
        Private Sub OnconsultarLoteRpsOperationCompleted(ByVal arg As Object)
            ' Tests the hidden backing field that VB creates for the event. With no subscriber,
            ' the result is dropped, and so is any error or cancellation.
            If (Not (Me.consultarLoteRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raw result array, the error, the cancelled flag and the caller's user state
                ' pass unchanged into the operation-specific event arguments.
                RaiseEvent consultarLoteRpsCompleted(Me, New consultarLoteRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://nfse.abrasf.org.br", ResponseNamespace:="http://nfse.abrasf.org.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function cancelarNfse(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String
            ' Same blocking path for the cancelarNfse operation: the request XML goes out as the
            ' single parameter, and faults are thrown to the caller.
            Dim results() As Object = Me.Invoke("cancelarNfse", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub cancelarNfseAsync(ByVal xml As String)
            ' Uses no user state, like the other single-argument Async overloads.
            Me.cancelarNfseAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub cancelarNfseAsync(ByVal xml As String, ByVal userState As Object)
            ' The cancelarNfse callback is bound on first use and reused after that.
            If (Me.cancelarNfseOperationCompleted Is Nothing) Then
                Me.cancelarNfseOperationCompleted = AddressOf Me.OncancelarNfseOperationCompleted
            End If
            ' The operation name string must match the method name that carries the SOAP
            ' attribute, because the base class finds the serialization metadata by that name.
            Me.InvokeAsync("cancelarNfse", New Object() {xml}, Me.cancelarNfseOperationCompleted, userState)
        End Sub
        
        Private Sub OncancelarNfseOperationCompleted(ByVal arg As Object)
            ' With no handler attached, a finished cancelarNfse call leaves no trace, including
            ' any failure.
            If (Not (Me.cancelarNfseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent cancelarNfseCompleted(Me, New cancelarNfseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://nfse.abrasf.org.br", ResponseNamespace:="http://nfse.abrasf.org.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function recepcionarLoteRps(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String
            ' Sends the recepcionarLoteRps request and returns the reply's "return" string.
            Dim results() As Object = Me.Invoke("recepcionarLoteRps", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub recepcionarLoteRpsAsync(ByVal xml As String)
            ' Delegates to the two-argument overload with Nothing for the user state.
            Me.recepcionarLoteRpsAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub recepcionarLoteRpsAsync(ByVal xml As String, ByVal userState As Object)
            ' Lazily binds the recepcionarLoteRps completion handler.
            If (Me.recepcionarLoteRpsOperationCompleted Is Nothing) Then
                Me.recepcionarLoteRpsOperationCompleted = AddressOf Me.OnrecepcionarLoteRpsOperationCompleted
            End If
            ' Starts the request without blocking. The outcome arrives only through the
            ' recepcionarLoteRpsCompleted event.
            Me.InvokeAsync("recepcionarLoteRps", New Object() {xml}, Me.recepcionarLoteRpsOperationCompleted, userState)
        End Sub
        
        Private Sub OnrecepcionarLoteRpsOperationCompleted(ByVal arg As Object)
            ' Raises the event only when at least one handler is attached.
            If (Not (Me.recepcionarLoteRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent recepcionarLoteRpsCompleted(Me, New recepcionarLoteRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://nfse.abrasf.org.br", ResponseNamespace:="http://nfse.abrasf.org.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function consultarNfsePorRps(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String
            ' Blocking consultarNfsePorRps call. Its result is the first element of the reply
            ' array, cast to String.
            Dim results() As Object = Me.Invoke("consultarNfsePorRps", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub consultarNfsePorRpsAsync(ByVal xml As String)
            ' Convenience overload without user state.
            Me.consultarNfsePorRpsAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub consultarNfsePorRpsAsync(ByVal xml As String, ByVal userState As Object)
            ' The delegate is created once per proxy instance for this operation.
            If (Me.consultarNfsePorRpsOperationCompleted Is Nothing) Then
                Me.consultarNfsePorRpsOperationCompleted = AddressOf Me.OnconsultarNfsePorRpsOperationCompleted
            End If
            ' The userState passed here is the key that CancelAsync uses to find this pending
            ' call.
            Me.InvokeAsync("consultarNfsePorRps", New Object() {xml}, Me.consultarNfsePorRpsOperationCompleted, userState)
        End Sub
        
        Private Sub OnconsultarNfsePorRpsOperationCompleted(ByVal arg As Object)
            ' Hands the results to subscribers, or discards them when there are none.
            If (Not (Me.consultarNfsePorRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent consultarNfsePorRpsCompleted(Me, New consultarNfsePorRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://nfse.abrasf.org.br", ResponseNamespace:="http://nfse.abrasf.org.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function consultarNfsePorFaixa(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String
            ' Blocking consultarNfsePorFaixa call, with the same single-string request and reply
            ' shape as every other operation.
            Dim results() As Object = Me.Invoke("consultarNfsePorFaixa", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub consultarNfsePorFaixaAsync(ByVal xml As String)
            ' Starts the call with no user state.
            Me.consultarNfsePorFaixaAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub consultarNfsePorFaixaAsync(ByVal xml As String, ByVal userState As Object)
            ' First use binds the consultarNfsePorFaixa handler. Later calls reuse it.
            If (Me.consultarNfsePorFaixaOperationCompleted Is Nothing) Then
                Me.consultarNfsePorFaixaOperationCompleted = AddressOf Me.OnconsultarNfsePorFaixaOperationCompleted
            End If
            ' Hands the request to the base class's asynchronous machinery and returns
            ' immediately.
            Me.InvokeAsync("consultarNfsePorFaixa", New Object() {xml}, Me.consultarNfsePorFaixaOperationCompleted, userState)
        End Sub
        
        Private Sub OnconsultarNfsePorFaixaOperationCompleted(ByVal arg As Object)
            ' An unsubscribed completion is ignored.
            If (Not (Me.consultarNfsePorFaixaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent consultarNfsePorFaixaCompleted(Me, New consultarNfsePorFaixaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://nfse.abrasf.org.br", ResponseNamespace:="http://nfse.abrasf.org.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function consultarNfseServicoPrestado(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String
            ' Blocking consultarNfseServicoPrestado call. Exceptions from the service propagate
            ' out of Invoke.
            Dim results() As Object = Me.Invoke("consultarNfseServicoPrestado", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub consultarNfseServicoPrestadoAsync(ByVal xml As String)
            ' Forwards with Nothing as the user state.
            Me.consultarNfseServicoPrestadoAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub consultarNfseServicoPrestadoAsync(ByVal xml As String, ByVal userState As Object)
            ' Binds the completion handler only once.
            If (Me.consultarNfseServicoPrestadoOperationCompleted Is Nothing) Then
                Me.consultarNfseServicoPrestadoOperationCompleted = AddressOf Me.OnconsultarNfseServicoPrestadoOperationCompleted
            End If
            ' Runs asynchronously. The caller's userState comes back unchanged in the event
            ' arguments.
            Me.InvokeAsync("consultarNfseServicoPrestado", New Object() {xml}, Me.consultarNfseServicoPrestadoOperationCompleted, userState)
        End Sub
        
        Private Sub OnconsultarNfseServicoPrestadoOperationCompleted(ByVal arg As Object)
            ' Raises consultarNfseServicoPrestadoCompleted only when it has subscribers.
            If (Not (Me.consultarNfseServicoPrestadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent consultarNfseServicoPrestadoCompleted(Me, New consultarNfseServicoPrestadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://nfse.abrasf.org.br", ResponseNamespace:="http://nfse.abrasf.org.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function recepcionarLoteRpsSincrono(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String
            ' Sends recepcionarLoteRpsSincrono and waits for its string reply. On the client it
            ' blocks exactly as the other operations do.
            Dim results() As Object = Me.Invoke("recepcionarLoteRpsSincrono", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub recepcionarLoteRpsSincronoAsync(ByVal xml As String)
            ' Overload that supplies no user state.
            Me.recepcionarLoteRpsSincronoAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub recepcionarLoteRpsSincronoAsync(ByVal xml As String, ByVal userState As Object)
            ' Reuses one delegate for every asynchronous recepcionarLoteRpsSincrono call on this
            ' instance.
            If (Me.recepcionarLoteRpsSincronoOperationCompleted Is Nothing) Then
                Me.recepcionarLoteRpsSincronoOperationCompleted = AddressOf Me.OnrecepcionarLoteRpsSincronoOperationCompleted
            End If
            ' Non-blocking start. The result appears only through the Completed event.
            Me.InvokeAsync("recepcionarLoteRpsSincrono", New Object() {xml}, Me.recepcionarLoteRpsSincronoOperationCompleted, userState)
        End Sub
        
        Private Sub OnrecepcionarLoteRpsSincronoOperationCompleted(ByVal arg As Object)
            ' Drops the result when nobody listens.
            If (Not (Me.recepcionarLoteRpsSincronoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent recepcionarLoteRpsSincronoCompleted(Me, New recepcionarLoteRpsSincronoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://nfse.abrasf.org.br", ResponseNamespace:="http://nfse.abrasf.org.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function consultarNfseServicoTomado(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String
            ' Blocking consultarNfseServicoTomado call that returns the "return" element as a
            ' string.
            Dim results() As Object = Me.Invoke("consultarNfseServicoTomado", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub consultarNfseServicoTomadoAsync(ByVal xml As String)
            ' Calls the full overload with no user state.
            Me.consultarNfseServicoTomadoAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub consultarNfseServicoTomadoAsync(ByVal xml As String, ByVal userState As Object)
            ' Binds the handler the first time this operation is started asynchronously.
            If (Me.consultarNfseServicoTomadoOperationCompleted Is Nothing) Then
                Me.consultarNfseServicoTomadoOperationCompleted = AddressOf Me.OnconsultarNfseServicoTomadoOperationCompleted
            End If
            ' Queues the request and returns. The completion comes back through the stored
            ' delegate.
            Me.InvokeAsync("consultarNfseServicoTomado", New Object() {xml}, Me.consultarNfseServicoTomadoOperationCompleted, userState)
        End Sub
        
        Private Sub OnconsultarNfseServicoTomadoOperationCompleted(ByVal arg As Object)
            ' Raises the event only when a handler is registered.
            If (Not (Me.consultarNfseServicoTomadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent consultarNfseServicoTomadoCompleted(Me, New consultarNfseServicoTomadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://nfse.abrasf.org.br", ResponseNamespace:="http://nfse.abrasf.org.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function gerarNfse(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String
            ' Blocking gerarNfse call, sending the request XML as the single parameter.
            Dim results() As Object = Me.Invoke("gerarNfse", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub gerarNfseAsync(ByVal xml As String)
            ' No user state is supplied, so this call cannot be cancelled individually.
            Me.gerarNfseAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub gerarNfseAsync(ByVal xml As String, ByVal userState As Object)
            ' Lazily creates the gerarNfse completion delegate.
            If (Me.gerarNfseOperationCompleted Is Nothing) Then
                Me.gerarNfseOperationCompleted = AddressOf Me.OngerarNfseOperationCompleted
            End If
            ' Starts gerarNfse without waiting for the reply.
            Me.InvokeAsync("gerarNfse", New Object() {xml}, Me.gerarNfseOperationCompleted, userState)
        End Sub
        
        Private Sub OngerarNfseOperationCompleted(ByVal arg As Object)
            ' Without subscribers, the result and any error are discarded.
            If (Not (Me.gerarNfseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent gerarNfseCompleted(Me, New gerarNfseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://nfse.abrasf.org.br", ResponseNamespace:="http://nfse.abrasf.org.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function substituirNfse(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String
            ' Blocking substituirNfse call. Its reply string is taken from the first element of
            ' the result array.
            Dim results() As Object = Me.Invoke("substituirNfse", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub substituirNfseAsync(ByVal xml As String)
            ' Forwards to the overload that takes a user state, passing Nothing.
            Me.substituirNfseAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub substituirNfseAsync(ByVal xml As String, ByVal userState As Object)
            ' The substituirNfse callback is bound once and then reused.
            If (Me.substituirNfseOperationCompleted Is Nothing) Then
                Me.substituirNfseOperationCompleted = AddressOf Me.OnsubstituirNfseOperationCompleted
            End If
            ' Starts substituirNfse asynchronously. Its outcome is reported through
            ' substituirNfseCompleted.
            Me.InvokeAsync("substituirNfse", New Object() {xml}, Me.substituirNfseOperationCompleted, userState)
        End Sub
        
        Private Sub OnsubstituirNfseOperationCompleted(ByVal arg As Object)
            ' Raises the event only when at least one handler is attached.
            If (Not (Me.substituirNfseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent substituirNfseCompleted(Me, New substituirNfseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels the pending asynchronous call started with the same userState object. Its
            ' Completed event, if subscribed, then reports Cancelled as true.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A Nothing URL, or the shared String.Empty instance, counts as not local, so no Uri
            ' is built from it.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' Builds a Uri from the string. A relative or malformed URL throws here, which makes
            ' both the constructor and the Url setter throw.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
