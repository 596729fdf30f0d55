' Wraps the outcome of each asynchronous web service call in an object that the completion handler
' receives. Each class passes the call's exception, cancellation flag and caller state up to
' AsyncCompletedEventArgs and keeps the raw results array it is given. Its read-only Result
' property first lets the base class throw if the call failed or was cancelled. Only then does it
' convert element 0 of that array to the return type of the matching operation. Handlers can read
' Error, Cancelled and UserState without any risk of an exception, and should do so before
' touching Result. No class here reads any array element except index 0.
Namespace PSR
    ''' <summary>
    ''' The debugger steps over members marked DebuggerStepThrough, and design tools open a class
    ''' marked with DesignerCategory "code" as source rather than as a designer surface. None of the
    ''' three attributes changes what the class does at run time.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class User_GetIdRateCompletedEventArgs
        Inherits Global.System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Holds the return values of the finished call. The class stores this array as given and
        ''' never replaces it after construction. Result reads only index 0.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' The constructor is Friend, so only code in this assembly can build these arguments,
        ''' although any caller may receive them. The array may hold Nothing entries; Result
        ''' converts such an entry rather than rejecting it.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As Global.System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Visual Basic requires MyBase.New to be the first statement. After it runs, the base
            ' class exposes exception, cancelled and userState as Error, Cancelled and UserState.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Integer
            Get
                ' RaiseExceptionIfNecessary is a protected member of the base class, which is why
                ' it is reached through Me. If Error is set, it throws a TargetInvocationException
                ' wrapping that error. Otherwise, if Cancelled is True, it throws an
                ' InvalidOperationException. Either way, a failed call never reaches the cast
                ' below.
                Me.RaiseExceptionIfNecessary()
                ' CType to Integer follows the Visual Basic conversion rules. A Nothing element
                ' gives 0, the string "42" gives 42, and a Double 2.5 rounds to 2 under banker's
                ' rounding. A Long above the Integer range throws OverflowException, and the
                ' string "abc" throws InvalidCastException. A returned 0 can therefore mean either
                ' a real zero or a missing value.
                Return CType(Me.results(0), Integer)
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class User_GetCustomerEmailCompletedEventArgs
        Inherits Global.System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' A results array of Nothing is accepted at construction. It fails only later, with a
        ''' NullReferenceException, when Result is read after the error and cancel checks pass.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As Global.System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Global.System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary()
                ' For a reference type such as DataSet, CType is a checked cast. An element of an
                ' unrelated type throws InvalidCastException, and a Nothing element comes back as
                ' Nothing, so handlers must allow for a missing DataSet. An instance of a class
                ' derived from DataSet also passes the cast.
                Return CType(Me.results(0), Global.System.Data.DataSet)
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class User_GetClientListByCoGUIDCompletedEventArgs
        Inherits Global.System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Global.System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The field keeps the caller's array itself, not a copy. Any later change to that
            ' array's element 0 shows through the next time Result is read.
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Global.System.Data.DataSet
            Get
                ' Result caches nothing. Each read repeats both the check and the cast, so reading
                ' it repeatedly after a failed call throws every time.
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Global.System.Data.DataSet)
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class GetLogCompletedEventArgs
        Inherits Global.System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' An empty array is stored without complaint. Once the error and cancel checks pass,
        ''' reading Result then throws IndexOutOfRangeException at index 0.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As Global.System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Global.System.Data.DataSet
            Get
                ' Error takes precedence over Cancelled. When both are set, the
                ' TargetInvocationException is thrown, and its InnerException holds the original
                ' exception passed to the constructor.
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Global.System.Data.DataSet)
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ExposeLogEnumsCompletedEventArgs
        Inherits Global.System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Global.System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Exposes element 0 as a LogAction. This is the only part of the response that this class
        ''' makes available to the handler.
        ''' </summary>
        Public ReadOnly Property Result() As LogAction
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), LogAction)
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class PySet_PostNewCompletedEventArgs
        Inherits Global.System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Global.System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' The property is named Result and returns a type that is also named Result. In the As
        ''' clause, the name resolves to that type, not to the property itself.
        ''' </summary>
        Public ReadOnly Property Result() As Result
            Get
                Me.RaiseExceptionIfNecessary()
                ' Whatever object sits at index 0 comes back unchanged. A Nothing element yields
                ' Nothing, so a handler should test for it before reading any member of the
                ' returned value.
                Return CType(Me.results(0), Result)
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class PySet_PostHoldCompletedEventArgs
        Inherits Global.System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' userState passes through untouched. A caller that starts several of these calls at once
        ''' can compare UserState with the token it supplied, to pair each completion with its
        ''' request.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As Global.System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Result
            Get
                ' If a handler reads Result without first testing Error, a service failure becomes
                ' an exception thrown from inside the handler itself.
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Result)
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class PySet_PostCompleteCompletedEventArgs
        Inherits Global.System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' This field is assigned only in the constructor below. Each instance therefore reports
        ''' exactly one response for its whole lifetime.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Global.System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Result
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Result)
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class PySet_GetByIdCompletedEventArgs
        Inherits Global.System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Global.System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Returns the cPySet found at index 0 through a checked cast. An element of any unrelated
        ''' type throws InvalidCastException instead of returning Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As cPySet
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), cPySet)
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class PySet_ProcessByIdCompletedEventArgs
        Inherits Global.System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Global.System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As cPySet
            Get
                ' Example: with Cancelled True and Error Nothing, this call throws
                ' InvalidOperationException, and the cast on the next line is never reached.
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), cPySet)
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class PySetList_GetByCoGUIDCompletedEventArgs
        Inherits Global.System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Global.System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Global.System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary()
                ' The cast does not inspect the DataSet it returns. A DataSet with no tables or no
                ' rows passes through exactly like a full one, and it is distinct from a Nothing
                ' result.
                Return CType(Me.results(0), Global.System.Data.DataSet)
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class PySet_SetStatusAndAvailabilityCompletedEventArgs
        Inherits Global.System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' The base constructor must run before the array is stored; reversing these two statements
        ''' will not compile.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As Global.System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Result
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Result)
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class PySet_GetAvailabilityCompletedEventArgs
        Inherits Global.System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Global.System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Exposes element 0 as an Availability. Error, Cancelled and UserState stay readable from
        ''' the base class even in the cases where this property throws.
        ''' </summary>
        Public ReadOnly Property Result() As Availability
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Availability)
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class PySet_GetStatusCompletedEventArgs
        Inherits Global.System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Global.System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Reading this property can throw for at least four reasons: a call error, a cancellation,
        ''' a results array that is missing or empty, or an element of the wrong type.
        ''' </summary>
        Public ReadOnly Property Result() As Status
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Status)
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class PySet_DeleteCompletedEventArgs
        Inherits Global.System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Global.System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Result
            Get
                ' Because the getter throws on cancellation, a cancelled delete cannot be mistaken
                ' for one that returned a Result. Reading Result does not tell a handler whether a
                ' delete happened if the call was cancelled.
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Result)
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class PySet_EnumsCompletedEventArgs
        Inherits Global.System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Global.System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' The return type matches that of PySet_GetAvailabilityCompletedEventArgs, so code that
        ''' accepts an Availability can handle either completion.
        ''' </summary>
        Public ReadOnly Property Result() As Availability
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Availability)
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class EmSet_PostCompleteCompletedEventArgs
        Inherits Global.System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Only element 0 of this array is ever exposed. Any further elements the service layer
        ''' places in it are kept but remain unreachable through this class.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Global.System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Result
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Result)
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class EmSet_PostHoldCompletedEventArgs
        Inherits Global.System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Global.System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Result
            Get
                ' Example: with Error Nothing, Cancelled False and a one-element array holding a
                ' Result, the check passes and that same element is returned.
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Result)
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class EmSet_GetByIdCompletedEventArgs
        Inherits Global.System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Global.System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Returns the cEmSet at index 0. The property has no setter, so a handler can read the
        ''' response but cannot replace it on these arguments.
        ''' </summary>
        Public ReadOnly Property Result() As cEmSet
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), cEmSet)
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class EmSet_ProcessByIdCompletedEventArgs
        Inherits Global.System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Pass Nothing as exception for a successful call. The base class, not this one, decides
        ''' how a non-Nothing exception surfaces when Result is read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As Global.System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As cEmSet
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), cEmSet)
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class EmSetList_GetByCoGUIDCompletedEventArgs
        Inherits Global.System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Global.System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Global.System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary()
                ' Example: results = {ds} with no error returns ds, results = {Nothing} returns
                ' Nothing, and results = {"x"} throws InvalidCastException.
                Return CType(Me.results(0), Global.System.Data.DataSet)
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class EmSet_SetStatusAndAvailabilityCompletedEventArgs
        Inherits Global.System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Global.System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Returns the Result produced by the status-and-availability update. A handler that needs
        ''' to know whether the call itself succeeded should look at Error rather than catch the
        ''' exception thrown here.
        ''' </summary>
        Public ReadOnly Property Result() As Result
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Result)
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class EmSet_GetAvailabilityCompletedEventArgs
        Inherits Global.System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Global.System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Availability
            Get
                ' Same guard as the other getters. If the call failed, nothing is read from the
                ' array at all, even when the array is Nothing.
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Availability)
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class EmSet_GetStatusCompletedEventArgs
        Inherits Global.System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Global.System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Returns a Status from the first slot. Every read performs the conversion again, so there
        ''' is no stale copy to invalidate.
        ''' </summary>
        Public ReadOnly Property Result() As Status
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Status)
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class EmSet_DeleteCompletedEventArgs
        Inherits Global.System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Global.System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Result
            Get
                ' If Error is set, the exception a handler catches here is the wrapping
                ' TargetInvocationException. The service's own exception is found in its
                ' InnerException.
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Result)
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class Rp_SaveCompletedEventArgs
        Inherits Global.System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Global.System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Exposes the Result returned by the save operation. The value is taken as-is from index 0
        ''' of the array supplied at construction.
        ''' </summary>
        Public ReadOnly Property Result() As Result
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Result)
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class Rp_GetByIdCompletedEventArgs
        Inherits Global.System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Global.System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As cReport
            Get
                Me.RaiseExceptionIfNecessary()
                ' A checked cast to cReport: a Nothing element returns Nothing, and an element of
                ' an unrelated type throws InvalidCastException.
                Return CType(Me.results(0), cReport)
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class RpList_GetByCoGUIDCompletedEventArgs
        Inherits Global.System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Global.System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Returns the DataSet listing reports for the requested company key. Like every DataSet
        ''' result here, it may be Nothing if the array slot was empty.
        ''' </summary>
        Public ReadOnly Property Result() As Global.System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Global.System.Data.DataSet)
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class Rp_DeleteCompletedEventArgs
        Inherits Global.System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Global.System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' As with the other delete completions, a cancellation surfaces as an exception here
        ''' rather than as a returned value.
        ''' </summary>
        Public ReadOnly Property Result() As Result
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Result)
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class Bill_GetListByCustomerNoCompletedEventArgs
        Inherits Global.System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Global.System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' The DataSet comes straight from index 0. Nothing here filters or validates its tables
        ''' against the requested customer number.
        ''' </summary>
        Public ReadOnly Property Result() As Global.System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Global.System.Data.DataSet)
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class Bill_GetAllCustomersCompletedEventArgs
        Inherits Global.System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Global.System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Example: a successful call with results = {ds} returns ds on every read. A call with
        ''' Error set throws on every read instead.
        ''' </summary>
        Public ReadOnly Property Result() As Global.System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Global.System.Data.DataSet)
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class Bill_GetCustomerInfoCompletedEventArgs
        Inherits Global.System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Global.System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Returns the cBill at index 0 through a checked cast. An element of an unrelated type
        ''' throws InvalidCastException rather than yielding Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As cBill
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), cBill)
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class Bill_SetEmailFlagCompletedEventArgs
        Inherits Global.System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Global.System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Returns the Result of the email-flag update. Check Cancelled first, because a cancelled
        ''' call makes this getter throw.
        ''' </summary>
        Public ReadOnly Property Result() As Result
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Result)
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class Bill_GetItemSummaryCompletedEventArgs
        Inherits Global.System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Global.System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' The summary DataSet is returned unchanged. An empty DataSet and a Nothing value are two
        ''' different outcomes that the handler must treat separately.
        ''' </summary>
        Public ReadOnly Property Result() As Global.System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Global.System.Data.DataSet)
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class Bill_GetCustomerDeleteStatusCompletedEventArgs
        Inherits Global.System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Global.System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary()
                ' CType to Boolean uses the Visual Basic conversion rules. Nothing gives False,
                ' any nonzero number gives True, and the strings "True" and "False" parse, while
                ' "yes" throws InvalidCastException. A missing value therefore reads as False.
                Return CType(Me.results(0), Boolean)
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class GetRateListCompletedEventArgs
        Inherits Global.System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Global.System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Returns the rate list DataSet. Because the field holds the caller's array, replacing
        ''' element 0 after construction changes what this returns.
        ''' </summary>
        Public ReadOnly Property Result() As Global.System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Global.System.Data.DataSet)
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class GetRatesByTypeCompletedEventArgs
        Inherits Global.System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Global.System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Same conversion as the other DataSet getters: a checked cast, with Nothing passed
        ''' through unchanged.
        ''' </summary>
        Public ReadOnly Property Result() As Global.System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Global.System.Data.DataSet)
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class GetRatesByIdCompletedEventArgs
        Inherits Global.System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Global.System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As cRate
            Get
                Me.RaiseExceptionIfNecessary()
                ' Returns the cRate at index 0 through a checked cast. An element of an unrelated
                ' type throws InvalidCastException.
                Return CType(Me.results(0), cRate)
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class AddRateCompletedEventArgs
        Inherits Global.System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Global.System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Result
            Get
                Me.RaiseExceptionIfNecessary()
                ' Returns the Result of adding a rate. A handler sees this value only when neither
                ' Error nor Cancelled is set.
                Return CType(Me.results(0), Result)
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ModifyRateCompletedEventArgs
        Inherits Global.System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Global.System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Result
            Get
                Me.RaiseExceptionIfNecessary()
                ' Returns the Result of modifying a rate. An empty results array throws
                ' IndexOutOfRangeException here after the checks pass.
                Return CType(Me.results(0), Result)
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class DeleteRateCompletedEventArgs
        Inherits Global.System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Global.System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Result
            Get
                Me.RaiseExceptionIfNecessary()
                ' Returns the Result of deleting a rate. A Nothing element returns Nothing, so
                ' test the value before using it.
                Return CType(Me.results(0), Result)
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class Setting_GetCompletedEventArgs
        Inherits Global.System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Global.System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' This is the only getter in the namespace that returns a String.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                ' CType to String uses the Visual Basic conversion rules. A Nothing element stays
                ' Nothing rather than becoming an empty string, a boxed 5 becomes "5", and a boxed
                ' True becomes "True". Callers must therefore allow for a Nothing setting value.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

End Namespace
