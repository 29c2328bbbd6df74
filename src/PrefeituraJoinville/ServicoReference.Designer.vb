Option Strict On
Option Explicit On


Namespace PrefeituraJoinville
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServicosSoap", [Namespace]:="https://nfemws.joinville.sc.gov.br")>  _
    Partial Public Class Servicos
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        Private RecepcionarLoteRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CancelarNfseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarLoteRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarNfsePorRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            Me.Url = Global.PelsaRa.My.MySettings.Default.PelsaRa_Prefeitura_Joinville_Servicos
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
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
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event RecepcionarLoteRpsCompleted As RecepcionarLoteRpsCompletedEventHandler
        
        '''<remarks/>
        Public Event CancelarNfseCompleted As CancelarNfseCompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultarLoteRpsCompleted As ConsultarLoteRpsCompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultarNfsePorRpsCompleted As ConsultarNfsePorRpsCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://nfemws.joinville.sc.gov.br/EnviarLoteRpsEnvio", RequestElementName:="EnviarLoteRpsEnvio", RequestNamespace:="https://nfemws.joinville.sc.gov.br", ResponseElementName:="EnviarLoteRpsEnvioResponse", ResponseNamespace:="https://nfemws.joinville.sc.gov.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RecepcionarLoteRps(ByVal LoteRps As System.Xml.XmlNode, ByVal Signature As System.Xml.XmlNode) As <System.Xml.Serialization.XmlElementAttribute("EnviarLoteRpsResposta", IsNullable:=true)> EnviarLoteRpsResposta
            Dim results() As Object = Me.Invoke("RecepcionarLoteRps", New Object() {LoteRps, Signature})
            Return CType(results(0),EnviarLoteRpsResposta)
        End Function
        
        '''<remarks/>
        Public Overloads Sub RecepcionarLoteRpsAsync(ByVal LoteRps As System.Xml.XmlNode, ByVal Signature As System.Xml.XmlNode)
            Me.RecepcionarLoteRpsAsync(LoteRps, Signature, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RecepcionarLoteRpsAsync(ByVal LoteRps As System.Xml.XmlNode, ByVal Signature As System.Xml.XmlNode, ByVal userState As Object)
            If (Me.RecepcionarLoteRpsOperationCompleted Is Nothing) Then
                Me.RecepcionarLoteRpsOperationCompleted = AddressOf Me.OnRecepcionarLoteRpsOperationCompleted
            End If
            Me.InvokeAsync("RecepcionarLoteRps", New Object() {LoteRps, Signature}, Me.RecepcionarLoteRpsOperationCompleted, userState)
        End Sub
        
        Private Sub OnRecepcionarLoteRpsOperationCompleted(ByVal arg As Object)
            If (Not (Me.RecepcionarLoteRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RecepcionarLoteRpsCompleted(Me, New RecepcionarLoteRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://nfemws.joinville.sc.gov.br/CancelarNfseEnvio", RequestElementName:="CancelarNfseEnvio", RequestNamespace:="https://nfemws.joinville.sc.gov.br", ResponseElementName:="CancelarNfseEnvioResponse", ResponseNamespace:="https://nfemws.joinville.sc.gov.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CancelarNfse(ByVal Pedido As System.Xml.XmlNode) As <System.Xml.Serialization.XmlElementAttribute("CancelarNfseResposta", IsNullable:=true)> CancelarNfseResposta
            Dim results() As Object = Me.Invoke("CancelarNfse", New Object() {Pedido})
            Return CType(results(0),CancelarNfseResposta)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CancelarNfseAsync(ByVal Pedido As System.Xml.XmlNode)
            Me.CancelarNfseAsync(Pedido, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CancelarNfseAsync(ByVal Pedido As System.Xml.XmlNode, ByVal userState As Object)
            If (Me.CancelarNfseOperationCompleted Is Nothing) Then
                Me.CancelarNfseOperationCompleted = AddressOf Me.OnCancelarNfseOperationCompleted
            End If
            Me.InvokeAsync("CancelarNfse", New Object() {Pedido}, Me.CancelarNfseOperationCompleted, userState)
        End Sub
        
        Private Sub OnCancelarNfseOperationCompleted(ByVal arg As Object)
            If (Not (Me.CancelarNfseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CancelarNfseCompleted(Me, New CancelarNfseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://nfemws.joinville.sc.gov.br/ConsultarLoteRpsEnvio", RequestElementName:="ConsultarLoteRpsEnvio", RequestNamespace:="https://nfemws.joinville.sc.gov.br", ResponseElementName:="ConsultarLoteRpsEnvioResponse", ResponseNamespace:="https://nfemws.joinville.sc.gov.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarLoteRps(ByVal Prestador As Prestador, ByVal Protocolo As String) As <System.Xml.Serialization.XmlElementAttribute("ConsultarLoteRpsResposta", IsNullable:=true)> ConsultarLoteRpsResposta
            Dim results() As Object = Me.Invoke("ConsultarLoteRps", New Object() {Prestador, Protocolo})
            Return CType(results(0),ConsultarLoteRpsResposta)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultarLoteRpsAsync(ByVal Prestador As Prestador, ByVal Protocolo As String)
            Me.ConsultarLoteRpsAsync(Prestador, Protocolo, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultarLoteRpsAsync(ByVal Prestador As Prestador, ByVal Protocolo As String, ByVal userState As Object)
            If (Me.ConsultarLoteRpsOperationCompleted Is Nothing) Then
                Me.ConsultarLoteRpsOperationCompleted = AddressOf Me.OnConsultarLoteRpsOperationCompleted
            End If
            Me.InvokeAsync("ConsultarLoteRps", New Object() {Prestador, Protocolo}, Me.ConsultarLoteRpsOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarLoteRpsOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarLoteRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarLoteRpsCompleted(Me, New ConsultarLoteRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://nfemws.joinville.sc.gov.br/ConsultarNfseRpsEnvio", RequestElementName:="ConsultarNfseRpsEnvio", RequestNamespace:="https://nfemws.joinville.sc.gov.br", ResponseElementName:="ConsultarNfseRpsEnvioResponse", ResponseNamespace:="https://nfemws.joinville.sc.gov.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarNfsePorRps(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal IdentificacaoRps As IdentificacaoRps, ByVal Prestador As Prestador) As <System.Xml.Serialization.XmlElementAttribute("ConsultarNfseRpsResposta", IsNullable:=true)> ConsultarNfseRpsResposta
            Dim results() As Object = Me.Invoke("ConsultarNfsePorRps", New Object() {IdentificacaoRps, Prestador})
            Return CType(results(0),ConsultarNfseRpsResposta)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultarNfsePorRpsAsync(ByVal IdentificacaoRps As IdentificacaoRps, ByVal Prestador As Prestador)
            Me.ConsultarNfsePorRpsAsync(IdentificacaoRps, Prestador, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultarNfsePorRpsAsync(ByVal IdentificacaoRps As IdentificacaoRps, ByVal Prestador As Prestador, ByVal userState As Object)
            If (Me.ConsultarNfsePorRpsOperationCompleted Is Nothing) Then
                Me.ConsultarNfsePorRpsOperationCompleted = AddressOf Me.OnConsultarNfsePorRpsOperationCompleted
            End If
            Me.InvokeAsync("ConsultarNfsePorRps", New Object() {IdentificacaoRps, Prestador}, Me.ConsultarNfsePorRpsOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarNfsePorRpsOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarNfsePorRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarNfsePorRpsCompleted(Me, New ConsultarNfsePorRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://nfemws.joinville.sc.gov.br")>  _
    Partial Public Class EnviarLoteRpsResposta
        
        Private numeroLoteField As System.Nullable(Of Integer)
        
        Private dataRecebimentoField As System.Nullable(Of Date)
        
        Private protocoloField As String
        
        Private listaMensagemRetornoField() As MensagemRetorno
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property NumeroLote() As System.Nullable(Of Integer)
            Get
                Return Me.numeroLoteField
            End Get
            Set
                Me.numeroLoteField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property DataRecebimento() As System.Nullable(Of Date)
            Get
                Return Me.dataRecebimentoField
            End Get
            Set
                Me.dataRecebimentoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Protocolo() As String
            Get
                Return Me.protocoloField
            End Get
            Set
                Me.protocoloField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ListaMensagemRetorno() As MensagemRetorno()
            Get
                Return Me.listaMensagemRetornoField
            End Get
            Set
                Me.listaMensagemRetornoField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://nfemws.joinville.sc.gov.br")>  _
    Partial Public Class MensagemRetorno
        
        Private codigoField As String
        
        Private mensagemField As String
        
        Private correcaoField As String
        
        '''<remarks/>
        Public Property Codigo() As String
            Get
                Return Me.codigoField
            End Get
            Set
                Me.codigoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Mensagem() As String
            Get
                Return Me.mensagemField
            End Get
            Set
                Me.mensagemField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Correcao() As String
            Get
                Return Me.correcaoField
            End Get
            Set
                Me.correcaoField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://nfemws.joinville.sc.gov.br")>  _
    Partial Public Class ConsultarNfseRpsResposta
        
        Private compNfseField As CompNfseTc
        
        Private listaMensagemRetornoField() As MensagemRetorno
        
        '''<remarks/>
        Public Property CompNfse() As CompNfseTc
            Get
                Return Me.compNfseField
            End Get
            Set
                Me.compNfseField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ListaMensagemRetorno() As MensagemRetorno()
            Get
                Return Me.listaMensagemRetornoField
            End Get
            Set
                Me.listaMensagemRetornoField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://nfemws.joinville.sc.gov.br")>  _
    Partial Public Class CompNfseTc
        
        Private nfseField As Nfse
        
        '''<remarks/>
        Public Property Nfse() As Nfse
            Get
                Return Me.nfseField
            End Get
            Set
                Me.nfseField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://nfemws.joinville.sc.gov.br")>  _
    Partial Public Class Nfse
        
        Private infNfseField As InfNfse
        
        Private signatureField As String
        
        Private versaoField As String
        
        '''<remarks/>
        Public Property InfNfse() As InfNfse
            Get
                Return Me.infNfseField
            End Get
            Set
                Me.infNfseField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Signature() As String
            Get
                Return Me.signatureField
            End Get
            Set
                Me.signatureField = value
            End Set
        End Property
        
        '''<remarks/>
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
