Option Strict Off
Option Explicit On

Namespace Ginfes

    ''' <summary>
    ''' Client of the Ginfes service, rpc/literal: arg0 is the header XML, arg1 the message XML,
    ''' and the answer comes in the part named return.
    ''' </summary>
    ''' <remarks>
    ''' The operations name no RequestNamespace/ResponseNamespace on purpose: the rpc wrapper then takes
    ''' the WebServiceBinding namespace of the class actually created, http://producao.ginfes.com.br here
    ''' and http://homologacao.ginfes.com.br in Ginfes_Testes, as each Ginfes address publishes.
    ''' </remarks>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceGinfesImplServiceSoapBinding", [Namespace]:="http://producao.ginfes.com.br")>  _
    Public Class ServiceGinfesImplService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' True once the credentials choice must be left alone: a caller set UseDefaultCredentials,
        ''' or the first Url was not local. False only while default credentials are on because
        ''' the address is local.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean

        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' Goes through the shadowing Url setter below.
            Me.Url = Global.PelsaRa.My.MySettings.Default.PelsaRa_Ginfes_ServiceGinfesImplService
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' Must follow the line above: the shadowing setter always sets the flag.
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
                ' Automatic default credentials are dropped when moving from a local to a remote
                ' address, unless a caller chose them.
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
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function RecepcionarLoteRpsV3(ByVal arg0 As String, ByVal arg1 As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            Dim results() As Object = Me.Invoke("RecepcionarLoteRpsV3", New Object() {arg0, arg1})
            Return CType(results(0),String)
        End Function

        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function ConsultarSituacaoLoteRpsV3(ByVal arg0 As String, ByVal arg1 As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            Dim results() As Object = Me.Invoke("ConsultarSituacaoLoteRpsV3", New Object() {arg0, arg1})
            Return CType(results(0),String)
        End Function

        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function ConsultarLoteRpsV3(ByVal arg0 As String, ByVal arg1 As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            Dim results() As Object = Me.Invoke("ConsultarLoteRpsV3", New Object() {arg0, arg1})
            Return CType(results(0),String)
        End Function

        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function CancelarNfseV3(ByVal arg0 As String, ByVal arg1 As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            Dim results() As Object = Me.Invoke("CancelarNfseV3", New Object() {arg0, arg1})
            Return CType(results(0),String)
        End Function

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

End Namespace
