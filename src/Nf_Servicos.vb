' Sends batches of service invoices (RPS) to city web services, queries a sent batch's status and
' contents, cancels an invoice, and computes SHA-1 hashes. Enviar, ConsultaSituacaoLote,
' ConsultaLote and CancelarNFSE each load an internal XML file and read CODIGO_CIDADE and
' AMBIENTE_PRODUCAO from its PELSARA/EMISSOR node. The city code alone decides the layout, whether
' the request is signed, and which generated SOAP client is called. The environment flag picks the
' production or the test client. The certificate from ClasseXML.SelecionarCertificado is kept in
' the shared ClasseXML.x509Cert, so selection must come before any client certificate is attached
' and before gerarHash signs. Those four methods use XmlRetorno both ways: a non-empty value on
' entry is a file path where a successful response is saved, and on exit it holds the response.
Imports System.Net
Imports System.IO
Imports System.IO.File
Imports System.Xml

Imports System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
Imports System.Security.Cryptography
Imports System.Security.Cryptography.RSACryptoServiceProvider
Imports System.Security.Cryptography.SHA1Managed
Imports System.Text.Encoding
Imports System.Text.RegularExpressions
Imports System.Text
Imports System

Imports PelsaRa.IssDigital_LoteRps
Imports PelsaRa.PrefeituraDranevia
Imports PelsaRa.Ginfes
Imports PelsaRa.Ginfes_Testes
Imports PelsaRa.PrefeituraJoinville
Imports PelsaRa.PrefeituraJoinville_Testes
Imports PelsaRa.PrefeituraNovoHamburgo
Imports PelsaRa.PrefeituraRecife
Imports PelsaRa.PrefeituraSaoPaulo_LoteNfe
Imports PelsaRa.PublicaBr_Itajai
Imports PelsaRa.PublicaBr_ItajaiTestes
Imports PelsaRa.NotaJoseense
Imports PelsaRa.NotaCarioca
Imports PelsaRa.NotaCarioca_Testes
Imports PelsaRa.NotaCuritibana
Imports PelsaRa.PrefeituraVilaVelha_ES
Imports PelsaRa.NotaLegal_PortoAlegre
Imports PelsaRa.IssNetOnLineAbrasf_Ws_Servicos
Imports System.Runtime.InteropServices

''' <summary>
''' Exposed to COM with an automatically generated dual class interface, so both late-bound and
''' early-bound COM callers reach the public methods. The Optional and ByRef parameters of those
''' methods are the contract such callers see.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(ClassInterfaceType.AutoDual)>
    Public Class Nf_Servicos
    Implements Interface_Nf_Servicos


    ''' <summary>
    ''' Sends one batch in order: validate the file, select the certificate, build the city's
    ''' layout, sign it, write a copy of the signed XML next to the input, then call
    ''' EnviaWsArquivoNfe. Returns True only when that call reports success. A city code without a
    ''' layout exits with the default False and a message in RetornoErro, after the certificate has
    ''' already been selected.
    ''' </summary>
    Public Function Enviar(ByVal CaminhoArquivoXML As String, ByRef XmlRetorno As String, ByRef RetornoErro As String, Optional MostraMensagens As Boolean = False, Optional ByRef CerDigitalSubject As String = "", Optional MostrarTodosCertificados As Boolean = False) As Boolean Implements Interface_Nf_Servicos.Enviar

        Dim objClasseXML As New ClasseXML
        Dim vCaminhoArquivoRetorno As String = ""


        ' XmlRetorno arrives as an optional save path and is later overwritten by the service
        ' response, so the path is captured here before anything else touches it.
        If Not XmlRetorno = "" Then vCaminhoArquivoRetorno = XmlRetorno

        ' Validation runs first, so an invalid file is rejected before the certificate prompt or
        ' any network call.
        If Not objClasseXML.ValidaXML(CaminhoArquivoXML, RetornoErro, "") Then
            If MostraMensagens Then MsgBox(RetornoErro, MsgBoxStyle.Critical, "Erro na Validação do Arquivo XML")
            Return False
        End If

        ' This DOM goes both to the layout builder and to EnviaWsArquivoNfe, which reads the city
        ' and environment from it again.
        Dim XmlEllas As New XmlDocument
        XmlEllas.Load(CaminhoArquivoXML)

        ' The city code drives every later choice. If PELSARA, EMISSOR or CODIGO_CIDADE is absent,
        ' the XmlNode indexer gives Nothing and the chained access throws. Enviar has no Try, so
        ' that exception reaches the caller, as does text that CLng cannot convert.
        Dim intCodCidade = CLng(XmlEllas("PELSARA")("EMISSOR")("CODIGO_CIDADE").InnerText)

        Dim StrXml As String = ""

        ' These three values go unchanged to AssinaXML. A case that does not set one leaves it
        ' empty: the 3550308 case sets none of them, and the 3509502 case sets only the first.
        Dim strNomeArquivo As String = ""
        Dim strTagRaiz As String = ""
        Dim strTagsZerar As String = ""

        ' The selection is stored on the ClasseXML type rather than in a local, because the SOAP
        ' clients in EnviaWsArquivoNfe and gerarHash read ClasseXML.x509Cert afterwards.
        ClasseXML.x509Cert = ClasseXML.SelecionarCertificado(CerDigitalSubject, RetornoErro, MostrarTodosCertificados)
        If ClasseXML.x509Cert Is Nothing Then
            If MostraMensagens Then MsgBox(RetornoErro, MsgBoxStyle.Critical, "Erro selecionando Certificado Digital")
            Return False
        End If

        ' Each case calls its layout builder, which fills StrXml from the internal document. Codes
        ' grouped in one case share a builder and the same signing arguments.
        Select Case intCodCidade
            Case 3509502
                strNomeArquivo = "Lote"
                LayoutNfeS_IssDigital(XmlEllas, StrXml)

            Case 3550308

                LayoutNfeS_PrefeituraSaoPaulo(XmlEllas, StrXml)

            ' These seven codes share LayoutNfeS_Ginfes and, when sending, the bloco_Ginfes
            ' clients in EnviaWsArquivoNfe.
            Case 3518800, 3525904, 3543303, 3547809, 3548500, 3548708, 4118204

                strNomeArquivo = "LoteRps"

                LayoutNfeS_Ginfes(XmlEllas, StrXml)

            Case 4208203

                strNomeArquivo = "LoteRps"

                LayoutNfeS_PublicaBR(XmlEllas, StrXml)


            Case 4313409

                strNomeArquivo = "LoteRps"

                LayoutNfeS_IssNetOnlineAbrasf(XmlEllas, StrXml)

            ' 3524402 and 4209102 pass identical signing arguments but use different builders and
            ' different send blocks.
            Case 3524402

                strNomeArquivo = "InfDeclaracaoPrestacaoServico"
                strTagRaiz = "Rps"
                strTagsZerar = "LoteRps"

                LayoutNfeS_Abrasf_Dranevia(XmlEllas, StrXml)

            Case 4209102

                strNomeArquivo = "InfDeclaracaoPrestacaoServico"
                strTagRaiz = "Rps"
                strTagsZerar = "LoteRps"

                LayoutNfeS_Abrasf_Joinville(XmlEllas, StrXml)

            ' These seven codes share LayoutNfeS_Abrasf but each reaches its own block in
            ' EnviaWsArquivoNfe, from bloco_Manaus to bloco_NotaLegal.
            Case 2611606, 3304557, 3205200, 4106902, 1302603, 3549904, 4314902


                strNomeArquivo = "InfRps"

                ' 3549904 is the only code of this group signed with strTagRaiz and strTagsZerar
                ' left empty. For the other six, AssinaXML receives Rps and LoteRps.
                If Not intCodCidade = 3549904 Then
                    strTagRaiz = "Rps"
                    strTagsZerar = "LoteRps"
                End If


                LayoutNfeS_Abrasf(XmlEllas, StrXml)

            ' Exit Function returns the default False. StrXml stays empty, and nothing is signed,
            ' saved or sent.
            Case Else
                RetornoErro = "Não existe layout ainda definido para a cidade de código: " & intCodCidade
                If MostraMensagens Then MsgBox(RetornoErro, MsgBoxStyle.Critical, "Código de cidade não encontrado.")
                Exit Function
        End Select

        Dim strNfeS_Assinado As String = ""
        ' AssinaXML returns the signed text through strNfeS_Assinado. The send passes the real
        ' city code as the last argument, whereas the two query methods pass 0.
        If Not objClasseXML.AssinaXML(StrXml, strNfeS_Assinado, RetornoErro, strNomeArquivo, strTagRaiz, strTagsZerar, "", intCodCidade) Then
            If MostraMensagens Then MsgBox(RetornoErro, MsgBoxStyle.Critical, "Não foi possível assinar o XML")
            Return False
        End If

        Dim doc As New XmlDocument
        ' Reparsing the signed text checks that it is well-formed before it is written. A
        ' malformed result throws here, before any send.
        doc.LoadXml(strNfeS_Assinado)

        ' Builds the copy path beside the input. For C:\Notas\lote1.xml, GetParent gives C:\Notas
        ' and Dir gives lote1.xml, so the copy is C:\Notas\prefeitura_lote1.xml. A previous copy
        ' of that name is overwritten by Save.
        Dim vCaminhoArquivoCopia = System.IO.Directory.GetParent(CaminhoArquivoXML).ToString
        vCaminhoArquivoCopia = vCaminhoArquivoCopia & "\prefeitura_" & Dir(CaminhoArquivoXML)
        ' The copy is written before sending, so it exists even when the service rejects the batch
        ' or the call throws.
        doc.Save(vCaminhoArquivoCopia)

        ' EnviaWsArquivoNfe decides success by a text test on the response. It leaves either the
        ' response or the exception's message and source in XmlRetorno.
        Select Case EnviaWsArquivoNfe(XmlEllas, strNfeS_Assinado, XmlRetorno)
            Case False

                ' On failure the service text moves to RetornoErro and XmlRetorno is cleared, so a
                ' rejected response is never handed back as a result and no file is saved.
                RetornoErro = XmlRetorno
                XmlRetorno = ""
                If MostraMensagens Then MsgBox(RetornoErro, MsgBoxStyle.Critical)
                Return False

            Case True

                ' Assigning the function name instead of using Return lets the optional save below
                ' run before the method ends.
                Enviar = True

                If Not vCaminhoArquivoRetorno = "" Then

                    Dim xmlDocument As New XmlDocument

                    ' The response must be well-formed XML to be saved. If LoadXml throws here,
                    ' the exception reaches the caller even though the batch was accepted.
                    xmlDocument.LoadXml(XmlRetorno)

                    xmlDocument.Save(vCaminhoArquivoRetorno)

                End If

        End Select
    End Function

    ''' <summary>
    ''' Asks for the processing status of a sent batch. xmlRecibo and the EMISSOR node feed
    ''' XmlConsultaSituacaoLote; the query is then signed or not depending on the city, sent by the
    ''' city's block, and the answer read as a situation code. Returns True only for situation 4.
    ''' Codes without a block, such as 3550308 or 3509502, reach bloco_else only after the query was
    ''' built, signed and copied.
    ''' </summary>
    Public Function ConsultaSituacaoLote(ByVal xmlRecibo As String, ByVal ArquivoXmlEllas As String, ByRef XmlRetorno As String, ByRef RetornoErro As String, Optional MostraMensagens As Boolean = False, Optional ByRef CerDigitalSubject As String = "", Optional MostrarTodosCertificados As Boolean = False) As Boolean Implements Interface_Nf_Servicos.ConsultaSituacaoLote

        Dim xmlDocumentEllas As New XmlDocument

        Dim vCaminhoArquivoRetorno As String = ""

        If Not XmlRetorno = "" Then vCaminhoArquivoRetorno = XmlRetorno


        xmlDocumentEllas.Load(ArquivoXmlEllas)

        ' EMISSOR is looked up once and reused for the city, the environment and the query
        ' builder.
        Dim xmlEmissorEllas As XmlNode = xmlDocumentEllas("PELSARA")("EMISSOR")

        Dim intCodCidade = CLng(xmlEmissorEllas("CODIGO_CIDADE").InnerText)

        ' CBool reads the environment flag. Text it cannot convert throws here, before any
        ' certificate prompt.
        Dim BoolProducao As Boolean = CBool(xmlEmissorEllas("AMBIENTE_PRODUCAO").InnerText)

        Dim XmlConsultaSituacao = XmlConsultaSituacaoLote(xmlRecibo, xmlEmissorEllas)

        Dim stringXml As String = ""

        Select Case intCodCidade
            ' This city sends the query unsigned and selects no certificate: its block attaches
            ' none.
            Case 4313409
                stringXml = XmlConsultaSituacao

            Case Else

                ' Every code other than 4313409 needs the certificate, either for signing or for
                ' attaching to the client in the blocks below.
                ClasseXML.x509Cert = ClasseXML.SelecionarCertificado(CerDigitalSubject, RetornoErro, MostrarTodosCertificados)
                If ClasseXML.x509Cert Is Nothing Then
                    If MostraMensagens Then MsgBox(RetornoErro, MsgBoxStyle.Critical, "Erro selecionando Certificado Digital")
                    Return False
                End If


                ' These cities get a certificate for the connection but send the query
                ' unsigned.
                If intCodCidade = 4314902 Or intCodCidade = 3549904 Or intCodCidade = 2611606 Or
                   intCodCidade = 1302603 Or intCodCidade = 3304557 Or intCodCidade = 4106902 Then

                    stringXml = XmlConsultaSituacao

                Else

                    ' Only 4208203 passes tag names to AssinaXML. The remaining codes that reach
                    ' this point, the Ginfes group among them, sign with both names empty and 0 as
                    ' the last argument.
                    Dim nomeTag As String = ""
                    Dim nomeTagRaiz As String = ""

                    If intCodCidade = 4208203 Then
                        nomeTag = "Prestador"
                        nomeTagRaiz = "Protocolo"
                    End If

                    Dim objClasseXML As New ClasseXML
                    If Not objClasseXML.AssinaXML(XmlConsultaSituacao, stringXml, RetornoErro, nomeTag, "", "", nomeTagRaiz, 0) Then
                        If MostraMensagens Then MsgBox(RetornoErro, MsgBoxStyle.Critical, "Não foi possível assinar o XML")
                        Return False
                    End If

                End If

        End Select

        ' An empty XmlRetorno means no save path was given, and only then is a copy of the query
        ' written. The copy goes in the input's folder, named ConsultaSituacao_ plus the input
        ' file name.
        If XmlRetorno = "" Then

            Dim doc As New XmlDocument
            doc.LoadXml(stringXml)

            Dim vCaminhoArquivoCopia = System.IO.Directory.GetParent(ArquivoXmlEllas).ToString
            vCaminhoArquivoCopia = vCaminhoArquivoCopia & "\ConsultaSituacao_" & Dir(ArquivoXmlEllas)
            doc.Save(vCaminhoArquivoCopia)

        End If

        ' Jump table to the per-service blocks. Every block ends in GoTo bloco_arquivo or Exit
        ' Function, so no block runs into the next one. An object declared with As New in a
        ' skipped block is never created.
        Select Case intCodCidade

            Case 1302603
                GoTo bloco_Manaus

            Case 2611606
                GoTo bloco_Recife

            Case 3304557
                GoTo bloco_Carioca

            Case 3518800
                GoTo bloco_Ginfes

            Case 3525904
                GoTo bloco_Ginfes

            Case 3543303
                GoTo bloco_Ginfes

            Case 3547809
                GoTo bloco_Ginfes

            Case 3548500
                GoTo bloco_Ginfes

            Case 3548708
                GoTo bloco_Ginfes

            Case 3549904
                GoTo bloco_SaoJose

            Case 4118204
                GoTo bloco_Ginfes

            Case 4208203
                GoTo bloco_PublicaBr_Itajai

            Case 4313409
                GoTo bloco_NovoHamburgo

            Case 4314902
                GoTo bloco_NotaLegal

            Case 4106902
                GoTo bloco_Curitiba

            Case Else
                GoTo bloco_else
        End Select

' Both the production and the test client are built, but BoolProducao picks one. The chosen client
' gets the shared certificate and receives the Cabecalho_Ginfes header along with the query.
bloco_Ginfes:

        Dim xmlcabecalho As String = Cabecalho_Ginfes
        Dim ws As New Ginfes.ServiceGinfesImplService
        Dim teste As New Ginfes_Testes.ServiceGinfesImplService

        Try

            If BoolProducao Then

                ws.ClientCertificates.Add(ClasseXML.x509Cert)
                XmlRetorno = ws.ConsultarSituacaoLoteRpsV3(xmlcabecalho, stringXml)

            Else

                teste.ClientCertificates.Add(ClasseXML.x509Cert)
                XmlRetorno = teste.ConsultarSituacaoLoteRpsV3(xmlcabecalho, stringXml)

            End If

        Catch ex As Exception

            ' On an exception the result is False and the text is the message, a dash, then the
            ' source. With a save path the text replaces XmlRetorno; otherwise it goes to
            ' RetornoErro. Every block of this method repeats this handling.
            ConsultaSituacaoLote = False

            If MostraMensagens Then MsgBox(ex.Message & " - " & ex.Source)

            If Not vCaminhoArquivoRetorno = "" Then
                XmlRetorno = ex.Message & " - " & ex.Source
            Else
                RetornoErro = ex.Message & " - " & ex.Source
            End If

            Exit Function

        End Try

        GoTo bloco_arquivo


bloco_NovoHamburgo:

        ' Neither client gets a certificate, which matches the unsigned query sent for this city.
        Dim objNovoHamburgo As New PrefeituraNovoHamburgo.Servicos
        Dim objNovoHamburgoHomologacao As New IssNetOnLineAbrasf_Ws_Servicos.Servicos


        Try

            If BoolProducao Then

                XmlRetorno = objNovoHamburgo.ConsultarSituacaoLoteRPS(stringXml)

            Else

                XmlRetorno = objNovoHamburgoHomologacao.ConsultarSituacaoLoteRPS(stringXml)

            End If

        Catch ex As Exception

            ConsultaSituacaoLote = False

            If MostraMensagens Then MsgBox(ex.Message & " - " & ex.Source)

            If Not vCaminhoArquivoRetorno = "" Then
                XmlRetorno = ex.Message & " - " & ex.Source
            Else
                RetornoErro = ex.Message & " - " & ex.Source
            End If

            Exit Function

        End Try

        GoTo bloco_arquivo


bloco_PublicaBr_Itajai:

        ' Neither client gets a certificate here, although the query for 4208203 was signed above.
        Dim objPublicaBrProducao As New PublicaBr_Itajai.ServicesService
        Dim objPublicaBrTestes As New PublicaBr_ItajaiTestes.ServicesService


        Try

            If BoolProducao Then

                XmlRetorno = objPublicaBrProducao.ConsultarSituacaoLoteRps(stringXml)

            Else

                XmlRetorno = objPublicaBrTestes.ConsultarSituacaoLoteRps(stringXml)

            End If

        Catch ex As Exception

            ConsultaSituacaoLote = False

            If MostraMensagens Then MsgBox(ex.Message & " - " & ex.Source)

            If Not vCaminhoArquivoRetorno = "" Then
                XmlRetorno = ex.Message & " - " & ex.Source
            Else
                RetornoErro = ex.Message & " - " & ex.Source
            End If

            Exit Function

        End Try

        GoTo bloco_arquivo

bloco_NotaLegal:

        ' Cabecalho_NotaLegal supplies the header sent with the query, and whichever client is
        ' chosen gets the certificate.
        Dim xmlCabecalhoNotaLegal = Cabecalho_NotaLegal()
        Dim objNotaLegal As New NotaLegal_PortoAlegre.NfseWSService
        Dim objNotaLegalTeste As New NotaLegal_Testes.NfseWSService

        Try
            ' Expect100Continue is a process-wide ServicePointManager setting. Once set here, it
            ' also applies to every later request the process makes.
            ServicePointManager.Expect100Continue = False

            If BoolProducao Then

                objNotaLegal.ClientCertificates.Add(ClasseXML.x509Cert)

                XmlRetorno = objNotaLegal.ConsultarSituacaoLoteRps(xmlCabecalhoNotaLegal, stringXml)

            Else

                objNotaLegalTeste.ClientCertificates.Add(ClasseXML.x509Cert)

                XmlRetorno = objNotaLegalTeste.ConsultarSituacaoLoteRps(xmlCabecalhoNotaLegal, stringXml)

            End If

        Catch ex As Exception

            ConsultaSituacaoLote = False

            If MostraMensagens Then MsgBox(ex.Message & " - " & ex.Source)

            If Not vCaminhoArquivoRetorno = "" Then
                XmlRetorno = ex.Message & " - " & ex.Source
            Else
                RetornoErro = ex.Message & " - " & ex.Source
            End If

            Exit Function

        End Try

        GoTo bloco_arquivo

bloco_SaoJose:
        Dim wsSaoJose As New NotaJoseense.NotaFiscalSoap

        Dim xmlCabecalhoSaoJose As String = Cabecalho_SaoJoseDosCampos()

        Try

            If BoolProducao Then

                wsSaoJose.ClientCertificates.Add(ClasseXML.x509Cert)
                XmlRetorno = wsSaoJose.ConsultarSituacaoLoteRpsV3(xmlCabecalhoSaoJose, stringXml)

            Else

                ' There is no test client for this code. The throw is caught just below, so a
                ' non-production call reaches the caller as an ordinary failed call returning
                ' False; the other single-client blocks do the same.
                Throw New Exception("Não existe ambiente de homologação definido para a cidade de código: " & intCodCidade)

            End If

        Catch ex As Exception

            ConsultaSituacaoLote = False

            If MostraMensagens Then MsgBox(ex.Message & " - " & ex.Source)

            If Not vCaminhoArquivoRetorno = "" Then
                XmlRetorno = ex.Message & " - " & ex.Source
            Else
                RetornoErro = ex.Message & " - " & ex.Source
            End If

            Exit Function

        End Try

        GoTo bloco_arquivo

bloco_Carioca:

        Dim objNotaCarioca As New NotaCarioca.Nfse
        Dim objNotaCariocaHomologacao As New NotaCarioca_Testes.Nfse
        Try

            If BoolProducao Then
                objNotaCarioca.ClientCertificates.Add(ClasseXML.x509Cert)

                XmlRetorno = objNotaCarioca.ConsultarSituacaoLoteRps(stringXml)
            Else
                objNotaCariocaHomologacao.ClientCertificates.Add(ClasseXML.x509Cert)
                XmlRetorno = objNotaCariocaHomologacao.ConsultarSituacaoLoteRps(stringXml)
            End If

        Catch ex As Exception

            ConsultaSituacaoLote = False

            If MostraMensagens Then MsgBox(ex.Message & " - " & ex.Source)

            If Not vCaminhoArquivoRetorno = "" Then
                XmlRetorno = ex.Message & " - " & ex.Source
            Else
                RetornoErro = ex.Message & " - " & ex.Source
            End If

            Exit Function

        End Try

        GoTo bloco_arquivo

bloco_Recife:

        Dim objNfse As New Nfse_v01
        Try

            If BoolProducao Then

                objNfse.ClientCertificates.Add(ClasseXML.x509Cert)
                XmlRetorno = objNfse.ConsultarSituacaoLoteRps(stringXml)

            Else

                Throw New Exception("Não existe ambiente de homologação definido para a cidade de código: " & intCodCidade)

            End If

        Catch ex As Exception

            ConsultaSituacaoLote = False

            If MostraMensagens Then MsgBox(ex.Message & " - " & ex.Source)

            If Not vCaminhoArquivoRetorno = "" Then
                XmlRetorno = ex.Message & " - " & ex.Source
            Else
                RetornoErro = ex.Message & " - " & ex.Source
            End If

            Exit Function

        End Try

        GoTo bloco_arquivo


bloco_Manaus:

        Dim objNfseManaus As New NotaManaus_ConsultaSituacaoLoteRPS.ConsultarSituacaoLoteRps
        Dim xmlCabecalhoManaus = Cabecalho_NotaManaus()
        Try

            If BoolProducao Then

                objNfseManaus.ClientCertificates.Add(ClasseXML.x509Cert)
                XmlRetorno = objNfseManaus.Execute(xmlCabecalhoManaus, stringXml)

            Else

                Throw New Exception("Não existe ambiente de homologação definido para a cidade de código: " & intCodCidade)

            End If

        Catch ex As Exception

            ConsultaSituacaoLote = False

            If MostraMensagens Then MsgBox(ex.Message & " - " & ex.Source)

            If Not vCaminhoArquivoRetorno = "" Then
                XmlRetorno = ex.Message & " - " & ex.Source
            Else
                RetornoErro = ex.Message & " - " & ex.Source
            End If

            Exit Function

        End Try

        GoTo bloco_arquivo

bloco_Curitiba:

        Dim objNfseCuritiba As New NotaCuritibana.WSNFSeV1001

        Try

            If BoolProducao Then

                objNfseCuritiba.ClientCertificates.Add(ClasseXML.x509Cert)
                ' This client exposes one generic operation. The operation name travels as text
                ' next to the query.
                XmlRetorno = objNfseCuritiba.RecepcionarXml("ConsultarSituacaoLoteRps", stringXml)

            Else

                Throw New Exception("Não existe ambiente de homologação definido para a cidade de código: " & intCodCidade)

            End If

        Catch ex As Exception

            ConsultaSituacaoLote = False

            If MostraMensagens Then MsgBox(ex.Message & " - " & ex.Source)

            If Not vCaminhoArquivoRetorno = "" Then
                XmlRetorno = ex.Message & " - " & ex.Source
            Else
                RetornoErro = ex.Message & " - " & ex.Source
            End If

            Exit Function

        End Try

        GoTo bloco_arquivo

' Exit Function returns the default False, with this message in RetornoErro.
bloco_else:
        RetornoErro = "Não existe Consulta de Lote definido para a cidade de código: " & intCodCidade
        If MostraMensagens Then MsgBox(RetornoErro, MsgBoxStyle.Critical, "Código de cidade não encontrado.")
        Exit Function


' Some services report errors inside the text rather than by exception, so these markers are
' checked before parsing. 4208203 and 4313409 are tested for Correcao, and 4314902 for
' ListaMensagemRetorno. A match moves the whole response to RetornoErro.
bloco_arquivo:
        Select Case intCodCidade
            Case 4208203, 4313409
                If InStr(XmlRetorno, "Correcao") > 0 Then
                    ConsultaSituacaoLote = False
                    RetornoErro = XmlRetorno
                    XmlRetorno = ""
                    If MostraMensagens Then MsgBox(RetornoErro, MsgBoxStyle.Critical)
                    Exit Function
                End If
            Case 4314902

                If InStr(XmlRetorno, "ListaMensagemRetorno") > 0 Then
                    ConsultaSituacaoLote = False
                    RetornoErro = XmlRetorno
                    XmlRetorno = ""
                    If MostraMensagens Then MsgBox(RetornoErro, MsgBoxStyle.Critical)
                    Exit Function
                End If
        End Select

        ' Any response containing the text Codigo>A01 ends the call with False and RetornoErro set
        ' to 2. This happens before the XML is parsed and without a message box, and XmlRetorno
        ' keeps the response.
        If InStr(XmlRetorno, "Codigo>A01") > 0 Then
            RetornoErro = "2"
            Return False
        End If

        Dim docRetorno As New XmlDocument
        ' No Try covers this parse, so a response that is not well-formed XML throws to the
        ' caller.
        docRetorno.LoadXml(XmlRetorno)

        Select Case intCodCidade

            ' These six codes find Situacao by tag name. Every other code that reaches this point
            ' reads the situation by position in Case Else.
            Case 2611606, 3304557, 1302603, 4106902, 3549904, 4314902

                ' This takes the first Situacao element anywhere in the response. When the
                ' response has none, as an error response, the situation reads as "".
                Dim situacao = docRetorno.GetElementsByTagName("Situacao").Item(0)?.InnerText

                ' Other values outside 1 to 4 set nothing, so the result stays False and
                ' RetornoErro keeps its previous value. For situations 1 to 3, the digit itself is
                ' returned in RetornoErro.
                Select Case situacao

                    Case "1", "2", "3"
                        RetornoErro = docRetorno.GetElementsByTagName("Situacao").Item(0).InnerText
                        If MostraMensagens Then MsgBox(RetornoErro, MsgBoxStyle.Critical)
                        ConsultaSituacaoLote = False
                    Case "4"
                        RetornoErro = ""
                        ConsultaSituacaoLote = True
                    Case ""
                        RetornoErro = "Não foi Possivel obter o retorno da Situação do Lote."
                        ConsultaSituacaoLote = False
                End Select
            Case Else
                ' This read goes by position. It assumes ChildNodes(0) is the XML declaration, so
                ' ChildNodes(1) is the root element, and that the situation is the root's second
                ' child node. A root with no second child, as an error response, reads as "".
                Dim situacao = docRetorno.ChildNodes(1).ChildNodes(1)?.InnerText

                Select Case situacao
                    Case "1", "2", "3"
                        RetornoErro = docRetorno.ChildNodes(1).ChildNodes(1).InnerText
                        If MostraMensagens Then MsgBox(RetornoErro, MsgBoxStyle.Critical)
                        ConsultaSituacaoLote = False
                    Case "4"
                        RetornoErro = ""
                        ConsultaSituacaoLote = True
                    Case ""
                        RetornoErro = "Não foi Possivel obter o retorno da Situação do Lote."
                        ConsultaSituacaoLote = False
                End Select
        End Select

        ' The response is saved only when the situation was 4. Any other outcome leaves the path
        ' unwritten.
        If ConsultaSituacaoLote And Not vCaminhoArquivoRetorno = "" Then

            Dim xmlDocument As New XmlDocument

            xmlDocument.LoadXml(XmlRetorno)

            xmlDocument.Save(vCaminhoArquivoRetorno)

        End If

    End Function

    ''' <summary>
    ''' Queries the contents of a sent batch. Of the twenty codes listed below, 3205200, 3509502 and
    ''' 4313409 send the query unsigned without selecting a certificate; eight more select one but
    ''' send unsigned; the remaining nine sign the query. Each block applies its own success test to
    ''' the response text, and bloco_arquivo saves a successful response.
    ''' </summary>
    Public Function ConsultaLote(ByVal xmlRecibo As String, ByVal ArquivoXmlEllas As String, ByRef XmlRetorno As String, ByRef RetornoErro As String, Optional MostraMensagens As Boolean = False, Optional ByRef CerDigitalSubject As String = "", Optional MostrarTodosCertificados As Boolean = False) As Boolean Implements Interface_Nf_Servicos.ConsultaLote

        Dim xmlDocumentEllas As New XmlDocument

        Dim vCaminhoArquivoRetorno As String = ""

        If Not XmlRetorno = "" Then vCaminhoArquivoRetorno = XmlRetorno

        xmlDocumentEllas.Load(ArquivoXmlEllas)

        Dim xmlEmissorEllas As XmlNode = xmlDocumentEllas("PELSARA")("EMISSOR")

        Dim intCodCidade = CLng(xmlEmissorEllas("CODIGO_CIDADE").InnerText)

        Dim BoolProducao As Boolean = CBool(xmlEmissorEllas("AMBIENTE_PRODUCAO").InnerText)

        Dim stringXml As String = ""

        Select Case intCodCidade
            ' A code missing from this list skips building, signing and the copy entirely, and
            ' reaches bloco_else through the jump table with stringXml empty.
            Case 1302603, 2611606, 3205200, 3304557, 3509502, 3518800, 3524402, 3525904, 3543303, 3547809, 3548500, 3548708, 3549904, 3550308, 4106902, 4118204, 4208203, 4209102, 4313409, 4314902

                ' LayoutsNfe.XmlConsultaLote also takes the city code, so one builder serves every
                ' listed city.
                Dim XmlConsultaLote = LayoutsNfe.XmlConsultaLote(xmlRecibo, xmlEmissorEllas, intCodCidade)

                Select Case intCodCidade
                    ' The blocks of these three codes attach no certificate, so no selection
                    ' prompt is shown for them. ClasseXML.x509Cert keeps whatever an earlier call
                    ' left there.
                    Case 3205200, 3509502, 4313409

                        stringXml = XmlConsultaLote

                    Case Else

                        ClasseXML.x509Cert = ClasseXML.SelecionarCertificado(CerDigitalSubject, RetornoErro, MostrarTodosCertificados)
                        If ClasseXML.x509Cert Is Nothing Then
                            If MostraMensagens Then MsgBox(RetornoErro, MsgBoxStyle.Critical, "Erro selecionando Certificado Digital")
                            Return False
                        End If


                        ' These eight codes attach the certificate in their blocks but send the
                        ' query unsigned.
                        Select Case intCodCidade

                            Case 1302603, 2611606, 3304557, 3524402, 3549904, 4106902, 4209102, 4314902


                                stringXml = XmlConsultaLote

                            Case Else

                                Dim nomeTag As String = ""
                                Dim nomeTagRaiz As String = ""

                                If intCodCidade = 4208203 Then
                                    nomeTag = "Prestador"
                                    nomeTagRaiz = "Protocolo"
                                End If

                                Dim objClasseXML As New ClasseXML
                                If Not objClasseXML.AssinaXML(XmlConsultaLote, stringXml, RetornoErro, nomeTag, "", "", nomeTagRaiz, 0) Then
                                    If MostraMensagens Then MsgBox(RetornoErro, MsgBoxStyle.Critical, "Não foi possível assinar o XML")
                                    Return False
                                End If

                        End Select

                End Select

                ' As in ConsultaSituacaoLote, the copy is written only when no save path was
                ' given, here named ConsultaLote_ plus the input file name.
                If XmlRetorno = "" Then

                    Dim doc As New XmlDocument
                    doc.LoadXml(stringXml)

                    Dim vCaminhoArquivoCopia = System.IO.Directory.GetParent(ArquivoXmlEllas).ToString
                    vCaminhoArquivoCopia = vCaminhoArquivoCopia & "\ConsultaLote_" & Dir(ArquivoXmlEllas)
                    doc.Save(vCaminhoArquivoCopia)

                End If

        End Select


        ' Same block layout as ConsultaSituacaoLote, except that the success test sits inside each
        ' block rather than in bloco_arquivo.
        Select Case intCodCidade

            Case 1302603
                GoTo bloco_Manaus

            Case 2611606
                GoTo bloco_Recife

            Case 3205200
                GoTo bloco_VilaVelha

            Case 3304557
                GoTo bloco_Carioca

            Case 3509502
                GoTo bloco_IssDigital

            Case 3518800
                GoTo bloco_Ginfes

            Case 3524402
                GoTo bloco_Dranevia

            Case 3525904
                GoTo bloco_Ginfes

            Case 3543303
                GoTo bloco_Ginfes

            Case 3547809
                GoTo bloco_Ginfes

            Case 3548500
                GoTo bloco_Ginfes

            Case 3548708
                GoTo bloco_Ginfes

            Case 3549904
                GoTo bloco_SaoJose

            Case 3550308
                GoTo bloco_PrefeituraSaoPaulo

            Case 4106902
                GoTo bloco_Curitiba

            Case 4118204
                GoTo bloco_Ginfes

            Case 4208203
                GoTo bloco_PublicaBr_Itajai

            Case 4209102
                GoTo bloco_Joinville

            Case 4313409
                GoTo bloco_NovoHamburgo

            Case 4314902
                GoTo bloco_NotaLegal

            Case Else
                GoTo bloco_else
        End Select

' This client takes no certificate and serves both environments, because BoolProducao is not read
' here.
bloco_IssDigital:
        Dim ws As New LoteRpsService
        Try

            XmlRetorno = ws.consultarLote(stringXml)

        Catch ex As Exception

            ConsultaLote = False

            If MostraMensagens Then MsgBox(ex.Message & " - " & ex.Source)

            If Not vCaminhoArquivoRetorno = "" Then
                XmlRetorno = ex.Message & " - " & ex.Source
            Else
                RetornoErro = ex.Message & " - " & ex.Source
            End If

            Exit Function

        End Try

        ' Success needs the exact text <Sucesso>true</Sucesso>. A response with
        ' <Sucesso>false</Sucesso>, or any other form, gives False and moves the whole response to
        ' RetornoErro.
        If InStr(XmlRetorno, "<Sucesso>true</Sucesso>") > 0 Then
            RetornoErro = ""
            ConsultaLote = True
        Else
            ConsultaLote = False
            RetornoErro = XmlRetorno
            XmlRetorno = ""
            If MostraMensagens Then MsgBox(RetornoErro, MsgBoxStyle.Critical)
        End If
        GoTo bloco_arquivo

bloco_Ginfes:


        ' The header is built before the Try, so an exception raised while building it is not
        ' caught by this block.
        Dim xmlcabecalho As String = Cabecalho_Ginfes()
        Dim wsGinfes As New PelsaRa.Ginfes.ServiceGinfesImplService
        Dim teste As New PelsaRa.Ginfes_Testes.ServiceGinfesImplService

        Try

            If BoolProducao Then
                wsGinfes.ClientCertificates.Add(ClasseXML.x509Cert)
                XmlRetorno = wsGinfes.ConsultarLoteRpsV3(xmlcabecalho, stringXml)

            Else
                teste.ClientCertificates.Add(ClasseXML.x509Cert)
                XmlRetorno = teste.ConsultarLoteRpsV3(xmlcabecalho, stringXml)

            End If

        Catch ex As Exception

            ConsultaLote = False

            If MostraMensagens Then MsgBox(ex.Message & " - " & ex.Source)

            If Not vCaminhoArquivoRetorno = "" Then
                XmlRetorno = ex.Message & " - " & ex.Source
            Else
                RetornoErro = ex.Message & " - " & ex.Source
            End If

            Exit Function

        End Try

        ' An error shows as the text Correcao anywhere in the response. Its absence counts as
        ' success, whatever else the response holds.
        If InStr(XmlRetorno, "Correcao") > 0 Then
            ConsultaLote = False
            RetornoErro = XmlRetorno
            XmlRetorno = ""
            If MostraMensagens Then MsgBox(RetornoErro, MsgBoxStyle.Critical)
        Else
            RetornoErro = ""
            ConsultaLote = True
        End If

        GoTo bloco_arquivo

bloco_Dranevia:

        ' One client serves both environments, since BoolProducao is not read in this block.
        Dim wsDranevia As New PrefeituraDranevia.NfseWSService
        Dim xmlCabecalhoDranevia = Cabecalho_Dranevia()


        Try

            wsDranevia.ClientCertificates.Add(ClasseXML.x509Cert)
            XmlRetorno = wsDranevia.ConsultarLoteRps(xmlCabecalhoDranevia, stringXml)

        Catch ex As Exception

            ConsultaLote = False

            If MostraMensagens Then MsgBox(ex.Message & " - " & ex.Source)

            If Not vCaminhoArquivoRetorno = "" Then
                XmlRetorno = ex.Message & " - " & ex.Source
            Else
                RetornoErro = ex.Message & " - " & ex.Source
            End If

            Exit Function

        End Try

        ' An error reply is recognized by the text ListaMensagemRetorno anywhere in it. The same
        ' test is used by the Joinville, NovoHamburgo, NotaLegal, Carioca, Recife, VilaVelha,
        ' Manaus and Curitiba blocks.
        If InStr(XmlRetorno, "ListaMensagemRetorno") > 0 Then
            ConsultaLote = False
            RetornoErro = XmlRetorno
            XmlRetorno = ""
            If MostraMensagens Then MsgBox(RetornoErro, MsgBoxStyle.Critical)
        Else
            RetornoErro = ""
            ConsultaLote = True
        End If

        GoTo bloco_arquivo

bloco_Joinville:

        Dim ServicoProducao As New PelsaRa.PrefeituraJoinville.Servicos
        Dim ServicoHomologacao As New PelsaRa.PrefeituraJoinville_Testes.Servicos
        Dim xmlServicoGerador As XmlDocument
        Dim objServidor As Object

        Try

            xmlServicoGerador = New XmlDocument
            ' The request is parsed again so its values can be sent as typed arguments: the first
            ' Cnpj, InscricaoMunicipal and Protocolo elements. If one is missing, indexing gives
            ' Nothing and reading InnerText throws inside the Try, so the caller sees a failed
            ' call.
            xmlServicoGerador.LoadXml(stringXml)

            Dim strCnpj = xmlServicoGerador.GetElementsByTagName("Cnpj")(0).InnerText
            Dim strInscricao = xmlServicoGerador.GetElementsByTagName("InscricaoMunicipal")(0).InnerText
            Dim strProtocolo = xmlServicoGerador.GetElementsByTagName("Protocolo")(0).InnerText

            If BoolProducao Then
                ServicoProducao.ClientCertificates.Add(ClasseXML.x509Cert)
                objServidor = ServicoProducao.ConsultarLoteRps(New PrefeituraJoinville.Prestador With {.CpfCnpj = New PrefeituraJoinville.CpfCnpj With {.Cnpj = strCnpj}, .InscricaoMunicipal = strInscricao}, strProtocolo)
            Else
                ServicoHomologacao.ClientCertificates.Add(ClasseXML.x509Cert)
                objServidor = ServicoHomologacao.ConsultarLoteRps(New PrefeituraJoinville_Testes.Prestador With {.CpfCnpj = New PrefeituraJoinville_Testes.CpfCnpj With {.Cnpj = strCnpj}, .InscricaoMunicipal = strInscricao}, strProtocolo)
            End If

            ' The typed reply is serialized back to XML text with an XmlSerializer for its runtime
            ' type. That lets the same ListaMensagemRetorno text test apply as for the other
            ' services.
            Dim x As New System.Xml.Serialization.XmlSerializer(objServidor.GetType)
            Dim mem As New System.IO.StringWriter
            x.Serialize(mem, objServidor)

            XmlRetorno = mem.ToString

        Catch ex As Exception

            ConsultaLote = False

            If MostraMensagens Then MsgBox(ex.Message & " - " & ex.Source)

            If Not vCaminhoArquivoRetorno = "" Then
                XmlRetorno = ex.Message & " - " & ex.Source
            Else
                RetornoErro = ex.Message & " - " & ex.Source
            End If

            Exit Function

        End Try

        If InStr(XmlRetorno, "ListaMensagemRetorno") > 0 Then
            ConsultaLote = False
            RetornoErro = XmlRetorno
            XmlRetorno = ""
            If MostraMensagens Then MsgBox(RetornoErro, MsgBoxStyle.Critical)
        Else
            RetornoErro = ""
            ConsultaLote = True
        End If

        GoTo bloco_arquivo

bloco_NovoHamburgo:

        ' Neither client gets a certificate, which matches the unsigned query sent for 4313409.
        Dim objNovoHamburgo As New PrefeituraNovoHamburgo.Servicos
        Dim objNovoHamburgoHomologacao As New IssNetOnLineAbrasf_Ws_Servicos.Servicos

        Try

            If BoolProducao Then

                XmlRetorno = objNovoHamburgo.ConsultarLoteRps(stringXml)

            Else

                XmlRetorno = objNovoHamburgoHomologacao.ConsultarLoteRps(stringXml)

            End If

        Catch ex As Exception

            ConsultaLote = False

            If MostraMensagens Then MsgBox(ex.Message & " - " & ex.Source)

            If Not vCaminhoArquivoRetorno = "" Then
                XmlRetorno = ex.Message & " - " & ex.Source
            Else
                RetornoErro = ex.Message & " - " & ex.Source
            End If

            Exit Function

        End Try

        If InStr(XmlRetorno, "ListaMensagemRetorno") > 0 Then
            ConsultaLote = False
            RetornoErro = XmlRetorno
            XmlRetorno = ""
            If MostraMensagens Then MsgBox(RetornoErro, MsgBoxStyle.Critical)
        Else
            RetornoErro = ""
            ConsultaLote = True
        End If

        GoTo bloco_arquivo

bloco_PublicaBr_Itajai:

        Dim objPublicaBrProducao As New PublicaBr_Itajai.ServicesService
        Dim objPublicaBrTestes As New PublicaBr_ItajaiTestes.ServicesService

        Try

            If BoolProducao Then

                XmlRetorno = objPublicaBrProducao.ConsultarLoteRps(stringXml)

            Else

                XmlRetorno = objPublicaBrTestes.ConsultarLoteRps(stringXml)

            End If

        Catch ex As Exception

            ConsultaLote = False

            If MostraMensagens Then MsgBox(ex.Message & " - " & ex.Source)

            If Not vCaminhoArquivoRetorno = "" Then
                XmlRetorno = ex.Message & " - " & ex.Source
            Else
                RetornoErro = ex.Message & " - " & ex.Source
            End If

            Exit Function

        End Try

        If InStr(XmlRetorno, "Correcao") > 0 Then
            ConsultaLote = False
            RetornoErro = XmlRetorno
            XmlRetorno = ""
            If MostraMensagens Then MsgBox(RetornoErro, MsgBoxStyle.Critical)
        Else
            RetornoErro = ""
            ConsultaLote = True
        End If

        GoTo bloco_arquivo

bloco_PrefeituraSaoPaulo:

        Dim objPrefSP As New PrefeituraSaoPaulo_LoteNfe.LoteNFe

        ' The certificate is attached outside the Try, and the same client serves both
        ' environments, since BoolProducao is not read in this block.
        objPrefSP.ClientCertificates.Add(ClasseXML.x509Cert)

        Try

            XmlRetorno = objPrefSP.ConsultaLote(1, stringXml)

        Catch ex As Exception

            ConsultaLote = False

            If MostraMensagens Then MsgBox(ex.Message & " - " & ex.Source)

            If Not vCaminhoArquivoRetorno = "" Then
                XmlRetorno = ex.Message & " - " & ex.Source
            Else
                RetornoErro = ex.Message & " - " & ex.Source
            End If

            Exit Function

        End Try

        If InStr(XmlRetorno, "<Sucesso>true</Sucesso>") > 0 Then
            RetornoErro = ""
            ConsultaLote = True
        Else
            ConsultaLote = False
            RetornoErro = XmlRetorno
            XmlRetorno = ""
            If MostraMensagens Then MsgBox(RetornoErro, MsgBoxStyle.Critical)
        End If

        GoTo bloco_arquivo

bloco_NotaLegal:

        Dim xmlCabecalhoNotaLegal = Cabecalho_NotaLegal()
        Dim objNotaLegal As New NotaLegal_PortoAlegre.NfseWSService
        Dim objNotaLegalTeste As New NotaLegal_Testes.NfseWSService

        Try
            ServicePointManager.Expect100Continue = False

            If BoolProducao Then

                objNotaLegal.ClientCertificates.Add(ClasseXML.x509Cert)
                ' Timeout is in milliseconds: 36000 gives the call 36 seconds before it fails with
                ' an exception, which the Catch below reports.
                objNotaLegal.Timeout = 36000

                XmlRetorno = objNotaLegal.ConsultarLoteRps(xmlCabecalhoNotaLegal, stringXml)

            Else

                objNotaLegalTeste.ClientCertificates.Add(ClasseXML.x509Cert)
                objNotaLegalTeste.Timeout = 36000

                XmlRetorno = objNotaLegalTeste.ConsultarLoteRps(xmlCabecalhoNotaLegal, stringXml)


            End If

        Catch ex As Exception

            ConsultaLote = False

            If MostraMensagens Then MsgBox(ex.Message & " - " & ex.Source)

            If Not vCaminhoArquivoRetorno = "" Then
                XmlRetorno = ex.Message & " - " & ex.Source
            Else
                RetornoErro = ex.Message & " - " & ex.Source
            End If

            Exit Function

        End Try

        If InStr(XmlRetorno, "ListaMensagemRetorno") > 0 Then
            ConsultaLote = False
            RetornoErro = XmlRetorno
            XmlRetorno = ""
            If MostraMensagens Then MsgBox(RetornoErro, MsgBoxStyle.Critical)
        Else
            RetornoErro = ""
            ConsultaLote = True
        End If

        GoTo bloco_arquivo

bloco_SaoJose:
        Dim wsSaoJose As New NotaJoseense.NotaFiscalSoap

        Dim xmlCabecalhoSaoJose As String = Cabecalho_SaoJoseDosCampos()

        Try

            If BoolProducao Then

                wsSaoJose.ClientCertificates.Add(ClasseXML.x509Cert)
                XmlRetorno = wsSaoJose.ConsultarLoteRpsV3(xmlCabecalhoSaoJose, stringXml)

            Else

                Throw New Exception("Não existe ambiente de homologação definido para a cidade de código: " & intCodCidade)

            End If

        Catch ex As Exception

            ConsultaLote = False

            If MostraMensagens Then MsgBox(ex.Message & " - " & ex.Source)

            If Not vCaminhoArquivoRetorno = "" Then
                XmlRetorno = ex.Message & " - " & ex.Source
            Else
                RetornoErro = ex.Message & " - " & ex.Source
            End If

            Exit Function

        End Try

        ' Success here requires an empty, self-closing <ListaMensagemRetorno/> in the response. A
        ' list with messages, or an empty list written with start and end tags, gives False.
        If InStr(XmlRetorno, "<ListaMensagemRetorno/>") > 0 Then
            RetornoErro = ""
            ConsultaLote = True
        Else
            ConsultaLote = False
            RetornoErro = XmlRetorno
            XmlRetorno = ""
            If MostraMensagens Then MsgBox(RetornoErro, MsgBoxStyle.Critical)
        End If

        GoTo bloco_arquivo

bloco_Carioca:

        Dim objNotaCarioca As New NotaCarioca.Nfse
        Dim objNotaCariocaHomologacao As New NotaCarioca_Testes.Nfse
        Try

            If BoolProducao Then
                objNotaCarioca.ClientCertificates.Add(ClasseXML.x509Cert)

                XmlRetorno = objNotaCarioca.ConsultarLoteRps(stringXml)
            Else
                objNotaCariocaHomologacao.ClientCertificates.Add(ClasseXML.x509Cert)
                XmlRetorno = objNotaCariocaHomologacao.ConsultarLoteRps(stringXml)
            End If

        Catch ex As Exception

            ConsultaLote = False

            If MostraMensagens Then MsgBox(ex.Message & " - " & ex.Source)

            If Not vCaminhoArquivoRetorno = "" Then
                XmlRetorno = ex.Message & " - " & ex.Source
            Else
                RetornoErro = ex.Message & " - " & ex.Source
            End If

            Exit Function

        End Try

        If InStr(XmlRetorno, "ListaMensagemRetorno") > 0 Then
            ConsultaLote = False
            RetornoErro = XmlRetorno
            XmlRetorno = ""
            If MostraMensagens Then MsgBox(RetornoErro, MsgBoxStyle.Critical)
        Else
            RetornoErro = ""
            ConsultaLote = True
        End If

        GoTo bloco_arquivo

bloco_Recife:

        Dim objNfse As New Nfse_v01
        Try

            If BoolProducao Then

                objNfse.ClientCertificates.Add(ClasseXML.x509Cert)
                XmlRetorno = objNfse.ConsultarLoteRps(stringXml)

            Else

                Throw New Exception("Não existe ambiente de homologação definido para a cidade de código: " & intCodCidade)

            End If

        Catch ex As Exception

            ConsultaLote = False

            If MostraMensagens Then MsgBox(ex.Message & " - " & ex.Source)

            If Not vCaminhoArquivoRetorno = "" Then
                XmlRetorno = ex.Message & " - " & ex.Source
            Else
                RetornoErro = ex.Message & " - " & ex.Source
            End If

            Exit Function

        End Try

        If InStr(XmlRetorno, "ListaMensagemRetorno") > 0 Then
            ConsultaLote = False
            RetornoErro = XmlRetorno
            XmlRetorno = ""
            If MostraMensagens Then MsgBox(RetornoErro, MsgBoxStyle.Critical)
        Else
            RetornoErro = ""
            ConsultaLote = True
        End If

        GoTo bloco_arquivo


bloco_VilaVelha:
        ' No certificate is attached, matching the earlier choice not to select one for 3205200.
        Dim objConsulta As New PrefeituraVilaVelha_ES.Abrasf23
        Try

            If BoolProducao Then

                XmlRetorno = objConsulta.consultarLoteRps(stringXml)

            Else

                Throw New Exception("Não existe ambiente de homologação definido para a cidade de código: " & intCodCidade)

            End If

        Catch ex As Exception

            ConsultaLote = False

            If MostraMensagens Then MsgBox(ex.Message & " - " & ex.Source)

            If Not vCaminhoArquivoRetorno = "" Then
                XmlRetorno = ex.Message & " - " & ex.Source
            Else
                RetornoErro = ex.Message & " - " & ex.Source
            End If

            Exit Function

        End Try

        If InStr(XmlRetorno, "ListaMensagemRetorno") > 0 Then
            ConsultaLote = False
            RetornoErro = XmlRetorno
            XmlRetorno = ""
            If MostraMensagens Then MsgBox(RetornoErro, MsgBoxStyle.Critical)
        Else
            RetornoErro = ""
            ConsultaLote = True
        End If

        GoTo bloco_arquivo


bloco_Manaus:

        Dim objNfseManaus As New NotaManaus_ConsultaLoteRPS.ConsultarLoteRps
        Dim xmlCabecalhoManaus = Cabecalho_NotaManaus()
        Try

            If BoolProducao Then

                objNfseManaus.ClientCertificates.Add(ClasseXML.x509Cert)
                XmlRetorno = objNfseManaus.Execute(xmlCabecalhoManaus, stringXml)

            Else

                Throw New Exception("Não existe ambiente de homologação definido para a cidade de código: " & intCodCidade)

            End If

        Catch ex As Exception

            ConsultaLote = False

            If MostraMensagens Then MsgBox(ex.Message & " - " & ex.Source)

            If Not vCaminhoArquivoRetorno = "" Then
                XmlRetorno = ex.Message & " - " & ex.Source
            Else
                RetornoErro = ex.Message & " - " & ex.Source
            End If

            Exit Function

        End Try

        If InStr(XmlRetorno, "ListaMensagemRetorno") > 0 Then
            ConsultaLote = False
            RetornoErro = XmlRetorno
            XmlRetorno = ""
            If MostraMensagens Then MsgBox(RetornoErro, MsgBoxStyle.Critical)
        Else
            RetornoErro = ""
            ConsultaLote = True
        End If

        GoTo bloco_arquivo


bloco_Curitiba:

        Dim objNfseCuritiba As New NotaCuritibana.WSNFSeV1001

        Try

            If BoolProducao Then

                objNfseCuritiba.ClientCertificates.Add(ClasseXML.x509Cert)
                ' Same generic operation as in the status query, this time named ConsultarLoteRps.
                XmlRetorno = objNfseCuritiba.RecepcionarXml("ConsultarLoteRps", stringXml)

            Else

                Throw New Exception("Não existe ambiente de homologação definido para a cidade de código: " & intCodCidade)

            End If

        Catch ex As Exception

            ConsultaLote = False

            If MostraMensagens Then MsgBox(ex.Message & " - " & ex.Source)

            If Not vCaminhoArquivoRetorno = "" Then
                XmlRetorno = ex.Message & " - " & ex.Source
            Else
                RetornoErro = ex.Message & " - " & ex.Source
            End If

            Exit Function

        End Try

        If InStr(XmlRetorno, "ListaMensagemRetorno") > 0 Then
            ConsultaLote = False
            RetornoErro = XmlRetorno
            XmlRetorno = ""
            If MostraMensagens Then MsgBox(RetornoErro, MsgBoxStyle.Critical)
        Else
            RetornoErro = ""
            ConsultaLote = True
        End If

        GoTo bloco_arquivo

bloco_else:
        RetornoErro = "Não existe Consulta de Lote definido para a cidade de código: " & intCodCidade
        If MostraMensagens Then MsgBox(RetornoErro, MsgBoxStyle.Critical, "Código de cidade não encontrado.")
        Exit Function


bloco_arquivo:

        ' Only a successful response is saved. Failed responses were already moved to RetornoErro
        ' with XmlRetorno cleared, and bloco_else leaves by Exit Function before reaching this
        ' point.
        If ConsultaLote And Not vCaminhoArquivoRetorno = "" Then

            Dim xmlDocument As New XmlDocument

            xmlDocument.LoadXml(XmlRetorno)

            xmlDocument.Save(vCaminhoArquivoRetorno)

        End If

    End Function

    ''' <summary>
    ''' Cancels the first NFS-e (the first Numero under InfNfse) of xmlRecibo, the XML that
    ''' ConsultaLote returned, with the same XmlRetorno and RetornoErro contract as ConsultaLote.
    ''' xmlConsultaLoteEllas is the internal file: EMISSOR gives the city, the environment and the
    ''' emitter. The request is always signed, so a certificate is always selected.
    ''' </summary>
    Public Function CancelarNFSE(ByVal xmlRecibo As String, ByVal xmlConsultaLoteEllas As String, ByRef XmlRetorno As String, ByRef RetornoErro As String, Optional MostraMensagens As Boolean = False, Optional ByRef CerDigitalSubject As String = "", Optional MostrarTodosCertificados As Boolean = False) As Boolean Implements Interface_Nf_Servicos.CancelarNFSE

        Dim xmlDocumentEllas As New XmlDocument

        Dim vCaminhoArquivoRetorno As String = ""

        If Not XmlRetorno = "" Then vCaminhoArquivoRetorno = XmlRetorno

        xmlDocumentEllas.Load(xmlConsultaLoteEllas)

        Dim xmlEmissorEllas As XmlNode = xmlDocumentEllas("PELSARA")("EMISSOR")

        Dim intCodCidade = CLng(xmlEmissorEllas("CODIGO_CIDADE").InnerText)

        Dim BoolProducao As Boolean = CBool(xmlEmissorEllas("AMBIENTE_PRODUCAO").InnerText)

        Select Case intCodCidade
            ' Fourteen codes are supported, and the empty first case just lets them through. The
            ' check comes before certificate selection, so an unsupported code never shows the
            ' certificate prompt.
            Case 2611606, 3205200, 3518800, 3524402, 3525904, 3543303, 3547809, 3548500, 3548708, 3549904, 4118204, 4208203, 4209102, 4313409

            Case Else
                RetornoErro = "Não existe Cancelamento definido para a cidade de código: " & intCodCidade
                If MostraMensagens Then MsgBox(RetornoErro, MsgBoxStyle.Critical, "Código de cidade não encontrado.")
                Return False
        End Select

        ' Every supported cancel is signed, so the certificate is selected unconditionally.
        ClasseXML.x509Cert = ClasseXML.SelecionarCertificado(CerDigitalSubject, RetornoErro, MostrarTodosCertificados)
        If ClasseXML.x509Cert Is Nothing Then
            If MostraMensagens Then MsgBox(RetornoErro, MsgBoxStyle.Critical, "Erro selecionando Certificado Digital")
            Return False
        End If

        Dim docRecibo As New XmlDocument
        docRecibo.LoadXml(xmlRecibo)
        ' The XPath matches by local-name, so it finds InfNfse/Numero whatever namespace the reply
        ' uses, and takes the first match in document order. With no match, SelectSingleNode gives
        ' Nothing and reading InnerText throws; this is outside the Try, so the exception reaches
        ' the caller.
        Dim numeroNfse = docRecibo.SelectSingleNode("//*[local-name()='InfNfse']/*[local-name()='Numero']").InnerText

        Dim stringXml As String = ""
        Dim objClasseXML As New ClasseXML
        ' LayoutsNfe.XmlCancelarNfse builds the request from the invoice number and EMISSOR. It is
        ' signed with InfPedidoCancelamento and Pedido as tag arguments and with the real city
        ' code.
        If Not objClasseXML.AssinaXML(LayoutsNfe.XmlCancelarNfse(numeroNfse, xmlEmissorEllas, intCodCidade), stringXml, RetornoErro, "InfPedidoCancelamento", "Pedido", "", "", intCodCidade) Then
            If MostraMensagens Then MsgBox(RetornoErro, MsgBoxStyle.Critical, "Não foi possível assinar o XML")
            Return False
        End If

        ' One Try serves every service: the error handling is the same for all of them.
        Try

            Select Case intCodCidade

                Case 2611606

                    ' Codes without a test client throw inside the Try, so a non-production cancel
                    ' is reported as a failed call.
                    If Not BoolProducao Then Throw New Exception("Não existe ambiente de homologação definido para a cidade de código: " & intCodCidade)
                    Dim objNfse As New Nfse_v01
                    objNfse.ClientCertificates.Add(ClasseXML.x509Cert)
                    XmlRetorno = objNfse.CancelarNfse(stringXml)

                Case 3205200

                    If Not BoolProducao Then Throw New Exception("Não existe ambiente de homologação definido para a cidade de código: " & intCodCidade)
                    Dim objCancelamento As New PrefeituraVilaVelha_ES.Abrasf23
                    objCancelamento.ClientCertificates.Add(ClasseXML.x509Cert)
                    XmlRetorno = objCancelamento.cancelarNfse(stringXml)

                Case 3524402

                    Dim wsDranevia As New PrefeituraDranevia.NfseWSService
                    wsDranevia.ClientCertificates.Add(ClasseXML.x509Cert)
                    ' One client serves both environments for this code.
                    XmlRetorno = wsDranevia.CancelarNfse(Cabecalho_Dranevia(), stringXml)

                Case 3549904

                    If Not BoolProducao Then Throw New Exception("Não existe ambiente de homologação definido para a cidade de código: " & intCodCidade)
                    Dim wsSaoJose As New NotaJoseense.NotaFiscalSoap
                    wsSaoJose.ClientCertificates.Add(ClasseXML.x509Cert)
                    XmlRetorno = wsSaoJose.CancelarNfseV3(Cabecalho_SaoJoseDosCampos(), stringXml)

                Case 4208203

                    If BoolProducao Then
                        ' Neither client gets a certificate for this cancel.
                        XmlRetorno = New PublicaBr_Itajai.ServicesService().CancelarNfse(stringXml)
                    Else
                        XmlRetorno = New PublicaBr_ItajaiTestes.ServicesService().CancelarNfse(stringXml)
                    End If

                Case 4209102

                    ' The signed text is parsed so that the Pedido element can be passed as a
                    ' node. The typed reply is then serialized back to text for the success test
                    ' below.
                    Dim xmlPedido As New XmlDocument
                    xmlPedido.LoadXml(stringXml)
                    Dim objServidor As Object

                    If BoolProducao Then
                        Dim ServicoProducao As New PelsaRa.PrefeituraJoinville.Servicos
                        ServicoProducao.ClientCertificates.Add(ClasseXML.x509Cert)
                        objServidor = ServicoProducao.CancelarNfse(xmlPedido("Pedido"))
                    Else
                        Dim ServicoHomologacao As New PelsaRa.PrefeituraJoinville_Testes.Servicos
                        ServicoHomologacao.ClientCertificates.Add(ClasseXML.x509Cert)
                        objServidor = ServicoHomologacao.CancelarNfse(xmlPedido("Pedido"))
                    End If

                    Dim x As New System.Xml.Serialization.XmlSerializer(objServidor.GetType)
                    Dim mem As New System.IO.StringWriter
                    x.Serialize(mem, objServidor)
                    XmlRetorno = mem.ToString

                Case 4313409

                    ' The homologation clients derive from the production ones.
                    Dim objNovoHamburgo As PrefeituraNovoHamburgo.Servicos = If(BoolProducao, New PrefeituraNovoHamburgo.Servicos, New IssNetOnLineAbrasf_Ws_Servicos.Servicos)
                    objNovoHamburgo.ClientCertificates.Add(ClasseXML.x509Cert)
                    XmlRetorno = objNovoHamburgo.CancelarNfse(stringXml)

                Case Else

                    ' Case Else receives exactly the seven supported codes not listed above:
                    ' 3518800, 3525904, 3543303, 3547809, 3548500, 3548708 and 4118204. All seven
                    ' are served by the Ginfes clients with the Cabecalho_Ginfes header.
                    Dim wsGinfes As Ginfes.ServiceGinfesImplService = If(BoolProducao, New Ginfes.ServiceGinfesImplService, New Ginfes_Testes.ServiceGinfesImplService)
                    wsGinfes.ClientCertificates.Add(ClasseXML.x509Cert)
                    XmlRetorno = wsGinfes.CancelarNfseV3(Cabecalho_Ginfes(), stringXml)

            End Select

        Catch ex As Exception

            ' Same error routing as in the query methods: with a save path the text replaces
            ' XmlRetorno, otherwise it goes to RetornoErro.
            CancelarNFSE = False

            If MostraMensagens Then MsgBox(ex.Message & " - " & ex.Source)

            If Not vCaminhoArquivoRetorno = "" Then
                XmlRetorno = ex.Message & " - " & ex.Source
            Else
                RetornoErro = ex.Message & " - " & ex.Source
            End If

            Exit Function

        End Try

        ' Each service's success test is the one it gets in ConsultaLote.
        Select Case intCodCidade
            Case 3549904
                CancelarNFSE = InStr(XmlRetorno, "<ListaMensagemRetorno/>") > 0
            Case 2611606, 3205200, 3524402, 4209102, 4313409
                CancelarNFSE = InStr(XmlRetorno, "ListaMensagemRetorno") = 0
            ' Case Else covers 4208203 and the seven Ginfes codes. For example, a reply containing
            ' Correcao anywhere gives False.
            Case Else
                CancelarNFSE = InStr(XmlRetorno, "Correcao") = 0
        End Select

        If CancelarNFSE Then

            RetornoErro = ""

            If Not vCaminhoArquivoRetorno = "" Then

                Dim xmlDocument As New XmlDocument

                xmlDocument.LoadXml(XmlRetorno)

                xmlDocument.Save(vCaminhoArquivoRetorno)

            End If

        Else
            ' A rejected cancel moves the whole reply to RetornoErro and clears XmlRetorno, so
            ' nothing is saved.
            RetornoErro = XmlRetorno
            XmlRetorno = ""
            If MostraMensagens Then MsgBox(RetornoErro, MsgBoxStyle.Critical)
        End If

    End Function

    ''' <summary>
    ''' Returns a hash of valor in one of two forms. With InsereCertificadoDigital, it signs the
    ''' SHA-1 of valor with the private key of ClasseXML.x509Cert using RSA PKCS#1 and returns the
    ''' signature as Base64; a certificate must therefore already have been selected by another
    ''' method. Otherwise it returns the plain SHA-1 as 40 lowercase hex characters.
    ''' </summary>
    Public Function gerarHash(ByVal valor As String, Optional ByVal InsereCertificadoDigital As Boolean = False) As String

        If InsereCertificadoDigital Then

            Dim bytesValor() As Byte
            Dim hashValor() As Byte

            ' The cast yields the key only when the certificate's private key is exposed as an
            ' RSACryptoServiceProvider.
            Dim rsa = TryCast(ClasseXML.x509Cert.PrivateKey, RSACryptoServiceProvider)

            Dim formatador As New RSAPKCS1SignatureFormatter(rsa)
            Dim sha1 As New SHA1CryptoServiceProvider

            ' The signing branch encodes with Encoding.Default and the plain branch with ASCII.
            ' Text with non-ASCII characters can therefore give different hash input in the two
            ' branches.
            hashValor = sha1.ComputeHash(System.Text.Encoding.Default.GetBytes(valor))
            ' SetHashAlgorithm names the algorithm of the hash already computed, so
            ' CreateSignature signs those 20 bytes instead of hashing them again.
            formatador.SetHashAlgorithm("SHA1")
            bytesValor = formatador.CreateSignature(hashValor)

            gerarHash = System.Convert.ToBase64String(bytesValor)

        Else

            Dim sha1Managed As New SHA1Managed
            Dim ascii As New ASCIIEncoding
            ' ASCIIEncoding turns each character outside ASCII into a question mark before
            ' hashing, so such characters are not told apart.
            Dim hashBytes() As Byte = sha1Managed.ComputeHash(ascii.GetBytes(valor))
            Dim sb As New StringBuilder(hashBytes.Length * 2)

            ' Each of the 20 bytes becomes two lowercase hex digits, for example byte 10 as 0a and
            ' byte 255 as ff, giving 40 characters.
            For i As Integer = 0 To hashBytes.Length - 1
                sb.Append(hashBytes(i).ToString("x2"))
            Next

            gerarHash = sb.ToString

        End If

    End Function

    ''' <summary>
    ''' Calls the send operation of the city's service with the signed batch. Returns True when the
    ''' response passes that service's text test. XmlRetorno receives the response, or on exception
    ''' the message and source. Every code Enviar lays out has a block here; any other code falls
    ''' through bloco_Else to final and returns the default False with XmlRetorno untouched.
    ''' </summary>
    Private Function EnviaWsArquivoNfe(ByVal ArquivoXmlEllas As XmlDocument, ByVal XmlAssinado As String, ByRef XmlRetorno As String) As Boolean

        ' City and environment are read again from the DOM, so apart from the signed text this
        ' method depends only on the shared certificate that Enviar selected.
        Dim XmlEllas As XmlNode = ArquivoXmlEllas("PELSARA")("EMISSOR")

        Dim intCodCidade As Long = CLng(XmlEllas("CODIGO_CIDADE").InnerText)
        Dim BoolProducao As Boolean = CBool(XmlEllas("AMBIENTE_PRODUCAO").InnerText)

        Select Case intCodCidade
            Case 1302603
                GoTo bloco_Manaus

            Case 3205200
                GoTo bloco_VilaVelha

            Case 2611606
                GoTo bloco_Recife

            Case 3304557
                GoTo bloco_Carioca

            Case 4106902
                GoTo bloco_Curitiba

            Case 3509502
                GoTo bloco_IssDigital

            Case 3550308
                GoTo bloco_SaoPaulo_LoteNfe

            Case 3518800
                GoTo bloco_Ginfes

            Case 3524402
                GoTo bloco_Dranevia

            Case 3525904
                GoTo bloco_Ginfes

            Case 3543303
                GoTo bloco_Ginfes

            Case 3547809
                GoTo bloco_Ginfes

            Case 3548500
                GoTo bloco_Ginfes

            Case 3548708
                GoTo bloco_Ginfes

            Case 3549904
                GoTo bloco_SaoJose


            Case 4118204
                GoTo bloco_Ginfes


            Case 4208203
                GoTo bloco_PublicaBr_Itajai

            Case 4209102
                GoTo bloco_Joinville

            Case 4313409
                GoTo bloco_NovoHamburgo

            Case 4314902
                GoTo bloco_NotaLegal

            Case Else

                GoTo bloco_Else

        End Select
bloco_IssDigital:
        ' This block sends without a certificate, and the same client serves both environments.
        Dim ws As New LoteRpsService
        Try
            XmlRetorno = ws.enviar(XmlAssinado)
        Catch ex As Exception
            EnviaWsArquivoNfe = False
            XmlRetorno = ex.Message & " - " & ex.Source

            Exit Function

        End Try

        EnviaWsArquivoNfe = InStr(XmlRetorno, "<Sucesso>true</Sucesso>") > 0
        GoTo final
bloco_SaoPaulo_LoteNfe:

        Dim objPrefSP As New PrefeituraSaoPaulo_LoteNfe.LoteNFe

        ' One client serves both environments: production calls EnvioLoteRPS and test calls
        ' TesteEnvioLoteRPS.
        objPrefSP.ClientCertificates.Add(ClasseXML.x509Cert)

        Try

            If BoolProducao Then

                XmlRetorno = objPrefSP.EnvioLoteRPS(1, XmlAssinado)

            Else

                XmlRetorno = objPrefSP.TesteEnvioLoteRPS(1, XmlAssinado)

            End If

        Catch ex As Exception
            EnviaWsArquivoNfe = False
            XmlRetorno = ex.Message & " - " & ex.Source
            Exit Function
        End Try

        EnviaWsArquivoNfe = InStr(XmlRetorno, "<Sucesso>true</Sucesso>") > 0

        GoTo final
bloco_Ginfes:


        Dim wsGinfes As New Ginfes.ServiceGinfesImplService
        Dim teste As New Ginfes_Testes.ServiceGinfesImplService
        Dim xmlcabecalho As String = Cabecalho_Ginfes()

        Try

            If BoolProducao Then
                wsGinfes.ClientCertificates.Add(ClasseXML.x509Cert)
                ' 180000 milliseconds gives the send 3 minutes before a timeout exception, five
                ' times the 36 seconds set for other services.
                wsGinfes.Timeout = 180000
                XmlRetorno = wsGinfes.RecepcionarLoteRpsV3(xmlcabecalho, XmlAssinado)
            Else
                teste.ClientCertificates.Add(ClasseXML.x509Cert)
                teste.Timeout = 180000
                XmlRetorno = teste.RecepcionarLoteRpsV3(xmlcabecalho, XmlAssinado)

            End If

        Catch ex As Exception
            EnviaWsArquivoNfe = False
            XmlRetorno = ex.Message & " - " & ex.Source
            Exit Function
        End Try

        ' For this send, success means the reply has no ListaMensagemRetorno text, whereas the
        ' Ginfes queries test for Correcao.
        EnviaWsArquivoNfe = InStr(XmlRetorno, "ListaMensagemRetorno") = 0

        GoTo final
bloco_PublicaBr_Itajai:

        Dim objPublicaBrProducao As New PublicaBr_Itajai.ServicesService
        Dim objPublicaBrTestes As New PublicaBr_ItajaiTestes.ServicesService
        Try
            ' This service gets no client certificate on send.
            ServicePointManager.Expect100Continue = False
            If BoolProducao Then

                XmlRetorno = objPublicaBrProducao.RecepcionarLoteRps(XmlAssinado)

            Else

                XmlRetorno = objPublicaBrTestes.RecepcionarLoteRps(XmlAssinado)

            End If

        Catch ex As Exception
            EnviaWsArquivoNfe = False
            XmlRetorno = ex.Message & " - " & ex.Source
            Exit Function

        End Try

        EnviaWsArquivoNfe = InStr(XmlRetorno, "ListaMensagemRetorno") = 0

        GoTo final

bloco_Dranevia:

        Dim ServicoDranevia As New PrefeituraDranevia.NfseWSService
        Dim Cabecalho = Cabecalho_Dranevia()
        Try
            ServicePointManager.Expect100Continue = False
            ' Assigning SecurityProtocol replaces the protocol choice for the whole process. From
            ' here on, later ServicePointManager-based connections in the process use only TLS
            ' 1.2, not just this one.
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

            ServicoDranevia.ClientCertificates.Add(ClasseXML.x509Cert)
            XmlRetorno = ServicoDranevia.RecepcionarLoteRpsSincrono(Cabecalho, XmlAssinado)

        Catch ex As Net.WebException
            ' This WebException handler does the same as the general handler below.
            EnviaWsArquivoNfe = False
            XmlRetorno = ex.Message & " - " & ex.Source

            Exit Function

        Catch ex As Exception
            EnviaWsArquivoNfe = False
            XmlRetorno = ex.Message & " - " & ex.Source
            Exit Function

        End Try


        EnviaWsArquivoNfe = InStr(XmlRetorno, "ListaMensagemRetorno") = 0

        GoTo final

bloco_Joinville:

        Dim ServicoProducao As New PelsaRa.PrefeituraJoinville.Servicos
        Dim ServicoHomologacao As New PelsaRa.PrefeituraJoinville_Testes.Servicos

        Dim xmlServicoGerador As XmlDocument
        Dim objServidor As Object


        Try
            xmlServicoGerador = New XmlDocument
            ' The signed text is parsed so that its nodes can be passed to the typed client. The
            ' reply object is serialized back to text, as in ConsultaLote, for the test below.
            xmlServicoGerador.LoadXml(XmlAssinado)

            If BoolProducao Then
                ServicoProducao.ClientCertificates.Add(ClasseXML.x509Cert)
                objServidor = ServicoProducao.RecepcionarLoteRps(xmlServicoGerador("LoteRps"), xmlServicoGerador("Signature"))
            Else
                ServicoHomologacao.ClientCertificates.Add(ClasseXML.x509Cert)
                objServidor = ServicoHomologacao.RecepcionarLoteRps(xmlServicoGerador("LoteRps"), xmlServicoGerador("Signature"))
            End If

            Dim x As New System.Xml.Serialization.XmlSerializer(objServidor.GetType)
            Dim mem As New System.IO.StringWriter
            x.Serialize(mem, objServidor)

            XmlRetorno = mem.ToString
        Catch ex As Exception
            EnviaWsArquivoNfe = False
            XmlRetorno = ex.Message & " - " & ex.Source
            Exit Function
        End Try

        EnviaWsArquivoNfe = InStr(XmlRetorno, "ListaMensagemRetorno") = 0

        GoTo final

bloco_NovoHamburgo:

        Dim objNovoHamburgo As New PrefeituraNovoHamburgo.Servicos
        Dim objNovoHamburgoHomologacao As New IssNetOnLineAbrasf_Ws_Servicos.Servicos

        Try

            ' Unlike its query blocks, this send attaches the certificate to both clients.
            If BoolProducao Then
                objNovoHamburgo.ClientCertificates.Add(ClasseXML.x509Cert)
                XmlRetorno = objNovoHamburgo.RecepcionarLoteRps(XmlAssinado)
            Else
                objNovoHamburgoHomologacao.ClientCertificates.Add(ClasseXML.x509Cert)
                XmlRetorno = objNovoHamburgoHomologacao.RecepcionarLoteRps(XmlAssinado)
            End If

        Catch ex As Exception
            EnviaWsArquivoNfe = False
            XmlRetorno = ex.Message & " - " & ex.Source
            Exit Function
        End Try

        EnviaWsArquivoNfe = InStr(XmlRetorno, "ListaMensagemRetorno") = 0

        GoTo final

bloco_NotaLegal:

        Dim objNotaLegal As New NotaLegal_PortoAlegre.NfseWSService
        Dim objNotaLegalTeste As New NotaLegal_Testes.NfseWSService
        Dim xmlCabecalhoNotaLegal = Cabecalho_NotaLegal()

        Try
            ServicePointManager.Expect100Continue = False

            If BoolProducao Then

                objNotaLegal.ClientCertificates.Add(ClasseXML.x509Cert)
                ' 36000 milliseconds gives each call 36 seconds.
                objNotaLegal.Timeout = 36000
                XmlRetorno = objNotaLegal.RecepcionarLoteRps(xmlCabecalhoNotaLegal, XmlAssinado)
            Else

                objNotaLegalTeste.ClientCertificates.Add(ClasseXML.x509Cert)
                objNotaLegalTeste.Timeout = 36000
                XmlRetorno = objNotaLegalTeste.RecepcionarLoteRps(xmlCabecalhoNotaLegal, XmlAssinado)

            End If

        Catch ex As Exception
            EnviaWsArquivoNfe = False
            XmlRetorno = ex.Message & " - " & ex.Source
            Exit Function
        End Try

        EnviaWsArquivoNfe = InStr(XmlRetorno, "ListaMensagemRetorno") = 0

        GoTo final

bloco_Carioca:

        Dim objNotaCarioca As New NotaCarioca.Nfse
        Dim objNotaCariocaHomologacao As New NotaCarioca_Testes.Nfse
        Try

            If BoolProducao Then
                objNotaCarioca.ClientCertificates.Add(ClasseXML.x509Cert)
                XmlRetorno = objNotaCarioca.RecepcionarLoteRps(XmlAssinado)
            Else
                objNotaCariocaHomologacao.ClientCertificates.Add(ClasseXML.x509Cert)
                XmlRetorno = objNotaCariocaHomologacao.RecepcionarLoteRps(XmlAssinado)
            End If

        Catch ex As Exception
            EnviaWsArquivoNfe = False
            XmlRetorno = ex.Message & " - " & ex.Source
            Exit Function
        End Try

        EnviaWsArquivoNfe = InStr(XmlRetorno, "ListaMensagemRetorno") = 0

        GoTo final

bloco_Recife:

        Dim objNfse As New Nfse_v01
        Try

            If BoolProducao Then
                objNfse.ClientCertificates.Add(ClasseXML.x509Cert)
                XmlRetorno = objNfse.RecepcionarLoteRps(XmlAssinado)

            Else

                Throw New Exception("Não existe ambiente de homologação definido para a cidade de código: " & intCodCidade)

            End If

        Catch ex As Exception
            EnviaWsArquivoNfe = False
            XmlRetorno = ex.Message & " - " & ex.Source
            Exit Function
        End Try

        EnviaWsArquivoNfe = InStr(XmlRetorno, "ListaMensagemRetorno") = 0

        GoTo final

bloco_Manaus:

        ' The send uses its own generated client type, separate from the clients used by the two
        ' queries.
        Dim objNfseManaus As New NotaManaus_EnvioLoteRPS.RecepcionarLoteRPS
        Dim xmlCabecalhoManaus = Cabecalho_NotaManaus()
        Try

            If BoolProducao Then
                objNfseManaus.ClientCertificates.Add(ClasseXML.x509Cert)
                XmlRetorno = objNfseManaus.Execute(xmlCabecalhoManaus, XmlAssinado)

            Else

                Throw New Exception("Não existe ambiente de homologação definido para a cidade de código: " & intCodCidade)

            End If

        Catch ex As Exception
            EnviaWsArquivoNfe = False
            XmlRetorno = ex.Message & " - " & ex.Source
            Exit Function
        End Try

        EnviaWsArquivoNfe = InStr(XmlRetorno, "ListaMensagemRetorno") = 0

        GoTo final

bloco_VilaVelha:

        Dim objEnvio As New PrefeituraVilaVelha_ES.Abrasf23
        Try

            If BoolProducao Then
                objEnvio.ClientCertificates.Add(ClasseXML.x509Cert)
                XmlRetorno = objEnvio.recepcionarLoteRpsSincrono(XmlAssinado)

            Else

                Throw New Exception("Não existe ambiente de homologação definido para a cidade de código: " & intCodCidade)

            End If

        Catch ex As Exception
            EnviaWsArquivoNfe = False
            XmlRetorno = ex.Message & " - " & ex.Source
            Exit Function
        End Try

        EnviaWsArquivoNfe = InStr(XmlRetorno, "ListaMensagemRetorno") = 0

        GoTo final


bloco_SaoJose:

        Dim wsSaoJose As New NotaJoseense.NotaFiscalSoap
        Dim xmlCabecalhoSaoJose As String = Cabecalho_SaoJoseDosCampos()

        Try

            If BoolProducao Then
                wsSaoJose.ClientCertificates.Add(ClasseXML.x509Cert)
                XmlRetorno = wsSaoJose.RecepcionarLoteRpsV3(xmlCabecalhoSaoJose, XmlAssinado)
            Else
                Throw New Exception("Não existe ambiente de homologação definido para a cidade de código: " & intCodCidade)
            End If

        Catch ex As Exception
            EnviaWsArquivoNfe = False
            XmlRetorno = ex.Message & " - " & ex.Source
            Exit Function
        End Try

        ' Same strict test as the query: only an empty, self-closing ListaMensagemRetorno counts
        ' as success.
        EnviaWsArquivoNfe = InStr(XmlRetorno, "<ListaMensagemRetorno/>") > 0

        GoTo final
bloco_Curitiba:

        Dim objNfseCuritiba As New NotaCuritibana.WSNFSeV1001
        Try
            ServicePointManager.Expect100Continue = False

            ' The certificate and timeout are set before the branch, so they apply both to
            ' production sends and to test validation.
            objNfseCuritiba.ClientCertificates.Add(ClasseXML.x509Cert)
            objNfseCuritiba.Timeout = 36000

            If BoolProducao Then

                XmlRetorno = objNfseCuritiba.RecepcionarXml("RecepcionarLoteRps", XmlAssinado)

            Else

                ' Outside production, the batch is only validated and not sent. The response is
                ' the list of validation messages, serialized for the text test below; a list
                ' with no message (MensagemRetorno comes back Nothing) is a valid batch.
                Dim glm As NotaCuritibana.ListaMensagemRetorno

                ' ValidarXml returns a typed message list instead of text.
                glm = objNfseCuritiba.ValidarXml(XmlAssinado)

                Dim x As New System.Xml.Serialization.XmlSerializer(glm.GetType)
                Dim mem As New System.IO.StringWriter
                x.Serialize(mem, glm)
                XmlRetorno = mem.ToString

                ' A valid batch returns True here at once, skipping the text test below. When the
                ' list has messages, the serialized list goes on to that test.
                If glm.MensagemRetorno Is Nothing Then Return True

            End If

        Catch ex As Exception
            EnviaWsArquivoNfe = False
            XmlRetorno = ex.Message & " - " & ex.Source
            Exit Function
        End Try

        EnviaWsArquivoNfe = InStr(XmlRetorno, "ListaMensagemRetorno") = 0

        GoTo final

' With no service for the code, execution just reaches final, so the function returns its default
' False.
bloco_Else:

final:

    End Function

    Private Function ValidaEmail(ByVal strEmail As String) As Boolean
        Dim strFilter As String
        Dim ObjMatch As Match

        'Cria uma variável contendo uma expressão regular
        strFilter = "^[a-zA-Z][\w\.-]*[a-zA-Z0-9]@[a-zA-Z0-9][\w\.-]*[a-zA-Z0-9]\.[a-zA-Z][a-zA-Z\.]*[a-zA-Z]$"

        'usa a classe regex para validar o e-mail
        ObjMatch = Regex.Match(strEmail, strFilter)

        'se o e-mail é valido a propriedade Success é verdadeira
        If ObjMatch.Success Then
            Return True
        Else
            Return False
        End If

    End Function
End Class
