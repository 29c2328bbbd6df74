''' <summary>
''' The documents of the city services, built from the internal file (Schemas/PELSARA.xsd): the
''' unsigned lot of each city family, the lot queries, the cancel request and the headers some
''' services take beside the data. Elements that ClasseXML.AssinaXML looks up by tag name (Lote,
''' LoteRps, Rps, InfRps, InfDeclaracaoPrestacaoServico, Prestador, Pedido, InfPedidoCancelamento)
''' are written without a prefix, since it matches the qualified name; the namespace goes in a
''' default declaration instead.
''' </summary>
Module LayoutsNfe

    Private Const NsAbrasf As String = "http://www.abrasf.org.br/nfse.xsd"
    Private Const NsAbrasfArquivos As String = "http://www.abrasf.org.br/ABRASF/arquivos/nfse.xsd"
    Private Const NsSaoPaulo As String = "http://www.prefeitura.sp.gov.br/nfe"
    Private Const NsIssDigital As String = "http://localhost:8080/WsNFe2/lote"
    ' ISS Digital names cities by the Federal Revenue's (SIAFI) code, not IBGE's. The internal file
    ' has IBGE codes only, so its one city, Campinas, is written for the service place too.
    Private Const SiafiCampinas As String = "6291"

    ' What the ABRASF-shaped services differ in.
    Private Class FamiliaAbrasf
        ' Namespace of the data (the content of LoteRps, Prestador, InfPedidoCancelamento).
        Public NsTipos As String = NsAbrasf
        ' Namespace of each service's envelope, {0} being the service ("enviar_lote_rps",
        ' "consultar_lote_rps", ...). Empty: the envelope is in NsTipos too.
        Public NsServicoFormato As String = ""
        ' ABRASF 2: the declaration InfDeclaracaoPrestacaoServico, and CpfCnpj everywhere.
        Public Abrasf2 As Boolean
        ' The emitter's Cnpj goes in CpfCnpj in LoteRps and Prestador.
        Public CpfCnpj As Boolean
        ' The queries' Prestador carries an Id, which they are signed on.
        Public IdPrestador As Boolean

        Public Function NsServico(ByVal servico As String) As String
            Return If(NsServicoFormato = "", NsTipos, String.Format(NsServicoFormato, servico))
        End Function
    End Class

    Private ReadOnly FamiliaGinfes As New FamiliaAbrasf With {.NsTipos = "http://www.ginfes.com.br/tipos_v03.xsd", .NsServicoFormato = "http://www.ginfes.com.br/servico_{0}_envio_v03.xsd"}
    Private ReadOnly FamiliaPublicaBr As New FamiliaAbrasf With {.NsTipos = "", .IdPrestador = True}
    Private ReadOnly FamiliaIssNet As New FamiliaAbrasf With {.NsTipos = "http://www.issnetonline.com.br/webservice/nfd/tipos_complexos.xsd", .NsServicoFormato = "http://www.issnetonline.com.br/webservice/nfd/servico_{0}_envio.xsd", .CpfCnpj = True}
    Private ReadOnly FamiliaAbrasf2 As New FamiliaAbrasf With {.Abrasf2 = True, .CpfCnpj = True}

    ' The family of a city's queries and cancel request. Codes with no layout of their own get
    ' ABRASF 1.
    Private Function FamiliaDaCidade(ByVal codCidade As Long) As FamiliaAbrasf
        Select Case codCidade
            Case 3518800, 3525904, 3543303, 3547809, 3548500, 3548708, 4118204
                Return FamiliaGinfes
            Case 4208203
                Return FamiliaPublicaBr
            Case 4313409
                Return FamiliaIssNet
            Case 3524402, 4209102
                Return FamiliaAbrasf2
            Case Else
                Return New FamiliaAbrasf With {.NsTipos = NsAbrasf1(codCidade)}
        End Select
    End Function

    ' The namespace each ABRASF 1 service takes (3205200, 3549904 and 4314902 take ABRASF's own).
    Private Function NsAbrasf1(ByVal codCidade As Long) As String
        Select Case codCidade
            Case 1302603, 2611606, 3304557
                Return NsAbrasfArquivos
            Case 4106902
                Return "http://isscuritiba.curitiba.pr.gov.br/iss/nfse.xsd"
            Case Else
                Return NsAbrasf
        End Select
    End Function

    ''' <summary>ISS Digital (DSF): ReqEnvioLoteRPS, signed on Lote by its Id.</summary>
    Public Sub LayoutNfeS_IssDigital(ByVal XmlEllas As Xml.XmlDocument, ByRef StrXml As String)
        Dim emissor = XmlEllas("PELSARA")("EMISSOR")
        Dim listaRps = XmlEllas("PELSARA")("LOTE").SelectNodes("RPS")
        Dim im = emissor("INSCRICAO_MUNICIPAL").InnerText
        Dim doc As New Xml.XmlDocument

        Dim cabecalho = CabecalhoIssDigital(doc, "ReqEnvioLoteRPS", emissor)
        Filho(cabecalho, "RazaoSocialRemetente", "", emissor("RAZAO_SOCIAL").InnerText)
        TotaisLote(cabecalho, listaRps)
        Filho(cabecalho, "Versao", "", "1")
        Filho(cabecalho, "MetodoEnvio", "", "WS")

        Dim lote = Filho(doc.DocumentElement, "Lote", "")
        lote.SetAttribute("Id", "lote" & XmlEllas("PELSARA")("LOTE")("NUMERO_LOTE").InnerText)

        For Each r As Xml.XmlElement In listaRps
            Dim numero = r("NUMERO").InnerText
            Dim serie = r("SERIE").InnerText
            Dim data = r("DATA_EMISSAO").InnerText
            Dim valorServicos = ParaDecimal(r("VALOR_SERVICOS").InnerText)
            Dim atividade = r("CODIGO_TRIBUTACAO_MUNICIPIO").InnerText
            Dim tomador = r("TOMADOR")("CPF_CNPJ").InnerText
            Dim retido = r("ISS_RETIDO").InnerText = "1"
            ' Tax type of the natures 1 to 6: taxable, taxable, exempt, immune, suspended, suspended.
            Dim tributacao = Mid("TTCFKK", CInt(r("NATUREZA_OPERACAO").InnerText), 1)

            Dim rps = Filho(lote, "RPS", "")
            rps.SetAttribute("Id", "rps" & numero)
            ' SHA-1 of the layout's fixed-width fields: registration, series, number, date, tax
            ' type, situation, withheld (S/N), amount less deductions and deductions (none) in
            ' cents, activity and the taker's CPF/CNPJ.
            Filho(rps, "Assinatura", "", New Nf_Servicos().gerarHash(Zeros(im, 11) & serie.PadRight(5) & Zeros(numero, 12) &
                  data.Substring(0, 10).Replace("-", "") & tributacao.PadRight(2) & "N" & IIf(retido, "S", "N") &
                  Centavos(valorServicos) & Centavos(0) & Zeros(atividade, 10) & Zeros(tomador, 14)))
            Filho(rps, "InscricaoMunicipalPrestador", "", im)
            Filho(rps, "RazaoSocialPrestador", "", emissor("RAZAO_SOCIAL").InnerText)
            Filho(rps, "TipoRPS", "", "RPS")
            Filho(rps, "SerieRPS", "", serie)
            Filho(rps, "NumeroRPS", "", numero)
            Filho(rps, "DataEmissaoRPS", "", data)
            Filho(rps, "SituacaoRPS", "", "N")
            Filho(rps, "CPFCNPJTomador", "", tomador)
            Filho(rps, "RazaoSocialTomador", "", r("TOMADOR")("RAZAO_SOCIAL").InnerText)
            Filho(rps, "CodigoAtividade", "", atividade)
            Filho(rps, "AliquotaAtividade", "", Formata(ParaDecimal(r("ALIQUOTA").InnerText), "0.0000"))
            Filho(rps, "TipoRecolhimento", "", IIf(retido, "R", "A"))
            Filho(rps, "MunicipioPrestacao", "", SiafiCampinas)
            Filho(rps, "Operacao", "", "A")
            Filho(rps, "Tributacao", "", tributacao)
            Filho(rps, "DescricaoRPS", "", r("DISCRIMINACAO").InnerText)
            Dim item = Filho(Filho(rps, "Itens", ""), "Item", "")
            Filho(item, "DiscriminacaoServico", "", r("DISCRIMINACAO").InnerText)
            Filho(item, "Quantidade", "", "1")
            Filho(item, "ValorUnitario", "", Formata(valorServicos))
            Filho(item, "ValorTotal", "", Formata(valorServicos))
        Next

        StrXml = doc.OuterXml
    End Sub

    ''' <summary>
    ''' São Paulo: PedidoEnvioLoteRPS, signed whole. Each RPS's Assinatura is signed with
    ''' ClasseXML.x509Cert, which must be selected before.
    ''' </summary>
    Public Sub LayoutNfeS_PrefeituraSaoPaulo(ByVal XmlEllas As Xml.XmlDocument, ByRef StrXml As String)
        Dim emissor = XmlEllas("PELSARA")("EMISSOR")
        Dim listaRps = XmlEllas("PELSARA")("LOTE").SelectNodes("RPS")
        Dim im = emissor("INSCRICAO_MUNICIPAL").InnerText
        Dim doc As New Xml.XmlDocument

        TotaisLote(CabecalhoSaoPaulo(doc, "PedidoEnvioLoteRPS", emissor), listaRps)

        For Each r As Xml.XmlElement In listaRps
            Dim numero = r("NUMERO").InnerText
            Dim serie = r("SERIE").InnerText
            Dim dia = r("DATA_EMISSAO").InnerText.Substring(0, 10)
            Dim valorServicos = ParaDecimal(r("VALOR_SERVICOS").InnerText)
            Dim codigo = r("CODIGO_TRIBUTACAO_MUNICIPIO").InnerText
            Dim tomador = r("TOMADOR")("CPF_CNPJ").InnerText
            Dim retido = r("ISS_RETIDO").InnerText = "1"
            ' Taxation of the natures 1 to 6: in São Paulo, elsewhere, exempt, immune, suspended,
            ' suspended.
            Dim tributacao = Mid("TFAMXX", CInt(r("NATUREZA_OPERACAO").InnerText), 1)

            Dim rps = Filho(doc.DocumentElement, "RPS", "")
            ' The fixed-width fields: registration, series, number, date, taxation, status,
            ' withheld (S/N), amount and deductions (none) in cents, service code, the taker's kind
            ' (1 CPF, 2 CNPJ) and CPF/CNPJ.
            Filho(rps, "Assinatura", "", New Nf_Servicos().gerarHash(Zeros(im, 8) & serie.PadRight(5) & Zeros(numero, 12) &
                  dia.Replace("-", "") & tributacao & "N" & IIf(retido, "S", "N") & Centavos(valorServicos) & Centavos(0) &
                  Zeros(codigo, 5) & IIf(tomador.Length = 11, "1", "2") & Zeros(tomador, 14), True))
            Dim chave = Filho(rps, "ChaveRPS", "")
            Filho(chave, "InscricaoPrestador", "", im)
            Filho(chave, "SerieRPS", "", serie)
            Filho(chave, "NumeroRPS", "", numero)
            Filho(rps, "TipoRPS", "", Choose(CInt(r("TIPO").InnerText), "RPS", "RPS-M", "RPS-C"))
            Filho(rps, "DataEmissao", "", dia)
            Filho(rps, "StatusRPS", "", "N")
            Filho(rps, "TributacaoRPS", "", tributacao)
            Filho(rps, "ValorServicos", "", Formata(valorServicos))
            Filho(rps, "ValorDeducoes", "", Formata(0))
            Filho(rps, "CodigoServico", "", codigo)
            ' A fraction here: 2% is 0.02.
            Filho(rps, "AliquotaServicos", "", Formata(ParaDecimal(r("ALIQUOTA").InnerText) / 100, "0.0000"))
            Filho(rps, "ISSRetido", "", IIf(retido, "true", "false"))
            Filho(Filho(rps, "CPFCNPJTomador", ""), IIf(tomador.Length = 11, "CPF", "CNPJ"), "", tomador)
            Filho(rps, "RazaoSocialTomador", "", r("TOMADOR")("RAZAO_SOCIAL").InnerText)
            Filho(rps, "Discriminacao", "", r("DISCRIMINACAO").InnerText)
        Next

        StrXml = doc.OuterXml
    End Sub

    ''' <summary>Ginfes v03: EnviarLoteRpsEnvio, signed on LoteRps by its Id.</summary>
    Public Sub LayoutNfeS_Ginfes(ByVal XmlEllas As Xml.XmlDocument, ByRef StrXml As String)
        StrXml = LoteAbrasf(XmlEllas, "EnviarLoteRpsEnvio", FamiliaGinfes)
    End Sub

    ''' <summary>PublicaBR: EnviarLoteRpsEnvio in no namespace, signed on LoteRps by its Id.</summary>
    Public Sub LayoutNfeS_PublicaBR(ByVal XmlEllas As Xml.XmlDocument, ByRef StrXml As String)
        StrXml = LoteAbrasf(XmlEllas, "EnviarLoteRpsEnvio", FamiliaPublicaBr)
    End Sub

    ''' <summary>ISSNet Online: EnviarLoteRpsEnvio, signed on LoteRps by its Id.</summary>
    Public Sub LayoutNfeS_IssNetOnlineAbrasf(ByVal XmlEllas As Xml.XmlDocument, ByRef StrXml As String)
        StrXml = LoteAbrasf(XmlEllas, "EnviarLoteRpsEnvio", FamiliaIssNet)
    End Sub

    ''' <summary>ABRASF 2 for the synchronous send: EnviarLoteRpsSincronoEnvio.</summary>
    Public Sub LayoutNfeS_Abrasf_Dranevia(ByVal XmlEllas As Xml.XmlDocument, ByRef StrXml As String)
        StrXml = LoteAbrasf(XmlEllas, "EnviarLoteRpsSincronoEnvio", FamiliaAbrasf2)
    End Sub

    ''' <summary>ABRASF 2 with LoteRps as the root, since Joinville's client takes that node.</summary>
    Public Sub LayoutNfeS_Abrasf_Joinville(ByVal XmlEllas As Xml.XmlDocument, ByRef StrXml As String)
        StrXml = LoteAbrasf(XmlEllas, "", FamiliaAbrasf2)
    End Sub

    ''' <summary>ABRASF 1 in the namespace of the file's city (3205200 sends it synchronously).</summary>
    Public Sub LayoutNfeS_Abrasf(ByVal XmlEllas As Xml.XmlDocument, ByRef StrXml As String)
        Dim codCidade = CLng(XmlEllas("PELSARA")("EMISSOR")("CODIGO_CIDADE").InnerText)
        StrXml = LoteAbrasf(XmlEllas, IIf(codCidade = 3205200, "EnviarLoteRpsSincronoEnvio", "EnviarLoteRpsEnvio"),
                            New FamiliaAbrasf With {.NsTipos = NsAbrasf1(codCidade)})
    End Sub

    ' The ABRASF lot: envelope raiz (none when "", LoteRps being the root) with LoteRps, Id'd, and
    ' in ListaRps one Rps per RPS: ABRASF 1's InfRps, Id'd, or ABRASF 2's Id'd
    ' InfDeclaracaoPrestacaoServico holding the inner Rps.
    Private Function LoteAbrasf(ByVal xmlEllas As Xml.XmlDocument, ByVal raiz As String, ByVal f As FamiliaAbrasf) As String
        Dim emissor = xmlEllas("PELSARA")("EMISSOR")
        Dim numeroLote = xmlEllas("PELSARA")("LOTE")("NUMERO_LOTE").InnerText
        Dim listaRps = xmlEllas("PELSARA")("LOTE").SelectNodes("RPS")
        Dim simples = IIf(emissor("OPTANTE_SIMPLES").InnerText = "1", "1", "2")
        Dim ns = f.NsTipos
        Dim nsEnvio = f.NsServico("enviar_lote_rps")
        Dim doc As New Xml.XmlDocument

        Dim envio As Xml.XmlNode = doc
        If raiz <> "" Then envio = Filho(doc, raiz, nsEnvio)
        Dim loteRps = Filho(envio, "LoteRps", nsEnvio)
        loteRps.SetAttribute("Id", "lote" & numeroLote)
        If f.Abrasf2 Then loteRps.SetAttribute("versao", "2.02")
        Filho(loteRps, "NumeroLote", ns, numeroLote)
        IdentificaEmissor(loteRps, emissor, ns, f.CpfCnpj)
        Filho(loteRps, "QuantidadeRps", ns, CStr(listaRps.Count))
        Dim lista = Filho(loteRps, "ListaRps", ns)

        For Each r As Xml.XmlElement In listaRps
            Dim numero = r("NUMERO").InnerText
            Dim data = r("DATA_EMISSAO").InnerText
            Dim natureza = r("NATUREZA_OPERACAO").InnerText
            Dim valorServicos = ParaDecimal(r("VALOR_SERVICOS").InnerText)
            Dim aliquota = ParaDecimal(r("ALIQUOTA").InnerText)
            Dim retido = IIf(r("ISS_RETIDO").InnerText = "1", "1", "2")

            Dim rps = Filho(lista, "Rps", ns)
            Dim inf, infRps As Xml.XmlElement
            If f.Abrasf2 Then
                inf = Filho(rps, "InfDeclaracaoPrestacaoServico", ns)
                infRps = Filho(inf, "Rps", ns)
            Else
                inf = Filho(rps, "InfRps", ns)
                infRps = inf
            End If
            inf.SetAttribute("Id", "rps" & numero)
            Dim identificacao = Filho(infRps, "IdentificacaoRps", ns)
            Filho(identificacao, "Numero", ns, numero)
            Filho(identificacao, "Serie", ns, r("SERIE").InnerText)
            Filho(identificacao, "Tipo", ns, r("TIPO").InnerText)
            ' ABRASF 2 dates the RPS and its competence without the time.
            Filho(infRps, "DataEmissao", ns, IIf(f.Abrasf2, data.Substring(0, 10), data))
            If Not f.Abrasf2 Then
                Filho(infRps, "NaturezaOperacao", ns, natureza)
                Filho(infRps, "OptanteSimplesNacional", ns, simples)
                Filho(infRps, "IncentivadorCultural", ns, "2")
            End If
            Filho(infRps, "Status", ns, "1")
            If f.Abrasf2 Then Filho(inf, "Competencia", ns, data.Substring(0, 10))

            Dim servico = Filho(inf, "Servico", ns)
            Dim valores = Filho(servico, "Valores", ns)
            Filho(valores, "ValorServicos", ns, Formata(valorServicos))
            If Not f.Abrasf2 Then Filho(valores, "IssRetido", ns, retido)
            Filho(valores, "ValorIss", ns, Formata(Math.Round(valorServicos * aliquota / 100, 2)))
            ' ABRASF 1 takes the rate as a fraction (0.02), ABRASF 2 as a percentage (2.00).
            Filho(valores, "Aliquota", ns, Formata(IIf(f.Abrasf2, aliquota, aliquota / 100), "0.0000"))
            If f.Abrasf2 Then Filho(servico, "IssRetido", ns, retido)
            Filho(servico, "ItemListaServico", ns, r("ITEM_LISTA_SERVICO").InnerText)
            Filho(servico, "CodigoTributacaoMunicipio", ns, r("CODIGO_TRIBUTACAO_MUNICIPIO").InnerText)
            Filho(servico, "Discriminacao", ns, r("DISCRIMINACAO").InnerText)
            Filho(servico, "CodigoMunicipio", ns, r("CODIGO_MUNICIPIO").InnerText)
            ' ABRASF 1's natures 1 to 6 are ABRASF 2's exigibilities 1, 1, 3, 5, 6 and 7.
            If f.Abrasf2 Then Filho(servico, "ExigibilidadeISS", ns, Mid("113567", CInt(natureza), 1))

            IdentificaEmissor(Filho(inf, "Prestador", ns), emissor, ns, f.CpfCnpj)
            Dim tomador = Filho(inf, "Tomador", ns)
            Documento(Filho(tomador, "IdentificacaoTomador", ns), r("TOMADOR")("CPF_CNPJ").InnerText, ns, True)
            Filho(tomador, "RazaoSocial", ns, r("TOMADOR")("RAZAO_SOCIAL").InnerText)
            If f.Abrasf2 Then
                Filho(inf, "OptanteSimplesNacional", ns, simples)
                Filho(inf, "IncentivoFiscal", ns, "2")
            End If
        Next

        Return doc.OuterXml
    End Function

    ''' <summary>
    ''' The lot situation query, ConsultarSituacaoLoteRpsEnvio of the city's ABRASF family (ABRASF
    ''' 1's for a city with none), with the receipt's Protocolo.
    ''' </summary>
    Public Function XmlConsultaSituacaoLote(ByVal xmlRecibo As String, ByVal xmlEmissor As Xml.XmlNode) As String
        Return ConsultaAbrasf("ConsultarSituacaoLoteRpsEnvio", "consultar_situacao_lote_rps", xmlRecibo, xmlEmissor, CLng(xmlEmissor("CODIGO_CIDADE").InnerText))
    End Function

    ''' <summary>
    ''' The lot query: ISS Digital's ReqConsultaLote and São Paulo's PedidoConsultaLote with the
    ''' lot number of the receipt, else ConsultarLoteRpsEnvio of the city's ABRASF family.
    ''' </summary>
    Public Function XmlConsultaLote(ByVal xmlRecibo As String, ByVal xmlEmissor As Xml.XmlNode, ByVal codCidade As Long) As String
        Dim doc As New Xml.XmlDocument
        Select Case codCidade
            Case 3509502
                Dim cabecalho = CabecalhoIssDigital(doc, "ReqConsultaLote", xmlEmissor)
                Filho(cabecalho, "Versao", "", "1")
                Filho(cabecalho, "NumeroLote", "", LeRecibo(xmlRecibo, "NumeroLote"))
            Case 3550308
                Filho(CabecalhoSaoPaulo(doc, "PedidoConsultaLote", xmlEmissor), "NumeroLote", "", LeRecibo(xmlRecibo, "NumeroLote"))
            Case Else
                Return ConsultaAbrasf("ConsultarLoteRpsEnvio", "consultar_lote_rps", xmlRecibo, xmlEmissor, codCidade)
        End Select
        Return doc.OuterXml
    End Function

    ' The ABRASF lot queries: envelope raiz with Prestador (Id'd where the family signs on it) and
    ' the receipt's Protocolo.
    Private Function ConsultaAbrasf(ByVal raiz As String, ByVal servico As String, ByVal xmlRecibo As String, ByVal xmlEmissor As Xml.XmlNode, ByVal codCidade As Long) As String
        Dim f = FamiliaDaCidade(codCidade)
        Dim ns = f.NsServico(servico)
        Dim doc As New Xml.XmlDocument
        Dim envio = Filho(doc, raiz, ns)
        Dim prestador = Filho(envio, "Prestador", ns)
        If f.IdPrestador Then prestador.SetAttribute("Id", "prestador")
        IdentificaEmissor(prestador, xmlEmissor, f.NsTipos, f.CpfCnpj)
        Filho(envio, "Protocolo", ns, LeRecibo(xmlRecibo, "Protocolo"))
        Return doc.OuterXml
    End Function

    ''' <summary>
    ''' The cancel request of one NFS-e of the emitter, code 1: Pedido holding the Id'd
    ''' InfPedidoCancelamento, in the ABRASF shape of the city's family, inside CancelarNfseEnvio
    ''' (Joinville's client takes Pedido itself, so there it is the root). AssinaXML signs
    ''' InfPedidoCancelamento and puts the signature in Pedido.
    ''' </summary>
    Public Function XmlCancelarNfse(ByVal numeroNfse As String, ByVal xmlEmissor As Xml.XmlNode, ByVal codCidade As Long) As String
        Dim f = FamiliaDaCidade(codCidade)
        Dim ns = f.NsServico("cancelar_nfse")
        Dim doc As New Xml.XmlDocument

        Dim envio As Xml.XmlNode = doc
        If codCidade <> 4209102 Then envio = Filho(doc, "CancelarNfseEnvio", ns)
        Dim inf = Filho(Filho(envio, "Pedido", ns), "InfPedidoCancelamento", f.NsTipos)
        inf.SetAttribute("Id", "cancelamento" & numeroNfse)
        Dim nfse = Filho(inf, "IdentificacaoNfse", f.NsTipos)
        Filho(nfse, "Numero", f.NsTipos, numeroNfse)
        IdentificaEmissor(nfse, xmlEmissor, f.NsTipos, f.Abrasf2)
        Filho(nfse, "CodigoMunicipio", f.NsTipos, xmlEmissor("CODIGO_CIDADE").InnerText)
        Filho(inf, "CodigoCancelamento", f.NsTipos, "1")

        Return doc.OuterXml
    End Function

    Public Function Cabecalho_Ginfes() As String
        Return MontaCabecalho("http://www.ginfes.com.br/cabecalho_v03.xsd", "3", "3", "ns2")
    End Function

    Public Function Cabecalho_NotaLegal() As String
        Return MontaCabecalho(NsAbrasf, "1.00", "1.00")
    End Function

    Public Function Cabecalho_SaoJoseDosCampos() As String
        Return MontaCabecalho(NsAbrasf, "3", "3")
    End Function

    Public Function Cabecalho_NotaManaus() As String
        Return MontaCabecalho(NsAbrasfArquivos, "201001", "V2010")
    End Function

    Public Function Cabecalho_Dranevia() As String
        Return MontaCabecalho(NsAbrasf, "2.02", "2.02")
    End Function

    ' The header: cabecalho in ns with versao, holding versaoDados. With a prefix, versaoDados is
    ' in no namespace, as Ginfes takes it.
    Private Function MontaCabecalho(ByVal ns As String, ByVal versao As String, ByVal versaoDados As String, Optional ByVal prefixo As String = "") As String
        Dim doc As New Xml.XmlDocument
        Dim cabecalho = doc.CreateElement(prefixo, "cabecalho", ns)
        cabecalho.SetAttribute("versao", versao)
        doc.AppendChild(cabecalho)
        Filho(cabecalho, "versaoDados", IIf(prefixo = "", ns, ""), versaoDados)
        Return doc.OuterXml
    End Function

    ' ISS Digital's root raiz with its Cabecalho (in no namespace) opened by the city and sender.
    Private Function CabecalhoIssDigital(ByVal doc As Xml.XmlDocument, ByVal raiz As String, ByVal xmlEmissor As Xml.XmlNode) As Xml.XmlElement
        Dim cabecalho = Filho(Filho(doc, raiz, NsIssDigital), "Cabecalho", "")
        Filho(cabecalho, "CodCidade", "", SiafiCampinas)
        Filho(cabecalho, "CPFCNPJRemetente", "", xmlEmissor("CNPJ").InnerText)
        Return cabecalho
    End Function

    ' São Paulo's root raiz with its Cabecalho (version 1, in no namespace) opened by the sender.
    Private Function CabecalhoSaoPaulo(ByVal doc As Xml.XmlDocument, ByVal raiz As String, ByVal xmlEmissor As Xml.XmlNode) As Xml.XmlElement
        Dim cabecalho = Filho(Filho(doc, raiz, NsSaoPaulo), "Cabecalho", "")
        cabecalho.SetAttribute("Versao", "1")
        Filho(Filho(cabecalho, "CPFCNPJRemetente", ""), "CNPJ", "", xmlEmissor("CNPJ").InnerText)
        Return cabecalho
    End Function

    ' The lot totals that ISS Digital's and São Paulo's Cabecalho share, in their order: first and
    ' last dates, count, amount, deductions (none).
    Private Sub TotaisLote(ByVal cabecalho As Xml.XmlElement, ByVal listaRps As Xml.XmlNodeList)
        Dim inicio As String = Nothing, fim As String = Nothing, total As Decimal = 0
        For Each r As Xml.XmlElement In listaRps
            Dim dia = r("DATA_EMISSAO").InnerText.Substring(0, 10)
            If inicio Is Nothing OrElse dia < inicio Then inicio = dia
            If fim Is Nothing OrElse dia > fim Then fim = dia
            total += ParaDecimal(r("VALOR_SERVICOS").InnerText)
        Next
        Filho(cabecalho, "transacao", "", "true")
        Filho(cabecalho, "dtInicio", "", inicio)
        Filho(cabecalho, "dtFim", "", fim)
        Filho(cabecalho, "QtdRPS", "", CStr(listaRps.Count))
        Filho(cabecalho, "ValorTotalServicos", "", Formata(total))
        Filho(cabecalho, "ValorTotalDeducoes", "", Formata(0))
    End Sub

    ' The emitter's CNPJ and municipal registration, as LoteRps, Prestador and IdentificacaoNfse
    ' take them.
    Private Sub IdentificaEmissor(ByVal pai As Xml.XmlNode, ByVal xmlEmissor As Xml.XmlNode, ByVal ns As String, ByVal emCpfCnpj As Boolean)
        Documento(pai, xmlEmissor("CNPJ").InnerText, ns, emCpfCnpj)
        Filho(pai, "InscricaoMunicipal", ns, xmlEmissor("INSCRICAO_MUNICIPAL").InnerText)
    End Sub

    ' A CPF or CNPJ, told apart by length, as Cpf or Cnpj, wrapped in CpfCnpj when emCpfCnpj.
    Private Sub Documento(ByVal pai As Xml.XmlNode, ByVal numero As String, ByVal ns As String, ByVal emCpfCnpj As Boolean)
        If emCpfCnpj Then pai = Filho(pai, "CpfCnpj", ns)
        Filho(pai, IIf(numero.Length = 11, "Cpf", "Cnpj"), ns, numero)
    End Sub

    ' Appends to pai the element nome in namespace ns ("" for none), with valor as its text when
    ' given.
    Private Function Filho(ByVal pai As Xml.XmlNode, ByVal nome As String, ByVal ns As String, Optional ByVal valor As String = Nothing) As Xml.XmlElement
        Dim doc = If(TypeOf pai Is Xml.XmlDocument, DirectCast(pai, Xml.XmlDocument), pai.OwnerDocument)
        Dim elemento = doc.CreateElement(nome, ns)
        If valor IsNot Nothing Then elemento.InnerText = valor
        pai.AppendChild(elemento)
        Return elemento
    End Function

    ' The text of the first element so named anywhere in the receipt, whatever its prefix; "" when
    ' the receipt can't be read or has none, so the query stays well-formed.
    Private Function LeRecibo(ByVal xmlRecibo As String, ByVal nome As String) As String
        Try
            Dim doc As New Xml.XmlDocument
            doc.LoadXml(xmlRecibo)
            Dim achados = doc.GetElementsByTagName(nome, "*")
            If achados.Count > 0 Then Return achados(0).InnerText.Trim()
        Catch ex As Exception
        End Try
        Return ""
    End Function

    ' The internal file's amounts use a point, whatever the machine's culture.
    Private Function ParaDecimal(ByVal texto As String) As Decimal
        Return Xml.XmlConvert.ToDecimal(texto)
    End Function

    Private Function Formata(ByVal valor As Decimal, Optional ByVal formato As String = "0.00") As String
        Return valor.ToString(formato, Globalization.CultureInfo.InvariantCulture)
    End Function

    ' A number of the hashed texts: zeros on the left up to largura.
    Private Function Zeros(ByVal texto As String, ByVal largura As Integer) As String
        Return texto.PadLeft(largura, "0"c)
    End Function

    ' An amount in cents, 15 digits wide, for the hashed texts.
    Private Function Centavos(ByVal valor As Decimal) As String
        Return Formata(valor * 100, "000000000000000")
    End Function

End Module
