Option Strict Off
Option Explicit On

Namespace IssDigital_LoteRps

    ''' <summary>
    ''' Client of the ISS Digital (DSF) batch service, an Axis web service in rpc/encoded style:
    ''' each operation takes the message XML as mensagemXml and answers in <operation>Return.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="LoteRpsSoapBinding", [Namespace]:="http://proces.wsnfe2.dsfnet.com.br")>  _
    Public Class LoteRpsService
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
            Me.Url = Global.PelsaRa.My.MySettings.Default.PelsaRa_IssDigital_LoteRps_LoteRpsService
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
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://proces.wsnfe2.dsfnet.com.br", ResponseNamespace:="http://proces.wsnfe2.dsfnet.com.br")>  _
        Public Function enviar(ByVal mensagemXml As String) As <System.Xml.Serialization.SoapElementAttribute("enviarReturn")> String
            Dim results() As Object = Me.Invoke("enviar", New Object() {mensagemXml})
            Return CType(results(0),String)
        End Function

        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://proces.wsnfe2.dsfnet.com.br", ResponseNamespace:="http://proces.wsnfe2.dsfnet.com.br")>  _
        Public Function consultarLote(ByVal mensagemXml As String) As <System.Xml.Serialization.SoapElementAttribute("consultarLoteReturn")> String
            Dim results() As Object = Me.Invoke("consultarLote", New Object() {mensagemXml})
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
