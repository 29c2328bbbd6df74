' Calls four SOAP operations on a remote service and maps its replies onto serializable classes.
' Servicos offers each operation as a blocking function, which sends the arguments through Invoke
' and casts slot 0 of the reply. It also offers a fire-and-forget Async pair whose lazily created
' callback raises a Completed event. Url and UseDefaultCredentials are shadowed and share a flag,
' so that default credentials switched on automatically for a localhost endpoint are switched off
' again when the URL moves elsewhere. The reply classes below are plain property bags that
' XmlSerializer fills from the response body.
Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PrefeituraJoinville_Testes
    
    ''' <summary>
    ''' WebServiceBinding names the binding and namespace that each SoapDocumentMethod attribute
    ''' below belongs to. The base class sends each call as a literal, wrapped SOAP document over
    ''' HTTP POST.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServicosSoap", [Namespace]:="https://nfemwshomologacao.joinville.sc.gov.br")>  _
    Public Class Servicos
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' One completion delegate per operation. Each is created on its operation's first async
        ''' call and reused by every later one.
        ''' </summary>
        Private RecepcionarLoteRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CancelarNfseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarLoteRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarNfsePorRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Becomes True once the credential choice is fixed, either by a caller or by a non-local
        ''' constructor URL. While it is False, the Url setter may turn default credentials back
        ''' off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' The endpoint comes from application settings, and assigning it runs the shadowed Url
            ' setter below.
            Me.Url = Global.PelsaRa.My.MySettings.Default.PelsaRa_PrefeituraJoinville_Testes_Servicos
            ' Example: host localhost with port 8080 counts as local, so default credentials are
            ' switched on.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' The UseDefaultCredentials setter just above has set the flag to True, so it must
                ' be reset afterwards to mark this choice as automatic and undoable.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' The flag never returns to False once it is True, so for such an instance later
                ' Url changes never alter UseDefaultCredentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Declared Shadows, not Overrides, so this logic runs only through a Servicos-typed
        ''' reference. Assigning Url through a base-class reference skips it.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Credentials are cleared only when all three conditions hold: the old URL is
                ' local, the choice was automatic, and the new URL is not local. Moving from
                ' localhost:8080 to a remote host clears them; moving from localhost:8080 to
                ' localhost:9090 keeps them.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the flag stays False.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' Any caller assignment, even of the current value, counts as explicit and stops
                ' the Url setter from changing credentials later.
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Raised from the matching On...OperationCompleted handler, which the base class posts to
        ''' the context captured when the async call began. With no subscribers the outcome is
        ''' discarded.
        ''' </summary>
        Public Event RecepcionarLoteRpsCompleted As RecepcionarLoteRpsCompletedEventHandler
        
        Public Event CancelarNfseCompleted As CancelarNfseCompletedEventHandler
        
        Public Event ConsultarLoteRpsCompleted As ConsultarLoteRpsCompletedEventHandler
        
        Public Event ConsultarNfsePorRpsCompleted As ConsultarNfsePorRpsCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://nfemwshomologacao.joinville.sc.gov.br/EnviarLoteRpsEnvio", RequestElementName:="EnviarLoteRpsEnvio", RequestNamespace:="https://nfemwshomologacao.joinville.sc.gov.br", ResponseElementName:="EnviarLoteRpsEnvioResponse", ResponseNamespace:="https://nfemwshomologacao.joinville.sc.gov.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RecepcionarLoteRps(ByVal LoteRps As System.Xml.XmlNode, ByVal Signature As System.Xml.XmlNode) As <System.Xml.Serialization.XmlElementAttribute("EnviarLoteRpsResposta", IsNullable:=true)> EnviarLoteRpsResposta
            ' Invoke finds the SOAP metadata through the method named by the string, so the string
            ' must match this method's name. The array order LoteRps, Signature is the order the
            ' parameters are written into the request.
            Dim results() As Object = Me.Invoke("RecepcionarLoteRps", New Object() {LoteRps, Signature})
            ' The reply element is nullable, so a nil reply gives Nothing and callers must check
            ' before reading fields. A SOAP fault surfaces as SoapException from Invoke instead.
            Return CType(results(0),EnviarLoteRpsResposta)
        End Function
        
        Public Overloads Sub RecepcionarLoteRpsAsync(ByVal LoteRps As System.Xml.XmlNode, ByVal Signature As System.Xml.XmlNode)
            Me.RecepcionarLoteRpsAsync(LoteRps, Signature, Nothing)
        End Sub
        
        Public Overloads Sub RecepcionarLoteRpsAsync(ByVal LoteRps As System.Xml.XmlNode, ByVal Signature As System.Xml.XmlNode, ByVal userState As Object)
            ' Created once and cached, so repeated calls do not allocate new delegates.
            If (Me.RecepcionarLoteRpsOperationCompleted Is Nothing) Then
                Me.RecepcionarLoteRpsOperationCompleted = AddressOf Me.OnRecepcionarLoteRpsOperationCompleted
            End If
            ' Returns at once. The reply arrives later through the cached delegate, and userState
            ' travels unchanged to the event args; it is also the key CancelAsync uses.
            Me.InvokeAsync("RecepcionarLoteRps", New Object() {LoteRps, Signature}, Me.RecepcionarLoteRpsOperationCompleted, userState)
        End Sub
        
        Private Sub OnRecepcionarLoteRpsOperationCompleted(ByVal arg As Object)
            ' Tests the event's hidden backing field, named after the event with an Event suffix,
            ' so no args object is built when nobody listens.
            If (Not (Me.RecepcionarLoteRpsCompletedEvent) Is Nothing) Then
                ' arg is the completion data posted by InvokeAsync. Its Results holds the reply in
                ' slot 0 when the call succeeded.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the raw results, error, cancellation flag and userState for subscribers.
                RaiseEvent RecepcionarLoteRpsCompleted(Me, New RecepcionarLoteRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://nfemwshomologacao.joinville.sc.gov.br/CancelarNfseEnvio", RequestElementName:="CancelarNfseEnvio", RequestNamespace:="https://nfemwshomologacao.joinville.sc.gov.br", ResponseElementName:="CancelarNfseEnvioResponse", ResponseNamespace:="https://nfemwshomologacao.joinville.sc.gov.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CancelarNfse(ByVal Pedido As System.Xml.XmlNode) As <System.Xml.Serialization.XmlElementAttribute("CancelarNfseResposta", IsNullable:=true)> CancelarNfseResposta
            ' The single XmlNode is written into the request as raw XML under the wrapper element.
            Dim results() As Object = Me.Invoke("CancelarNfse", New Object() {Pedido})
            ' Returns Nothing when the service answers with a nil CancelarNfseResposta element.
            Return CType(results(0),CancelarNfseResposta)
        End Function
        
        Public Overloads Sub CancelarNfseAsync(ByVal Pedido As System.Xml.XmlNode)
            Me.CancelarNfseAsync(Pedido, Nothing)
        End Sub
        
        Public Overloads Sub CancelarNfseAsync(ByVal Pedido As System.Xml.XmlNode, ByVal userState As Object)
            If (Me.CancelarNfseOperationCompleted Is Nothing) Then
                Me.CancelarNfseOperationCompleted = AddressOf Me.OnCancelarNfseOperationCompleted
            End If
            ' The name string must match CancelarNfse so the base class finds the right SOAP
            ' metadata.
            Me.InvokeAsync("CancelarNfse", New Object() {Pedido}, Me.CancelarNfseOperationCompleted, userState)
        End Sub
        
        Private Sub OnCancelarNfseOperationCompleted(ByVal arg As Object)
            ' Without subscribers, a cancellation reply is silently dropped.
            If (Not (Me.CancelarNfseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CancelarNfseCompleted(Me, New CancelarNfseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://nfemwshomologacao.joinville.sc.gov.br/ConsultarLoteRpsEnvio", RequestElementName:="ConsultarLoteRpsEnvio", RequestNamespace:="https://nfemwshomologacao.joinville.sc.gov.br", ResponseElementName:="ConsultarLoteRpsEnvioResponse", ResponseNamespace:="https://nfemwshomologacao.joinville.sc.gov.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarLoteRps(ByVal Prestador As Prestador, ByVal Protocolo As String) As <System.Xml.Serialization.XmlElementAttribute("ConsultarLoteRpsResposta", IsNullable:=true)> ConsultarLoteRpsResposta
            ' XmlSerializer writes Prestador as a child element and Protocolo as a string element;
            ' a Nothing Protocolo is left out of the request.
            Dim results() As Object = Me.Invoke("ConsultarLoteRps", New Object() {Prestador, Protocolo})
            Return CType(results(0),ConsultarLoteRpsResposta)
        End Function
        
        Public Overloads Sub ConsultarLoteRpsAsync(ByVal Prestador As Prestador, ByVal Protocolo As String)
            Me.ConsultarLoteRpsAsync(Prestador, Protocolo, Nothing)
        End Sub
        
        Public Overloads Sub ConsultarLoteRpsAsync(ByVal Prestador As Prestador, ByVal Protocolo As String, ByVal userState As Object)
            If (Me.ConsultarLoteRpsOperationCompleted Is Nothing) Then
                Me.ConsultarLoteRpsOperationCompleted = AddressOf Me.OnConsultarLoteRpsOperationCompleted
            End If
            ' Argument order must match the synchronous method's parameter order, since both pass
            ' through the same metadata.
            Me.InvokeAsync("ConsultarLoteRps", New Object() {Prestador, Protocolo}, Me.ConsultarLoteRpsOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarLoteRpsOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarLoteRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarLoteRpsCompleted(Me, New ConsultarLoteRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The SOAP action and element names say ConsultarNfseRps while the method says
        ''' ConsultarNfsePorRps. The Invoke string must stay the method name, not the element name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://nfemwshomologacao.joinville.sc.gov.br/ConsultarNfseRpsEnvio", RequestElementName:="ConsultarNfseRpsEnvio", RequestNamespace:="https://nfemwshomologacao.joinville.sc.gov.br", ResponseElementName:="ConsultarNfseRpsEnvioResponse", ResponseNamespace:="https://nfemwshomologacao.joinville.sc.gov.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarNfsePorRps(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal IdentificacaoRps As IdentificacaoRps, ByVal Prestador As Prestador) As <System.Xml.Serialization.XmlElementAttribute("ConsultarNfseRpsResposta", IsNullable:=true)> ConsultarNfseRpsResposta
            ' Because the parameter is marked IsNullable, a Nothing IdentificacaoRps is sent as a
            ' nil element rather than omitted.
            Dim results() As Object = Me.Invoke("ConsultarNfsePorRps", New Object() {IdentificacaoRps, Prestador})
            Return CType(results(0),ConsultarNfseRpsResposta)
        End Function
        
        Public Overloads Sub ConsultarNfsePorRpsAsync(ByVal IdentificacaoRps As IdentificacaoRps, ByVal Prestador As Prestador)
            Me.ConsultarNfsePorRpsAsync(IdentificacaoRps, Prestador, Nothing)
        End Sub
        
        Public Overloads Sub ConsultarNfsePorRpsAsync(ByVal IdentificacaoRps As IdentificacaoRps, ByVal Prestador As Prestador, ByVal userState As Object)
            If (Me.ConsultarNfsePorRpsOperationCompleted Is Nothing) Then
                Me.ConsultarNfsePorRpsOperationCompleted = AddressOf Me.OnConsultarNfsePorRpsOperationCompleted
            End If
            ' Completion comes through OnConsultarNfsePorRpsOperationCompleted, which raises
            ' ConsultarNfsePorRpsCompleted.
            Me.InvokeAsync("ConsultarNfsePorRps", New Object() {IdentificacaoRps, Prestador}, Me.ConsultarNfsePorRpsOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarNfsePorRpsOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarNfsePorRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarNfsePorRpsCompleted(Me, New ConsultarNfsePorRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels the pending call that was started with the same userState. Its Completed event
        ''' then reports Cancelled.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Treats a URL as local only when its host text is localhost, in any letter case, and its
        ''' port is 1024 or higher.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing returns False before parsing, because New Uri throws ArgumentNullException
            ' on it.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed string throws UriFormatException here, and the exception
            ' escapes from the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Reply to RecepcionarLoteRps, filled by XmlSerializer from the reply body. Every property
    ''' starts as Nothing until an element supplies it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://nfemwshomologacao.joinville.sc.gov.br")>  _
    Public Class EnviarLoteRpsResposta
        
        ''' <summary>
        ''' Nullable so that a nil or missing element leaves Nothing instead of 0.
        ''' </summary>
        Private numeroLoteField As System.Nullable(Of Integer)
        
        Private dataRecebimentoField As System.Nullable(Of Date)
        
        Private protocoloField As String
        
        Private listaMensagemRetornoField() As MensagemRetorno
        
        ''' <summary>
        ''' With IsNullable, a Nothing value is written as an xsi:nil element rather than dropped.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property NumeroLote() As System.Nullable(Of Integer)
            Get
                Return Me.numeroLoteField
            End Get
            Set
                Me.numeroLoteField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property DataRecebimento() As System.Nullable(Of Date)
            Get
                Return Me.dataRecebimentoField
            End Get
            Set
                Me.dataRecebimentoField = value
            End Set
        End Property
        
        Public Property Protocolo() As String
            Get
                Return Me.protocoloField
            End Get
            Set
                Me.protocoloField = value
            End Set
        End Property
        
        ''' <summary>
        ''' With no element attribute, the array maps to a ListaMensagemRetorno wrapper holding one
        ''' MensagemRetorno element per entry. A missing wrapper leaves Nothing.
        ''' </summary>
        Public Property ListaMensagemRetorno() As MensagemRetorno()
            Get
                Return Me.listaMensagemRetornoField
            End Get
            Set
                Me.listaMensagemRetornoField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One returned message, used by every reply type here that has ListaMensagemRetorno. Any of
    ''' its three strings may be Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://nfemwshomologacao.joinville.sc.gov.br")>  _
    Public Class MensagemRetorno
        
        Private codigoField As String
        
        Private mensagemField As String
        
        Private correcaoField As String
        
        Public Property Codigo() As String
            Get
                Return Me.codigoField
            End Get
            Set
                Me.codigoField = value
            End Set
        End Property
        
        Public Property Mensagem() As String
            Get
                Return Me.mensagemField
            End Get
            Set
                Me.mensagemField = value
            End Set
        End Property
        
        Public Property Correcao() As String
            Get
                Return Me.correcaoField
            End Get
            Set
                Me.correcaoField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply to ConsultarNfsePorRps. CompNfse and ListaMensagemRetorno are filled independently, so
    ''' callers must check both for Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://nfemwshomologacao.joinville.sc.gov.br")>  _
    Public Class ConsultarNfseRpsResposta
        
        Private compNfseField As CompNfseTc
        
        Private listaMensagemRetornoField() As MensagemRetorno
        
        Public Property CompNfse() As CompNfseTc
            Get
                Return Me.compNfseField
            End Get
            Set
                Me.compNfseField = value
            End Set
        End Property
        
        Public Property ListaMensagemRetorno() As MensagemRetorno()
            Get
                Return Me.listaMensagemRetornoField
            End Get
            Set
                Me.listaMensagemRetornoField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Mirrors the reply's nesting, so callers reach the inner data through CompNfse.Nfse.InfNfse,
    ''' and each step may be Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://nfemwshomologacao.joinville.sc.gov.br")>  _
    Public Class CompNfseTc
        
        Private nfseField As Nfse
        
        Public Property Nfse() As Nfse
            Get
                Return Me.nfseField
            End Get
            Set
                Me.nfseField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://nfemwshomologacao.joinville.sc.gov.br")>  _
    Public Class Nfse
        
        Private infNfseField As InfNfse
        
        ''' <summary>
        ''' Read as the element's text into a String, not kept as an XML node.
        ''' </summary>
        Private signatureField As String
        
        Private versaoField As String
        
        Public Property InfNfse() As InfNfse
            Get
                Return Me.infNfseField
            End Get
            Set
                Me.infNfseField = value
            End Set
        End Property
        
        Public Property Signature() As String
            Get
                Return Me.signatureField
            End Get
            Set
                Me.signatureField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The lowercase property name becomes the element name versao, so renaming it changes the
        ''' XML this class maps to.
        ''' </summary>
        Public Property versao() As String
            Get
                Return Me.versaoField
            End Get
            Set
                Me.versaoField = value
            End Set
        End Property
    End Class
    
End Namespace
