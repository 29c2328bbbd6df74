Option Strict Off
Option Explicit On

Namespace NotaCuritibana

    ''' <summary>
    ''' Client of the Curitiba service "WS - NFS-e V1.0.0.1" (nfsews.asmx, document/literal).
    ''' RecepcionarXml sends any ABRASF message named by metodo; ValidarXml only checks it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="WS_x0020_-_x0020_NFS-e_x0020_V1.0.0.1Soap", [Namespace]:="http://www.e-governeapps2.com.br/")>  _
    Public Class WSNFSeV1001
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' True once the credentials choice must be left alone: a caller set UseDefaultCredentials,
        ''' or the first Url was not local. False only while default credentials are on because
        ''' the address is local.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean

        '''<remarks/>
        Public Sub New()
            ' The base object must exist before the shadowing Url setter reads MyBase.Url.
            MyBase.New
            ' Goes through the shadowing Url setter below.
            Me.Url = Global.PelsaRa.My.MySettings.Default.PelsaRa_NotaCuritibana_WS_x0020___x0020_NFS_e_x0020_V1_0_0_1
            ' Local means host localhost on port 1024 or above. Only then are default credentials
            ' turned on here, and the flag is cleared just after.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' Must follow the line above: the shadowing setter always sets the flag.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A remote address from settings marks the choice as fixed, so later Url
                ' assignments never touch credentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub

        ''' <summary>
        ''' Hides the base Url only when the object is used through a WSNFSeV1001 reference. Through
        ''' a SoapHttpClientProtocol reference the credentials check is bypassed.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Automatic default credentials are dropped when moving from a local to a remote
                ' address, unless a caller chose them.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Goes to the base property so the flag is not set. Automatic handling
                    ' therefore stays in place, but it can only switch default credentials off,
                    ' never back on.
                    MyBase.UseDefaultCredentials = false
                End If
                ' Set last, so the condition above saw the previous address as MyBase.Url.
                MyBase.Url = value
            End Set
        End Property

        ''' <summary>
        ''' Shadowing, like Url, so it takes effect only through a WSNFSeV1001 reference.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' After this, even setting False, Url changes leave credentials alone.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property

        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.e-governeapps2.com.br/RecepcionarXml", RequestNamespace:="http://www.e-governeapps2.com.br/", ResponseNamespace:="http://www.e-governeapps2.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RecepcionarXml(ByVal metodo As String, ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("RecepcionarXmlResult")> String
            ' The two arguments become child elements of the RecepcionarXml request in this order,
            ' metodo then xml. metodo names which message the xml carries.
            Dim results() As Object = Me.Invoke("RecepcionarXml", New Object() {metodo, xml})
            ' RecepcionarXmlResult comes back as a string at index 0. Its content is left to the
            ' caller.
            Return CType(results(0),String)
        End Function

        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.e-governeapps2.com.br/ValidarXml", RequestNamespace:="http://www.e-governeapps2.com.br/", ResponseNamespace:="http://www.e-governeapps2.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ValidarXml(ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("ValidarXmlResult")> ListaMensagemRetorno
            ' Sends only the xml text and asks the service to check it.
            Dim results() As Object = Me.Invoke("ValidarXml", New Object() {xml})
            ' The reply element ValidarXmlResult was deserialized by XmlSerializer into
            ' ListaMensagemRetorno, so the cast yields the typed list of messages.
            Return CType(results(0),ListaMensagemRetorno)
        End Function

        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Without an address there is nothing to test, so it is treated as remote.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' Throws UriFormatException when the text is not an absolute URI, which surfaces in
            ' the constructor or in the Url setter.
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
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.e-governeapps2.com.br/")>  _
    Partial Public Class ListaMensagemRetorno

        ''' <summary>
        ''' Backs MensagemRetorno. The XmlElement attribute on the property makes each item a
        ''' repeated MensagemRetorno element directly under the result, with no wrapping list
        ''' element.
        ''' </summary>
        Private mensagemRetornoField() As Global.PelsaRa.NotaCuritibana.MensagemRetorno

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("MensagemRetorno")>  _
        Public Property MensagemRetorno() As Global.PelsaRa.NotaCuritibana.MensagemRetorno()
            Get
                ' Returns the array as held, so a caller that changes its items changes this
                ' object's contents.
                Return Me.mensagemRetornoField
            End Get
            Set
                Me.mensagemRetornoField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.e-governeapps2.com.br/")>  _
    Partial Public Class MensagemRetorno

        ''' <summary>
        ''' Filled from the Codigo element of one returned message.
        ''' </summary>
        Private codigoField As String

        ''' <summary>
        ''' Filled from the Mensagem element.
        ''' </summary>
        Private mensagemField As String

        ''' <summary>
        ''' Filled from the Correcao element. Each of the three strings is Nothing when its element
        ''' is absent from the reply.
        ''' </summary>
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

End Namespace
