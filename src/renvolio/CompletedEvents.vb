' Delivers the outcome of asynchronous web service calls to the handlers that callers attach to
' completion events. Each EventArgs class keeps the object array returned by the call and passes
' the error, cancellation flag and caller state to AsyncCompletedEventArgs. Its Result property
' first rethrows a stored failure or reports cancellation, then casts element 0 to the operation's
' return type. Each delegate ties a completion event to its own EventArgs type.
Option Strict Off
Option Explicit On

Namespace renvolio
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class verifyTransaction4CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw return values of the call. Only index 0 is read, so an empty or Nothing array makes
        ''' Result throw after the status check passes.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only this assembly creates these. The status arguments go to the base class,
        ''' where Result checks them.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Throws if the call failed or was cancelled, so the cast below runs only after a
                ' successful call.
                Me.RaiseExceptionIfNecessary
                ' With Option Strict Off this is a runtime conversion: a Nothing element gives
                ' Nothing, and an Integer 5 would become "5".
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class viewTransactionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As TransResult
            Get
                Me.RaiseExceptionIfNecessary
                ' A value that is not a TransResult makes this cast throw InvalidCastException.
                Return CType(Me.results(0),TransResult)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handlers should check e.Error and e.Cancelled before reading e.Result, because Result throws
    ''' in either case.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016")>  _
    Public Delegate Sub reverseTransResultCompletedEventHandler(ByVal sender As Object, ByVal e As reverseTransResultCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016")>  _
    Public Delegate Sub reverseTransactionCompletedEventHandler(ByVal sender As Object, ByVal e As reverseTransactionCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016")>  _
    Public Delegate Sub verifyTransaction2CompletedEventHandler(ByVal sender As Object, ByVal e As verifyTransaction2CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016")>  _
    Public Delegate Sub verifyTransaction3CompletedEventHandler(ByVal sender As Object, ByVal e As verifyTransaction3CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016")>  _
    Public Delegate Sub verifyTransaction4CompletedEventHandler(ByVal sender As Object, ByVal e As verifyTransaction4CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016")>  _
    Public Delegate Sub verifyTransactionCompletedEventHandler(ByVal sender As Object, ByVal e As verifyTransactionCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016")>  _
    Public Delegate Sub viewTransactionCompletedEventHandler(ByVal sender As Object, ByVal e As viewTransactionCompletedEventArgs)
    
End Namespace
