' The library's caller, as an invoicing program uses it: sends the lot of an internal file,
' queries its situation and its NFS-e, cancels the first NFS-e, and shows gerarHash.
' Usage: Exemplo.exe <internal file> "<certificate Subject>"
Module Program

    Sub Main(args As String())
        Dim arquivo = System.IO.Path.GetFullPath(args(0))
        Dim subject = args(1)
        Dim nfse As New PelsaRa.Nf_Servicos
        Dim erro As String = ""

        ' A path on entry: Enviar saves the service's receipt there.
        Dim recibo As String = System.IO.Path.ChangeExtension(arquivo, ".recibo.xml")
        Dim ok = nfse.Enviar(arquivo, recibo, erro, False, subject)
        Mostra("Enviar", ok, recibo, erro)
        If Not ok Then Return

        Dim situacao As String = ""
        Mostra("ConsultaSituacaoLote", nfse.ConsultaSituacaoLote(recibo, arquivo, situacao, erro, False, subject), situacao, erro)

        Dim lote As String = ""
        Mostra("ConsultaLote", nfse.ConsultaLote(recibo, arquivo, lote, erro, False, subject), lote, erro)

        Dim cancelamento As String = ""
        Mostra("CancelarNFSE", nfse.CancelarNFSE(lote, arquivo, cancelamento, erro, False, subject), cancelamento, erro)

        Console.WriteLine("gerarHash(""abc""): " & nfse.gerarHash("abc"))
        Console.WriteLine("gerarHash(""abc"", True): " & nfse.gerarHash("abc", True))
    End Sub

    Private Sub Mostra(metodo As String, resultado As Boolean, xmlRetorno As String, retornoErro As String)
        Console.WriteLine(metodo & ": " & resultado)
        Console.WriteLine("  XmlRetorno: " & xmlRetorno)
        Console.WriteLine("  RetornoErro: " & retornoErro)
    End Sub

End Module
