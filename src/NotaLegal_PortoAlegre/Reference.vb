Option Strict Off
Option Explicit On

Namespace NotaLegal_PortoAlegre

    ''' <summary>
    ''' Client of the Porto Alegre NFS-e service (BHISS model, document/literal): each request
    ''' element <Operation>Request holds nfseCabecMsg and nfseDadosMsg, each answer outputXML.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="NfseWSServiceSoapBinding", [Namespace]:="http://ws.bhiss.pbh.gov.br")>  _
    Public Class NfseWSService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' True once the credentials choice must be left alone: a caller set UseDefaultCredentials,
        ''' or the first Url was not local. False only while default credentials are on because
        ''' the address is local.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean

        '''<remarks/>
        Public Sub New()
            ' The base constructor runs first and the credentials flag starts False. If the base
            ' Url is still empty, IsLocalFileSystemWebService returns False for it, so this first
            ' assignment cannot clear credentials.
            MyBase.New
            ' Goes through the shadowing Url setter below.
            Me.Url = Global.PelsaRa.My.MySettings.Default.PelsaRa_NotaLegal_PortoAlegre_NfseWSService
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This goes through the shadowing UseDefaultCredentials setter, which marks the
                ' choice explicit.
                Me.UseDefaultCredentials = true
                ' Must follow the line above: the shadowing setter always sets the flag.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local first address the flag is True, so later Url changes never touch
                ' the credentials setting.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub

        ''' <summary>
        ''' Because the property is Shadows, the credentials logic runs only when Url is set through
        ''' a reference typed as this class or a subclass. Through a SoapHttpClientProtocol
        ''' reference, the base property is set directly.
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
                    MyBase.UseDefaultCredentials = false
                End If
                ' The assignment comes after the check because the check reads the old address
                ' from MyBase.Url.
                MyBase.Url = value
            End Set
        End Property

        ''' <summary>
        ''' Like Url, this is Shadows, so the flag is updated only when set through this class's
        ''' type.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any assignment, even False, counts as a caller's choice. From then on, Url
                ' changes leave the credentials setting as it is.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property

        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ws.bhiss.pbh.gov.br/RecepcionarLoteRps", RequestElementName:="RecepcionarLoteRpsRequest", RequestNamespace:="http://ws.bhiss.pbh.gov.br", ResponseElementName:="RecepcionarLoteRpsResponse", ResponseNamespace:="http://ws.bhiss.pbh.gov.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RecepcionarLoteRps(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal nfseCabecMsg As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal nfseDadosMsg As String) As <System.Xml.Serialization.XmlElementAttribute("outputXML", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String
            ' Invoke finds this method's attributes by the name given, so the string must match
            ' the method name. It writes both strings as unqualified children of
            ' RecepcionarLoteRpsRequest and posts the request with the RecepcionarLoteRps
            ' SOAPAction.
            Dim results() As Object = Me.Invoke("RecepcionarLoteRps", New Object() {nfseCabecMsg, nfseDadosMsg})
            ' The only return value, outputXML, is at index 0; both parameters are inputs only.
            Return CType(results(0),String)
        End Function

        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ws.bhiss.pbh.gov.br/ConsultarSituacaoLoteRps", RequestElementName:="ConsultarSituacaoLoteRpsRequest", RequestNamespace:="http://ws.bhiss.pbh.gov.br", ResponseElementName:="ConsultarSituacaoLoteRpsResponse", ResponseNamespace:="http://ws.bhiss.pbh.gov.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarSituacaoLoteRps(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal nfseCabecMsg As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal nfseDadosMsg As String) As <System.Xml.Serialization.XmlElementAttribute("outputXML", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String
            ' Same message shape as RecepcionarLoteRps; only the SOAPAction and wrapper element
            ' names differ.
            Dim results() As Object = Me.Invoke("ConsultarSituacaoLoteRps", New Object() {nfseCabecMsg, nfseDadosMsg})
            Return CType(results(0),String)
        End Function

        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ws.bhiss.pbh.gov.br/ConsultarLoteRps", RequestElementName:="ConsultarLoteRpsRequest", RequestNamespace:="http://ws.bhiss.pbh.gov.br", ResponseElementName:="ConsultarLoteRpsResponse", ResponseNamespace:="http://ws.bhiss.pbh.gov.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarLoteRps(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal nfseCabecMsg As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal nfseDadosMsg As String) As <System.Xml.Serialization.XmlElementAttribute("outputXML", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String
            ' Same shape again, with the ConsultarLoteRps action and wrapper elements.
            Dim results() As Object = Me.Invoke("ConsultarLoteRps", New Object() {nfseCabecMsg, nfseDadosMsg})
            Return CType(results(0),String)
        End Function

        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing or empty input counts as not local and skips Uri parsing.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed string throws UriFormatException here. In the Url setter,
            ' the new value reaches this call only when the current address is local and the flag
            ' is False.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class

End Namespace
