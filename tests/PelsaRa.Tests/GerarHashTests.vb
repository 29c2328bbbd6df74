''' <summary>
''' Checks gerarHash of Nf_Servicos. On its own it gives the text's SHA-1 as lowercase hex. With
''' True it gives a Base64 RSA PKCS#1 SHA-1 signature that the public key of ClasseXML.x509Cert
''' verifies, so that certificate is selected first.
''' </summary>
Public Class GerarHashTests

    <Fact>
    Public Sub SemCertificadoDaOSha1EmHexadecimal()
        Assert.Equal("a9993e364706816aba3e25717850c26c9cd0d89d", New Nf_Servicos().gerarHash("abc"))
    End Sub

    <Fact>
    Public Sub ComCertificadoAssinaOSha1ComAChavePrivada()
        Dim erro As String = ""
        ClasseXML.x509Cert = ClasseXML.SelecionarCertificado(Subject, erro, False)
        Assert.True(ClasseXML.x509Cert IsNot Nothing, erro)

        Dim assinatura = Convert.FromBase64String(New Nf_Servicos().gerarHash("abc", True))

        Dim chavePublica = CType(ClasseXML.x509Cert.PublicKey.Key, RSA)
        Assert.True(chavePublica.VerifyData(Text.Encoding.ASCII.GetBytes("abc"), assinatura, HashAlgorithmName.SHA1, RSASignaturePadding.Pkcs1))
        ' Changing one letter must fail the check, so the signature covers the exact input.
        Assert.False(chavePublica.VerifyData(Text.Encoding.ASCII.GetBytes("abd"), assinatura, HashAlgorithmName.SHA1, RSASignaturePadding.Pkcs1))
    End Sub

End Class
