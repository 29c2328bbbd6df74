Option Strict Off
Option Explicit On

Namespace IssNetOnLineAbrasf_Ws_Servicos

    ''' <summary>
    ''' ISSNet Online ABRASF client at the homologation address.
    ''' Same operations and SOAP shape
    ''' as PrefeituraNovoHamburgo.Servicos; only the address differs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServicosSoap", [Namespace]:="http://www.issnetonline.com.br/webservice/nfd")>  _
    Public Class Servicos
        Inherits Global.PelsaRa.PrefeituraNovoHamburgo.Servicos

        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' The base class's Url setter keeps its credentials handling for this address too.
            Me.Url = Global.PelsaRa.My.MySettings.Default.PelsaRa_IssNetOnLineAbrasf_Ws_Servicos_Servicos
        End Sub
    End Class

End Namespace
