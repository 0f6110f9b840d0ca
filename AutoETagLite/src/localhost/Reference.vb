Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace localhost
    
    ''' <summary>
    ''' This class wraps the reply of the asynchronous GetTagCountNEW2 call, and the event args
    ''' classes below follow the same pattern.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class GetTagCountNEW2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' This array holds the call's return values in order, and only the first element is ever
        ''' read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The constructor is Friend, so only code in this assembly creates these objects. The
        ''' error, cancel and user-state values go straight to the base class.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The userState passed here comes back on the event as UserState, so a handler can
            ' match this completion to the call that started it when several calls are in flight.
            MyBase.New(exception, cancelled, userState)
            ' The array reference is stored, not copied, so later writes to the caller's array
            ' show through Result. It is not checked here, so a Nothing or empty array only fails
            ' when Result reads element 0.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Result is a String, not a number, even for a count, so convert it explicitly.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                ' This check runs before results is indexed. A failed call throws
                ' TargetInvocationException wrapping Error, and a cancelled one throws
                ' InvalidOperationException, instead of returning a value. Handlers should test
                ' e.Error and e.Cancelled first.
                Me.RaiseExceptionIfNecessary
                ' The cast passes Nothing through, so a Nothing first element yields Nothing
                ' rather than an empty string.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same shape as the class above: a results array set once by the Friend constructor and a
    ''' Result property that checks the outcome before reading element 0. DebuggerStepThrough makes
    ''' the debugger step over these members instead of into them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class CheckForUpdateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Assigned only in the constructor and never reassigned afterwards, though it is not
        ''' declared ReadOnly.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The results array comes first, then the three values in the order the base constructor
        ''' takes them: exception, cancelled, userState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Reading Result in a handler where e.Error is set throws again, so code that only logs a
        ''' failure should read e.Error and never touch Result.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                ' Because this runs before the index, a failed call whose results array is empty
                ' or Nothing surfaces as TargetInvocationException rather than an index or
                ' null-reference error.
                Me.RaiseExceptionIfNecessary
                ' Under Option Strict, CType from Object to String goes through the Visual Basic
                ' runtime conversion, so a boxed number in element 0 comes back as its text
                ' instead of throwing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Unlike the string-returning classes, this one carries a structured result, so a handler
    ''' reads ServiceInfo members without parsing text.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class GetServiceInfoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 is expected to hold a ServiceInfo instance or Nothing.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same constructor as the other args classes; nothing here depends on the result type.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Result is typed as the ServiceInfo class declared in this namespace, and the cast throws
        ''' InvalidCastException if the element holds another type.
        ''' </summary>
        Public ReadOnly Property Result() As ServiceInfo
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing element passes through as Nothing, so a handler should test Result for
                ' Nothing before reading its members.
                Return CType(Me.results(0),ServiceInfo)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Paired with GetServiceInfoNEWCompletedEventHandler below, which receives an instance of this
    ''' class as e.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class GetServiceInfoNEWCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' This returns the same ServiceInfo type as GetServiceInfo, so both calls can share
        ''' handling code.
        ''' </summary>
        Public ReadOnly Property Result() As ServiceInfo
            Get
                Me.RaiseExceptionIfNecessary
                ' Same cast as in GetServiceInfoCompletedEventArgs, so the same
                ' InvalidCastException and Nothing cases apply.
                Return CType(Me.results(0),ServiceInfo)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' First of three tag-count args classes. All three expose Result as String and differ only in
    ''' the completion event they serve.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class GetTagCountCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The results array may hold more than one element, but only index 0 is read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' This count also arrives as a string, and converting unexpected text throws, so parse it
        ''' with a check.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                ' When Cancelled is true and Error is Nothing, this throws
                ' InvalidOperationException even if results holds a value, so a cancelled call
                ' never yields a count through Result.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Identical to GetTagCountCompletedEventArgs apart from its name and the handler it binds to.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class GetTagCountNEWCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Turning this text into a number is up to the handler: Integer.TryParse on "12" returns
        ''' True with 12, while on "n/a" it returns False and leaves 0.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' IssueTag2, IssueTag and IssueTagNEW args classes share the same code, so a change to one
    ''' usually needs repeating in the other two.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class IssueTag2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Built only by code in this assembly, which supplies the reply array together with the
        ''' call's outcome.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' An element 0 that is neither a string nor convertible by the Visual Basic
                ' runtime raises InvalidCastException here, after the outcome check has passed.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same layout as IssueTag2CompletedEventArgs; Result is again the first reply value as a
    ''' String.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class IssueTagCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' A failed or cancelled call throws here rather than returning Nothing, so Nothing from
        ''' Result means the reply itself held Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Third IssueTag args class, matching the two above member for member.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class IssueTagNEWCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' String result, read the same way as the other IssueTag classes.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' The only args class for a verification call; it also returns its answer as a String from
    ''' element 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class VerifyVINCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Any meaning in the returned text is left to the handler, since this property only checks
        ''' the outcome and casts.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Like the other string results, a Nothing element yields Nothing, and a boxed
                ' non-string value is converted to text.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion handlers take the typed event args declared above. Result is readable only when
    ''' the call neither failed nor was cancelled.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0")> _
    Public Delegate Sub CheckForUpdateCompletedEventHandler(ByVal sender As Object, ByVal e As CheckForUpdateCompletedEventArgs)
    
    ''' <summary>
    ''' Because e is the typed args class, a handler reads e.Result as ServiceInfo without its own
    ''' cast.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0")> _
    Public Delegate Sub GetServiceInfoCompletedEventHandler(ByVal sender As Object, ByVal e As GetServiceInfoCompletedEventArgs)
    
    ''' <summary>
    ''' Shares the ServiceInfo result type with the handler above but takes its own args class, so
    ''' it is a separate delegate type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0")> _
    Public Delegate Sub GetServiceInfoNEWCompletedEventHandler(ByVal sender As Object, ByVal e As GetServiceInfoNEWCompletedEventArgs)
    
    ''' <summary>
    ''' e.Result is a String here, as with the other tag-count handlers.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0")> _
    Public Delegate Sub GetTagCountCompletedEventHandler(ByVal sender As Object, ByVal e As GetTagCountCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0")> _
    Public Delegate Sub GetTagCountNEW2CompletedEventHandler(ByVal sender As Object, ByVal e As GetTagCountNEW2CompletedEventArgs)
    
    ''' <summary>
    ''' Matches GetTagCountNEWCompletedEventArgs; the sender argument is typed only as Object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0")> _
    Public Delegate Sub GetTagCountNEWCompletedEventHandler(ByVal sender As Object, ByVal e As GetTagCountNEWCompletedEventArgs)
    
    ''' <summary>
    ''' Each IssueTag handler takes its own args class, so the three delegate types are distinct
    ''' even though their Result types match.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0")> _
    Public Delegate Sub IssueTag2CompletedEventHandler(ByVal sender As Object, ByVal e As IssueTag2CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0")> _
    Public Delegate Sub IssueTagCompletedEventHandler(ByVal sender As Object, ByVal e As IssueTagCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0")> _
    Public Delegate Sub IssueTagNEWCompletedEventHandler(ByVal sender As Object, ByVal e As IssueTagNEWCompletedEventArgs)
    
    ''' <summary>
    ''' The log and status calls return nothing, so their handlers get plain AsyncCompletedEventArgs
    ''' with no Result. Only Error and Cancelled report the outcome.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0")> _
    Public Delegate Sub LogError2CompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Same signature as LogError2CompletedEventHandler, so one method taking sender As Object and
    ''' AsyncCompletedEventArgs can serve any of the five plain-args events.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0")> _
    Public Delegate Sub LogErrorCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0")> _
    Public Delegate Sub LogTagEntry2CompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0")> _
    Public Delegate Sub LogTagEntryCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Like the log handlers, the only outcome here is e.Error and e.Cancelled, with no reply value
    ''' to read.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0")> _
    Public Delegate Sub SendStatusCodeCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Declared after the plain-args handlers, but unlike them it takes a typed args class whose
    ''' Result is a String.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0")> _
    Public Delegate Sub VerifyVINCompletedEventHandler(ByVal sender As Object, ByVal e As VerifyVINCompletedEventArgs)
    
End Namespace
