Option Strict Off
Option Explicit On

Namespace NotaLegal_Testes

    ''' <summary>
    ''' Porto Alegre NFS-e client at the homologation address.
    ''' Same operations and SOAP shape
    ''' as NotaLegal_PortoAlegre.NfseWSService; only the address differs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="NfseWSServiceSoapBinding", [Namespace]:="http://ws.bhiss.pbh.gov.br")>  _
    Public Class NfseWSService
        Inherits Global.PelsaRa.NotaLegal_PortoAlegre.NfseWSService

        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' The base class's Url setter keeps its credentials handling for this address too.
            Me.Url = Global.PelsaRa.My.MySettings.Default.PelsaRa_NotaLegal_Testes_NfseWSService
        End Sub
    End Class

End Namespace
