Imports System.Xml

''' <summary>
''' The one engine behind every path: reads the request's documents, checks their signatures,
''' does what the operation asks to the lots and NFS-e it holds, and answers in the ABRASF shape
''' (São Paulo's and ISS Digital's own shape on those paths), in the SOAP form of the path's client.
''' </summary>
Module Servico

    Private Class Nota
        Public Numero, Codigo, Emissao, RpsNumero, RpsSerie, RpsTipo, RpsData, Valor, ValorIss As String
        ' When it was cancelled; "" while it stands.
        Public Cancelada As String = ""
    End Class

    Private Class Lote
        Public Protocolo, NumeroLote, Recebido As String
        Public Notas As New List(Of Nota)
    End Class

    ' By protocol (São Paulo and ISS Digital: by the lot number given back, their queries carry
    ' no protocol) and by NFS-e number; both unique across all paths.
    Private ReadOnly Lotes As New Dictionary(Of String, Lote)
    Private ReadOnly Notas As New Dictionary(Of String, Nota)
    Private ultimoLote As Integer = 1000, ultimaNota As Integer = 0, ultimoProtocolo As Integer = 0

    Private Function Agora() As String
        Return Date.Now.ToString("yyyy-MM-ddTHH:mm:ss")
    End Function

    ''' <summary>The SOAP body answering op, sent to the path caminho whose result form is spec.</summary>
    Public Function Responde(caminho As String, spec As String, op As XmlElement) As String
        ' The request's documents: the parameters whose text is XML, each parsed alone. Joinville's
        ' parameters are nodes and objects instead: they go together into one document of their
        ' own (a parameter holding its namesake, as LoteRps in LoteRps, gives that node), so
        ' signatures are checked without the envelope around them. Other text (Curitiba's method
        ' name) joins the operation's name to tell what is asked.
        Dim docs As New List(Of XmlDocument)
        Dim rotulo = op.LocalName
        Dim parametros = op.ChildNodes.OfType(Of XmlElement)().ToList()
        If parametros.Any(Function(p) p.ChildNodes.OfType(Of XmlElement)().Any()) Then
            Dim doc As New XmlDocument With {.PreserveWhitespace = True}
            doc.AppendChild(doc.CreateElement("Parametros"))
            For Each p In parametros
                Dim filhos = p.ChildNodes.OfType(Of XmlElement)().ToList()
                Dim no = If(filhos.Count = 1 AndAlso filhos(0).LocalName = p.LocalName, filhos(0), p)
                Dim copia = DirectCast(doc.ImportNode(no, True), XmlElement)
                ' Its namespace, declared above it in the envelope, declared on it as where it was signed.
                If copia.NamespaceURI <> "" Then copia.SetAttribute(If(copia.Prefix = "", "xmlns", "xmlns:" & copia.Prefix), copia.NamespaceURI)
                doc.DocumentElement.AppendChild(copia)
            Next
            docs.Add(doc)
        Else
            For Each p In parametros
                If p.InnerText.TrimStart().StartsWith("<") Then
                    Dim doc As New XmlDocument With {.PreserveWhitespace = True}
                    doc.LoadXml(p.InnerText)
                    docs.Add(doc)
                Else
                    rotulo &= " " & p.InnerText
                End If
            Next
        End If

        Dim r = rotulo.ToLowerInvariant(), tipo = ""
        Select Case True
            Case r.Contains("validar") : tipo = "validar"
            Case r.Contains("situacao") : tipo = "situacao"
            Case r.Contains("consult") : tipo = If(r.Contains("lote"), "lote", "")
            Case r.Contains("cancelar") : tipo = "cancelar"
            Case r.Contains("recepcionarlote"), r.Contains("loterps"), r.StartsWith("enviar") : tipo = "enviar"
        End Select
        If tipo = "" Then Throw New ArgumentException("Operação que o stand-in não simula: " & rotulo)

        ' Every signature is checked; a lot must carry at least one.
        Dim contagem = 0, falha = "", codigo = "E01"
        For Each d In docs
            falha = VerificaAssinaturas(d, contagem)
            If falha <> "" Then Exit For
        Next
        If falha = "" AndAlso contagem = 0 AndAlso (tipo = "enviar" OrElse tipo = "validar") Then falha = "O lote não traz assinatura digital (Signature)."

        Dim sp = caminho = "saopaulo" OrElse caminho = "issdigital"
        Dim lote As Lote = Nothing, nota As Nota = Nothing
        If falha = "" Then
            Select Case tipo
                Case "enviar"
                    lote = Recebe(docs, sp)
                    If lote Is Nothing Then codigo = "E04" : falha = "O lote não traz RPS."
                Case "situacao", "lote"
                    Dim chave = Procura(docs, If(sp, "NumeroLote", "Protocolo"))
                    If Not Lotes.TryGetValue(chave, lote) Then codigo = "A01" : falha = "Nenhum lote recebido com o protocolo """ & chave & """."
                Case "cancelar"
                    Dim numero = Procura(docs, "IdentificacaoNfse/Numero|NumeroNFe|NumeroNota")
                    If Not Notas.TryGetValue(numero, nota) Then
                        codigo = "E02" : falha = "Nenhuma NFS-e emitida com o número """ & numero & """."
                    ElseIf nota.Cancelada <> "" Then
                        codigo = "E03" : falha = "A NFS-e " & numero & " já está cancelada (" & nota.Cancelada & ")."
                    Else
                        nota.Cancelada = Agora()
                    End If
            End Select
        End If
        Console.WriteLine("/" & caminho & " " & rotulo & " (" & contagem & " assinaturas): " & If(falha = "", "ok" & If(lote Is Nothing, "", ", protocolo " & lote.Protocolo), falha))

        ' The answer's namespace: the request's (ABRASF: its _envio namespace turned into the
        ' _resposta one), or for a typed answer the client's own.
        Dim principal = docs.LastOrDefault()
        Dim tipado = spec = "#" OrElse tipo = "validar"
        Dim ns = If(tipado, op.NamespaceURI, If(principal Is Nothing, "", principal.DocumentElement.NamespaceURI))
        Dim resposta As String
        If sp Then
            resposta = RespostaSp(tipo, ns, lote, nota, falha, codigo)
        Else
            Dim raiz = If(principal Is Nothing, "", principal.DocumentElement.LocalName)
            resposta = RespostaAbrasf(tipo, raiz, ns.Replace("_envio", "_resposta"), lote, nota, falha, codigo, caminho = "saojose")
        End If
        Return Envelope(op, spec, resposta, tipado)
    End Function

    ' The text of the first element found (see Campo) in any of the documents.
    Private Function Procura(docs As List(Of XmlDocument), alternativas As String) As String
        For Each d In docs
            Dim valor = Campo(d, alternativas)
            If valor <> "" Then Return valor
        Next
        Return ""
    End Function

    ' Keeps the lot, turning each RPS (ABRASF 1 InfRps, ABRASF 2 InfDeclaracaoPrestacaoServico,
    ' São Paulo's and ISS Digital's RPS) into an NFS-e. Nothing when it holds no RPS.
    Private Function Recebe(docs As List(Of XmlDocument), sp As Boolean) As Lote
        Dim lote As New Lote With {.Recebido = Agora()}
        For Each d In docs
            For Each rps As XmlElement In d.SelectNodes("//*[local-name()='InfRps' or local-name()='InfDeclaracaoPrestacaoServico' or local-name()='RPS']")
                ultimaNota += 1
                Dim n As New Nota With {.Numero = CStr(ultimaNota), .Codigo = Guid.NewGuid().ToString("N").Substring(0, 8).ToUpperInvariant(), .Emissao = Agora(),
                    .RpsNumero = Campo(rps, "IdentificacaoRps/Numero|NumeroRPS"), .RpsSerie = Campo(rps, "IdentificacaoRps/Serie|SerieRPS"),
                    .RpsTipo = Campo(rps, "IdentificacaoRps/Tipo|TipoRPS"), .RpsData = Campo(rps, "DataEmissao|DataEmissaoRPS"),
                    .Valor = Campo(rps, "ValorServicos|ValorTotal"), .ValorIss = Campo(rps, "ValorIss")}
                lote.Notas.Add(n)
                Notas(n.Numero) = n
            Next
        Next
        If lote.Notas.Count = 0 Then Return Nothing
        If sp Then
            ultimoLote += 1
            lote.NumeroLote = CStr(ultimoLote)
            lote.Protocolo = lote.NumeroLote
        Else
            ultimoProtocolo += 1
            lote.NumeroLote = Procura(docs, "LoteRps/NumeroLote|NumeroLote")
            lote.Protocolo = Date.Now.ToString("yyyyMMdd") & ultimoProtocolo.ToString("D7")
        End If
        Lotes(lote.Protocolo) = lote
        Return lote
    End Function

    ' The ABRASF answer: the request root's name with Resposta for Envio (else the operation's
    ' usual one), holding a ListaMensagemRetorno only on failure (São José's client wants an empty
    ' one on success). Situation: NumeroLote then Situacao, no whitespace, as the library reads the
    ' root's second child node.
    Private Function RespostaAbrasf(tipo As String, raiz As String, ns As String, lote As Lote, nota As Nota, falha As String, codigo As String, sjc As Boolean) As String
        Dim nome = If(raiz.EndsWith("Envio"), raiz.Substring(0, raiz.Length - 5) & "Resposta",
            If(tipo = "enviar", "EnviarLoteRpsResposta", If(tipo = "situacao", "ConsultarSituacaoLoteRpsResposta",
            If(tipo = "lote", "ConsultarLoteRpsResposta", If(tipo = "cancelar", "CancelarNfseResposta", "ListaMensagemRetorno")))))
        Dim corpo As String
        If falha <> "" Then
            corpo = "<MensagemRetorno><Codigo>" & codigo & "</Codigo>" & E("Mensagem", falha) & "<Correcao>Confira o documento enviado.</Correcao></MensagemRetorno>"
            If tipo <> "validar" Then corpo = "<ListaMensagemRetorno>" & corpo & "</ListaMensagemRetorno>"
        Else
            Select Case tipo
                Case "enviar"
                    corpo = "<NumeroLote>" & Esc(lote.NumeroLote) & "</NumeroLote>" & E("DataRecebimento", lote.Recebido) & E("Protocolo", lote.Protocolo) &
                        If(raiz.Contains("Sincrono"), ListaNfse(lote), "")
                Case "situacao"
                    corpo = "<NumeroLote>" & Esc(lote.NumeroLote) & "</NumeroLote><Situacao>4</Situacao>"
                Case "lote"
                    corpo = ListaNfse(lote)
                Case "cancelar"
                    corpo = E("DataHora", nota.Cancelada) & "<Cancelamento><Confirmacao>" & E("Numero", nota.Numero) &
                        "<InfConfirmacaoCancelamento><Sucesso>true</Sucesso>" & E("DataHora", nota.Cancelada) & "</InfConfirmacaoCancelamento></Confirmacao></Cancelamento>"
                Case Else
                    corpo = ""
            End Select
            If sjc Then corpo &= "<ListaMensagemRetorno/>"
        End If
        Return "<?xml version=""1.0"" encoding=""UTF-8""?><" & nome & If(ns = "", "", " xmlns=""" & Esc(ns) & """") & ">" & corpo & "</" & nome & ">"
    End Function

    Private Function ListaNfse(lote As Lote) As String
        Return "<ListaNfse>" & String.Concat(lote.Notas.Select(Function(n) "<CompNfse><Nfse><InfNfse>" & E("Numero", n.Numero) & E("CodigoVerificacao", n.Codigo) &
            E("DataEmissao", n.Emissao) & "<IdentificacaoRps>" & E("Numero", n.RpsNumero) & E("Serie", n.RpsSerie) & E("Tipo", n.RpsTipo) & "</IdentificacaoRps>" &
            E("DataEmissaoRps", n.RpsData) & "<Servico><Valores>" & E("ValorServicos", n.Valor) & E("ValorIss", n.ValorIss) & "</Valores></Servico></InfNfse></Nfse>" &
            If(n.Cancelada = "", "", "<NfseCancelamento><Confirmacao>" & E("DataHora", n.Cancelada) & "</Confirmacao></NfseCancelamento>") & "</CompNfse>")) & "</ListaNfse>"
    End Function

    ' São Paulo's and ISS Digital's answer: Retorno... in the request's namespace, its Cabecalho
    ' (no namespace) with Sucesso, the lot's InformacoesLote, then Erro or the NFS-e keys.
    Private Function RespostaSp(tipo As String, ns As String, lote As Lote, nota As Nota, falha As String, codigo As String) As String
        Dim nome = If(tipo = "enviar", "RetornoEnvioLoteRPS", If(tipo = "lote", "RetornoConsulta", If(tipo = "cancelar", "RetornoCancelamentoNFe", "RetornoInformacoesLote")))
        Dim chave = Function(n As Nota) "<ChaveNFe>" & E("NumeroNFe", n.Numero) & E("CodigoVerificacao", n.Codigo) & "</ChaveNFe><ChaveRPS>" & E("SerieRPS", n.RpsSerie) & E("NumeroRPS", n.RpsNumero) & "</ChaveRPS>"
        Dim corpo = "<Cabecalho Versao=""1""><Sucesso>" & If(falha = "", "true", "false") & "</Sucesso>"
        If falha = "" AndAlso lote IsNot Nothing Then corpo &= "<InformacoesLote>" & E("NumeroLote", lote.NumeroLote) & E("DataEnvioLote", lote.Recebido) & E("QtdNotasProcessadas", CStr(lote.Notas.Count)) & "</InformacoesLote>"
        corpo &= "</Cabecalho>"
        If falha <> "" Then
            corpo &= "<Erro><Codigo>" & codigo & "</Codigo>" & E("Descricao", falha) & "</Erro>"
        ElseIf tipo = "enviar" Then
            corpo &= String.Concat(lote.Notas.Select(Function(n) "<ChaveNFeRPS>" & chave(n) & "</ChaveNFeRPS>"))
        ElseIf tipo = "lote" Then
            corpo &= String.Concat(lote.Notas.Select(Function(n) "<NFe>" & chave(n) & E("DataEmissaoNFe", n.Emissao) & E("ValorServicos", n.Valor) & "<StatusNFe>" & If(n.Cancelada = "", "N", "C") & "</StatusNFe></NFe>"))
        ElseIf tipo = "cancelar" Then
            corpo &= "<NFe>" & chave(nota) & "<StatusNFe>C</StatusNFe></NFe>"
        End If
        Return "<?xml version=""1.0"" encoding=""UTF-8""?><p1:" & nome & " xmlns:p1=""" & Esc(ns) & """>" & corpo & "</p1:" & nome & ">"
    End Function

    ' The SOAP body: <method>Response in the operation's namespace (a RequestElementName ending
    ' in Request names the method without it) holding the result element that spec describes,
    ' with the answer's escaped text, or its elements when typed.
    Private Function Envelope(op As XmlElement, spec As String, resposta As String, tipado As Boolean) As String
        Dim metodo = op.LocalName
        If metodo.EndsWith("Request") Then metodo = metodo.Substring(0, metodo.Length - 7)
        Dim nome = spec.TrimStart("~"c, "!"c, "#"c).Replace("*", metodo)
        Dim codificado = spec.StartsWith("!")
        Dim prefixo = If(op.NamespaceURI = "", "", "r:")
        Dim conteudo As String
        If tipado Then
            Dim doc As New XmlDocument
            doc.LoadXml(resposta)
            If nome = "" Then nome = doc.DocumentElement.LocalName
            conteudo = doc.DocumentElement.InnerXml
        Else
            conteudo = Esc(resposta)
        End If
        Dim resultado = If(spec.StartsWith("~") OrElse codificado, "", prefixo) & nome
        Return "<soap:Body" & If(codificado, " soap:encodingStyle=""http://schemas.xmlsoap.org/soap/encoding/""", "") & "><" & prefixo & metodo & "Response" &
            If(prefixo = "", "", " xmlns:r=""" & Esc(op.NamespaceURI) & """") & "><" & resultado & If(codificado, " xsi:type=""xsd:string""", "") & ">" &
            conteudo & "</" & resultado & "></" & prefixo & metodo & "Response></soap:Body>"
    End Function

End Module
