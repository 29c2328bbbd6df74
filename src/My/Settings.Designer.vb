Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "16.10.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
    Private Shared addedHandler As Boolean

    Private Shared addedHandlerLockObject As New Object

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
        If My.Application.SaveMySettingsOnExit Then
            My.Settings.Save()
        End If
    End Sub
#End If
#End Region
        
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                
#If _MyType = "WindowsForms" Then
               If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
                Return defaultInstance
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://issdigital.campinas.sp.gov.br/WsNFe2/LoteRps.jws")>  _
        Public ReadOnly Property PelsaRa_IssDigital_LoteRps_LoteRpsService() As String
            Get
                Return CType(Me("PelsaRa_IssDigital_LoteRps_LoteRpsService"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.prefeitura.sp.gov.br/ws/lotenfe.asmx")>  _
        Public ReadOnly Property PelsaRa_PrefeituraSaoPaulo_LoteNfe_LoteNFe() As String
            Get
                Return CType(Me("PelsaRa_PrefeituraSaoPaulo_LoteNfe_LoteNFe"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.ginfes.com.br//ServiceGinfesImpl")>  _
        Public ReadOnly Property PelsaRa_Ginfes_Testes_ServiceGinfesImplService() As String
            Get
                Return CType(Me("PelsaRa_Ginfes_Testes_ServiceGinfesImplService"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://producao.ginfes.com.br//ServiceGinfesImpl")>  _
        Public ReadOnly Property PelsaRa_Ginfes_ServiceGinfesImplService() As String
            Get
                Return CType(Me("PelsaRa_Ginfes_ServiceGinfesImplService"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://servicos.publicainformatica.com.br:8080/itajai_nfse_integracao/Services")>  _
        Public ReadOnly Property PelsaRa_PublicaBr_Testes_ServicesService() As String
            Get
                Return CType(Me("PelsaRa_PublicaBr_Testes_ServicesService"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://www.issnetonline.com.br/webserviceabrasf/homologacao/servicos.asmx")>  _
        Public ReadOnly Property PelsaRa_IssNetOnLineAbrasf_Ws_Servicos_Servicos() As String
            Get
                Return CType(Me("PelsaRa_IssNetOnLineAbrasf_Ws_Servicos_Servicos"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://www.issnetonline.com.br/webserviceabrasf/novohamburgo/servicos.asmx")>  _
        Public ReadOnly Property PelsaRa_PrefeituraNovoHamburgo_Servicos() As String
            Get
                Return CType(Me("PelsaRa_PrefeituraNovoHamburgo_Servicos"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://wsnfse.vitoria.es.gov.br/NotaFiscalService.asmx")>  _
        Public ReadOnly Property PelsaRa_PrefeituraVitoria_ES_NotaFiscalService() As String
            Get
                Return CType(Me("PelsaRa_PrefeituraVitoria_ES_NotaFiscalService"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfse-hom.procempa.com.br:443/bhiss-ws/nfse")>  _
        Public ReadOnly Property PelsaRa_NotaLegal_Testes_NfseWSService() As String
            Get
                Return CType(Me("PelsaRa_NotaLegal_Testes_NfseWSService"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.portoalegre.rs.gov.br:443/bhiss-ws/nfse")>  _
        Public ReadOnly Property PelsaRa_NotaLegal_PortoAlegre_NfseWSService() As String
            Get
                Return CType(Me("PelsaRa_NotaLegal_PortoAlegre_NfseWSService"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://notacarioca.rio.gov.br/WSNacional/nfse.asmx")>  _
        Public ReadOnly Property PelsaRa_NotaCarioca_Nfse() As String
            Get
                Return CType(Me("PelsaRa_NotaCarioca_Nfse"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.notacarioca.rio.gov.br/WSNacional/nfse.asmx")>  _
        Public ReadOnly Property PelsaRa_NotaCarioca_Testes_Nfse() As String
            Get
                Return CType(Me("PelsaRa_NotaCarioca_Testes_Nfse"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfse.itajai.sc.gov.br:443/nfse_integracao/Services")>  _
        Public ReadOnly Property PelsaRa_PublicaBr_Itajai_ServicesService() As String
            Get
                Return CType(Me("PelsaRa_PublicaBr_Itajai_ServicesService"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfse.recife.pe.gov.br/WS/nfse_v03.asmx")>  _
        Public ReadOnly Property PelsaRa_PrefeituraRecife_Nfse_v01() As String
            Get
                Return CType(Me("PelsaRa_PrefeituraRecife_Nfse_v01"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://nfse-prd.manaus.am.gov.br/nfse/servlet/arecepcionarloterps")>  _
        Public ReadOnly Property PelsaRa_NotaManaus_EnvioLoteRPS_RecepcionarLoteRPS() As String
            Get
                Return CType(Me("PelsaRa_NotaManaus_EnvioLoteRPS_RecepcionarLoteRPS"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://nfse-prd.manaus.am.gov.br/nfse/servlet/aconsultarsituacaoloterps")>  _
        Public ReadOnly Property PelsaRa_NotaManaus_ConsultaSituacaoLoteRPS_ConsultarSituacaoLoteRps() As String
            Get
                Return CType(Me("PelsaRa_NotaManaus_ConsultaSituacaoLoteRPS_ConsultarSituacaoLoteRps"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://nfse-prd.manaus.am.gov.br/nfse/servlet/aconsultarloterps")>  _
        Public ReadOnly Property PelsaRa_NotaManaus_ConsultaLoteRPS_ConsultarLoteRps() As String
            Get
                Return CType(Me("PelsaRa_NotaManaus_ConsultaLoteRPS_ConsultarLoteRps"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://egov.dranevia.sp.gov.br/pmdranevia/issonline/ws/index.php")>  _
        Public ReadOnly Property PelsaRa_PrefeituraDranevia_NfseWSService() As String
            Get
                Return CType(Me("PelsaRa_PrefeituraDranevia_NfseWSService"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://isscuritiba.curitiba.pr.gov.br:8085/Iss.NfseWebService/nfsews.asmx")>  _
        Public ReadOnly Property PelsaRa_NotaCuritibana_WS_x0020___x0020_NFS_e_x0020_V1_0_0_1() As String
            Get
                Return CType(Me("PelsaRa_NotaCuritibana_WS_x0020___x0020_NFS_e_x0020_V1_0_0_1"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://tributacao.vilavelha.es.gov.br:80/tbw/services/Abrasf23")>  _
        Public ReadOnly Property PelsaRa_PrefeituraVilaVelha_ES_Abrasf23() As String
            Get
                Return CType(Me("PelsaRa_PrefeituraVilaVelha_ES_Abrasf23"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfemws.joinville.sc.gov.br/NotaFiscal/Servicos.asmx")>  _
        Public ReadOnly Property PelsaRa_Prefeitura_Joinville_Servicos() As String
            Get
                Return CType(Me("PelsaRa_Prefeitura_Joinville_Servicos"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfemwshomologacao.joinville.sc.gov.br/NotaFiscal/Servicos.asmx")>  _
        Public ReadOnly Property PelsaRa_PrefeituraJoinville_Testes_Servicos() As String
            Get
                Return CType(Me("PelsaRa_PrefeituraJoinville_Testes_Servicos"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://notajoseense.sjc.sp.gov.br/notafiscal-ws/NotaFiscalSoap")>  _
        Public ReadOnly Property PelsaRa_NotaJoseense_NotaFiscalSoap() As String
            Get
                Return CType(Me("PelsaRa_NotaJoseense_NotaFiscalSoap"),String)
            End Get
        End Property
    End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.PelsaRa.My.MySettings
            Get
                Return Global.PelsaRa.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
