' Calls a remote SOAP service through sixteen operations, each of which sends one XML document as
' a string parameter and returns the service's string reply. Each operation has a blocking method
' built on the base class Invoke, two asynchronous overloads built on InvokeAsync, and a private
' completion handler that turns the base class callback into a typed Completed event. The
' constructor reads the endpoint from application settings. The shadowed Url and
' UseDefaultCredentials properties share a private flag that decides whether changing the address
' may switch default Windows credentials off. The per-operation callback fields start empty and
' are filled on the first asynchronous call.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PublicaBr_Itajai
    
    ''' <summary>
    ''' The binding attribute ties the operations below to the ServicesPortBinding binding in the
    ''' service namespace. DebuggerStepThrough makes the debugger step over these members, so a
    ''' breakpoint has to be set inside one to stop there.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServicesPortBinding", [Namespace]:="http://service.nfse.integracao.ws.publica/")>  _
    Public Class ServicesService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each OperationCompleted field holds the delegate passed to InvokeAsync for one
        ''' operation. It is Nothing until that operation's first asynchronous call and is reused
        ''' after that, so later calls allocate no new delegate.
        ''' </summary>
        Private CartaCorrecaoNfseEnvioOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarNfseRecebidaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CancelarNfseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarSituacaoLoteDirOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarLoteDirOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarDirFaixaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarDirEnvioOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CancelarDirEnvioOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarNfsePorRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarLoteRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarNfseFaixaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SubstituirNfseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RecepcionarLoteDirOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RecepcionarLoteRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarSituacaoLoteRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' As instance fields, these callbacks and the events they lead to belong to one proxy
        ''' object. Handlers attached to one instance never see completions of calls started on
        ''' another.
        ''' </summary>
        Private GerarNfseOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Becomes True when a caller assigns UseDefaultCredentials or when the configured endpoint
        ''' is not a local address. Only while it is False may the Url setter turn default
        ''' credentials off when moving from a local to a remote address.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            ' The base constructor must run before any property is set, because the shadowed Url
            ' setter below reads the base Url.
            MyBase.New
            ' Assigned through the shadowed setter rather than MyBase.Url, so the configured
            ' address goes through the same credential rule as any later assignment.
            Me.Url = My.MySettings.Default.PelsaRa_PublicaBr_Itajai_ServicesService
            ' Local means a host named localhost on port 1024 or higher, as decided by
            ' IsLocalFileSystemWebService. For such an endpoint the current user's default
            ' credentials are sent with each request.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' Order matters: the UseDefaultCredentials setter on the previous line sets the
                ' flag to True. Clearing it afterwards marks the choice as automatic, which lets a
                ' later switch to a remote address undo it.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a remote configured address the credentials keep the base default and the
                ' flag is fixed at True, so no later Url assignment changes UseDefaultCredentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows hides the base property only for callers typed as ServicesService. Code that
        ''' sets Url through a SoapHttpClientProtocol reference reaches the base setter and skips
        ''' the credential check.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three parts must hold: the current address is local, credentials were set
                ' automatically, and the new address is not local. Example: built with localhost
                ' on port 8080 and then given a remote host, the test is True, True, True, so
                ' default credentials are dropped; moving to localhost on port 9090 leaves them
                ' on. AndAlso stops at the first False, so the new value is parsed only when the
                ' first two parts hold, and a malformed value then throws UriFormatException
                ' before anything is stored.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the flag stays False. Going back to a
                    ' local address later does not switch default credentials on again, since
                    ' nothing in this setter turns them on.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadowed so that any explicit assignment, even of the value already in place, counts as
        ''' the caller's choice.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Once set here, the flag is not cleared again outside the constructor, so from
                ' then on the Url setter leaves credentials as the caller chose them.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event CartaCorrecaoNfseEnvioCompleted As CartaCorrecaoNfseEnvioCompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultarNfseRecebidaCompleted As ConsultarNfseRecebidaCompletedEventHandler
        
        '''<remarks/>
        Public Event CancelarNfseCompleted As CancelarNfseCompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultarSituacaoLoteDirCompleted As ConsultarSituacaoLoteDirCompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultarLoteDirCompleted As ConsultarLoteDirCompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultarDirFaixaCompleted As ConsultarDirFaixaCompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultarDirEnvioCompleted As ConsultarDirEnvioCompletedEventHandler
        
        '''<remarks/>
        Public Event CancelarDirEnvioCompleted As CancelarDirEnvioCompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultarNfsePorRpsCompleted As ConsultarNfsePorRpsCompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultarLoteRpsCompleted As ConsultarLoteRpsCompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultarNfseFaixaCompleted As ConsultarNfseFaixaCompletedEventHandler
        
        '''<remarks/>
        Public Event SubstituirNfseCompleted As SubstituirNfseCompletedEventHandler
        
        '''<remarks/>
        Public Event RecepcionarLoteDirCompleted As RecepcionarLoteDirCompletedEventHandler
        
        '''<remarks/>
        Public Event RecepcionarLoteRpsCompleted As RecepcionarLoteRpsCompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultarSituacaoLoteRpsCompleted As ConsultarSituacaoLoteRpsCompletedEventHandler
        
        '''<remarks/>
        Public Event GerarNfseCompleted As GerarNfseCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://service.nfse.integracao.ws.publica/", ResponseNamespace:="http://service.nfse.integracao.ws.publica/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function CartaCorrecaoNfseEnvio(ByVal XML As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' Sends the request with XML as its only parameter and blocks the calling thread until
            ' the reply arrives. A SOAP fault or transport failure comes back as an exception
            ' thrown from Invoke, not as a returned string.
            Dim results() As Object = Me.Invoke("CartaCorrecaoNfseEnvio", New Object() {XML})
            ' The reply's return element is the single entry of results. With Option Strict Off
            ' this CType is a narrowing conversion checked only at run time.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CartaCorrecaoNfseEnvioAsync(ByVal XML As String)
            ' Passes Nothing as the state. The base class tracks pending asynchronous calls by
            ' their state object, so a second call started with the same state while an earlier
            ' one is still pending is rejected with InvalidOperationException. Use the
            ' two-argument overload with distinct state objects to overlap calls.
            Me.CartaCorrecaoNfseEnvioAsync(XML, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CartaCorrecaoNfseEnvioAsync(ByVal XML As String, ByVal userState As Object)
            ' Filled on the first asynchronous call of this operation only; later calls find it
            ' set and reuse it.
            If (Me.CartaCorrecaoNfseEnvioOperationCompleted Is Nothing) Then
                Me.CartaCorrecaoNfseEnvioOperationCompleted = AddressOf Me.OnCartaCorrecaoNfseEnvioOperationCompleted
            End If
            ' Returns at once while the base class sends the request in the background. When it
            ' finishes, the cached delegate is invoked through the synchronization context
            ' captured at this point, so a call started on a UI thread completes on that thread.
            Me.InvokeAsync("CartaCorrecaoNfseEnvio", New Object() {XML}, Me.CartaCorrecaoNfseEnvioOperationCompleted, userState)
        End Sub
        
        Private Sub OnCartaCorrecaoNfseEnvioOperationCompleted(ByVal arg As Object)
            ' CartaCorrecaoNfseEnvioCompletedEvent is the hidden delegate field Visual Basic
            ' creates for the event. With no handler attached, the reply and any error are dropped
            ' unseen.
            If (Not (Me.CartaCorrecaoNfseEnvioCompletedEvent) Is Nothing) Then
                ' The base class delivers the outcome as Object. It is an InvokeCompletedEventArgs
                ' holding the results array, the error, the cancel flag and the caller's state.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' All four values are forwarded as received, so a subscriber has to check Error
                ' and Cancelled before it reads the reply.
                RaiseEvent CartaCorrecaoNfseEnvioCompleted(Me, New CartaCorrecaoNfseEnvioCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://service.nfse.integracao.ws.publica/", ResponseNamespace:="http://service.nfse.integracao.ws.publica/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function ConsultarNfseRecebida(ByVal XML As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' The name string given to Invoke must equal this method's own name, because the base
            ' class looks up the method's SOAP attributes by that name. Renaming one without the
            ' other makes the call fail.
            Dim results() As Object = Me.Invoke("ConsultarNfseRecebida", New Object() {XML})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultarNfseRecebidaAsync(ByVal XML As String)
            Me.ConsultarNfseRecebidaAsync(XML, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultarNfseRecebidaAsync(ByVal XML As String, ByVal userState As Object)
            If (Me.ConsultarNfseRecebidaOperationCompleted Is Nothing) Then
                Me.ConsultarNfseRecebidaOperationCompleted = AddressOf Me.OnConsultarNfseRecebidaOperationCompleted
            End If
            ' InvokeAsync looks the operation up by the same name, so this string must stay in
            ' step with the blocking method's name as well.
            Me.InvokeAsync("ConsultarNfseRecebida", New Object() {XML}, Me.ConsultarNfseRecebidaOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarNfseRecebidaOperationCompleted(ByVal arg As Object)
            ' The test runs when the call completes, not when it starts. A handler attached after
            ' ConsultarNfseRecebidaAsync was called but before the reply arrived still receives
            ' the event.
            If (Not (Me.ConsultarNfseRecebidaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarNfseRecebidaCompleted(Me, New ConsultarNfseRecebidaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://service.nfse.integracao.ws.publica/", ResponseNamespace:="http://service.nfse.integracao.ws.publica/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function CancelarNfse(ByVal XML As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' Because the call blocks, running it on a UI thread freezes the interface for the
            ' whole round trip; CancelarNfseAsync avoids that.
            Dim results() As Object = Me.Invoke("CancelarNfse", New Object() {XML})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CancelarNfseAsync(ByVal XML As String)
            Me.CancelarNfseAsync(XML, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CancelarNfseAsync(ByVal XML As String, ByVal userState As Object)
            If (Me.CancelarNfseOperationCompleted Is Nothing) Then
                Me.CancelarNfseOperationCompleted = AddressOf Me.OnCancelarNfseOperationCompleted
            End If
            ' userState comes back unchanged as UserState in the completion event, which is how a
            ' handler tells several pending calls apart.
            Me.InvokeAsync("CancelarNfse", New Object() {XML}, Me.CancelarNfseOperationCompleted, userState)
        End Sub
        
        Private Sub OnCancelarNfseOperationCompleted(ByVal arg As Object)
            ' RaiseEvent alone does nothing when no handler is attached. This check also skips
            ' building the args object in that case.
            If (Not (Me.CancelarNfseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CancelarNfseCompleted(Me, New CancelarNfseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://service.nfse.integracao.ws.publica/", ResponseNamespace:="http://service.nfse.integracao.ws.publica/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function ConsultarSituacaoLoteDir(ByVal XML As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' How long this blocking call may wait is governed by the inherited Timeout property,
            ' in milliseconds. When it runs out, Invoke throws instead of returning.
            Dim results() As Object = Me.Invoke("ConsultarSituacaoLoteDir", New Object() {XML})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultarSituacaoLoteDirAsync(ByVal XML As String)
            Me.ConsultarSituacaoLoteDirAsync(XML, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultarSituacaoLoteDirAsync(ByVal XML As String, ByVal userState As Object)
            If (Me.ConsultarSituacaoLoteDirOperationCompleted Is Nothing) Then
                Me.ConsultarSituacaoLoteDirOperationCompleted = AddressOf Me.OnConsultarSituacaoLoteDirOperationCompleted
            End If
            ' Calling CancelAsync with the same userState aborts this request. The completion
            ' handler then still runs, with Cancelled set.
            Me.InvokeAsync("ConsultarSituacaoLoteDir", New Object() {XML}, Me.ConsultarSituacaoLoteDirOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarSituacaoLoteDirOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarSituacaoLoteDirCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarSituacaoLoteDirCompleted(Me, New ConsultarSituacaoLoteDirCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://service.nfse.integracao.ws.publica/", ResponseNamespace:="http://service.nfse.integracao.ws.publica/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function ConsultarLoteDir(ByVal XML As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' The XML argument is serialized as the text of a string element, so its markup
            ' travels escaped inside the SOAP body rather than as child elements of the request.
            Dim results() As Object = Me.Invoke("ConsultarLoteDir", New Object() {XML})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultarLoteDirAsync(ByVal XML As String)
            Me.ConsultarLoteDirAsync(XML, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultarLoteDirAsync(ByVal XML As String, ByVal userState As Object)
            If (Me.ConsultarLoteDirOperationCompleted Is Nothing) Then
                Me.ConsultarLoteDirOperationCompleted = AddressOf Me.OnConsultarLoteDirOperationCompleted
            End If
            ' The first call of this operation both stores the delegate and uses it; nothing
            ' clears the field afterwards.
            Me.InvokeAsync("ConsultarLoteDir", New Object() {XML}, Me.ConsultarLoteDirOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarLoteDirOperationCompleted(ByVal arg As Object)
            ' Handlers attached with AddHandler are invoked in the order they were added, each
            ' receiving the same args object.
            If (Not (Me.ConsultarLoteDirCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarLoteDirCompleted(Me, New ConsultarLoteDirCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://service.nfse.integracao.ws.publica/", ResponseNamespace:="http://service.nfse.integracao.ws.publica/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function ConsultarDirFaixa(ByVal XML As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' Apart from the inherited connection settings such as Url, Timeout and credentials,
            ' this method keeps nothing between calls.
            Dim results() As Object = Me.Invoke("ConsultarDirFaixa", New Object() {XML})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultarDirFaixaAsync(ByVal XML As String)
            Me.ConsultarDirFaixaAsync(XML, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultarDirFaixaAsync(ByVal XML As String, ByVal userState As Object)
            If (Me.ConsultarDirFaixaOperationCompleted Is Nothing) Then
                Me.ConsultarDirFaixaOperationCompleted = AddressOf Me.OnConsultarDirFaixaOperationCompleted
            End If
            Me.InvokeAsync("ConsultarDirFaixa", New Object() {XML}, Me.ConsultarDirFaixaOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarDirFaixaOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarDirFaixaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarDirFaixaCompleted(Me, New ConsultarDirFaixaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://service.nfse.integracao.ws.publica/", ResponseNamespace:="http://service.nfse.integracao.ws.publica/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function ConsultarDirEnvio(ByVal XML As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' If the endpoint cannot be reached, the failure surfaces here as a WebException
            ' thrown from Invoke.
            Dim results() As Object = Me.Invoke("ConsultarDirEnvio", New Object() {XML})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultarDirEnvioAsync(ByVal XML As String)
            Me.ConsultarDirEnvioAsync(XML, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultarDirEnvioAsync(ByVal XML As String, ByVal userState As Object)
            If (Me.ConsultarDirEnvioOperationCompleted Is Nothing) Then
                Me.ConsultarDirEnvioOperationCompleted = AddressOf Me.OnConsultarDirEnvioOperationCompleted
            End If
            Me.InvokeAsync("ConsultarDirEnvio", New Object() {XML}, Me.ConsultarDirEnvioOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarDirEnvioOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarDirEnvioCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarDirEnvioCompleted(Me, New ConsultarDirEnvioCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://service.nfse.integracao.ws.publica/", ResponseNamespace:="http://service.nfse.integracao.ws.publica/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function CancelarDirEnvio(ByVal XML As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            Dim results() As Object = Me.Invoke("CancelarDirEnvio", New Object() {XML})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CancelarDirEnvioAsync(ByVal XML As String)
            Me.CancelarDirEnvioAsync(XML, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CancelarDirEnvioAsync(ByVal XML As String, ByVal userState As Object)
            If (Me.CancelarDirEnvioOperationCompleted Is Nothing) Then
                Me.CancelarDirEnvioOperationCompleted = AddressOf Me.OnCancelarDirEnvioOperationCompleted
            End If
            Me.InvokeAsync("CancelarDirEnvio", New Object() {XML}, Me.CancelarDirEnvioOperationCompleted, userState)
        End Sub
        
        Private Sub OnCancelarDirEnvioOperationCompleted(ByVal arg As Object)
            ' This handler is private and reached only through the delegate cached in
            ' CancelarDirEnvioOperationCompleted. The event therefore fires only for calls started
            ' through CancelarDirEnvioAsync, never for the blocking CancelarDirEnvio.
            If (Not (Me.CancelarDirEnvioCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CancelarDirEnvioCompleted(Me, New CancelarDirEnvioCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://service.nfse.integracao.ws.publica/", ResponseNamespace:="http://service.nfse.integracao.ws.publica/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function ConsultarNfsePorRps(ByVal XML As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' The method declares a single return element, so the reply array is read at index 0
            ' only.
            Dim results() As Object = Me.Invoke("ConsultarNfsePorRps", New Object() {XML})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultarNfsePorRpsAsync(ByVal XML As String)
            Me.ConsultarNfsePorRpsAsync(XML, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultarNfsePorRpsAsync(ByVal XML As String, ByVal userState As Object)
            If (Me.ConsultarNfsePorRpsOperationCompleted Is Nothing) Then
                Me.ConsultarNfsePorRpsOperationCompleted = AddressOf Me.OnConsultarNfsePorRpsOperationCompleted
            End If
            ' Calling this overload directly with a state object skips the one-argument overload;
            ' both end at the same InvokeAsync call.
            Me.InvokeAsync("ConsultarNfsePorRps", New Object() {XML}, Me.ConsultarNfsePorRpsOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarNfsePorRpsOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarNfsePorRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarNfsePorRpsCompleted(Me, New ConsultarNfsePorRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://service.nfse.integracao.ws.publica/", ResponseNamespace:="http://service.nfse.integracao.ws.publica/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function ConsultarLoteRps(ByVal XML As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            Dim results() As Object = Me.Invoke("ConsultarLoteRps", New Object() {XML})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultarLoteRpsAsync(ByVal XML As String)
            Me.ConsultarLoteRpsAsync(XML, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultarLoteRpsAsync(ByVal XML As String, ByVal userState As Object)
            If (Me.ConsultarLoteRpsOperationCompleted Is Nothing) Then
                Me.ConsultarLoteRpsOperationCompleted = AddressOf Me.OnConsultarLoteRpsOperationCompleted
            End If
            Me.InvokeAsync("ConsultarLoteRps", New Object() {XML}, Me.ConsultarLoteRpsOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarLoteRpsOperationCompleted(ByVal arg As Object)
            ' A handler that throws here raises the exception on the thread that runs the
            ' completion, not on the thread that started the call.
            If (Not (Me.ConsultarLoteRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarLoteRpsCompleted(Me, New ConsultarLoteRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://service.nfse.integracao.ws.publica/", ResponseNamespace:="http://service.nfse.integracao.ws.publica/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function ConsultarNfseFaixa(ByVal XML As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            Dim results() As Object = Me.Invoke("ConsultarNfseFaixa", New Object() {XML})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultarNfseFaixaAsync(ByVal XML As String)
            Me.ConsultarNfseFaixaAsync(XML, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultarNfseFaixaAsync(ByVal XML As String, ByVal userState As Object)
            If (Me.ConsultarNfseFaixaOperationCompleted Is Nothing) Then
                Me.ConsultarNfseFaixaOperationCompleted = AddressOf Me.OnConsultarNfseFaixaOperationCompleted
            End If
            Me.InvokeAsync("ConsultarNfseFaixa", New Object() {XML}, Me.ConsultarNfseFaixaOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarNfseFaixaOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarNfseFaixaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarNfseFaixaCompleted(Me, New ConsultarNfseFaixaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://service.nfse.integracao.ws.publica/", ResponseNamespace:="http://service.nfse.integracao.ws.publica/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function SubstituirNfse(ByVal XML As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' The blocking and asynchronous forms share the base class connection settings, so
            ' changing Url or credentials affects both.
            Dim results() As Object = Me.Invoke("SubstituirNfse", New Object() {XML})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SubstituirNfseAsync(ByVal XML As String)
            Me.SubstituirNfseAsync(XML, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SubstituirNfseAsync(ByVal XML As String, ByVal userState As Object)
            If (Me.SubstituirNfseOperationCompleted Is Nothing) Then
                Me.SubstituirNfseOperationCompleted = AddressOf Me.OnSubstituirNfseOperationCompleted
            End If
            ' Only the operation name and the argument array differ from one operation to the
            ' next; the rest of the asynchronous path is the same for all sixteen operations.
            Me.InvokeAsync("SubstituirNfse", New Object() {XML}, Me.SubstituirNfseOperationCompleted, userState)
        End Sub
        
        Private Sub OnSubstituirNfseOperationCompleted(ByVal arg As Object)
            If (Not (Me.SubstituirNfseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SubstituirNfseCompleted(Me, New SubstituirNfseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://service.nfse.integracao.ws.publica/", ResponseNamespace:="http://service.nfse.integracao.ws.publica/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function RecepcionarLoteDir(ByVal XML As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            Dim results() As Object = Me.Invoke("RecepcionarLoteDir", New Object() {XML})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub RecepcionarLoteDirAsync(ByVal XML As String)
            Me.RecepcionarLoteDirAsync(XML, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RecepcionarLoteDirAsync(ByVal XML As String, ByVal userState As Object)
            If (Me.RecepcionarLoteDirOperationCompleted Is Nothing) Then
                Me.RecepcionarLoteDirOperationCompleted = AddressOf Me.OnRecepcionarLoteDirOperationCompleted
            End If
            Me.InvokeAsync("RecepcionarLoteDir", New Object() {XML}, Me.RecepcionarLoteDirOperationCompleted, userState)
        End Sub
        
        Private Sub OnRecepcionarLoteDirOperationCompleted(ByVal arg As Object)
            If (Not (Me.RecepcionarLoteDirCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RecepcionarLoteDirCompleted(Me, New RecepcionarLoteDirCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://service.nfse.integracao.ws.publica/", ResponseNamespace:="http://service.nfse.integracao.ws.publica/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function RecepcionarLoteRps(ByVal XML As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' Invoke builds the SOAP message from the SoapRpcMethod attribute above, so its
            ' request and response namespaces and literal use apply to this request as written.
            Dim results() As Object = Me.Invoke("RecepcionarLoteRps", New Object() {XML})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub RecepcionarLoteRpsAsync(ByVal XML As String)
            Me.RecepcionarLoteRpsAsync(XML, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RecepcionarLoteRpsAsync(ByVal XML As String, ByVal userState As Object)
            If (Me.RecepcionarLoteRpsOperationCompleted Is Nothing) Then
                Me.RecepcionarLoteRpsOperationCompleted = AddressOf Me.OnRecepcionarLoteRpsOperationCompleted
            End If
            Me.InvokeAsync("RecepcionarLoteRps", New Object() {XML}, Me.RecepcionarLoteRpsOperationCompleted, userState)
        End Sub
        
        Private Sub OnRecepcionarLoteRpsOperationCompleted(ByVal arg As Object)
            If (Not (Me.RecepcionarLoteRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RecepcionarLoteRpsCompleted(Me, New RecepcionarLoteRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://service.nfse.integracao.ws.publica/", ResponseNamespace:="http://service.nfse.integracao.ws.publica/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function ConsultarSituacaoLoteRps(ByVal XML As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' The returned string is whatever the service put in its return element. This class
            ' does not inspect it, so any status carried inside the reply must be checked by the
            ' caller.
            Dim results() As Object = Me.Invoke("ConsultarSituacaoLoteRps", New Object() {XML})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultarSituacaoLoteRpsAsync(ByVal XML As String)
            Me.ConsultarSituacaoLoteRpsAsync(XML, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultarSituacaoLoteRpsAsync(ByVal XML As String, ByVal userState As Object)
            If (Me.ConsultarSituacaoLoteRpsOperationCompleted Is Nothing) Then
                Me.ConsultarSituacaoLoteRpsOperationCompleted = AddressOf Me.OnConsultarSituacaoLoteRpsOperationCompleted
            End If
            Me.InvokeAsync("ConsultarSituacaoLoteRps", New Object() {XML}, Me.ConsultarSituacaoLoteRpsOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarSituacaoLoteRpsOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarSituacaoLoteRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarSituacaoLoteRpsCompleted(Me, New ConsultarSituacaoLoteRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://service.nfse.integracao.ws.publica/", ResponseNamespace:="http://service.nfse.integracao.ws.publica/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function GerarNfse(ByVal XML As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' The caller supplies the full XML request text; the base class adds only the SOAP
            ' envelope around it.
            Dim results() As Object = Me.Invoke("GerarNfse", New Object() {XML})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GerarNfseAsync(ByVal XML As String)
            Me.GerarNfseAsync(XML, Nothing)
        End Sub
        
        '''<remarks/>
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
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Passes straight to the base method, so cancelling through this type or through the
            ' base class behaves the same. A Nothing userState targets calls started by the
            ' one-argument overloads.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether an address counts as a local service, for the credential rule in the
        ''' constructor and the Url setter. It makes no network request.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' An unset address counts as not local without being parsed.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' Throws UriFormatException for a relative or malformed address. The exception passes
            ' out of the constructor or the Url setter that called this.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Both parts must hold, and the host must be spelled localhost in any letter case.
            ' Example: localhost on port 8080 gives True. Localhost with no port uses the scheme
            ' default, 80 for http, and gives False. An IP loopback address on port 8080 gives
            ' False because only the host name is compared.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            ' Every other address, remote or local on a port below 1024, falls through to False.
            Return false
        End Function
    End Class
    
End Namespace
