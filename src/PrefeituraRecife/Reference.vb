' A SOAP client for an electronic service-invoice web service, in which each of seven operations
' sends one XML string and returns one XML string. Each synchronous method hands its name and a
' one-element argument array to the base Invoke and casts the first result to String. Each async
' overload binds a per-operation callback once, passes it to InvokeAsync with the caller's state,
' and that callback wraps the completion in an operation-specific event-args object before raising
' the matching event. The shadowed Url and UseDefaultCredentials properties share a flag, which
' keeps default credentials on only while a localhost endpoint on a high port turned them on and
' the caller has not set them. The event-args classes keep the raw results array and expose it as
' a String Result, which first rethrows any error or cancellation.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PrefeituraRecife
    
    ''' <summary>
    ''' Every call goes out as document/literal wrapped SOAP, so inputXML travels as the single
    ''' child of a request element and the reply is read from its outputXML element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="Nfse_v01Soap", [Namespace]:="http://nfse.recife.pe.gov.br/")>  _
    Public Class Nfse_v01
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Null until the first async call of this operation, then the same delegate is reused for
        ''' every later call; the six fields below follow the same rule.
        ''' </summary>
        Private ConsultarNfseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarNfsePorRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarLoteRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarSituacaoLoteRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RecepcionarLoteRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CancelarNfseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GerarNfseOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once credentials count as decided, either by a caller assignment or by the
        ''' constructor for a non-local endpoint; while it is False, the Url setter may switch
        ''' default credentials back off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' The endpoint comes from application settings, and assigning through Me.Url runs the
            ' shadowed setter, whose check reads the still-unset base URL.
            Me.Url = Global.PelsaRa.My.MySettings.Default.PelsaRa_PrefeituraRecife_Nfse_v01
            ' For a localhost endpoint on port 1024 or above, the process's default credentials
            ' are switched on but recorded as automatic, so moving Url to another host later turns
            ' them off again.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' This must come after the assignment above, because the shadowed
                ' UseDefaultCredentials setter has just marked the flag True.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For any other endpoint, credentials count as explicitly chosen, so later Url
                ' changes never touch them.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Credentials are cleared only when all three hold: the current URL is local, the
                ' credentials were switched on automatically, and the new URL is not local. For
                ' example, after the constructor enabled them for localhost on port 8080, a remote
                ' URL clears them, while localhost on port 9000 keeps them.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes the base property directly, so the explicit flag stays False and
                    ' a later move back to a local URL does not re-enable anything.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new value is stored only after the check, because the check must read the
                ' old URL through MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any assignment by a caller, even one that repeats the current value, disables
                ' the automatic clearing in the Url setter for the rest of this object's life.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event ConsultarNfseCompleted As ConsultarNfseCompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultarNfsePorRpsCompleted As ConsultarNfsePorRpsCompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultarLoteRpsCompleted As ConsultarLoteRpsCompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultarSituacaoLoteRpsCompleted As ConsultarSituacaoLoteRpsCompletedEventHandler
        
        '''<remarks/>
        Public Event RecepcionarLoteRpsCompleted As RecepcionarLoteRpsCompletedEventHandler
        
        '''<remarks/>
        Public Event CancelarNfseCompleted As CancelarNfseCompletedEventHandler
        
        '''<remarks/>
        Public Event GerarNfseCompleted As GerarNfseCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://nfse.recife.pe.gov.br/ConsultarNfse", RequestElementName:="ConsultarNfseRequest", RequestNamespace:="http://nfse.recife.pe.gov.br/", ResponseNamespace:="http://nfse.recife.pe.gov.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarNfse(ByVal inputXML As String) As <System.Xml.Serialization.XmlElementAttribute("outputXML")> String
            ' Invoke blocks until the reply arrives and throws on SOAP faults or transport errors.
            ' The name string must match this method's name, because the base class finds the SOAP
            ' metadata through it.
            Dim results() As Object = Me.Invoke("ConsultarNfse", New Object() {inputXML})
            ' The single entry holds the outputXML element, and a missing element comes back as
            ' Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultarNfseAsync(ByVal inputXML As String)
            ' Passing Nothing as the state means this overload cannot have two ConsultarNfse calls
            ' pending at once, because the base class requires a distinct state object for each
            ' outstanding call.
            Me.ConsultarNfseAsync(inputXML, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultarNfseAsync(ByVal inputXML As String, ByVal userState As Object)
            ' The delegate is created lazily on the first async call rather than in the
            ' constructor.
            If (Me.ConsultarNfseOperationCompleted Is Nothing) Then
                Me.ConsultarNfseOperationCompleted = AddressOf Me.OnConsultarNfseOperationCompleted
            End If
            ' This returns at once, and the callback later runs on the context the base class
            ' captured when the call started.
            Me.InvokeAsync("ConsultarNfse", New Object() {inputXML}, Me.ConsultarNfseOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarNfseOperationCompleted(ByVal arg As Object)
            ' The check reads the hidden backing field of the event, so with no subscriber the
            ' completion, including any error, is dropped without building event args.
            If (Not (Me.ConsultarNfseCompletedEvent) Is Nothing) Then
                ' The argument is the InvokeCompletedEventArgs the base class hands to the
                ' callback; it carries results, error, cancellation and the caller's state.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Failures are not thrown here; they travel inside the event args and surface only
                ' when a handler reads Result.
                RaiseEvent ConsultarNfseCompleted(Me, New ConsultarNfseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://nfse.recife.pe.gov.br/ConsultarNfsePorRps", RequestElementName:="ConsultarNfsePorRpsRequest", RequestNamespace:="http://nfse.recife.pe.gov.br/", ResponseNamespace:="http://nfse.recife.pe.gov.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarNfsePorRps(ByVal inputXML As String) As <System.Xml.Serialization.XmlElementAttribute("outputXML")> String
            ' Follows the ConsultarNfse pattern; the operation string is the lookup key for this
            ' method's SOAP description.
            Dim results() As Object = Me.Invoke("ConsultarNfsePorRps", New Object() {inputXML})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultarNfsePorRpsAsync(ByVal inputXML As String)
            ' Without a state object, only one call of this operation can be outstanding at a
            ' time.
            Me.ConsultarNfsePorRpsAsync(inputXML, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultarNfsePorRpsAsync(ByVal inputXML As String, ByVal userState As Object)
            If (Me.ConsultarNfsePorRpsOperationCompleted Is Nothing) Then
                Me.ConsultarNfsePorRpsOperationCompleted = AddressOf Me.OnConsultarNfsePorRpsOperationCompleted
            End If
            ' This operation has its own callback field and event, so its completions never reach
            ' ConsultarNfseCompleted.
            Me.InvokeAsync("ConsultarNfsePorRps", New Object() {inputXML}, Me.ConsultarNfsePorRpsOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarNfsePorRpsOperationCompleted(ByVal arg As Object)
            ' With no subscriber the reply is discarded.
            If (Not (Me.ConsultarNfsePorRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarNfsePorRpsCompleted(Me, New ConsultarNfsePorRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://nfse.recife.pe.gov.br/ConsultarLoteRps", RequestElementName:="ConsultarLoteRpsRequest", RequestNamespace:="http://nfse.recife.pe.gov.br/", ResponseNamespace:="http://nfse.recife.pe.gov.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarLoteRps(ByVal inputXML As String) As <System.Xml.Serialization.XmlElementAttribute("outputXML")> String
            ' The reply string is returned exactly as the service sends it, with no parsing or
            ' validation here.
            Dim results() As Object = Me.Invoke("ConsultarLoteRps", New Object() {inputXML})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultarLoteRpsAsync(ByVal inputXML As String)
            Me.ConsultarLoteRpsAsync(inputXML, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultarLoteRpsAsync(ByVal inputXML As String, ByVal userState As Object)
            If (Me.ConsultarLoteRpsOperationCompleted Is Nothing) Then
                Me.ConsultarLoteRpsOperationCompleted = AddressOf Me.OnConsultarLoteRpsOperationCompleted
            End If
            ' The state object passed here is what CancelAsync must receive to cancel this call.
            Me.InvokeAsync("ConsultarLoteRps", New Object() {inputXML}, Me.ConsultarLoteRpsOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarLoteRpsOperationCompleted(ByVal arg As Object)
            ' The completion is raised only when a handler is attached.
            If (Not (Me.ConsultarLoteRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarLoteRpsCompleted(Me, New ConsultarLoteRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://nfse.recife.pe.gov.br/ConsultarSituacaoLoteRps", RequestElementName:="ConsultarSituacaoLoteRpsRequest", RequestNamespace:="http://nfse.recife.pe.gov.br/", ResponseNamespace:="http://nfse.recife.pe.gov.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarSituacaoLoteRps(ByVal inputXML As String) As <System.Xml.Serialization.XmlElementAttribute("outputXML")> String
            ' Same synchronous request and reply shape as the other operations.
            Dim results() As Object = Me.Invoke("ConsultarSituacaoLoteRps", New Object() {inputXML})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultarSituacaoLoteRpsAsync(ByVal inputXML As String)
            Me.ConsultarSituacaoLoteRpsAsync(inputXML, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultarSituacaoLoteRpsAsync(ByVal inputXML As String, ByVal userState As Object)
            If (Me.ConsultarSituacaoLoteRpsOperationCompleted Is Nothing) Then
                Me.ConsultarSituacaoLoteRpsOperationCompleted = AddressOf Me.OnConsultarSituacaoLoteRpsOperationCompleted
            End If
            ' Completion is routed to OnConsultarSituacaoLoteRpsOperationCompleted through the
            ' lazily bound field.
            Me.InvokeAsync("ConsultarSituacaoLoteRps", New Object() {inputXML}, Me.ConsultarSituacaoLoteRpsOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarSituacaoLoteRpsOperationCompleted(ByVal arg As Object)
            ' The event is skipped entirely when nobody listens.
            If (Not (Me.ConsultarSituacaoLoteRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarSituacaoLoteRpsCompleted(Me, New ConsultarSituacaoLoteRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://nfse.recife.pe.gov.br/RecepcionarLoteRps", RequestElementName:="RecepcionarLoteRpsRequest", RequestNamespace:="http://nfse.recife.pe.gov.br/", ResponseNamespace:="http://nfse.recife.pe.gov.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RecepcionarLoteRps(ByVal inputXML As String) As <System.Xml.Serialization.XmlElementAttribute("outputXML")> String
            ' Same synchronous pattern, so any exception from the exchange propagates to the
            ' caller.
            Dim results() As Object = Me.Invoke("RecepcionarLoteRps", New Object() {inputXML})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub RecepcionarLoteRpsAsync(ByVal inputXML As String)
            Me.RecepcionarLoteRpsAsync(inputXML, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RecepcionarLoteRpsAsync(ByVal inputXML As String, ByVal userState As Object)
            If (Me.RecepcionarLoteRpsOperationCompleted Is Nothing) Then
                Me.RecepcionarLoteRpsOperationCompleted = AddressOf Me.OnRecepcionarLoteRpsOperationCompleted
            End If
            ' Each call may carry its own state object, which distinguishes overlapping calls of
            ' this operation.
            Me.InvokeAsync("RecepcionarLoteRps", New Object() {inputXML}, Me.RecepcionarLoteRpsOperationCompleted, userState)
        End Sub
        
        Private Sub OnRecepcionarLoteRpsOperationCompleted(ByVal arg As Object)
            ' Unobserved completions are dropped here as well.
            If (Not (Me.RecepcionarLoteRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RecepcionarLoteRpsCompleted(Me, New RecepcionarLoteRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://nfse.recife.pe.gov.br/CancelarNfse", RequestElementName:="CancelarNfseRequest", RequestNamespace:="http://nfse.recife.pe.gov.br/", ResponseNamespace:="http://nfse.recife.pe.gov.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CancelarNfse(ByVal inputXML As String) As <System.Xml.Serialization.XmlElementAttribute("outputXML")> String
            ' Same synchronous pattern; the reply is the first result cast to String.
            Dim results() As Object = Me.Invoke("CancelarNfse", New Object() {inputXML})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CancelarNfseAsync(ByVal inputXML As String)
            Me.CancelarNfseAsync(inputXML, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CancelarNfseAsync(ByVal inputXML As String, ByVal userState As Object)
            If (Me.CancelarNfseOperationCompleted Is Nothing) Then
                Me.CancelarNfseOperationCompleted = AddressOf Me.OnCancelarNfseOperationCompleted
            End If
            ' The cancellation key is the userState given here.
            Me.InvokeAsync("CancelarNfse", New Object() {inputXML}, Me.CancelarNfseOperationCompleted, userState)
        End Sub
        
        Private Sub OnCancelarNfseOperationCompleted(ByVal arg As Object)
            ' Nothing is raised when the event has no handler.
            If (Not (Me.CancelarNfseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CancelarNfseCompleted(Me, New CancelarNfseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://nfse.recife.pe.gov.br/GerarNfse", RequestElementName:="GerarNfseRequest", RequestNamespace:="http://nfse.recife.pe.gov.br/", ResponseNamespace:="http://nfse.recife.pe.gov.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GerarNfse(ByVal inputXML As String) As <System.Xml.Serialization.XmlElementAttribute("outputXML")> String
            ' Same synchronous request and reply shape as the other operations.
            Dim results() As Object = Me.Invoke("GerarNfse", New Object() {inputXML})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GerarNfseAsync(ByVal inputXML As String)
            Me.GerarNfseAsync(inputXML, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GerarNfseAsync(ByVal inputXML As String, ByVal userState As Object)
            If (Me.GerarNfseOperationCompleted Is Nothing) Then
                Me.GerarNfseOperationCompleted = AddressOf Me.OnGerarNfseOperationCompleted
            End If
            ' Completion goes to OnGerarNfseOperationCompleted, which raises GerarNfseCompleted.
            Me.InvokeAsync("GerarNfse", New Object() {inputXML}, Me.GerarNfseOperationCompleted, userState)
        End Sub
        
        Private Sub OnGerarNfseOperationCompleted(ByVal arg As Object)
            ' Nothing is raised when the event has no handler.
            If (Not (Me.GerarNfseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GerarNfseCompleted(Me, New GerarNfseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' This cancels the pending call started with the same state object, and that call's
            ' completion then reports Cancelled as True.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            Dim wsUri As System.Uri = New System.Uri(url)
            ' The host comparison ignores case, so LOCALHOST also matches.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultarNfseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' This holds the array the base class produced for the call, kept without copying.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly can build these arguments.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' This must run before indexing, because it throws when Error is set or the call
                ' was cancelled, cases in which the results array may hold nothing usable.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultarNfsePorRpsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' This is the results array from the ConsultarNfsePorRps completion.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' This rethrows a stored error or cancellation before the reply string is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultarLoteRpsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' This is the results array from the ConsultarLoteRps completion.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Reading Result on a failed or cancelled call throws here rather than returning
                ' Nothing.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultarSituacaoLoteRpsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' This is the results array from the ConsultarSituacaoLoteRps completion.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' This throws first on a failed or cancelled call, so entry 0 is read only after a
                ' completed exchange.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
End Namespace
