' Defines seven completion event-argument classes and a matching handler delegate for each, one
' pair per asynchronous web service operation. Each class keeps that operation's raw results array
' in a private field, set once by its Friend constructor. The error, cancellation flag and user
' state go to the AsyncCompletedEventArgs base. Reading Result first calls
' RaiseExceptionIfNecessary, so a failed or cancelled call throws instead of returning a value;
' only then is the first array element cast to String.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PrefeituraNovoHamburgo
    
    ''' <summary>
    ''' Carries the String outcome of the ConsultaSituacaoLoteRPS call. DebuggerStepThrough makes
    ''' the debugger step over its members, and DesignerCategory "code" stops the designer from
    ''' opening the class as a visual component.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultaSituacaoLoteRPSCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the outcome array as passed in. Only index 0 is ever read, and nothing here checks
        ''' the array's length or element type.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in the same assembly can create an instance. The exception,
        ''' cancelled and userState arguments go to the base class, which exposes them as Error,
        ''' Cancelled and UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Assigning an array stores the reference, not a copy, so later changes to the
            ' caller's array show through Result.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws before the result is touched: a TargetInvocationException wrapping Error
                ' when the call failed, or an InvalidOperationException when it was cancelled. A
                ' handler should therefore test Error and Cancelled before reading Result.
                Me.RaiseExceptionIfNecessary
                ' If element 0 is Nothing, the result is Nothing, and a convertible value such as
                ' the Integer 5 becomes "5". A Nothing results array raises
                ' NullReferenceException, and an empty one raises IndexOutOfRangeException.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0")>  _
    Public Delegate Sub ConsultaSituacaoLoteRPSCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaSituacaoLoteRPSCompletedEventArgs)
    
    ''' <summary>
    ''' Same shape as the class above, but for ConsultarSituacaoLoteRPS. The two names differ only
    ''' in Consulta versus Consultar and are distinct types, so their handler delegates cannot be
    ''' swapped.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultarSituacaoLoteRPSCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Used the same way as every constructor in this file: the base class keeps the error and
        ''' cancellation state, and the array is kept here.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' The check runs on every read, so a failed call throws each time Result is
                ' accessed, not only the first time.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0")>  _
    Public Delegate Sub ConsultarSituacaoLoteRPSCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarSituacaoLoteRPSCompletedEventArgs)
    
    ''' <summary>
    ''' Result wrapper for the ConsultaNFSePorRPS operation. Like the others, it exposes only the
    ''' first element of its outcome array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultaNFSePorRPSCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' When Cancelled is true and Error is Nothing, this throws
                ' InvalidOperationException, so no partial string is ever returned.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0")>  _
    Public Delegate Sub ConsultaNFSePorRPSCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaNFSePorRPSCompletedEventArgs)
    
    ''' <summary>
    ''' Result wrapper for ConsultarNFSePorRPS, distinct from the ConsultaNFSePorRPS class above
    ''' despite the near-identical name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultarNFSePorRPSCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' The result is a plain String; any structure inside it is left for the caller to
                ' parse.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0")>  _
    Public Delegate Sub ConsultarNFSePorRPSCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarNFSePorRPSCompletedEventArgs)
    
    ''' <summary>
    ''' Result wrapper for the ConsultarNfse operation, with the same construction and guarded-read
    ''' rules as the classes above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultarNfseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Element 0 must be a String or convertible to one; for example, an object that
                ' cannot convert throws InvalidCastException here.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0")>  _
    Public Delegate Sub ConsultarNfseCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarNfseCompletedEventArgs)
    
    ''' <summary>
    ''' Result wrapper for ConsultarUrlVisualizacaoNfse, whose outcome is likewise returned as the
    ''' first array element cast to String.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultarUrlVisualizacaoNfseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0")>  _
    Public Delegate Sub ConsultarUrlVisualizacaoNfseCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarUrlVisualizacaoNfseCompletedEventArgs)
    
    ''' <summary>
    ''' Result wrapper for ConsultarUrlVisualizacaoNfseSerie, the last of the seven
    ''' operation-specific classes, each paired with the delegate declared after it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultarUrlVisualizacaoNfseSerieCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' As in every class here, this guard must come before the cast, or a failed call
                ' would surface as a misleading cast or index error instead of its real cause.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0")>  _
    Public Delegate Sub ConsultarUrlVisualizacaoNfseSerieCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarUrlVisualizacaoNfseSerieCompletedEventArgs)
    
End Namespace
