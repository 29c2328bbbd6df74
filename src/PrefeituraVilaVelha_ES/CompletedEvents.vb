Option Strict Off
Option Explicit On

Namespace PrefeituraVilaVelha_ES
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub consultarLoteRpsCompletedEventHandler(ByVal sender As Object, ByVal e As consultarLoteRpsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub cancelarNfseCompletedEventHandler(ByVal sender As Object, ByVal e As cancelarNfseCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub recepcionarLoteRpsCompletedEventHandler(ByVal sender As Object, ByVal e As recepcionarLoteRpsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub consultarNfsePorRpsCompletedEventHandler(ByVal sender As Object, ByVal e As consultarNfsePorRpsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub consultarNfsePorFaixaCompletedEventHandler(ByVal sender As Object, ByVal e As consultarNfsePorFaixaCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub consultarNfseServicoPrestadoCompletedEventHandler(ByVal sender As Object, ByVal e As consultarNfseServicoPrestadoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub recepcionarLoteRpsSincronoCompletedEventHandler(ByVal sender As Object, ByVal e As recepcionarLoteRpsSincronoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub consultarNfseServicoTomadoCompletedEventHandler(ByVal sender As Object, ByVal e As consultarNfseServicoTomadoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub gerarNfseCompletedEventHandler(ByVal sender As Object, ByVal e As gerarNfseCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub substituirNfseCompletedEventHandler(ByVal sender As Object, ByVal e As substituirNfseCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class consultarNfsePorFaixaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply parts for consultarNfsePorFaixa handed in at construction; element 0 is the only
        ''' one Result reads, and no length check is made on the array.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend constructor; the instance reaches consultarNfsePorFaixaCompletedEventHandler
        ''' subscribers as e, with Error, Cancelled and UserState set by the base call below.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The reference is kept as is, not copied, so the array's contents at the moment
            ' Result is read are what the handler gets.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws TargetInvocationException around Error when the call failed and
                ' InvalidOperationException when it was cancelled; only a call that neither failed
                ' nor was cancelled gets past this line.
                Me.RaiseExceptionIfNecessary
                ' Run-time conversion under Option Strict Off: a String element is returned
                ' unchanged, Nothing stays Nothing, and a Nothing or empty array throws at the
                ' index.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
End Namespace
