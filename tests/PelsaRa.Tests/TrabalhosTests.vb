''' <summary>
''' The jobs of Nf_Servicos against the stand-in of the city services: one test a job, then every
''' service block of Enviar, ConsultaSituacaoLote, ConsultaLote and CancelarNFSE, then the
''' error paths the jobs check.
''' </summary>
<Collection("Servidor")>
Public Class TrabalhosTests

    ' The cities whose ConsultaSituacaoLote has a service block.
    Private Shared ReadOnly ComConsultaSituacao As Long() = {1302603, 2611606, 3304557, 3518800, 3548708, 3549904, 4106902, 4208203, 4313409, 4314902}

    Private ReadOnly nfse As New Nf_Servicos
    Private retorno As String = ""
    Private erro As String = ""

    ' Sends the lot of arquivo and returns the service's receipt.
    Private Function Envia(arquivo As String) As String
        Dim recibo As String = ""
        Assert.True(nfse.Enviar(arquivo, recibo, erro, False, Subject), erro)
        Return recibo
    End Function

    ' Sends the lot of arquivo and returns what ConsultaLote answers for it.
    Private Function EnviaEConsultaLote(arquivo As String) As String
        Dim recibo = Envia(arquivo)
        Dim consulta As String = ""
        Assert.True(nfse.ConsultaLote(recibo, arquivo, consulta, erro, False, Subject), erro)
        Return consulta
    End Function

    <Fact>
    Public Sub EnviarEntregaOLoteAssinadoEDevolveORecibo()
        Dim arquivo = Lote(3548708)
        ' A path on entry is where the receipt is saved.
        Dim caminhoRecibo = Path.Combine(Path.GetDirectoryName(arquivo), "recibo.xml")
        Dim recibo = caminhoRecibo
        Assert.True(nfse.Enviar(arquivo, recibo, erro, False, Subject), erro)
        Assert.Contains("Protocolo>", recibo)
        Assert.Contains("Protocolo>", File.ReadAllText(caminhoRecibo))
        Assert.Equal("", erro)
        ' The signed copy of what was sent stands beside the internal file.
        Assert.Contains("Signature", File.ReadAllText(Path.Combine(Path.GetDirectoryName(arquivo), "prefeitura_lote.xml")))
    End Sub

    <Fact>
    Public Sub ConsultaSituacaoLoteDaOLoteProcessado()
        Dim arquivo = Lote(3548708)
        Dim recibo = Envia(arquivo)
        Assert.True(nfse.ConsultaSituacaoLote(recibo, arquivo, retorno, erro, False, Subject), erro)
        Assert.Equal("", erro)
    End Sub

    <Fact>
    Public Sub ConsultaLoteDevolveAsNfseDoLote()
        Dim consulta = EnviaEConsultaLote(Lote(3548708))
        Assert.Contains(">101<", consulta)
        Assert.Contains(">102<", consulta)
    End Sub

    ' One city of each service block, in production, and in homologation where the client has
    ' its own homologation address or method.
    <Theory>
    <InlineData(1302603, True)>
    <InlineData(2611606, True)>
    <InlineData(3205200, True)>
    <InlineData(3304557, True)>
    <InlineData(3304557, False)>
    <InlineData(3509502, True)>
    <InlineData(3518800, False)>
    <InlineData(3524402, True)>
    <InlineData(3549904, True)>
    <InlineData(3550308, True)>
    <InlineData(3550308, False)>
    <InlineData(4106902, True)>
    <InlineData(4208203, True)>
    <InlineData(4208203, False)>
    <InlineData(4209102, True)>
    <InlineData(4209102, False)>
    <InlineData(4313409, True)>
    <InlineData(4313409, False)>
    <InlineData(4314902, True)>
    <InlineData(4314902, False)>
    Public Sub CadaServicoRecebeOLoteEResponde(codCidade As Long, producao As Boolean)
        Dim arquivo = Lote(codCidade, producao)
        Dim recibo = Envia(arquivo)
        ' The queries run as in a new process of the caller: no certificate selected yet.
        ClasseXML.x509Cert = Nothing
        If Array.IndexOf(ComConsultaSituacao, codCidade) >= 0 Then
            Assert.True(nfse.ConsultaSituacaoLote(recibo, arquivo, retorno, erro, False, Subject), erro)
        End If
        Dim consulta As String = ""
        Assert.True(nfse.ConsultaLote(recibo, arquivo, consulta, erro, False, Subject), erro)
        ' The lot's two NFS-e: ABRASF's InfNfse, São Paulo's and ISS Digital's NFe.
        Dim doc As New XmlDocument
        doc.LoadXml(consulta)
        Assert.Equal(2, doc.SelectNodes("//*[local-name()='InfNfse' or local-name()='NFe']").Count)
    End Sub

    ' After a send and a lot query, the first NFS-e is cancelled once; the service refuses the
    ' second cancel, and the job returns its message.
    <Theory>
    <InlineData(2611606, True)>
    <InlineData(3205200, True)>
    <InlineData(3524402, True)>
    <InlineData(3548708, True)>
    <InlineData(3548708, False)>
    <InlineData(3549904, True)>
    <InlineData(4208203, True)>
    <InlineData(4209102, True)>
    <InlineData(4313409, True)>
    Public Sub CancelarNFSECancelaUmaVezSo(codCidade As Long, producao As Boolean)
        Dim arquivo = Lote(codCidade, producao)
        Dim consulta = EnviaEConsultaLote(arquivo)
        Assert.True(nfse.CancelarNFSE(consulta, arquivo, retorno, erro, False, Subject), erro)
        Assert.Equal("", erro)
        Assert.False(nfse.CancelarNFSE(consulta, arquivo, retorno, erro, False, Subject))
        Assert.Equal("", retorno)
        Assert.NotEqual("", erro)
    End Sub

    ' These cities have no homologation service: in homologation each job fails with that
    ' message, sending nothing, not even the cancel of an NFS-e issued in production.
    <Theory>
    <InlineData(1302603)>
    <InlineData(2611606)>
    <InlineData(3205200)>
    <InlineData(3549904)>
    Public Sub HomologacaoSemServicoNaoEnviaNada(codCidade As Long)
        Dim consulta = EnviaEConsultaLote(Lote(codCidade))
        Dim arquivo = Lote(codCidade, False)
        Dim mensagem = "Não existe ambiente de homologação definido para a cidade de código: " & codCidade
        Assert.False(nfse.Enviar(arquivo, retorno, erro, False, Subject))
        Assert.StartsWith(mensagem, erro)
        ' With a return path, the message comes back in XmlRetorno.
        Dim caminho = Path.Combine(Path.GetDirectoryName(arquivo), "retorno.xml")
        Assert.False(nfse.ConsultaLote("<Protocolo>1</Protocolo>", arquivo, caminho, erro, False, Subject))
        Assert.StartsWith(mensagem, caminho)
        Assert.False(nfse.ConsultaSituacaoLote("<Protocolo>1</Protocolo>", arquivo, retorno, erro, False, Subject))
        Assert.False(nfse.CancelarNFSE(consulta, arquivo, retorno, erro, False, Subject))
    End Sub

    ' Curitiba's homologation only validates the lot: a valid one passes, with its empty list of
    ' messages saved at the return path; one the service refuses comes back in RetornoErro. There
    ' is no homologation query.
    <Fact>
    Public Sub CuritibaEmHomologacaoSoValidaOLote()
        Dim arquivo = Lote(4106902, False)
        Dim caminho = Path.Combine(Path.GetDirectoryName(arquivo), "retorno.xml")
        Dim validacao = caminho
        Assert.True(nfse.Enviar(arquivo, validacao, erro, False, Subject), erro)
        Assert.Contains("ListaMensagemRetorno", File.ReadAllText(caminho))
        Assert.False(nfse.Enviar(arquivo, retorno, erro, False, "CN=PELSARA VENCIDO, OU=Teste, O=ICP-Brasil, C=BR", True))
        Assert.Contains("MensagemRetorno", erro)
        Assert.False(nfse.ConsultaLote("<Protocolo>1</Protocolo>", arquivo, retorno, erro, False, Subject))
        Assert.StartsWith("Não existe ambiente de homologação definido para a cidade de código: 4106902", erro)
    End Sub

    <Fact>
    Public Sub CidadeSemServicoTemSuaMensagemEmCadaTrabalho()
        Dim arquivo = Lote(9999999)
        Assert.False(nfse.Enviar(arquivo, retorno, erro, False, Subject))
        Assert.Equal("Não existe layout ainda definido para a cidade de código: 9999999", erro)
        Assert.False(nfse.ConsultaSituacaoLote("<Recibo/>", arquivo, retorno, erro, False, Subject))
        Assert.Equal("Não existe Consulta de Lote definido para a cidade de código: 9999999", erro)
        Assert.False(nfse.ConsultaLote("<Recibo/>", arquivo, retorno, erro, False, Subject))
        Assert.Equal("Não existe Consulta de Lote definido para a cidade de código: 9999999", erro)
        Assert.False(nfse.CancelarNFSE("<Recibo/>", arquivo, retorno, erro, False, Subject))
        Assert.Equal("Não existe Cancelamento definido para a cidade de código: 9999999", erro)
    End Sub

    <Fact>
    Public Sub CertificadoQueALojaNaoTemNaoEnvia()
        Assert.False(nfse.Enviar(Lote(3548708), retorno, erro, False, "CN=NINGUEM, O=ICP-Brasil, C=BR"))
        Assert.Equal("Certificado digital não encontrado", erro)
    End Sub

    <Fact>
    Public Sub ArquivoForaDoEsquemaNaoEnvia()
        Dim arquivo = Lote(3548708, True, Sub(doc) doc("PELSARA")("EMISSOR").RemoveChild(doc("PELSARA")("EMISSOR")("CNPJ")))
        Assert.False(nfse.Enviar(arquivo, retorno, erro, False, Subject))
        Assert.Contains("CNPJ", erro)
        Assert.False(File.Exists(Path.Combine(Path.GetDirectoryName(arquivo), "prefeitura_lote.xml")))
    End Sub

    ' Showing all certificates lets the caller pick the expired one; the service refuses what it
    ' signs.
    <Fact>
    Public Sub AssinaturaRecusadaPeloServicoVoltaEmRetornoErro()
        Assert.False(nfse.Enviar(Lote(3548708), retorno, erro, False, "CN=PELSARA VENCIDO, OU=Teste, O=ICP-Brasil, C=BR", True))
        Assert.Equal("", retorno)
        Assert.Contains("ListaMensagemRetorno", erro)
        ' A refused situation query has no situation to read.
        Assert.False(nfse.ConsultaSituacaoLote("<Protocolo>1</Protocolo>", Lote(3548708), retorno, erro, False, "CN=PELSARA VENCIDO, OU=Teste, O=ICP-Brasil, C=BR", True))
        Assert.Equal("Não foi Possivel obter o retorno da Situação do Lote.", erro)
    End Sub

End Class
