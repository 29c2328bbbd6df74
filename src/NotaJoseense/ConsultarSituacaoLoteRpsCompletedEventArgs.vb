' Carries the outcome of an asynchronous ConsultarSituacaoLoteRps call to its completion handler,
' keeping the raw result array and exposing its first element as the typed response.
Option Strict On
Option Explicit On


Namespace NotaJoseense
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultarSituacaoLoteRpsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As ConsultarSituacaoLoteRpsResponseConsultarSituacaoLoteRpsResposta
            Get
                ' Throws if the call failed or was cancelled, so results(0) is read only after a
                ' successful completion.
                Me.RaiseExceptionIfNecessary
                ' Only the first element is used.
                Return CType(Me.results(0),ConsultarSituacaoLoteRpsResponseConsultarSituacaoLoteRpsResposta)
            End Get
        End Property
    End Class
    
End Namespace
