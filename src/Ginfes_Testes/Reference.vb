Option Strict Off
Option Explicit On

Namespace Ginfes_Testes

    ''' <summary>
    ''' Ginfes client at the homologation address. Its binding namespace, http://homologacao.ginfes.com.br,
    ''' is also the namespace of its rpc request and response wrappers. Otherwise the same operations
    ''' as Ginfes.ServiceGinfesImplService.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceGinfesImplServiceSoapBinding", [Namespace]:="http://homologacao.ginfes.com.br")>  _
    Public Class ServiceGinfesImplService
        Inherits Global.PelsaRa.Ginfes.ServiceGinfesImplService

        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' The base class's Url setter keeps its credentials handling for this address too.
            Me.Url = Global.PelsaRa.My.MySettings.Default.PelsaRa_Ginfes_Testes_ServiceGinfesImplService
        End Sub
    End Class

End Namespace
