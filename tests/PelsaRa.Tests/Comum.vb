<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: the repository's files, the test certificate's Subject (made by
''' stubs/certificado.sh) and copies of the sample internal file for a city and environment.
''' </summary>
Public Module Comum

    Public Const Subject As String = "CN=PELSARA TESTE:00000000000191, OU=Teste, O=ICP-Brasil, C=BR"

    Public Function Raiz() As String
        Dim pasta = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Path.Combine(pasta, "examples", "lote.xml"))
            pasta = Path.GetDirectoryName(pasta.TrimEnd(Path.DirectorySeparatorChar))
        Loop
        Return pasta
    End Function

    ''' <summary>
    ''' A copy of examples/lote.xml in a new temporary folder, with EMISSOR's city and
    ''' environment set, and optionally changed further by the caller.
    ''' </summary>
    Public Function Lote(codCidade As Long, Optional producao As Boolean = True, Optional altera As Action(Of XmlDocument) = Nothing) As String
        Dim doc As New XmlDocument
        doc.Load(Path.Combine(Raiz(), "examples", "lote.xml"))
        doc("PELSARA")("EMISSOR")("CODIGO_CIDADE").InnerText = codCidade.ToString
        doc("PELSARA")("EMISSOR")("AMBIENTE_PRODUCAO").InnerText = If(producao, "1", "0")
        If altera IsNot Nothing Then altera(doc)
        Dim pasta = Path.Combine(Path.GetTempPath(), "pelsara-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(pasta)
        Dim arquivo = Path.Combine(pasta, "lote.xml")
        doc.Save(arquivo)
        Return arquivo
    End Function

End Module

''' <summary>
''' Starts the stand-in of the city services (stubs/NfseStandIn) on the port that
''' examples/App.config names, for the tests of the Servidor collection, and stops it after.
''' </summary>
Public Class StandIn
    Implements IDisposable

    Private ReadOnly processo As Process

    Public Sub New()
        ' The addresses of examples/App.config, the example's configuration, go into the library's
        ' settings here: Mono's settings provider reads no configuration in the test host.
        Dim config As New XmlDocument
        config.Load(Path.Combine(Raiz(), "examples", "App.config"))
        For Each setting As XmlElement In config.SelectNodes("//PelsaRa.My.MySettings/setting")
            PelsaRa.My.MySettings.Default(setting.GetAttribute("name")) = setting("value").InnerText
        Next

        Dim exe = Path.Combine(Raiz(), "stubs", "NfseStandIn", "bin", "Debug", "net48", "NfseStandIn.exe")
        processo = Process.Start(New ProcessStartInfo("mono", """" & exe & """ 8765") With {.UseShellExecute = False})
        For tentativa = 1 To 100
            Try
                Using cliente As New System.Net.Sockets.TcpClient("127.0.0.1", 8765)
                    Return
                End Using
            Catch ex As System.Net.Sockets.SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
        Throw New InvalidOperationException("The stand-in did not start.")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        processo.Kill()
        processo.WaitForExit()
    End Sub

End Class

<CollectionDefinition("Servidor")>
Public Class ServidorCollection
    Implements ICollectionFixture(Of StandIn)
End Class
