' Wraps a SOAP web service that exposes ten NFS-e batch, query and cancellation operations, each
' sending one XML string and getting one string back. Every operation has a blocking method that
' calls Invoke and casts the first result. It also has an asynchronous pair that calls InvokeAsync
' with a cached callback, and that callback later raises the matching Completed event. The
' constructor reads the endpoint from application settings. Url and UseDefaultCredentials are
' shadowed so that default credentials switched on for a localhost endpoint are dropped again when
' the address moves elsewhere, unless the caller set them.
Option Strict On
Option Explicit On


Namespace PrefeituraNovoHamburgo
    
    ''' <summary>
    ''' The binding attribute places every operation below in one service namespace. Each SOAP
    ''' action is that namespace, a slash and the operation name, and the request and response
    ''' elements are qualified with the same namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServicosSoap", [Namespace]:="http://www.issnetonline.com.br/webservice/nfd")>  _
    Public Class Servicos
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Callback handed to InvokeAsync for RecepcionarLoteRps. It stays Nothing until the first
        ''' asynchronous call and is then reused by later calls. Each field below plays the same
        ''' role for its own operation.
        ''' </summary>
        Private RecepcionarLoteRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaSituacaoLoteRPSOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' ConsultarSituacaoLoteRPS is a separate operation from ConsultaSituacaoLoteRPS, though
        ''' the names differ by one letter. Each has its own callback and event, so a handler must
        ''' be attached to the event that matches the method actually called.
        ''' </summary>
        Private ConsultarSituacaoLoteRPSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaNFSePorRPSOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Like the pair above, ConsultarNFSePorRPS and ConsultaNFSePorRPS are distinct operations
        ''' with separate callbacks and events.
        ''' </summary>
        Private ConsultarNFSePorRPSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarLoteRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarNfseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarUrlVisualizacaoNfseOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Serves the Serie variant of the visualization URL query, which is kept apart from the
        ''' plain ConsultarUrlVisualizacaoNfse callback.
        ''' </summary>
        Private ConsultarUrlVisualizacaoNfseSerieOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CancelarNfseOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Becomes True when a caller sets UseDefaultCredentials through this class, or when the
        ''' constructor finds a non-local endpoint. While it is False, the Url setter may switch
        ''' default credentials off by itself.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' Assigning Me.Url goes through the shadowed setter below, so the credential check
            ' runs even on this first assignment. The address comes from the project settings
            ' rather than from code.
            Me.Url = Global.PelsaRa.My.MySettings.Default.PelsaRa_PrefeituraNovoHamburgo_Servicos
            ' Example: a setting that points at localhost on port 8080 is local, so this branch
            ' turns default credentials on.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Setting the shadowed property also sets the flag to True as a side effect.
                Me.UseDefaultCredentials = true
                ' The reset must come after the line above; if the order were swapped, the flag
                ' would stay True and a later Url change would never clear these credentials.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For any other endpoint the base credential setting is left alone. Marking the
                ' flag here stops later Url changes from touching it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that moving from a local address to a remote one can drop
        ''' credentials that were switched on only because the old address was local.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold: the current address is local, the credentials
                ' were not chosen by the caller, and the new address is not local. Example: going
                ' from localhost:8080 to a remote host with the flag False turns credentials off.
                ' Going from localhost:8080 to localhost:9090 changes nothing.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writing to MyBase skips the shadowed setter, so the flag stays False. Moving
                    ' back to a local address later does not switch the credentials on again,
                    ' because this setter only ever clears them.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The address is replaced only after the check, because the check has to read the
                ' old value from MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadowed so that any assignment through this class records that the caller chose the
        ''' credential setting.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' The flag is set even when the value is unchanged. After any assignment, the Url
                ' setter no longer overrides the caller's choice.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event RecepcionarLoteRpsCompleted As RecepcionarLoteRpsCompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultaSituacaoLoteRPSCompleted As ConsultaSituacaoLoteRPSCompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultarSituacaoLoteRPSCompleted As ConsultarSituacaoLoteRPSCompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultaNFSePorRPSCompleted As ConsultaNFSePorRPSCompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultarNFSePorRPSCompleted As ConsultarNFSePorRPSCompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultarLoteRpsCompleted As ConsultarLoteRpsCompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultarNfseCompleted As ConsultarNfseCompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultarUrlVisualizacaoNfseCompleted As ConsultarUrlVisualizacaoNfseCompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultarUrlVisualizacaoNfseSerieCompleted As ConsultarUrlVisualizacaoNfseSerieCompletedEventHandler
        
        '''<remarks/>
        Public Event CancelarNfseCompleted As CancelarNfseCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.issnetonline.com.br/webservice/nfd/RecepcionarLoteRps", RequestNamespace:="http://www.issnetonline.com.br/webservice/nfd", ResponseNamespace:="http://www.issnetonline.com.br/webservice/nfd", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RecepcionarLoteRps(ByVal xml As String) As String
            ' Invoke looks up this method's SOAP metadata by the name string, so the string must
            ' match the method name. It wraps xml as the single request parameter and blocks until
            ' the reply arrives. A SOAP fault comes back as a thrown SoapException, not as a
            ' return value.
            Dim results() As Object = Me.Invoke("RecepcionarLoteRps", New Object() {xml})
            ' The first element of the results array is the operation's return value. The cast is
            ' required under Option Strict, and a Nothing result passes through as Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub RecepcionarLoteRpsAsync(ByVal xml As String)
            ' Convenience overload that passes Nothing as the caller state, so handlers cannot
            ' tell calls made this way apart by UserState.
            Me.RecepcionarLoteRpsAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RecepcionarLoteRpsAsync(ByVal xml As String, ByVal userState As Object)
            ' The delegate is created on the first asynchronous call of this operation and kept in
            ' the field for later calls.
            If (Me.RecepcionarLoteRpsOperationCompleted Is Nothing) Then
                Me.RecepcionarLoteRpsOperationCompleted = AddressOf Me.OnRecepcionarLoteRpsOperationCompleted
            End If
            ' Returns at once. The base class posts the callback through the synchronization
            ' context that was current at the call, so in a UI application the Completed event
            ' runs on the thread that started the call.
            Me.InvokeAsync("RecepcionarLoteRps", New Object() {xml}, Me.RecepcionarLoteRpsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the asynchronous call finishes, whether it succeeded, failed or was cancelled,
        ''' and turns the base completion arguments into this operation's typed event arguments.
        ''' </summary>
        Private Sub OnRecepcionarLoteRpsOperationCompleted(ByVal arg As Object)
            ' RecepcionarLoteRpsCompletedEvent is the backing field Visual Basic creates for the
            ' event, and it is Nothing when no handler is attached. In that case the result and
            ' any error are dropped without notice.
            If (Not (Me.RecepcionarLoteRpsCompletedEvent) Is Nothing) Then
                ' InvokeAsync hands its callback an InvokeCompletedEventArgs, so this cast matches
                ' what the base class passes.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Errors are not thrown here; they travel in invokeArgs.Error. Handlers must check
                ' Error and Cancelled before reading the result.
                RaiseEvent RecepcionarLoteRpsCompleted(Me, New RecepcionarLoteRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.issnetonline.com.br/webservice/nfd/ConsultaSituacaoLoteRPS", RequestNamespace:="http://www.issnetonline.com.br/webservice/nfd", ResponseNamespace:="http://www.issnetonline.com.br/webservice/nfd", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaSituacaoLoteRPS(ByVal xml As String) As String
            ' Same shape as RecepcionarLoteRps: one XML string in, one string out, sent as a
            ' blocking call.
            Dim results() As Object = Me.Invoke("ConsultaSituacaoLoteRPS", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultaSituacaoLoteRPSAsync(ByVal xml As String)
            ' Forwards with Nothing as the caller state.
            Me.ConsultaSituacaoLoteRPSAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultaSituacaoLoteRPSAsync(ByVal xml As String, ByVal userState As Object)
            If (Me.ConsultaSituacaoLoteRPSOperationCompleted Is Nothing) Then
                Me.ConsultaSituacaoLoteRPSOperationCompleted = AddressOf Me.OnConsultaSituacaoLoteRPSOperationCompleted
            End If
            ' userState comes back unchanged in the event arguments, which is how a handler tells
            ' overlapping calls of this operation apart.
            Me.InvokeAsync("ConsultaSituacaoLoteRPS", New Object() {xml}, Me.ConsultaSituacaoLoteRPSOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaSituacaoLoteRPSOperationCompleted(ByVal arg As Object)
            ' Without a subscriber on ConsultaSituacaoLoteRPSCompleted the completion is ignored,
            ' including failures.
            If (Not (Me.ConsultaSituacaoLoteRPSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaSituacaoLoteRPSCompleted(Me, New ConsultaSituacaoLoteRPSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.issnetonline.com.br/webservice/nfd/ConsultarSituacaoLoteRPS", RequestNamespace:="http://www.issnetonline.com.br/webservice/nfd", ResponseNamespace:="http://www.issnetonline.com.br/webservice/nfd", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarSituacaoLoteRPS(ByVal xml As String) As String
            ' The operation name string must stay in step with the method name, because Invoke
            ' resolves the SOAP metadata through it.
            Dim results() As Object = Me.Invoke("ConsultarSituacaoLoteRPS", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultarSituacaoLoteRPSAsync(ByVal xml As String)
            Me.ConsultarSituacaoLoteRPSAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultarSituacaoLoteRPSAsync(ByVal xml As String, ByVal userState As Object)
            If (Me.ConsultarSituacaoLoteRPSOperationCompleted Is Nothing) Then
                Me.ConsultarSituacaoLoteRPSOperationCompleted = AddressOf Me.OnConsultarSituacaoLoteRPSOperationCompleted
            End If
            ' Uses the callback field of ConsultarSituacaoLoteRPS, not the one-letter-shorter
            ' ConsultaSituacaoLoteRPS field, so each operation raises its own event.
            Me.InvokeAsync("ConsultarSituacaoLoteRPS", New Object() {xml}, Me.ConsultarSituacaoLoteRPSOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarSituacaoLoteRPSOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarSituacaoLoteRPSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values are copied straight from the base arguments; the wrapper adds
                ' nothing beyond a typed event for this operation.
                RaiseEvent ConsultarSituacaoLoteRPSCompleted(Me, New ConsultarSituacaoLoteRPSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.issnetonline.com.br/webservice/nfd/ConsultaNFSePorRPS", RequestNamespace:="http://www.issnetonline.com.br/webservice/nfd", ResponseNamespace:="http://www.issnetonline.com.br/webservice/nfd", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaNFSePorRPS(ByVal xml As String) As String
            ' Sends the request XML as is; this method neither validates nor builds it.
            Dim results() As Object = Me.Invoke("ConsultaNFSePorRPS", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultaNFSePorRPSAsync(ByVal xml As String)
            Me.ConsultaNFSePorRPSAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultaNFSePorRPSAsync(ByVal xml As String, ByVal userState As Object)
            If (Me.ConsultaNFSePorRPSOperationCompleted Is Nothing) Then
                Me.ConsultaNFSePorRPSOperationCompleted = AddressOf Me.OnConsultaNFSePorRPSOperationCompleted
            End If
            ' The cached delegate for this operation only raises ConsultaNFSePorRPSCompleted,
            ' never the ConsultarNFSePorRPS event.
            Me.InvokeAsync("ConsultaNFSePorRPS", New Object() {xml}, Me.ConsultaNFSePorRPSOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaNFSePorRPSOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaNFSePorRPSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaNFSePorRPSCompleted(Me, New ConsultaNFSePorRPSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.issnetonline.com.br/webservice/nfd/ConsultarNFSePorRPS", RequestNamespace:="http://www.issnetonline.com.br/webservice/nfd", ResponseNamespace:="http://www.issnetonline.com.br/webservice/nfd", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarNFSePorRPS(ByVal xml As String) As String
            Dim results() As Object = Me.Invoke("ConsultarNFSePorRPS", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultarNFSePorRPSAsync(ByVal xml As String)
            Me.ConsultarNFSePorRPSAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultarNFSePorRPSAsync(ByVal xml As String, ByVal userState As Object)
            If (Me.ConsultarNFSePorRPSOperationCompleted Is Nothing) Then
                Me.ConsultarNFSePorRPSOperationCompleted = AddressOf Me.OnConsultarNFSePorRPSOperationCompleted
            End If
            ' Routes to the ConsultarNFSePorRPS callback, which is separate from the
            ' ConsultaNFSePorRPS one above.
            Me.InvokeAsync("ConsultarNFSePorRPS", New Object() {xml}, Me.ConsultarNFSePorRPSOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarNFSePorRPSOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarNFSePorRPSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarNFSePorRPSCompleted(Me, New ConsultarNFSePorRPSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.issnetonline.com.br/webservice/nfd/ConsultarLoteRps", RequestNamespace:="http://www.issnetonline.com.br/webservice/nfd", ResponseNamespace:="http://www.issnetonline.com.br/webservice/nfd", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarLoteRps(ByVal xml As String) As String
            ' Blocks the calling thread for the whole round trip; the Async overloads below avoid
            ' that.
            Dim results() As Object = Me.Invoke("ConsultarLoteRps", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultarLoteRpsAsync(ByVal xml As String)
            Me.ConsultarLoteRpsAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultarLoteRpsAsync(ByVal xml As String, ByVal userState As Object)
            If (Me.ConsultarLoteRpsOperationCompleted Is Nothing) Then
                Me.ConsultarLoteRpsOperationCompleted = AddressOf Me.OnConsultarLoteRpsOperationCompleted
            End If
            ' Each call starts its own request; the shared delegate only decides which Completed
            ' event is raised.
            Me.InvokeAsync("ConsultarLoteRps", New Object() {xml}, Me.ConsultarLoteRpsOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarLoteRpsOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarLoteRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarLoteRpsCompleted(Me, New ConsultarLoteRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.issnetonline.com.br/webservice/nfd/ConsultarNfse", RequestNamespace:="http://www.issnetonline.com.br/webservice/nfd", ResponseNamespace:="http://www.issnetonline.com.br/webservice/nfd", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarNfse(ByVal xml As String) As String
            ' Returns the service's reply string without parsing it, so interpreting the reply is
            ' left to the caller.
            Dim results() As Object = Me.Invoke("ConsultarNfse", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultarNfseAsync(ByVal xml As String)
            Me.ConsultarNfseAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultarNfseAsync(ByVal xml As String, ByVal userState As Object)
            If (Me.ConsultarNfseOperationCompleted Is Nothing) Then
                Me.ConsultarNfseOperationCompleted = AddressOf Me.OnConsultarNfseOperationCompleted
            End If
            ' The base class tracks pending calls by userState, so giving overlapping calls
            ' distinct states keeps their completions and cancellations separate.
            Me.InvokeAsync("ConsultarNfse", New Object() {xml}, Me.ConsultarNfseOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarNfseOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarNfseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarNfseCompleted(Me, New ConsultarNfseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.issnetonline.com.br/webservice/nfd/ConsultarUrlVisualizacaoNfse", RequestNamespace:="http://www.issnetonline.com.br/webservice/nfd", ResponseNamespace:="http://www.issnetonline.com.br/webservice/nfd", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarUrlVisualizacaoNfse(ByVal xml As String) As String
            ' Returns whatever string the service sends for the visualization query; nothing here
            ' checks that it is a usable address.
            Dim results() As Object = Me.Invoke("ConsultarUrlVisualizacaoNfse", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultarUrlVisualizacaoNfseAsync(ByVal xml As String)
            Me.ConsultarUrlVisualizacaoNfseAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultarUrlVisualizacaoNfseAsync(ByVal xml As String, ByVal userState As Object)
            If (Me.ConsultarUrlVisualizacaoNfseOperationCompleted Is Nothing) Then
                Me.ConsultarUrlVisualizacaoNfseOperationCompleted = AddressOf Me.OnConsultarUrlVisualizacaoNfseOperationCompleted
            End If
            ' Completion arrives through ConsultarUrlVisualizacaoNfseCompleted, not the Serie
            ' event.
            Me.InvokeAsync("ConsultarUrlVisualizacaoNfse", New Object() {xml}, Me.ConsultarUrlVisualizacaoNfseOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarUrlVisualizacaoNfseOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarUrlVisualizacaoNfseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarUrlVisualizacaoNfseCompleted(Me, New ConsultarUrlVisualizacaoNfseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.issnetonline.com.br/webservice/nfd/ConsultarUrlVisualizacaoNfseSerie", RequestNamespace:="http://www.issnetonline.com.br/webservice/nfd", ResponseNamespace:="http://www.issnetonline.com.br/webservice/nfd", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarUrlVisualizacaoNfseSerie(ByVal xml As String) As String
            ' Same request shape as ConsultarUrlVisualizacaoNfse but a different SOAP action, so
            ' the server treats it as a separate operation.
            Dim results() As Object = Me.Invoke("ConsultarUrlVisualizacaoNfseSerie", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultarUrlVisualizacaoNfseSerieAsync(ByVal xml As String)
            Me.ConsultarUrlVisualizacaoNfseSerieAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultarUrlVisualizacaoNfseSerieAsync(ByVal xml As String, ByVal userState As Object)
            If (Me.ConsultarUrlVisualizacaoNfseSerieOperationCompleted Is Nothing) Then
                Me.ConsultarUrlVisualizacaoNfseSerieOperationCompleted = AddressOf Me.OnConsultarUrlVisualizacaoNfseSerieOperationCompleted
            End If
            ' Completion is reported only through ConsultarUrlVisualizacaoNfseSerieCompleted.
            Me.InvokeAsync("ConsultarUrlVisualizacaoNfseSerie", New Object() {xml}, Me.ConsultarUrlVisualizacaoNfseSerieOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarUrlVisualizacaoNfseSerieOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarUrlVisualizacaoNfseSerieCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarUrlVisualizacaoNfseSerieCompleted(Me, New ConsultarUrlVisualizacaoNfseSerieCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.issnetonline.com.br/webservice/nfd/CancelarNfse", RequestNamespace:="http://www.issnetonline.com.br/webservice/nfd", ResponseNamespace:="http://www.issnetonline.com.br/webservice/nfd", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CancelarNfse(ByVal xml As String) As String
            ' Sends the cancellation request as XML and returns the service's reply. A SOAP fault
            ' is thrown as an exception, so a caller cannot assume that a normal return means the
            ' cancellation was accepted without reading the reply.
            Dim results() As Object = Me.Invoke("CancelarNfse", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CancelarNfseAsync(ByVal xml As String)
            Me.CancelarNfseAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CancelarNfseAsync(ByVal xml As String, ByVal userState As Object)
            If (Me.CancelarNfseOperationCompleted Is Nothing) Then
                Me.CancelarNfseOperationCompleted = AddressOf Me.OnCancelarNfseOperationCompleted
            End If
            ' Started like every other operation. A cancellation request made through CancelAsync
            ' aborts this local call, not the cancellation already sent to the server.
            Me.InvokeAsync("CancelarNfse", New Object() {xml}, Me.CancelarNfseOperationCompleted, userState)
        End Sub
        
        Private Sub OnCancelarNfseOperationCompleted(ByVal arg As Object)
            If (Not (Me.CancelarNfseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers see Cancelled True when CancelAsync stopped the call before a reply
                ' arrived.
                RaiseEvent CancelarNfseCompleted(Me, New CancelarNfseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' The base class aborts the pending call that was started with the same userState.
            ' That call's Completed event then reports Cancelled True.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Returns True only when the address names localhost, in any letter case, on a port of
        ''' 1024 or higher.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Guards the Uri constructor below, which would throw on Nothing, so an unset address
            ' counts as not local.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed address makes the Uri constructor throw UriFormatException.
            ' It is not caught here, so it reaches the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
