' Four classes carry the outcome of a finished asynchronous SOAP call from the client in
' Reference.vb to the code handling it. Each one holds the raw result array, and hands the error,
' the cancellation flag and the caller's user state to AsyncCompletedEventArgs. Only the client's
' completion callbacks create them, through Friend constructors, and pass them to handlers of the
' matching delegate type declared at the end. Reading Result first calls
' RaiseExceptionIfNecessary, so a handler should check Error and Cancelled before reading Result.
Namespace www
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class TimbrarCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The object array exactly as the asynchronous invoke returned it; only element 0, the
        ''' deserialized return value, is ever read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly (the client's OnTimbrarOperationCompleted) builds
        ''' it; exception, cancelled and userState go unchanged to the base class.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As wsTimbradoResponse
            Get
                ' Throws if the call failed or was cancelled, so the cast below only runs for a
                ' call that completed normally.
                Me.RaiseExceptionIfNecessary
                ' Element 0 is the wsTimbradoResponse the SOAP reply was deserialized into; CType
                ' of Nothing yields Nothing rather than throwing.
                Return CType(Me.results(0),wsTimbradoResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class AutenticarCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same role as in TimbrarCompletedEventArgs: raw results, of which only index 0 is used.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only by OnAutenticarOperationCompleted in the client.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As wsAutenticarResponse
            Get
                ' Throws for a failed or cancelled Autenticar call before results is indexed.
                Me.RaiseExceptionIfNecessary
                ' Element 0 holds the wsAutenticarResponse.
                Return CType(Me.results(0),wsAutenticarResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class Cancelacion_1CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results of an asynchronous Cancelacion_1 call.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only by OnCancelacion_1OperationCompleted.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As wsCancelacionResponse
            Get
                ' Guards the cast against a failed or cancelled call.
                Me.RaiseExceptionIfNecessary
                ' Cancelacion_1 and Cancelacion_2 both answer with wsCancelacionResponse, so this
                ' cast matches the one in Cancelacion_2CompletedEventArgs.
                Return CType(Me.results(0),wsCancelacionResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class Cancelacion_2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results of an asynchronous Cancelacion_2 call.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only by OnCancelacion_2OperationCompleted.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As wsCancelacionResponse
            Get
                ' Guards the cast against a failed or cancelled call.
                Me.RaiseExceptionIfNecessary
                ' Element 0 holds the wsCancelacionResponse.
                Return CType(Me.results(0),wsCancelacionResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209")>  _
    Public Delegate Sub TimbrarCompletedEventHandler(ByVal sender As Object, ByVal e As TimbrarCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209")>  _
    Public Delegate Sub AutenticarCompletedEventHandler(ByVal sender As Object, ByVal e As AutenticarCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209")>  _
    Public Delegate Sub Cancelacion_1CompletedEventHandler(ByVal sender As Object, ByVal e As Cancelacion_1CompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209")>  _
    Public Delegate Sub Cancelacion_2CompletedEventHandler(ByVal sender As Object, ByVal e As Cancelacion_2CompletedEventArgs)
End Namespace
