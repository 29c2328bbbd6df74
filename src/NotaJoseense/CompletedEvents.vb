Option Strict Off
Option Explicit On

Namespace NotaJoseense
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ConsultarNfsePorRpsV3CompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarNfsePorRpsV3CompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub RecepcionarLoteRpsCompletedEventHandler(ByVal sender As Object, ByVal e As RecepcionarLoteRpsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ConsultarNfsePorRpsV4CompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarNfsePorRpsV4CompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ConsultarNfsePorRpsCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarNfsePorRpsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ConsultarNfseCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarNfseCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ConsultarNfseV3CompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarNfseV3CompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ConsultarNfseV4CompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarNfseV4CompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ConsultarSituacaoLoteRpsV3CompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarSituacaoLoteRpsV3CompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ConsultarSituacaoLoteRpsV4CompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarSituacaoLoteRpsV4CompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ConsultarLoteRpsCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarLoteRpsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub RecepcionarLoteRpsV4CompletedEventHandler(ByVal sender As Object, ByVal e As RecepcionarLoteRpsV4CompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub RecepcionarLoteRpsV3CompletedEventHandler(ByVal sender As Object, ByVal e As RecepcionarLoteRpsV3CompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ConsultarLoteRpsV3CompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarLoteRpsV3CompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ConsultarLoteRpsV4CompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarLoteRpsV4CompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub CancelarNfseCompletedEventHandler(ByVal sender As Object, ByVal e As CancelarNfseCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub CancelarNfseV4CompletedEventHandler(ByVal sender As Object, ByVal e As CancelarNfseV4CompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub CancelarNfseV3CompletedEventHandler(ByVal sender As Object, ByVal e As CancelarNfseV3CompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ConsultarSituacaoLoteRpsCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarSituacaoLoteRpsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ConsultarNfsePorRpsV3CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Out values of the finished call as handed to the constructor. Only element 0 is ever
        ''' read, and only by Result.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly can build one. Handlers just receive it through
        ''' ConsultarNfsePorRpsV3CompletedEventHandler.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class exposes these three values as Error, Cancelled and UserState.
            ' UserState is the object the caller passed when starting the call, which lets one
            ' handler tell concurrent requests apart.
            MyBase.New(exception, cancelled, userState)
            ' Kept as given. Nothing is read from it until Result is asked for.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws before the array is indexed: a TargetInvocationException wrapping Error
                ' if the call failed, or an InvalidOperationException if it was cancelled.
                ' Handlers should test e.Error and e.Cancelled first.
                Me.RaiseExceptionIfNecessary
                ' The V3 query answer arrives as plain XML text, not a typed object, so the caller
                ' parses it.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class RecepcionarLoteRpsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Set once at construction and not changed afterwards.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same four-argument shape as every completion class in this file: results first, then the
        ''' values for AsyncCompletedEventArgs.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' exception is Nothing on success. cancelled is True only when the call was cancelled
            ' before it completed.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As RecepcionarLoteRpsResponseEnviarLoteRpsResposta
            Get
                ' Guards the read, so when Error is set Result never returns, whatever results
                ' holds.
                Me.RaiseExceptionIfNecessary
                ' Unlike the V3 and V4 variants, this operation's answer was already deserialized
                ' into RecepcionarLoteRpsResponseEnviarLoteRpsResposta, so the cast yields the
                ' typed reply.
                Return CType(Me.results(0),RecepcionarLoteRpsResponseEnviarLoteRpsResposta)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ConsultarNfsePorRpsV4CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' One array per completion. Index 0 carries the operation's return value.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built when a ConsultarNfsePorRpsV4 call ends, whether it succeeded, failed or was
        ''' cancelled.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Example: a cancelled call has Cancelled True, so this throws
                ' InvalidOperationException and the cast below never runs.
                Me.RaiseExceptionIfNecessary
                ' Returned as XML text, as for the V3 query. If element 0 is Nothing, Result is
                ' Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ConsultarNfsePorRpsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the out values. Element 0 is the typed reply.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' userState is passed through untouched for the handler to match against its request.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ConsultarNfsePorRpsResponseConsultarNfseRpsResposta
            Get
                ' A failed call rethrows here, wrapped in TargetInvocationException, so the
                ' original error is in InnerException.
                Me.RaiseExceptionIfNecessary
                ' Typed reply. The older, unversioned operation returns
                ' ConsultarNfsePorRpsResponseConsultarNfseRpsResposta rather than a string.
                Return CType(Me.results(0),ConsultarNfsePorRpsResponseConsultarNfseRpsResposta)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ConsultarNfseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Results of a finished ConsultarNfse call.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Only this assembly can call this constructor, so outside code reads but does not create
        ''' these objects.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ConsultarNfseResponseConsultarNfseResposta
            Get
                ' Checks Error and Cancelled on every read of Result, not just the first.
                Me.RaiseExceptionIfNecessary
                ' Cast to ConsultarNfseResponseConsultarNfseResposta, the deserialized answer of
                ' the unversioned query.
                Return CType(Me.results(0),ConsultarNfseResponseConsultarNfseResposta)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ConsultarNfseV3CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Out values of a ConsultarNfseV3 call. Nothing past index 0 is used.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The base constructor receives the outcome, and this class keeps only the data.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' On failure or cancellation, throws instead of returning a partial value.
                Me.RaiseExceptionIfNecessary
                ' V3 returns its answer as a string, which the caller must parse.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ConsultarNfseV4CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the ConsultarNfseV4 return value.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same construction path as the V3 variant. Only the handler delegate type differs.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Reading Result in a handler without first checking e.Error turns a service
                ' failure into an exception thrown in that handler.
                Me.RaiseExceptionIfNecessary
                ' The V4 answer is text as well, so the V3 and V4 queries hand back the same type.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ConsultarSituacaoLoteRpsV3CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Kept for Result. Index 0 is the status answer.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Created once per completed ConsultarSituacaoLoteRpsV3 call.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Error takes precedence: the base check throws for an error before it looks at
                ' Cancelled.
                Me.RaiseExceptionIfNecessary
                ' Status comes back as XML text, not as a typed object.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ConsultarSituacaoLoteRpsV4CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Return values of a ConsultarSituacaoLoteRpsV4 call.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' results, exception, cancelled and userState arrive together from the finishing call.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Reading Result is only meaningful after a successful completion. Otherwise this
                ' throws.
                Me.RaiseExceptionIfNecessary
                ' String result, matching the V3 status call.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ConsultarLoteRpsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the typed batch answer at index 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Internal construction. Handlers get it as the second argument of
        ''' ConsultarLoteRpsCompletedEventHandler.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ConsultarLoteRpsResponseConsultarLoteRpsResposta
            Get
                ' Throws for failed or cancelled calls before the cast is attempted.
                Me.RaiseExceptionIfNecessary
                ' Deserialized ConsultarLoteRpsResponseConsultarLoteRpsResposta. The versioned
                ' batch queries return strings instead.
                Return CType(Me.results(0),ConsultarLoteRpsResponseConsultarLoteRpsResposta)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class RecepcionarLoteRpsV4CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Out values of a RecepcionarLoteRpsV4 submission.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The only way to create one is from this assembly, since the constructor is Friend.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' A cancelled or failed submission makes Result throw, so a handler cannot read a
                ' value from a call that never completed.
                Me.RaiseExceptionIfNecessary
                ' The V4 submission answer is XML text. The unversioned submission uses a typed
                ' reply.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class RecepcionarLoteRpsV3CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Index 0 carries the RecepcionarLoteRpsV3 return value.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The base class keeps the outcome, and this class keeps the data.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' The same guard as every Result in this file: throws on error or cancellation.
                Me.RaiseExceptionIfNecessary
                ' Returned as a string for the caller to parse.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ConsultarLoteRpsV3CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Results of a ConsultarLoteRpsV3 call.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Each completion gets its own instance, so handlers do not share result arrays between
        ''' calls.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Check e.Error and e.Cancelled before this property, or be ready to catch what it
                ' throws.
                Me.RaiseExceptionIfNecessary
                ' Text answer, unlike the typed unversioned ConsultarLoteRps.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ConsultarLoteRpsV4CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Return values of a ConsultarLoteRpsV4 call, with element 0 used.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' userState flows to UserState unchanged, which lets a caller tag each V4 query.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Surfaces any stored failure here rather than at the moment the event fired.
                Me.RaiseExceptionIfNecessary
                ' String result, the same type as the V3 batch query.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class CancelarNfseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the typed cancellation reply at index 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built when a CancelarNfse call ends. The four arguments follow the same order as in the
        ''' other classes.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As CancelarNfseResponseCancelarNfseResposta
            Get
                ' An error from the cancellation request reaches the caller here, as the
                ' InnerException of a TargetInvocationException.
                Me.RaiseExceptionIfNecessary
                ' Cast to CancelarNfseResponseCancelarNfseResposta, the deserialized reply of the
                ' unversioned cancellation.
                Return CType(Me.results(0),CancelarNfseResponseCancelarNfseResposta)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class CancelarNfseV4CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Out values of a CancelarNfseV4 call.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend constructor, so these objects come only from the completing call inside this
        ''' assembly.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws when the cancellation request failed or was itself cancelled.
                Me.RaiseExceptionIfNecessary
                ' The V4 cancellation answer is XML text.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class CancelarNfseV3CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 is the CancelarNfseV3 return value.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same pattern as CancelarNfseV4. Only the handler delegate type differs.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' No value is handed out unless the call finished without error or cancellation.
                Me.RaiseExceptionIfNecessary
                ' Returned as a string, so the V3 and V4 cancellations share a result type.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
End Namespace
