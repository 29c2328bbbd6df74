''' <summary>
''' Checks ClasseXML.ValidaXML on the sample lot and on copies made by Lote. A valid file gives True
''' with erro left empty. Otherwise it gives False, with erro naming the missing element, the wrong
''' version or the unreadable file's name.
''' </summary>
Public Class ValidaXmlTests

    <Fact>
    Public Sub OArquivoDeExemploValida()
        Dim erro As String = ""
        Assert.True(New ClasseXML().ValidaXML(Path.Combine(Raiz(), "examples", "lote.xml"), erro, ""), erro)
        Assert.Equal("", erro)
    End Sub

    <Fact>
    Public Sub FaltaDeElementoObrigatorioEApontada()
        Dim arquivo = Lote(3548708, True, Sub(doc) doc("PELSARA")("LOTE")("RPS").RemoveChild(doc("PELSARA")("LOTE")("RPS")("VALOR_SERVICOS")))
        Dim erro As String = ""
        Assert.False(New ClasseXML().ValidaXML(arquivo, erro, ""))
        Assert.Contains("VALOR_SERVICOS", erro)
    End Sub

    <Fact>
    Public Sub VersaoErradaParaALeituraNaLinhaDois()
        Dim arquivo = Lote(3548708, True, Sub(doc) doc("PELSARA").SetAttribute("VERSAO", "0.99"))
        Dim erro As String = ""
        Assert.False(New ClasseXML().ValidaXML(arquivo, erro, ""))
        ' The message is upper-cased before the search for VERS, so the case it uses does not
        ' matter.
        Assert.Contains("VERS", erro.ToUpperInvariant())
    End Sub

    <Fact>
    Public Sub ArquivoIlegivelEFalhaComMensagem()
        Dim erro As String = ""
        Assert.False(New ClasseXML().ValidaXML(Path.Combine(Path.GetTempPath(), "nao-existe.xml"), erro, ""))
        Assert.Contains("nao-existe.xml", erro)
    End Sub

End Class
