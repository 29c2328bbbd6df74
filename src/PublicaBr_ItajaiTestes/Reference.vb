' Wraps a SOAP web service that takes and returns XML documents as plain strings, exposing sixteen
' remote operations on one client class. Each operation has a blocking method that sends the XML
' through the base Invoke and returns the single result. It also has a pair of Async methods that
' start the same call through InvokeAsync, and their completion flows through a private callback
' into a public Completed event. The constructor reads the endpoint URL from application settings.
' The shadowed Url and UseDefaultCredentials properties share one flag, so default credentials
' switched on for a localhost endpoint are switched off again when the URL moves elsewhere, unless
' the caller chose them.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PublicaBr_ItajaiTestes
    
    ''' <summary>
    ''' Client proxy bound to the binding named ServicesPortBinding, whose namespace every operation
    ''' below repeats. The debugger attribute makes stepping skip over these members, and the
    ''' designer category keeps the class opening as a code file rather than a design surface.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServicesPortBinding", [Namespace]:="http://service.nfse.integracao.ws.publica/")>  _
    Public Class ServicesService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' One cached completion callback per operation. Each stays Nothing until its two-argument
        ''' Async overload first runs; after that, the same delegate is reused for every later
        ''' asynchronous call of that operation on this instance.
        ''' </summary>
        Private RecepcionarLoteRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GerarNfseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarSituacaoLoteRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarNfsePorRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarLoteRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarNfseFaixaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CancelarNfseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SubstituirNfseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RecepcionarLoteDirOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarSituacaoLoteDirOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarLoteDirOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarDirFaixaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarDirEnvioOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CancelarDirEnvioOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CartaCorrecaoNfseEnvioOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarNfseRecebidaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once credentials count as the caller's choice rather than the localhost default.
        ''' While it is False, the Url setter may turn default credentials back off. Only the
        ''' constructor and the UseDefaultCredentials setter change it.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Me.Url is assigned before the localhost test, so that test reads the configured address.
        ''' The assignment runs through the shadowed Url setter below.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' A settings value that is not an absolute URI makes the check on the next line throw
            ' from the System.Uri constructor, so construction fails.
            Me.Url = My.MySettings.Default.PelsaRa_PublicaBr_Testes_ServicesService
            ' For a localhost endpoint on port 1024 or above, default credentials are switched on
            ' but flagged as not explicit, so moving Url away later undoes them. Any other
            ' endpoint is flagged explicit, which leaves the base default untouched and out of
            ' reach of the Url setter's reset.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Going through Me calls the shadowed setter, which sets the flag to True. The
                ' next line puts it back to False, so these two lines must stay in this order.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Declared Shadows rather than Overrides, so this logic runs only through a
        ''' ServicesService reference. Code holding the proxy as SoapHttpClientProtocol sets the
        ''' base Url directly and skips the credential reset.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Default credentials are dropped only when all three hold: the current URL is
                ' local, credentials were never set explicitly, and the new URL is not local.
                ' Example: the constructor loaded a localhost URL on port 8080, so
                ' UseDefaultCredentials is True and the flag is False. Assigning a remote host's
                ' URL clears the credentials. Assigning localhost on port 9000 keeps them.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the flag stays False; going through Me
                    ' would mark the choice as explicit and block later resets.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment, even False, marks credentials as explicit, after which Url changes never
        ''' alter them. Like Url, this property is reached only through a ServicesService reference.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Raised once per finished asynchronous RecepcionarLoteRps call, whether it succeeded,
        ''' failed or was cancelled. Failures arrive in the args' Error rather than as a thrown
        ''' exception.
        ''' </summary>
        Public Event RecepcionarLoteRpsCompleted As RecepcionarLoteRpsCompletedEventHandler
        
        ''' <summary>
        ''' RPC-style SOAP with literal use and an empty SOAPAction. Request and response elements
        ''' sit in the service namespace, and the reply's return element becomes the String result.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://service.nfse.integracao.ws.publica/", ResponseNamespace:="http://service.nfse.integracao.ws.publica/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function RecepcionarLoteRps(ByVal XML As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' Invoke serializes the single XML argument, posts the request and blocks until the
            ' reply is parsed. A SOAP fault surfaces as SoapException and a transport failure as
            ' WebException.
            Dim results() As Object = Me.Invoke("RecepcionarLoteRps", New Object() {XML})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState, so replies from calls started this way cannot be told apart
        ''' by userState in the completed event.
        ''' </summary>
        Public Overloads Sub RecepcionarLoteRpsAsync(ByVal XML As String)
            Me.RecepcionarLoteRpsAsync(XML, Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns at once. The reply arrives later through OnRecepcionarLoteRpsOperationCompleted,
        ''' which the base class posts back through the synchronization context captured when the
        ''' call started, so in a UI application the event runs on the starting thread.
        ''' </summary>
        Public Overloads Sub RecepcionarLoteRpsAsync(ByVal XML As String, ByVal userState As Object)
            If (Me.RecepcionarLoteRpsOperationCompleted Is Nothing) Then
                Me.RecepcionarLoteRpsOperationCompleted = AddressOf Me.OnRecepcionarLoteRpsOperationCompleted
            End If
            ' userState travels with the call and comes back unchanged in the event args, letting
            ' a caller match replies to requests or pass it to CancelAsync.
            Me.InvokeAsync("RecepcionarLoteRps", New Object() {XML}, Me.RecepcionarLoteRpsOperationCompleted, userState)
        End Sub
        
        Private Sub OnRecepcionarLoteRpsOperationCompleted(ByVal arg As Object)
            ' Reads the event's hidden backing field, which is Nothing while no handler is
            ' attached; in that case the reply is dropped without notice.
            If (Not (Me.RecepcionarLoteRpsCompletedEvent) Is Nothing) Then
                ' The argument posted by InvokeAsync is an InvokeCompletedEventArgs. Its Results
                ' holds the same kind of array the synchronous path reads at index 0.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are forwarded unchanged into the
                ' operation's own args type. Handlers run on the posting thread, so a slow handler
                ' holds that thread up.
                RaiseEvent RecepcionarLoteRpsCompleted(Me, New RecepcionarLoteRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        Public Event GerarNfseCompleted As GerarNfseCompletedEventHandler
        
        ''' <summary>
        ''' Same shape as every other operation here: one string parameter in, and the string inside
        ''' the return element out.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://service.nfse.integracao.ws.publica/", ResponseNamespace:="http://service.nfse.integracao.ws.publica/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function GerarNfse(ByVal XML As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' The name passed to Invoke must match this method's name, because the base class
            ' looks the method up by that name to read the SOAP attributes above. Renaming one
            ' without the other breaks the call.
            Dim results() As Object = Me.Invoke("GerarNfse", New Object() {XML})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GerarNfseAsync(ByVal XML As String)
            Me.GerarNfseAsync(XML, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starting this while another GerarNfse call is pending is allowed. Each call keeps its
        ''' own userState, and the shared callback routes every reply to the same event.
        ''' </summary>
        Public Overloads Sub GerarNfseAsync(ByVal XML As String, ByVal userState As Object)
            If (Me.GerarNfseOperationCompleted Is Nothing) Then
                Me.GerarNfseOperationCompleted = AddressOf Me.OnGerarNfseOperationCompleted
            End If
            Me.InvokeAsync("GerarNfse", New Object() {XML}, Me.GerarNfseOperationCompleted, userState)
        End Sub
        
        Private Sub OnGerarNfseOperationCompleted(ByVal arg As Object)
            If (Not (Me.GerarNfseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GerarNfseCompleted(Me, New GerarNfseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        Public Event ConsultarSituacaoLoteRpsCompleted As ConsultarSituacaoLoteRpsCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://service.nfse.integracao.ws.publica/", ResponseNamespace:="http://service.nfse.integracao.ws.publica/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function ConsultarSituacaoLoteRps(ByVal XML As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' Blocking: the calling thread waits for the full HTTP round trip, bounded by the
            ' Timeout inherited from the base class.
            Dim results() As Object = Me.Invoke("ConsultarSituacaoLoteRps", New Object() {XML})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ConsultarSituacaoLoteRpsAsync(ByVal XML As String)
            Me.ConsultarSituacaoLoteRpsAsync(XML, Nothing)
        End Sub
        
        Public Overloads Sub ConsultarSituacaoLoteRpsAsync(ByVal XML As String, ByVal userState As Object)
            If (Me.ConsultarSituacaoLoteRpsOperationCompleted Is Nothing) Then
                Me.ConsultarSituacaoLoteRpsOperationCompleted = AddressOf Me.OnConsultarSituacaoLoteRpsOperationCompleted
            End If
            Me.InvokeAsync("ConsultarSituacaoLoteRps", New Object() {XML}, Me.ConsultarSituacaoLoteRpsOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarSituacaoLoteRpsOperationCompleted(ByVal arg As Object)
            ' Checking for subscribers before the cast means no args object is built when nobody
            ' listens.
            If (Not (Me.ConsultarSituacaoLoteRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarSituacaoLoteRpsCompleted(Me, New ConsultarSituacaoLoteRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        Public Event ConsultarNfsePorRpsCompleted As ConsultarNfsePorRpsCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://service.nfse.integracao.ws.publica/", ResponseNamespace:="http://service.nfse.integracao.ws.publica/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function ConsultarNfsePorRps(ByVal XML As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' The XML goes into the request as element text, so its markup is escaped by the
            ' serializer rather than sent as nested SOAP elements.
            Dim results() As Object = Me.Invoke("ConsultarNfsePorRps", New Object() {XML})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ConsultarNfsePorRpsAsync(ByVal XML As String)
            Me.ConsultarNfsePorRpsAsync(XML, Nothing)
        End Sub
        
        Public Overloads Sub ConsultarNfsePorRpsAsync(ByVal XML As String, ByVal userState As Object)
            If (Me.ConsultarNfsePorRpsOperationCompleted Is Nothing) Then
                Me.ConsultarNfsePorRpsOperationCompleted = AddressOf Me.OnConsultarNfsePorRpsOperationCompleted
            End If
            ' The argument array has one element because the operation declares one parameter. A
            ' new parameter would have to be added to both this array and the synchronous one, in
            ' the same position.
            Me.InvokeAsync("ConsultarNfsePorRps", New Object() {XML}, Me.ConsultarNfsePorRpsOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarNfsePorRpsOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarNfsePorRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarNfsePorRpsCompleted(Me, New ConsultarNfsePorRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        Public Event ConsultarLoteRpsCompleted As ConsultarLoteRpsCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://service.nfse.integracao.ws.publica/", ResponseNamespace:="http://service.nfse.integracao.ws.publica/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function ConsultarLoteRps(ByVal XML As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            Dim results() As Object = Me.Invoke("ConsultarLoteRps", New Object() {XML})
            ' No parsing happens here: the reply string is returned exactly as the service sent
            ' it, so callers must read any status or error content inside that XML themselves.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ConsultarLoteRpsAsync(ByVal XML As String)
            Me.ConsultarLoteRpsAsync(XML, Nothing)
        End Sub
        
        Public Overloads Sub ConsultarLoteRpsAsync(ByVal XML As String, ByVal userState As Object)
            If (Me.ConsultarLoteRpsOperationCompleted Is Nothing) Then
                Me.ConsultarLoteRpsOperationCompleted = AddressOf Me.OnConsultarLoteRpsOperationCompleted
            End If
            Me.InvokeAsync("ConsultarLoteRps", New Object() {XML}, Me.ConsultarLoteRpsOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarLoteRpsOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarLoteRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The sender passed to handlers is this proxy, so one handler can serve several
                ' proxy instances and still tell them apart.
                RaiseEvent ConsultarLoteRpsCompleted(Me, New ConsultarLoteRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        Public Event ConsultarNfseFaixaCompleted As ConsultarNfseFaixaCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://service.nfse.integracao.ws.publica/", ResponseNamespace:="http://service.nfse.integracao.ws.publica/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function ConsultarNfseFaixa(ByVal XML As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            Dim results() As Object = Me.Invoke("ConsultarNfseFaixa", New Object() {XML})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ConsultarNfseFaixaAsync(ByVal XML As String)
            Me.ConsultarNfseFaixaAsync(XML, Nothing)
        End Sub
        
        Public Overloads Sub ConsultarNfseFaixaAsync(ByVal XML As String, ByVal userState As Object)
            If (Me.ConsultarNfseFaixaOperationCompleted Is Nothing) Then
                Me.ConsultarNfseFaixaOperationCompleted = AddressOf Me.OnConsultarNfseFaixaOperationCompleted
            End If
            ' Asynchronous calls share the proxy's Url, credentials and Timeout as they stand when
            ' each call starts.
            Me.InvokeAsync("ConsultarNfseFaixa", New Object() {XML}, Me.ConsultarNfseFaixaOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarNfseFaixaOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarNfseFaixaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers should check Error and Cancelled before reading a result, since a
                ' failed or cancelled call forwards those values too.
                RaiseEvent ConsultarNfseFaixaCompleted(Me, New ConsultarNfseFaixaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        Public Event CancelarNfseCompleted As CancelarNfseCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://service.nfse.integracao.ws.publica/", ResponseNamespace:="http://service.nfse.integracao.ws.publica/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function CancelarNfse(ByVal XML As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' No retry or error wrapping: a fault from the server propagates straight to whoever
            ' called CancelarNfse.
            Dim results() As Object = Me.Invoke("CancelarNfse", New Object() {XML})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CancelarNfseAsync(ByVal XML As String)
            Me.CancelarNfseAsync(XML, Nothing)
        End Sub
        
        Public Overloads Sub CancelarNfseAsync(ByVal XML As String, ByVal userState As Object)
            If (Me.CancelarNfseOperationCompleted Is Nothing) Then
                Me.CancelarNfseOperationCompleted = AddressOf Me.OnCancelarNfseOperationCompleted
            End If
            ' The base class resolves SOAP metadata from this name even for asynchronous calls, so
            ' it must match the synchronous method's name.
            Me.InvokeAsync("CancelarNfse", New Object() {XML}, Me.CancelarNfseOperationCompleted, userState)
        End Sub
        
        Private Sub OnCancelarNfseOperationCompleted(ByVal arg As Object)
            If (Not (Me.CancelarNfseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CancelarNfseCompleted(Me, New CancelarNfseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        Public Event SubstituirNfseCompleted As SubstituirNfseCompletedEventHandler
        
        ''' <summary>
        ''' All sixteen operations repeat this attribute and namespace, so a change to the service
        ''' namespace has to be made on each of them and on the class binding.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://service.nfse.integracao.ws.publica/", ResponseNamespace:="http://service.nfse.integracao.ws.publica/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function SubstituirNfse(ByVal XML As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            Dim results() As Object = Me.Invoke("SubstituirNfse", New Object() {XML})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SubstituirNfseAsync(ByVal XML As String)
            Me.SubstituirNfseAsync(XML, Nothing)
        End Sub
        
        Public Overloads Sub SubstituirNfseAsync(ByVal XML As String, ByVal userState As Object)
            If (Me.SubstituirNfseOperationCompleted Is Nothing) Then
                Me.SubstituirNfseOperationCompleted = AddressOf Me.OnSubstituirNfseOperationCompleted
            End If
            Me.InvokeAsync("SubstituirNfse", New Object() {XML}, Me.SubstituirNfseOperationCompleted, userState)
        End Sub
        
        Private Sub OnSubstituirNfseOperationCompleted(ByVal arg As Object)
            If (Not (Me.SubstituirNfseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Nothing is raised from this handler when no one subscribed, so a missing handler
                ' and a lost reply look the same to the caller.
                RaiseEvent SubstituirNfseCompleted(Me, New SubstituirNfseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        Public Event RecepcionarLoteDirCompleted As RecepcionarLoteDirCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://service.nfse.integracao.ws.publica/", ResponseNamespace:="http://service.nfse.integracao.ws.publica/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function RecepcionarLoteDir(ByVal XML As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' Like the others, a Nothing XML argument is still sent; what the server makes of it
            ' is decided remotely.
            Dim results() As Object = Me.Invoke("RecepcionarLoteDir", New Object() {XML})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub RecepcionarLoteDirAsync(ByVal XML As String)
            Me.RecepcionarLoteDirAsync(XML, Nothing)
        End Sub
        
        Public Overloads Sub RecepcionarLoteDirAsync(ByVal XML As String, ByVal userState As Object)
            If (Me.RecepcionarLoteDirOperationCompleted Is Nothing) Then
                Me.RecepcionarLoteDirOperationCompleted = AddressOf Me.OnRecepcionarLoteDirOperationCompleted
            End If
            ' The first call on an instance stores the callback; later calls reuse it.
            Me.InvokeAsync("RecepcionarLoteDir", New Object() {XML}, Me.RecepcionarLoteDirOperationCompleted, userState)
        End Sub
        
        Private Sub OnRecepcionarLoteDirOperationCompleted(ByVal arg As Object)
            If (Not (Me.RecepcionarLoteDirCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RecepcionarLoteDirCompleted(Me, New RecepcionarLoteDirCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        Public Event ConsultarSituacaoLoteDirCompleted As ConsultarSituacaoLoteDirCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://service.nfse.integracao.ws.publica/", ResponseNamespace:="http://service.nfse.integracao.ws.publica/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function ConsultarSituacaoLoteDir(ByVal XML As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' The synchronous and asynchronous paths send the same request body; only how the
            ' caller waits for the reply differs.
            Dim results() As Object = Me.Invoke("ConsultarSituacaoLoteDir", New Object() {XML})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ConsultarSituacaoLoteDirAsync(ByVal XML As String)
            Me.ConsultarSituacaoLoteDirAsync(XML, Nothing)
        End Sub
        
        Public Overloads Sub ConsultarSituacaoLoteDirAsync(ByVal XML As String, ByVal userState As Object)
            If (Me.ConsultarSituacaoLoteDirOperationCompleted Is Nothing) Then
                Me.ConsultarSituacaoLoteDirOperationCompleted = AddressOf Me.OnConsultarSituacaoLoteDirOperationCompleted
            End If
            Me.InvokeAsync("ConsultarSituacaoLoteDir", New Object() {XML}, Me.ConsultarSituacaoLoteDirOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarSituacaoLoteDirOperationCompleted(ByVal arg As Object)
            ' The event field is read once per completion, so handlers attached after the reply
            ' arrives miss that reply.
            If (Not (Me.ConsultarSituacaoLoteDirCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarSituacaoLoteDirCompleted(Me, New ConsultarSituacaoLoteDirCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        Public Event ConsultarLoteDirCompleted As ConsultarLoteDirCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://service.nfse.integracao.ws.publica/", ResponseNamespace:="http://service.nfse.integracao.ws.publica/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function ConsultarLoteDir(ByVal XML As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' A null reply element casts to Nothing rather than throwing, so callers should allow
            ' for a Nothing result.
            Dim results() As Object = Me.Invoke("ConsultarLoteDir", New Object() {XML})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ConsultarLoteDirAsync(ByVal XML As String)
            Me.ConsultarLoteDirAsync(XML, Nothing)
        End Sub
        
        Public Overloads Sub ConsultarLoteDirAsync(ByVal XML As String, ByVal userState As Object)
            If (Me.ConsultarLoteDirOperationCompleted Is Nothing) Then
                Me.ConsultarLoteDirOperationCompleted = AddressOf Me.OnConsultarLoteDirOperationCompleted
            End If
            Me.InvokeAsync("ConsultarLoteDir", New Object() {XML}, Me.ConsultarLoteDirOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarLoteDirOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarLoteDirCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Each operation has its own args type, so a handler for one event cannot be
                ' attached to another.
                RaiseEvent ConsultarLoteDirCompleted(Me, New ConsultarLoteDirCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        Public Event ConsultarDirFaixaCompleted As ConsultarDirFaixaCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://service.nfse.integracao.ws.publica/", ResponseNamespace:="http://service.nfse.integracao.ws.publica/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function ConsultarDirFaixa(ByVal XML As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' Errors in the XML content are reported by the server inside the reply string, not by
            ' an exception here.
            Dim results() As Object = Me.Invoke("ConsultarDirFaixa", New Object() {XML})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ConsultarDirFaixaAsync(ByVal XML As String)
            Me.ConsultarDirFaixaAsync(XML, Nothing)
        End Sub
        
        Public Overloads Sub ConsultarDirFaixaAsync(ByVal XML As String, ByVal userState As Object)
            If (Me.ConsultarDirFaixaOperationCompleted Is Nothing) Then
                Me.ConsultarDirFaixaOperationCompleted = AddressOf Me.OnConsultarDirFaixaOperationCompleted
            End If
            ' The operation name string is what picks the remote operation; the event wiring does
            ' not.
            Me.InvokeAsync("ConsultarDirFaixa", New Object() {XML}, Me.ConsultarDirFaixaOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarDirFaixaOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarDirFaixaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarDirFaixaCompleted(Me, New ConsultarDirFaixaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        Public Event ConsultarDirEnvioCompleted As ConsultarDirEnvioCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://service.nfse.integracao.ws.publica/", ResponseNamespace:="http://service.nfse.integracao.ws.publica/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function ConsultarDirEnvio(ByVal XML As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' Every synchronous call opens its own request, so repeated calls do not share state
            ' beyond the proxy's settings.
            Dim results() As Object = Me.Invoke("ConsultarDirEnvio", New Object() {XML})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ConsultarDirEnvioAsync(ByVal XML As String)
            Me.ConsultarDirEnvioAsync(XML, Nothing)
        End Sub
        
        Public Overloads Sub ConsultarDirEnvioAsync(ByVal XML As String, ByVal userState As Object)
            If (Me.ConsultarDirEnvioOperationCompleted Is Nothing) Then
                Me.ConsultarDirEnvioOperationCompleted = AddressOf Me.OnConsultarDirEnvioOperationCompleted
            End If
            ' The userState here is the key CancelAsync uses to find this call while it is
            ' pending.
            Me.InvokeAsync("ConsultarDirEnvio", New Object() {XML}, Me.ConsultarDirEnvioOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarDirEnvioOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarDirEnvioCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarDirEnvioCompleted(Me, New ConsultarDirEnvioCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        Public Event CancelarDirEnvioCompleted As CancelarDirEnvioCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://service.nfse.integracao.ws.publica/", ResponseNamespace:="http://service.nfse.integracao.ws.publica/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function CancelarDirEnvio(ByVal XML As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' The XML argument is sent unchanged; this method does not check it before sending.
            Dim results() As Object = Me.Invoke("CancelarDirEnvio", New Object() {XML})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CancelarDirEnvioAsync(ByVal XML As String)
            Me.CancelarDirEnvioAsync(XML, Nothing)
        End Sub
        
        Public Overloads Sub CancelarDirEnvioAsync(ByVal XML As String, ByVal userState As Object)
            If (Me.CancelarDirEnvioOperationCompleted Is Nothing) Then
                Me.CancelarDirEnvioOperationCompleted = AddressOf Me.OnCancelarDirEnvioOperationCompleted
            End If
            Me.InvokeAsync("CancelarDirEnvio", New Object() {XML}, Me.CancelarDirEnvioOperationCompleted, userState)
        End Sub
        
        Private Sub OnCancelarDirEnvioOperationCompleted(ByVal arg As Object)
            If (Not (Me.CancelarDirEnvioCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' With Cancelled set, the args carry no usable result; handlers should test it
                ' first.
                RaiseEvent CancelarDirEnvioCompleted(Me, New CancelarDirEnvioCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        Public Event CartaCorrecaoNfseEnvioCompleted As CartaCorrecaoNfseEnvioCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://service.nfse.integracao.ws.publica/", ResponseNamespace:="http://service.nfse.integracao.ws.publica/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function CartaCorrecaoNfseEnvio(ByVal XML As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' As with the other operations, the only value taken from the reply is the text of its
            ' return element.
            Dim results() As Object = Me.Invoke("CartaCorrecaoNfseEnvio", New Object() {XML})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CartaCorrecaoNfseEnvioAsync(ByVal XML As String)
            Me.CartaCorrecaoNfseEnvioAsync(XML, Nothing)
        End Sub
        
        Public Overloads Sub CartaCorrecaoNfseEnvioAsync(ByVal XML As String, ByVal userState As Object)
            If (Me.CartaCorrecaoNfseEnvioOperationCompleted Is Nothing) Then
                Me.CartaCorrecaoNfseEnvioOperationCompleted = AddressOf Me.OnCartaCorrecaoNfseEnvioOperationCompleted
            End If
            ' Completion follows the same route as every other operation: base class, then private
            ' handler, then public event.
            Me.InvokeAsync("CartaCorrecaoNfseEnvio", New Object() {XML}, Me.CartaCorrecaoNfseEnvioOperationCompleted, userState)
        End Sub
        
        Private Sub OnCartaCorrecaoNfseEnvioOperationCompleted(ByVal arg As Object)
            If (Not (Me.CartaCorrecaoNfseEnvioCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CartaCorrecaoNfseEnvioCompleted(Me, New CartaCorrecaoNfseEnvioCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        Public Event ConsultarNfseRecebidaCompleted As ConsultarNfseRecebidaCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://service.nfse.integracao.ws.publica/", ResponseNamespace:="http://service.nfse.integracao.ws.publica/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function ConsultarNfseRecebida(ByVal XML As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            Dim results() As Object = Me.Invoke("ConsultarNfseRecebida", New Object() {XML})
            ' Index 0 is the only entry because the operation declares a single return element.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ConsultarNfseRecebidaAsync(ByVal XML As String)
            Me.ConsultarNfseRecebidaAsync(XML, Nothing)
        End Sub
        
        Public Overloads Sub ConsultarNfseRecebidaAsync(ByVal XML As String, ByVal userState As Object)
            If (Me.ConsultarNfseRecebidaOperationCompleted Is Nothing) Then
                Me.ConsultarNfseRecebidaOperationCompleted = AddressOf Me.OnConsultarNfseRecebidaOperationCompleted
            End If
            Me.InvokeAsync("ConsultarNfseRecebida", New Object() {XML}, Me.ConsultarNfseRecebidaOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarNfseRecebidaOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarNfseRecebidaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Last of the sixteen handlers; adding an operation means repeating the field,
                ' event, three methods and this handler together.
                RaiseEvent ConsultarNfseRecebidaCompleted(Me, New ConsultarNfseRecebidaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Makes the base cancellation callable from outside and only forwards to it. It stops the
        ''' pending call started with this userState, and that operation's completion path then
        ''' reports it with Cancelled set.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A missing URL counts as not local and is never parsed.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed URL throws UriFormatException here, so the constructor and
            ' the Url setter, which call this check, can throw it as well.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
