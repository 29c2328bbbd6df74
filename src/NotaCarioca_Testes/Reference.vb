Option Strict Off
Option Explicit On

Namespace NotaCarioca_Testes

    ''' <summary>
    ''' Nota Carioca client at the homologation address.
    ''' Same operations and SOAP shape
    ''' as NotaCarioca.Nfse; only the address differs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="NfseSoap", [Namespace]:="http://notacarioca.rio.gov.br/")>  _
    Public Class Nfse
        Inherits Global.PelsaRa.NotaCarioca.Nfse

        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' The base class's Url setter keeps its credentials handling for this address too.
            Me.Url = Global.PelsaRa.My.MySettings.Default.PelsaRa_NotaCarioca_Testes_Nfse
        End Sub
    End Class

End Namespace
