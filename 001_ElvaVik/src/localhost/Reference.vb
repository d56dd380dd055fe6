Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace localhost
    
    ''' <summary>
    ''' These attributes make the debugger step over these members and open the file as code rather
    ''' than in a designer. They also mark it as tool-generated, so edits here are lost when the web
    ''' reference is updated.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class RefreshIPCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the web method's outputs in call order. Index 0 is the return value, and later
        ''' indexes are the ByRef parameters. The array is kept by reference, and nothing here
        ''' checks its length or element types.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly can build these. Other assemblies can only receive
        ''' instances in a completed handler.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base constructor keeps the exception, the cancel flag and the user state, and
            ' exposes them as Error, Cancelled and UserState, which every property here consults
            ' before it touches results.
            MyBase.New(exception, cancelled, userState)
            ' Only the reference is stored, and each property indexes into it again on every read,
            ' so repeated reads convert the same element each time rather than returning a cached
            ' value.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The VB runtime conversion returns a string element as is and keeps Nothing as Nothing.
        ''' An element of another convertible type is turned into its string form instead of being
        ''' rejected.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                ' Reading any result after a failed or cancelled call throws here instead of
                ' returning a value. A server or transport error comes back wrapped in a
                ' TargetInvocationException, and a cancellation comes back as an
                ' InvalidOperationException. Check Error and Cancelled first to avoid either.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        ''' <summary>
        ''' Worked example: with Error Nothing, Cancelled False and results holding a string and
        ''' then a Date, Result returns the string and this property returns the Date from the
        ''' second slot.
        ''' </summary>
        Public ReadOnly Property objUpdatedate() As Date
            Get
                ' Both properties run the same check, so reading objUpdatedate instead of Result
                ' gives no way around a failed or cancelled call.
                Me.RaiseExceptionIfNecessary
                ' Index 1 is the second output of RefreshIP. The cast throws InvalidCastException
                ' if that slot holds something that is not a Date. It throws
                ' IndexOutOfRangeException if the array has only one element.
                Return CType(Me.results(1),Date)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' UserState on the args returns the object passed to the constructor, which tells overlapping
    ''' calls of the same method apart in one handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub RefreshIPCompletedEventHandler(ByVal sender As Object, ByVal e As RefreshIPCompletedEventArgs)
    
    ''' <summary>
    ''' Carries the two outputs of LyGetCompany, a String at index 0 and a DataSet at index 1, read
    ''' through Result and dsData.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class LyGetCompanyCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Set once by the constructor and never reassigned, so each property sees whatever the
        ''' caller placed in the array.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The parameter order matches every other constructor here: results first, then the
        ''' exception, cancel flag and user state that go to the base class.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' If results is Nothing, indexing throws NullReferenceException after the check passes, so
        ''' a successful completion has to supply an array with at least one element.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Result reads index 0 in every class here. A class with a second output adds a
                ' property that reads index 1, as dsData does.
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        ''' <summary>
        ''' The cast accepts a DataSet or Nothing. Any other object in element 1 makes it throw
        ''' InvalidCastException, because no conversion to DataSet exists for it.
        ''' </summary>
        Public ReadOnly Property dsData() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' The cast passes Nothing through unchanged, so callers get Nothing rather than an
                ' exception when the response carried no dataset.
                Return CType(Me.results(1),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handlers get the sender as passed and these args. Reading Result or dsData inside the
    ''' handler is where a failed call first throws.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub LyGetCompanyCompletedEventHandler(ByVal sender As Object, ByVal e As LyGetCompanyCompletedEventArgs)
    
    ''' <summary>
    ''' Holds a single String output at index 0. No property reads any later element, even if the
    ''' array has one.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class DOC_GetBpmFilePathCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Only element 0 of this array is ever read.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' After the check passes, this returns element 0 converted to String. Nothing there gives
        ''' Nothing, so test for it before using string members.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Only the signature is fixed here, and the handler decides whether to read Error and
    ''' Cancelled before Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub DOC_GetBpmFilePathCompletedEventHandler(ByVal sender As Object, ByVal e As DOC_GetBpmFilePathCompletedEventArgs)
    
    ''' <summary>
    ''' Same shape as the class above, with one String output at index 0 read through Result.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class DOC_GetWaitingFilesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Nothing here validates the arguments. An exception of Nothing with cancelled False marks
        ''' the call as successful, and only then does Result read the array.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Error and Cancelled can be read without throwing, because only the result properties run
        ''' the check. A handler can test them first and then read this without the throw.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub DOC_GetWaitingFilesCompletedEventHandler(ByVal sender As Object, ByVal e As DOC_GetWaitingFilesCompletedEventArgs)
    
    ''' <summary>
    ''' One String output at index 0, using the same check-then-convert read as the classes above.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class DOC_MovePdfFileCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' If both an exception and cancelled True are passed, the check raises for the exception
        ''' first, so Error takes precedence over Cancelled.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' An empty string in element 0 comes back as an empty string, not as Nothing, so callers
        ''' that test for no value need to check both.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub DOC_MovePdfFileCompletedEventHandler(ByVal sender As Object, ByVal e As DOC_MovePdfFileCompletedEventArgs)
    
    ''' <summary>
    ''' Same single String output as DOC_MovePdfFileCompletedEventArgs. The two classes share no
    ''' base beyond AsyncCompletedEventArgs, so a handler typed for one cannot receive the other.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class DOC_NewMovePdfFileCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Element 0 is converted again on each read, so code that reads Result repeatedly can
        ''' store it in a local once.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub DOC_NewMovePdfFileCompletedEventHandler(ByVal sender As Object, ByVal e As DOC_NewMovePdfFileCompletedEventArgs)
    
    ''' <summary>
    ''' One String output at index 0, with no second property.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class Bpm_ScheduleCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The userState passed here is returned unchanged by UserState even when the call failed,
        ''' because UserState does not run the check.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' A failed call throws here before element 0 is read, so nothing is returned whenever
        ''' Error is set.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub Bpm_ScheduleCompletedEventHandler(ByVal sender As Object, ByVal e As Bpm_ScheduleCompletedEventArgs)
    
    ''' <summary>
    ''' One String output at index 0, read through Result after the usual check.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class CheckLoginCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The returned string is whatever element 0 converts to. This class does not interpret its
        ''' content, so any meaning is decided by the caller.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub CheckLoginCompletedEventHandler(ByVal sender As Object, ByVal e As CheckLoginCompletedEventArgs)
    
    ''' <summary>
    ''' Carries an Integer at index 0 and a DataSet at index 1, which makes it the only class here
    ''' whose Result is not a String.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class LyGetQueryDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The VB conversion turns Nothing into 0 and parses a numeric string such as "42" into 42.
        ''' A non-numeric string throws InvalidCastException instead.
        ''' </summary>
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Unlike the other calls here, this one returns an Integer rather than a String,
                ' so callers compare a number. The dataset comes separately through rdsData.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
        
        ''' <summary>
        ''' Nothing in element 1 comes back as Nothing. A one-element array makes this throw
        ''' IndexOutOfRangeException instead.
        ''' </summary>
        Public ReadOnly Property rdsData() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' A handler for this delegate reads a numeric Result, so code copied from a String-returning
    ''' handler will not compile against it unchanged.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub LyGetQueryDataCompletedEventHandler(ByVal sender As Object, ByVal e As LyGetQueryDataCompletedEventArgs)
    
    ''' <summary>
    ''' One String output at index 0, with no dataset property, unlike the LyGetUpdateFile and
    ''' LyGetQueryData args.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class LyGetLoginKeyCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' The check runs before the array is touched, so a cancelled call never reaches
                ' the index even when results is Nothing.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub LyGetLoginKeyCompletedEventHandler(ByVal sender As Object, ByVal e As LyGetLoginKeyCompletedEventArgs)
    
    ''' <summary>
    ''' Carries a String at index 0 and a DataSet at index 1, the same layout as
    ''' LyGetCompanyCompletedEventArgs but under a different property name.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class LyGetUpdateFileCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' The update string and rdsData come from one response and throw the same way if
                ' the call failed. Read Error once before reading either.
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        ''' <summary>
        ''' Reads element 1 independently of Result, so a caller that needs only the dataset can
        ''' skip Result. Both properties run the same check.
        ''' </summary>
        Public ReadOnly Property rdsData() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub LyGetUpdateFileCompletedEventHandler(ByVal sender As Object, ByVal e As LyGetUpdateFileCompletedEventArgs)
    
    ''' <summary>
    ''' One String output at index 0, the last of the single-output classes here.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class LyCheckSoftVarCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Like every Result here, this getter converts element 0 on each call and has no setter,
        ''' so a handler cannot replace the value for later readers.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' The handler type is distinct from every other delegate here, so one method can be attached
    ''' for several calls only if it is written once per args type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub LyCheckSoftVarCompletedEventHandler(ByVal sender As Object, ByVal e As LyCheckSoftVarCompletedEventArgs)
    
End Namespace
