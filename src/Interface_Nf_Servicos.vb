Imports System.Runtime.InteropServices

''' <summary>
''' The COM interface of Nf_Servicos: the four jobs an invoicing program calls.
''' </summary>
<ComVisible(True)>
Public Interface Interface_Nf_Servicos

    ''' <summary>
    ''' Returns whether the send succeeded, with the answer in XmlRetorno and any error text in
    ''' RetornoErro. CerDigitalSubject is ByRef, so the callee can change the caller's subject
    ''' string.
    ''' </summary>
    Function Enviar(ByVal CaminhoArquivoXML As String, ByRef XmlRetorno As String, ByRef RetornoErro As String, Optional MostraMensagens As Boolean = False, Optional ByRef CerDigitalSubject As String = "", Optional MostrarTodosCertificados As Boolean = False) As Boolean

    ''' <summary>
    ''' The example passes the same path it gave Enviar as XmlRetorno here as xmlRecibo, and the
    ''' internal file as ArquivoXmlEllas.
    ''' </summary>
    Function ConsultaSituacaoLote(ByVal xmlRecibo As String, ByVal ArquivoXmlEllas As String, ByRef XmlRetorno As String, ByRef RetornoErro As String, Optional MostraMensagens As Boolean = False, Optional ByRef CerDigitalSubject As String = "", Optional MostrarTodosCertificados As Boolean = False) As Boolean

    ''' <summary>
    ''' Same parameters as ConsultaSituacaoLote. In the example, its XmlRetorno becomes
    ''' CancelarNFSE's xmlRecibo.
    ''' </summary>
    Function ConsultaLote(ByVal xmlRecibo As String, ByVal ArquivoXmlEllas As String, ByRef XmlRetorno As String, ByRef RetornoErro As String, Optional MostraMensagens As Boolean = False, Optional ByRef CerDigitalSubject As String = "", Optional MostrarTodosCertificados As Boolean = False) As Boolean

    ''' <summary>
    ''' In the example, xmlConsultaLoteEllas receives the internal file's path.
    ''' </summary>
    Function CancelarNFSE(ByVal xmlRecibo As String, ByVal xmlConsultaLoteEllas As String, ByRef XmlRetorno As String, ByRef RetornoErro As String, Optional MostraMensagens As Boolean = False, Optional ByRef CerDigitalSubject As String = "", Optional MostrarTodosCertificados As Boolean = False) As Boolean

End Interface
