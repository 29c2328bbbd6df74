' NfseStandIn: a STAND-IN for the city NFS-e web services, for PelsaRa's tests and its example.
' It is NOT a real city service and issues no valid invoice. It answers SOAP 1.1 on
' http://127.0.0.1:<port>/<path> (port from the command line, 8765 by default), one path per URL
' setting of PelsaRa.My.MySettings (examples/App.config points them here), in the shape each
' client of the library deserializes. It checks every XML signature it receives, keeps the lots
' it accepts in memory (lost when it stops), gives each a protocol and turns their RPS into
' NFS-e, and answers situation, lot and cancel requests about them. It runs until killed.
Imports System.Net
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography.Xml
Imports System.Xml

Module Program

    ' Path -> the result element its client reads: "*" stands for the method's name, a leading
    ' "~" puts it in no namespace (else it is in the method's namespace), "!" marks SOAP-encoded
    ' RPC (in no namespace, typed xsd:string), and "#" a typed answer: the answer's own elements,
    ' not its escaped text, in an element named after the answer's root.
    Private ReadOnly Servicos As New Dictionary(Of String, String) From {
        {"ginfes", "~return"}, {"ginfes-homologacao", "~return"},
        {"saopaulo", "RetornoXML"}, {"issdigital", "!*Return"},
        {"publicabr", "~return"}, {"publicabr-homologacao", "~return"},
        {"issnet", "*Result"}, {"issnet-homologacao", "*Result"},
        {"portoalegre", "~outputXML"}, {"portoalegre-homologacao", "~outputXML"},
        {"rio", "outputXML"}, {"rio-homologacao", "outputXML"}, {"recife", "outputXML"},
        {"curitiba", "*Result"}, {"dranevia", "~outputXML"},
        {"manaus-envio", "Outputxml"}, {"manaus-situacao", "Outputxml"}, {"manaus-lote", "Outputxml"},
        {"joinville", "#"}, {"joinville-homologacao", "#"},
        {"vilavelha", "~return"}, {"vitoria", "~return"}, {"saojose", "~return"}}

    Private Const NsSoap = "http://schemas.xmlsoap.org/soap/envelope/"

    ' Runs until killed (Ctrl+C, SIGTERM or SIGKILL all end it at once): it keeps nothing on disk,
    ' so there is nothing to flush.
    Sub Main(args As String())
        Dim porta = If(args.Length > 0, args(0), "8765")
        Dim ouvinte As New HttpListener
        ouvinte.Prefixes.Add("http://127.0.0.1:" & porta & "/")
        ouvinte.Start()
        Console.WriteLine("NfseStandIn (stand-in, not a city service) listening on http://127.0.0.1:" & porta & "/")
        Do
            Dim contexto As HttpListenerContext
            Try
                contexto = ouvinte.GetContext()
            Catch ex As HttpListenerException
                Exit Do
            End Try
            Atende(contexto)
        Loop
    End Sub

    ' One request at a time, so the store needs no lock.
    Private Sub Atende(contexto As HttpListenerContext)
        Dim caminho = contexto.Request.Url.AbsolutePath.Trim("/"c).ToLowerInvariant()
        Dim texto As String
        Try
            Dim spec As String = Nothing
            If Not Servicos.TryGetValue(caminho, spec) Then Throw New ArgumentException("Caminho desconhecido: /" & caminho)
            Dim soap As New XmlDocument With {.PreserveWhitespace = True}
            soap.Load(contexto.Request.InputStream)
            Dim corpo = soap.GetElementsByTagName("Body", NsSoap)
            Dim op = If(corpo.Count = 0, Nothing, corpo(0).ChildNodes.OfType(Of XmlElement).FirstOrDefault())
            If op Is Nothing Then Throw New ArgumentException("Sem operação em soap:Body.")
            texto = Servico.Responde(caminho, spec, op)
            contexto.Response.StatusCode = 200
        Catch ex As Exception
            Console.WriteLine("/" & caminho & ": falha: " & ex.Message)
            texto = "<soap:Body><soap:Fault><faultcode>soap:Server</faultcode><faultstring>" & Esc(ex.Message) & "</faultstring></soap:Fault></soap:Body>"
            contexto.Response.StatusCode = 500
        End Try
        Dim bytes = New Text.UTF8Encoding(False).GetBytes("<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""" & NsSoap &
            """ xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema"">" & texto & "</soap:Envelope>")
        contexto.Response.ContentType = "text/xml; charset=utf-8"
        contexto.Response.ContentLength64 = bytes.Length
        Try
            contexto.Response.OutputStream.Write(bytes, 0, bytes.Length)
            contexto.Response.Close()
        Catch ex As Exception
            Console.WriteLine("/" & caminho & ": resposta não entregue: " & ex.Message)
        End Try
    End Sub

    ''' <summary>Text escaped for XML content or attribute values.</summary>
    Public Function Esc(texto As String) As String
        Return Global.System.Security.SecurityElement.Escape(If(texto, ""))
    End Function

    ''' <summary>An element with escaped text; nothing when the text is empty.</summary>
    Public Function E(nome As String, valor As String) As String
        Return If(String.IsNullOrEmpty(valor), "", "<" & nome & ">" & Esc(valor) & "</" & nome & ">")
    End Function

    ''' <summary>
    ''' The text of the first element found by one of the alternatives ("A/B|C": B child of A, or
    ''' C), by local name whatever the namespace, under contexto; "" when none.
    ''' </summary>
    Public Function Campo(contexto As XmlNode, alternativas As String) As String
        For Each caminho In alternativas.Split("|"c)
            Dim xpath = ".//" & String.Join("/", caminho.Split("/"c).Select(Function(n) "*[local-name()='" & n & "']"))
            Dim achado = contexto.SelectSingleNode(xpath)
            If achado IsNot Nothing Then Return achado.InnerText.Trim()
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Checks every XML-DSig signature in doc with the X509 certificate of its KeyInfo, which must
    ''' be within its validity, adding them to contagem. Returns the first fault, or "" when all verify.
    ''' </summary>
    Public Function VerificaAssinaturas(doc As XmlDocument, ByRef contagem As Integer) As String
        For Each assinatura In doc.GetElementsByTagName("Signature", SignedXml.XmlDsigNamespaceUrl).OfType(Of XmlElement).ToList()
            contagem += 1
            Dim referencia = assinatura.SelectSingleNode(".//*[local-name()='Reference']/@URI")
            Dim nome = "A assinatura " & contagem & " (Reference URI """ & If(referencia Is Nothing, "", referencia.Value) & """)"
            Try
                Dim signed As New SignedXml(doc)
                signed.LoadXml(assinatura)
                Dim cert = signed.KeyInfo.OfType(Of KeyInfoX509Data)().SelectMany(Function(k) k.Certificates.OfType(Of X509Certificate2)()).FirstOrDefault()
                If cert Is Nothing Then Return nome & " não traz o certificado X509 em KeyInfo."
                If Not signed.CheckSignature(cert, True) Then Return nome & " não confere com o conteúdo assinado."
                If Date.Now < cert.NotBefore OrElse Date.Now > cert.NotAfter Then Return nome & " é de um certificado fora da validade."
            Catch ex As Exception
                Return nome & " não pôde ser verificada: " & ex.Message
            End Try
        Next
        Return ""
    End Function

End Module
