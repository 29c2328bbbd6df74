' Picks an X.509 certificate from the current user's personal store, signs XML with it as an
' enveloped XML-DSig signature, and validates XML files against an embedded schema and an optional
' external one. AssinaXML takes no certificate argument. It looks up, by Subject, the certificate
' held in the shared x509Cert field, so that field must be set before signing.
' SelecionarCertificado returns a certificate and its Subject but does not set that field itself.
' The certificate and signing methods report failure through a ByRef retornoErro string instead of
' throwing, and validation gathers its messages in listaErro, which the two event handlers fill.
Imports System.Xml
Imports System.Collections.ArrayList
Imports System.Collections
Imports System.Security.Cryptography
Imports System.Security.Cryptography.Xml
Imports System.Security.Cryptography.X509Certificates
Imports System.Xml.Schema
Imports System.Xml.Serialization

Friend Class ClasseXML
    Sub New()
    End Sub

    ''' <summary>
    ''' Set by the embedded-schema handler to end the read loop early. ValidaXML clears it at the
    ''' start but not between its two passes, so once it is set the external-schema pass reads
    ''' nothing.
    ''' </summary>
    Private ParaValidacao As Boolean
    ''' <summary>
    ''' Holds the messages added by both validation handlers and by ValidaXML's Catch; whether it is
    ''' empty decides the result of ValidaXML.
    ''' </summary>
    Private listaErro As ArrayList = New System.Collections.ArrayList()

    ''' <summary>
    ''' AssinaXML finds its signing certificate in the store by this certificate's Subject, so it
    ''' must be assigned before signing.
    ''' </summary>
    Protected Friend Shared x509Cert As System.Security.Cryptography.X509Certificates.X509Certificate2 = Nothing
    ''' <summary>
    ''' Never throws. On failure it returns Nothing with the message in retornoErro. CerDigitalSubject
    ''' is the certificate's Subject distinguished name.
    ''' </summary>
    Protected Friend Shared Function SelecionarCertificado(ByRef CerDigitalSubject As String, ByRef retornoErro As String, MostrarTodosCertificados As Boolean) _
           As System.Security.Cryptography.X509Certificates.X509Certificate2
        Dim _X509Certificate2 As New System.Security.Cryptography.X509Certificates.X509Certificate2
        Dim _X509certGroup As System.Security.Cryptography.X509Certificates.X509Certificate2Collection
        Try
            Dim _X509Store As New System.Security.Cryptography.X509Certificates.X509Store(System.Security.Cryptography.X509Certificates.StoreName.My, System.Security.Cryptography.X509Certificates.StoreLocation.CurrentUser)
            Dim coll As System.Security.Cryptography.X509Certificates.X509Certificate2Collection
            Dim Collection As System.Security.Cryptography.X509Certificates.X509Certificate2Collection
            Dim selection As System.Security.Cryptography.X509Certificates.X509Certificate2Collection
            Dim hwndParent As IntPtr
            _X509Store.Open(System.Security.Cryptography.X509Certificates.OpenFlags.OpenExistingOnly)
            coll = _X509Store.Certificates
            ' With MostrarTodosCertificados every certificate in the store is offered. Otherwise
            ' only certificates that are valid now, allow digital signature and have ICP-Brasil in
            ' the subject name are offered; the ICP-Brasil filter is skipped only when the first
            ' two filters already leave nothing.
            If MostrarTodosCertificados Then
                selection = _X509Store.Certificates
            Else
                Collection = coll.Find(System.Security.Cryptography.X509Certificates.X509FindType.FindByTimeValid, Now, True)
                selection = Collection.Find(System.Security.Cryptography.X509Certificates.X509FindType.FindByKeyUsage, X509KeyUsageFlags.DigitalSignature, True)
                If selection.Count > 0 Then
                    selection = selection.Find(System.Security.Cryptography.X509Certificates.X509FindType.FindBySubjectName, "ICP-Brasil", True)
                End If
            End If
            ' An empty subject means the user picks a certificate in the system dialog, and the
            ' chosen Subject is written back through CerDigitalSubject so later calls can pass it
            ' and skip the dialog. Otherwise the Subject must match a certificate in the filtered
            ' set exactly, which must also be valid unless all certificates are shown.
            If CerDigitalSubject = "" Then
                _X509certGroup = System.Security.Cryptography.X509Certificates.X509Certificate2UI.SelectFromCollection _
                    (selection, "Certificados Digitais", "Selecione o Certificado Digital para uso no aplicativo", _
                    System.Security.Cryptography.X509Certificates.X509SelectionFlag.SingleSelection, hwndParent)
                If _X509certGroup.Count = 0 Then
                    _X509Certificate2.Reset()
                    ' Thrown only to reach the Catch below, which turns it into a message in
                    ' retornoErro and a Nothing result.
                    Throw New System.Exception("Nenhum certificado digital foi selecionado ou o certificado selecionado está com problemas.")
                End If
                _X509Certificate2 = _X509certGroup(0)
                CerDigitalSubject = _X509Certificate2.Subject
            Else
                _X509certGroup = selection.Find(System.Security.Cryptography.X509Certificates.X509FindType.FindBySubjectDistinguishedName, CerDigitalSubject, Not MostrarTodosCertificados)
                If _X509certGroup.Count = 0 Then
                    _X509Certificate2.Reset()
                    Throw New System.Exception("Certificado digital não encontrado")
                Else
                    _X509Certificate2 = _X509certGroup(0)
                End If
            End If
            _X509Store.Close()
            SelecionarCertificado = _X509Certificate2
        Catch ex As Exception
            _X509Certificate2 = Nothing
            retornoErro = ex.Message
            SelecionarCertificado = _X509Certificate2
        End Try
    End Function

    ''' <summary>
    ''' Returns True with the signed document in retornoXMLAssinado. Every failure path ends without
    ''' a Return, so the function gives its default False, with a message in retornoErro.
    ''' </summary>
    Protected Friend Function AssinaXML(ByVal XMLString As String, ByRef retornoXMLAssinado As String, ByRef retornoErro As String, Optional ByVal CriptografaCampo As String = "", Optional ByVal AssinaCampo As String = "", Optional ByVal CriptografaCampo2 As String = "", Optional ByVal InserirAntesdoCampo As String = "", Optional ByVal codCidade As Long = 0) As Boolean
        Try
            Dim subject As String = ""


            If (ClasseXML.x509Cert IsNot Nothing) Then
                subject = x509Cert.Subject
            End If

            Dim cert As System.Security.Cryptography.X509Certificates.X509Certificate2 = New X509Certificate2()
            Dim store As New X509Store("MY", StoreLocation.CurrentUser)
            store.Open(OpenFlags.OpenExistingOnly)
            Dim coll As X509Certificate2Collection = store.Certificates
            ' validOnly is False here, so an expired certificate is still used if its Subject
            ' matches.
            Dim collection As X509Certificate2Collection = coll.Find(X509FindType.FindBySubjectDistinguishedName, subject, False)
            If collection.Count = 0 Then
                retornoErro = "Problemas no certificado digital. "
                Return False
            Else
                cert = collection(0)
            End If

            Dim doc As New XmlDocument()
            ' Keeping whitespace makes the signed text the same text that OuterXml returns;
            ' reformatting it would change the digest.
            doc.PreserveWhitespace = True

            Try
                doc.LoadXml(XMLString)

                Try

                    Dim signedXml As New SignedXml(doc)
                    signedXml.SigningKey = cert.PrivateKey
                    Dim Reference As New Reference()

                    Dim NumDoNo As Integer = 0
                    Dim ConTermoSignature As Integer = 0
                    Dim ConTermoSignatureProc As Integer = 0


                    'se estiver sendo usado para C-schema soap BHISS, criptografa uma segunda vez no cPFCNPJ
                    If String.IsNullOrEmpty(CriptografaCampo) Then
                        ' An empty Uri references the whole document, and the enveloped transform
                        ' added below leaves the signature itself out of the digest.
                        Reference.Uri = String.Empty
                    Else
' Assinar is re-entered for the CriptografaCampo2 pass and recounts the target elements.
' Assinar_Resto is re-entered once for each remaining element with the same name, with
' ConTermoSignature as the index.
Assinar:
                        NumDoNo = doc.GetElementsByTagName(CriptografaCampo).Count
Assinar_Resto:

                        ' The element's attribute named ID, in any letter case, becomes the
                        ' reference target: for example Id="L1" gives the Uri #L1.
                        For Each attr As XmlAttribute In doc.GetElementsByTagName(CriptografaCampo).Item(ConTermoSignature).Attributes
                            If attr.Name.ToUpper = "ID" Then
                                Reference.Uri = "#" + attr.InnerText
                            End If
                        Next

                    End If

                    Dim env As New XmlDsigEnvelopedSignatureTransform()
                    Reference.AddTransform(env)
                    Dim c14 As New XmlDsigC14NTransform()
                    Reference.AddTransform(c14)
                    signedXml.AddReference(Reference)

                    Dim keyInfo As New KeyInfo()
                    keyInfo.AddClause(New KeyInfoX509Data(cert))
                    signedXml.KeyInfo = keyInfo
                    signedXml.ComputeSignature()
                    Dim xmlDigitalSignature As XmlElement = signedXml.GetXml()

                    ' Without AssinaCampo the signature goes under the root, either appended or
                    ' placed before the root's first child named InserirAntesdoCampo; if there is
                    ' no such child, InsertBefore gets Nothing and appends. In this branch only
                    ' the first CriptografaCampo element is signed, because the loop below is not
                    ' reached.
                    If String.IsNullOrEmpty(AssinaCampo) Then
                        If InserirAntesdoCampo = "" Then
                            doc.DocumentElement.AppendChild(doc.ImportNode(xmlDigitalSignature, True))
                        Else
                            Dim nodeBefore As XmlNode = doc.DocumentElement
                            doc.DocumentElement.InsertBefore(doc.ImportNode(xmlDigitalSignature, True), nodeBefore.Item(InserirAntesdoCampo))
                        End If

                    Else
                        ' For these two codCidade values the signatures go to every other
                        ' AssinaCampo element: with three signed elements they land in AssinaCampo
                        ' items 0, 2 and 4. Any other value puts the signature for signed element
                        ' N into AssinaCampo item N.
                        Select Case codCidade
                            Case 3524402, 4209102

                                doc.GetElementsByTagName(AssinaCampo).Item(ConTermoSignatureProc).AppendChild(doc.ImportNode(xmlDigitalSignature, True))
                                ConTermoSignatureProc += 2
                            Case Else

                                doc.GetElementsByTagName(AssinaCampo).Item(ConTermoSignature).AppendChild(doc.ImportNode(xmlDigitalSignature, True))
                        End Select

                        ConTermoSignature = ConTermoSignature + 1

                        ' NumDoNo was counted before any signature was added, so it is the number
                        ' of CriptografaCampo elements. Each further element gets a fresh
                        ' Reference and SignedXml so that references don't build up in one
                        ' signature.
                        If ConTermoSignature < NumDoNo Then
                            Reference = New Reference
                            signedXml = New SignedXml(doc)
                            signedXml.SigningKey = cert.PrivateKey
                            GoTo Assinar_Resto
                        End If

                    End If

                    ' The second pass reuses the same labels with CriptografaCampo2 as the target
                    ' and AssinaCampo cleared, so it adds one more signature, over that element's
                    ' first occurrence, under the root. Clearing CriptografaCampo2 stops a third
                    ' pass.
                    If CriptografaCampo2 <> "" Then
                        Reference = New Reference
                        signedXml = New SignedXml(doc)
                        signedXml.SigningKey = cert.PrivateKey

                        AssinaCampo = ""
                        CriptografaCampo = CriptografaCampo2
                        CriptografaCampo2 = ""
                        ConTermoSignature = 0
                        GoTo Assinar
                    End If


                    retornoXMLAssinado = doc.OuterXml
                    Return True
                Catch ex As Exception
                    ' Errors raised while signing are reported with their source, stack trace and
                    ' failing method.
                    retornoErro = "Erro: Ao assinar o documento - " + ex.Message
                    retornoErro = retornoErro + vbCrLf + ex.Source + " - " + ex.StackTrace.ToString()
                    retornoErro = retornoErro + ex.TargetSite.ToString()
                End Try

            Catch ex As Exception
                ' Reached when LoadXml rejects the input as XML.
                retornoErro = "Erro: XML mal formado - " + ex.Message
                retornoErro = retornoErro + vbCrLf + ex.Source + " - " + ex.StackTrace.ToString()
                retornoErro = retornoErro + ex.TargetSite.ToString()
            End Try

        Catch ex As Exception
            ' This outer Catch covers opening the certificate store and reading the shared
            ' certificate.
            retornoErro = "Erro: Problema ao acessar o certificado digital. " + ex.Message
            retornoErro = retornoErro + vbCrLf + ex.Source + " - " + ex.StackTrace.ToString()
            retornoErro = retornoErro + ex.TargetSite.ToString()
        End Try
    End Function

    ''' <summary>
    ''' Validates the internal file against the schema embedded as PelsaRa.PELSARA.xsd and, when
    ''' caminhoXsdExterno names a file, against that schema too. Never throws: on failure it
    ''' returns False with the messages in retornoErro, one a line.
    ''' </summary>
    Protected Friend Function ValidaXML(ByVal caminhoArquivo As String, ByRef retornoErro As String, ByVal caminhoXsdExterno As String) As Boolean
        ' Both pieces of state are reset here so that messages and the stop flag from an earlier
        ' call don't carry over.
        listaErro.Clear()
        ParaValidacao = False

        ' Reads the whole file through a validating reader, so the handler sees every error,
        ' until a handler sets ParaValidacao.
        Dim leValidando = Sub(schema As XmlSchema, handler As ValidationEventHandler)
                              Dim settings As New XmlReaderSettings()
                              settings.ValidationType = ValidationType.Schema
                              settings.Schemas.Add(schema)
                              AddHandler settings.ValidationEventHandler, handler
                              Using reader As XmlReader = XmlReader.Create(caminhoArquivo, settings)
                                  While Not ParaValidacao AndAlso reader.Read()
                                  End While
                              End Using
                          End Sub

        Try
            ' The embedded schema is always checked first. The external schema is checked only
            ' when a path is given and only if the first pass did not throw.
            Using xsd As System.IO.Stream = GetType(ClasseXML).Assembly.GetManifestResourceStream("PelsaRa.PELSARA.xsd")
                leValidando(XmlSchema.Read(xsd, Nothing), AddressOf Valida_Eventos_XSD_Handler)
            End Using
            If caminhoXsdExterno <> "" Then
                Using xsd As XmlReader = XmlReader.Create(caminhoXsdExterno)
                    leValidando(XmlSchema.Read(xsd, Nothing), AddressOf Valida_Eventos_XSD_EXTERNO_Handler)
                End Using
            End If
        Catch ex As Exception
            ' A file or schema that can't be read (missing, not well-formed) is one more message.
            listaErro.Add(ex.Message)
        End Try
        ' The result is True only when no handler and no Catch added a message.
        retornoErro = String.Join(vbCrLf, listaErro.ToArray())
        Return listaErro.Count = 0
    End Function

    Private Sub Valida_Eventos_XSD_Handler(ByVal sender As Object, ByVal args As ValidationEventArgs)
        If args.Exception.LineNumber = 2 Then
            ParaValidacao = True
        End If
        ' A fixed-value mismatch on VERSAO is matched by its full message text, ignoring case, and
        ' replaced by two messages about the component's version. This only works while the
        ' validator produces exactly that text.
        If UCase(args.Message) = UCase("O valor do atributo 'VERSAO' não é igual ao seu valor fixo.") Then
            listaErro.Add("A Versão do Componente PelsaRa está desatualizada.")
            listaErro.Add("Não será possível gerar o arquivo.")
        Else
            listaErro.Add(args.Message & " Linha: " & args.Exception.LineNumber & " Posicao: " & args.Exception.LinePosition)
        End If
    End Sub

    ''' <summary>
    ''' Errors from the external schema are recorded without line or position and never stop the
    ''' read.
    ''' </summary>
    Private Sub Valida_Eventos_XSD_EXTERNO_Handler(ByVal sender As Object, ByVal args As ValidationEventArgs)
        listaErro.Add(args.Message)
    End Sub
End Class
