' Client proxy for a SOAP web service. The WebService class sends eight operations over HTTP
' through SoapHttpClientProtocol, and each one can be called in two ways: as a blocking call, or
' as an asynchronous call that reports back through an event. A blocking call packs its arguments
' into an object array and passes it to Invoke with the operation name. It then reads the return
' value from slot 0 of the reply, and any ByRef parameter from slot 1. An asynchronous call caches
' one completion delegate per operation and starts InvokeAsync. That delegate wraps the reply in
' an AsyncCompletedEventArgs subclass whose properties read the same slots. The URL comes from
' application settings, and the Url and UseDefaultCredentials properties share a flag that
' switches default credentials on or off for local-host URLs.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace localhost
    
    ''' <summary>
    ''' The binding attribute names the SOAP binding for every operation below. Each
    ''' SoapDocumentMethod attribute supplies the SOAPAction and namespaces, with literal use and
    ''' wrapped parameters. Because of this, the order and names of the values in each argument
    ''' array must match the service's parameters.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="WebServiceSoap", [Namespace]:="http://tempuri.org/")>  _
    Public Class WebService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' One completion callback per operation, all starting as Nothing. Each is created on the
        ''' first asynchronous call of its operation and reused by every later call of that
        ''' operation on this instance.
        ''' </summary>
        Private RefreshIPOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DOC_GetBpmFilePathOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DOC_GetWaitingFilesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DOC_MovePdfFileOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Bpm_ScheduleOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CheckLoginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LyGetQueryDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LyGetUpdateFileOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once a caller has assigned UseDefaultCredentials, or when the constructor found a
        ''' non-local URL. While it is False, the Url setter may switch default credentials off by
        ''' itself.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Sets the endpoint from settings, then decides whether default credentials start on. That
        ''' choice is recorded as automatic rather than explicit.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' Assigning through the shadowed Url property runs its setter. The setter's credential
            ' rule looks at the URL held before this assignment, not at the settings value.
            Me.Url = My.MySettings.Default.LyClientUpdate_localhost_WebService
            ' A URL counts as local here when its host is the local host name and its port is 1024
            ' or higher. Only in that case are default credentials enabled without being asked
            ' for.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' Reset after the assignment above, because the shadowed UseDefaultCredentials
                ' setter just set the flag to True. Left True, the flag would stop the Url setter
                ' from later undoing this automatic choice.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local starting URL counts as an explicit choice. From then on no Url
                ' assignment changes the credential setting, since the setter acts only while this
                ' flag is False.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base URL so that changing the endpoint can also undo credentials that were
        ''' enabled automatically for a local service.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold. Example: built with a local URL on port 8080,
                ' the proxy has default credentials on and the flag False, so assigning a URL on
                ' another host turns them off. Had the caller assigned UseDefaultCredentials in
                ' between, the flag would be True and the setting would be kept.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly, so the explicit flag stays False. Moving
                    ' back to a local URL later does not switch credentials on again, because only
                    ' the constructor does that.
                    MyBase.UseDefaultCredentials = false
                End If
                ' Stored only after the check, because the check must see the previous value still
                ' held in MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment, even of the value already in effect, marks the choice as explicit and
        ''' disables the automatic switch-off in the Url setter.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Raised through the callback given to InvokeAsync when an asynchronous RefreshIP call
        ''' finishes, fails or is cancelled. The handler reads the outcome from the event arguments
        ''' instead of a return value.
        ''' </summary>
        Public Event RefreshIPCompleted As RefreshIPCompletedEventHandler
        
        Public Event DOC_GetBpmFilePathCompleted As DOC_GetBpmFilePathCompletedEventHandler
        
        Public Event DOC_GetWaitingFilesCompleted As DOC_GetWaitingFilesCompletedEventHandler
        
        Public Event DOC_MovePdfFileCompleted As DOC_MovePdfFileCompletedEventHandler
        
        Public Event Bpm_ScheduleCompleted As Bpm_ScheduleCompletedEventHandler
        
        Public Event CheckLoginCompleted As CheckLoginCompletedEventHandler
        
        Public Event LyGetQueryDataCompleted As LyGetQueryDataCompletedEventHandler
        
        Public Event LyGetUpdateFileCompleted As LyGetUpdateFileCompletedEventHandler
        
        ''' <summary>
        ''' Sends four values in this order. objUpdatedate travels both ways, so the caller's
        ''' variable is overwritten by the value in the reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/RefreshIP", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RefreshIP(ByVal strKey As String, ByVal strID As String, ByVal strNm As String, ByRef objUpdatedate As Date) As String
            ' Invoke blocks until the reply arrives, and it throws on a SOAP fault or a transport
            ' error. The assignments below therefore run only after a successful call.
            Dim results() As Object = Me.Invoke("RefreshIP", New Object() {strKey, strID, strNm, objUpdatedate})
            ' Slot 1 holds the returned ByRef value. If that slot is Nothing, CType yields the
            ' default Date.
            objUpdatedate = CType(results(1),Date)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState, so the completion event carries no token that tells this
        ''' call apart from other RefreshIP calls still running.
        ''' </summary>
        Public Overloads Sub RefreshIPAsync(ByVal strKey As String, ByVal strID As String, ByVal strNm As String, ByVal objUpdatedate As Date)
            Me.RefreshIPAsync(strKey, strID, strNm, objUpdatedate, Nothing)
        End Sub
        
        ''' <summary>
        ''' objUpdatedate is passed by value here, so the date sent back arrives only through
        ''' RefreshIPCompletedEventArgs.objUpdatedate and never in the caller's variable.
        ''' </summary>
        Public Overloads Sub RefreshIPAsync(ByVal strKey As String, ByVal strID As String, ByVal strNm As String, ByVal objUpdatedate As Date, ByVal userState As Object)
            ' The delegate is built once and cached. Every asynchronous RefreshIP call on this
            ' instance then shares the same callback.
            If (Me.RefreshIPOperationCompleted Is Nothing) Then
                Me.RefreshIPOperationCompleted = AddressOf Me.OnRefreshIPOperationCompleted
            End If
            ' Returns at once. The base class later calls the callback with the outcome and the
            ' userState given here.
            Me.InvokeAsync("RefreshIP", New Object() {strKey, strID, strNm, objUpdatedate}, Me.RefreshIPOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' arg is the InvokeCompletedEventArgs built by the base class. It holds the result array,
        ''' any error, the cancel flag and the userState given to InvokeAsync.
        ''' </summary>
        Private Sub OnRefreshIPOperationCompleted(ByVal arg As Object)
            ' RefreshIPCompletedEvent is the hidden field behind the event. When no handler is
            ' attached, the reply and any error in it are dropped.
            If (Not (Me.RefreshIPCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raw result array is passed along unchanged. Its slots are read only later,
                ' by the event-args properties, which first throw if the call failed or was
                ' cancelled.
                RaiseEvent RefreshIPCompleted(Me, New RefreshIPCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Single-argument operation whose reply carries only a string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DOC_GetBpmFilePath", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DOC_GetBpmFilePath(ByVal strKey As String) As String
            ' The reply's slot 0 is converted to String, so a missing value gives Nothing rather
            ' than an exception.
            Dim results() As Object = Me.Invoke("DOC_GetBpmFilePath", New Object() {strKey})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub DOC_GetBpmFilePathAsync(ByVal strKey As String)
            Me.DOC_GetBpmFilePathAsync(strKey, Nothing)
        End Sub
        
        ''' <summary>
        ''' Follows the same steps as RefreshIPAsync: create the cached callback if needed, then
        ''' start a call that does not block.
        ''' </summary>
        Public Overloads Sub DOC_GetBpmFilePathAsync(ByVal strKey As String, ByVal userState As Object)
            If (Me.DOC_GetBpmFilePathOperationCompleted Is Nothing) Then
                Me.DOC_GetBpmFilePathOperationCompleted = AddressOf Me.OnDOC_GetBpmFilePathOperationCompleted
            End If
            Me.InvokeAsync("DOC_GetBpmFilePath", New Object() {strKey}, Me.DOC_GetBpmFilePathOperationCompleted, userState)
        End Sub
        
        Private Sub OnDOC_GetBpmFilePathOperationCompleted(ByVal arg As Object)
            ' Without an attached handler, the result of this call is discarded.
            If (Not (Me.DOC_GetBpmFilePathCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DOC_GetBpmFilePathCompleted(Me, New DOC_GetBpmFilePathCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends strKey and then strSysFilePath inside the wrapper element, and returns a single
        ''' string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DOC_GetWaitingFiles", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DOC_GetWaitingFiles(ByVal strKey As String, ByVal strSysFilePath As String) As String
            ' The blocking call waits for the reply. A SOAP fault surfaces as an exception here
            ' instead of as a returned string.
            Dim results() As Object = Me.Invoke("DOC_GetWaitingFiles", New Object() {strKey, strSysFilePath})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub DOC_GetWaitingFilesAsync(ByVal strKey As String, ByVal strSysFilePath As String)
            Me.DOC_GetWaitingFilesAsync(strKey, strSysFilePath, Nothing)
        End Sub
        
        ''' <summary>
        ''' Completion is reported through DOC_GetWaitingFilesCompleted. The userState given here is
        ''' handed back in the event arguments.
        ''' </summary>
        Public Overloads Sub DOC_GetWaitingFilesAsync(ByVal strKey As String, ByVal strSysFilePath As String, ByVal userState As Object)
            If (Me.DOC_GetWaitingFilesOperationCompleted Is Nothing) Then
                Me.DOC_GetWaitingFilesOperationCompleted = AddressOf Me.OnDOC_GetWaitingFilesOperationCompleted
            End If
            Me.InvokeAsync("DOC_GetWaitingFiles", New Object() {strKey, strSysFilePath}, Me.DOC_GetWaitingFilesOperationCompleted, userState)
        End Sub
        
        Private Sub OnDOC_GetWaitingFilesOperationCompleted(ByVal arg As Object)
            ' The event args are built only when a handler is attached.
            If (Not (Me.DOC_GetWaitingFilesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DOC_GetWaitingFilesCompleted(Me, New DOC_GetWaitingFilesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same two parameters as DOC_GetWaitingFiles but a different SOAPAction, so the service
        ''' routes it to another method.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DOC_MovePdfFile", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DOC_MovePdfFile(ByVal strKey As String, ByVal strSysFilePath As String) As String
            ' Blocks until the service answers. The string in slot 0 is the whole result.
            Dim results() As Object = Me.Invoke("DOC_MovePdfFile", New Object() {strKey, strSysFilePath})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub DOC_MovePdfFileAsync(ByVal strKey As String, ByVal strSysFilePath As String)
            Me.DOC_MovePdfFileAsync(strKey, strSysFilePath, Nothing)
        End Sub
        
        ''' <summary>
        ''' The callback is created once per instance. Later calls reuse it, whatever userState they
        ''' carry.
        ''' </summary>
        Public Overloads Sub DOC_MovePdfFileAsync(ByVal strKey As String, ByVal strSysFilePath As String, ByVal userState As Object)
            If (Me.DOC_MovePdfFileOperationCompleted Is Nothing) Then
                Me.DOC_MovePdfFileOperationCompleted = AddressOf Me.OnDOC_MovePdfFileOperationCompleted
            End If
            Me.InvokeAsync("DOC_MovePdfFile", New Object() {strKey, strSysFilePath}, Me.DOC_MovePdfFileOperationCompleted, userState)
        End Sub
        
        Private Sub OnDOC_MovePdfFileOperationCompleted(ByVal arg As Object)
            ' An error in the reply is not thrown here. It reaches the handler through the Error
            ' property of the event arguments.
            If (Not (Me.DOC_MovePdfFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DOC_MovePdfFileCompleted(Me, New DOC_MovePdfFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes only strKey and returns a single string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Bpm_Schedule", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Bpm_Schedule(ByVal strKey As String) As String
            ' The argument array has exactly one element, matching the single parameter in the
            ' service binding.
            Dim results() As Object = Me.Invoke("Bpm_Schedule", New Object() {strKey})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub Bpm_ScheduleAsync(ByVal strKey As String)
            Me.Bpm_ScheduleAsync(strKey, Nothing)
        End Sub
        
        ''' <summary>
        ''' Results arrive through Bpm_ScheduleCompleted, whose handler delegate is declared at the
        ''' end of this namespace.
        ''' </summary>
        Public Overloads Sub Bpm_ScheduleAsync(ByVal strKey As String, ByVal userState As Object)
            If (Me.Bpm_ScheduleOperationCompleted Is Nothing) Then
                Me.Bpm_ScheduleOperationCompleted = AddressOf Me.OnBpm_ScheduleOperationCompleted
            End If
            Me.InvokeAsync("Bpm_Schedule", New Object() {strKey}, Me.Bpm_ScheduleOperationCompleted, userState)
        End Sub
        
        Private Sub OnBpm_ScheduleOperationCompleted(ByVal arg As Object)
            ' The outcome is dropped when no handler is attached.
            If (Not (Me.Bpm_ScheduleCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Bpm_ScheduleCompleted(Me, New Bpm_ScheduleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Six values are sent in this order. intSoftKind is the only non-string parameter and is
        ''' serialized as an integer element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckLogin", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckLogin(ByVal strKey As String, ByVal vstrCompID As String, ByVal strUserLogin As String, ByVal strUserPwd As String, ByVal strVrsion As String, ByVal intSoftKind As Integer) As String
            ' The argument array order must match the parameter order above, because the values
            ' are written into the request element by element.
            Dim results() As Object = Me.Invoke("CheckLogin", New Object() {strKey, vstrCompID, strUserLogin, strUserPwd, strVrsion, intSoftKind})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CheckLoginAsync(ByVal strKey As String, ByVal vstrCompID As String, ByVal strUserLogin As String, ByVal strUserPwd As String, ByVal strVrsion As String, ByVal intSoftKind As Integer)
            Me.CheckLoginAsync(strKey, vstrCompID, strUserLogin, strUserPwd, strVrsion, intSoftKind, Nothing)
        End Sub
        
        ''' <summary>
        ''' Passes the same six values as the blocking CheckLogin, plus the userState that is
        ''' returned in CheckLoginCompletedEventArgs.
        ''' </summary>
        Public Overloads Sub CheckLoginAsync(ByVal strKey As String, ByVal vstrCompID As String, ByVal strUserLogin As String, ByVal strUserPwd As String, ByVal strVrsion As String, ByVal intSoftKind As Integer, ByVal userState As Object)
            If (Me.CheckLoginOperationCompleted Is Nothing) Then
                Me.CheckLoginOperationCompleted = AddressOf Me.OnCheckLoginOperationCompleted
            End If
            Me.InvokeAsync("CheckLogin", New Object() {strKey, vstrCompID, strUserLogin, strUserPwd, strVrsion, intSoftKind}, Me.CheckLoginOperationCompleted, userState)
        End Sub
        
        Private Sub OnCheckLoginOperationCompleted(ByVal arg As Object)
            ' Only a handler attached before the reply arrives receives the result.
            If (Not (Me.CheckLoginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CheckLoginCompleted(Me, New CheckLoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns an integer and also carries a DataSet both ways through the ByRef rdsData
        ''' parameter.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/LyGetQueryData", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LyGetQueryData(ByVal strKey As String, ByVal vstrCompID As String, ByVal strUserLogin As String, ByRef rdsData As System.Data.DataSet) As Integer
            ' The DataSet passed in is serialized into the request along with the three strings.
            Dim results() As Object = Me.Invoke("LyGetQueryData", New Object() {strKey, vstrCompID, strUserLogin, rdsData})
            ' The caller's variable is repointed to the DataSet from reply slot 1, not filled in
            ' place.
            rdsData = CType(results(1),System.Data.DataSet)
            ' The integer comes from slot 0. If that slot is Nothing, CType gives 0.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub LyGetQueryDataAsync(ByVal strKey As String, ByVal vstrCompID As String, ByVal strUserLogin As String, ByVal rdsData As System.Data.DataSet)
            Me.LyGetQueryDataAsync(strKey, vstrCompID, strUserLogin, rdsData, Nothing)
        End Sub
        
        ''' <summary>
        ''' rdsData is passed by value here. The DataSet sent back is read from
        ''' LyGetQueryDataCompletedEventArgs.rdsData.
        ''' </summary>
        Public Overloads Sub LyGetQueryDataAsync(ByVal strKey As String, ByVal vstrCompID As String, ByVal strUserLogin As String, ByVal rdsData As System.Data.DataSet, ByVal userState As Object)
            If (Me.LyGetQueryDataOperationCompleted Is Nothing) Then
                Me.LyGetQueryDataOperationCompleted = AddressOf Me.OnLyGetQueryDataOperationCompleted
            End If
            Me.InvokeAsync("LyGetQueryData", New Object() {strKey, vstrCompID, strUserLogin, rdsData}, Me.LyGetQueryDataOperationCompleted, userState)
        End Sub
        
        Private Sub OnLyGetQueryDataOperationCompleted(ByVal arg As Object)
            ' The reply, with its DataSet, is dropped when no handler is attached.
            If (Not (Me.LyGetQueryDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LyGetQueryDataCompleted(Me, New LyGetQueryDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a string and, like LyGetQueryData, exchanges a DataSet through the ByRef rdsData
        ''' parameter.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/LyGetUpdateFile", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LyGetUpdateFile(ByVal strKey As String, ByVal vstrCompID As String, ByVal intSoftKind As Integer, ByRef rdsData As System.Data.DataSet) As String
            ' intSoftKind sits third in the array, between the company string and the DataSet,
            ' matching the service parameters.
            Dim results() As Object = Me.Invoke("LyGetUpdateFile", New Object() {strKey, vstrCompID, intSoftKind, rdsData})
            ' Replaces the caller's DataSet reference with the one from reply slot 1.
            rdsData = CType(results(1),System.Data.DataSet)
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub LyGetUpdateFileAsync(ByVal strKey As String, ByVal vstrCompID As String, ByVal intSoftKind As Integer, ByVal rdsData As System.Data.DataSet)
            Me.LyGetUpdateFileAsync(strKey, vstrCompID, intSoftKind, rdsData, Nothing)
        End Sub
        
        ''' <summary>
        ''' The returned DataSet is available only through
        ''' LyGetUpdateFileCompletedEventArgs.rdsData, because the parameter here is passed by
        ''' value.
        ''' </summary>
        Public Overloads Sub LyGetUpdateFileAsync(ByVal strKey As String, ByVal vstrCompID As String, ByVal intSoftKind As Integer, ByVal rdsData As System.Data.DataSet, ByVal userState As Object)
            If (Me.LyGetUpdateFileOperationCompleted Is Nothing) Then
                Me.LyGetUpdateFileOperationCompleted = AddressOf Me.OnLyGetUpdateFileOperationCompleted
            End If
            Me.InvokeAsync("LyGetUpdateFile", New Object() {strKey, vstrCompID, intSoftKind, rdsData}, Me.LyGetUpdateFileOperationCompleted, userState)
        End Sub
        
        Private Sub OnLyGetUpdateFileOperationCompleted(ByVal arg As Object)
            ' The event arguments are built only when a handler is attached.
            If (Not (Me.LyGetUpdateFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LyGetUpdateFileCompleted(Me, New LyGetUpdateFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels the pending asynchronous call that was started with the same userState. Its
        ''' completion event still fires with Cancelled set, so its result properties throw instead
        ''' of returning.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether a URL points at a service on this machine on a port of 1024 or above.
        ''' Nothing or an empty string count as not local.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' The Uri constructor throws UriFormatException for a relative or malformed string. A
            ' bad settings value therefore fails in the constructor, and a bad assignment fails in
            ' the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Example: the local host name on port 8080 returns True. The same host on port 80, or
            ' any other host on port 8080, returns False. The host comparison ignores case.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Handler signature for RefreshIPCompleted. sender is the WebService instance that made the
    ''' call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub RefreshIPCompletedEventHandler(ByVal sender As Object, ByVal e As RefreshIPCompletedEventArgs)
    
    ''' <summary>
    ''' Carries the outcome of an asynchronous RefreshIP call. Its two properties read the same
    ''' reply slots that the blocking RefreshIP reads.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class RefreshIPCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The reply array from InvokeCompletedEventArgs. It may not hold a usable reply when the
        ''' call failed or was cancelled, which is why each property checks before indexing.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly, such as the WebService callback, creates these
        ''' objects. The error, cancel flag and userState are kept by the base class.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Throws a TargetInvocationException wrapping Error when the call failed, or an
                ' InvalidOperationException when it was cancelled. Handlers should check Error and
                ' Cancelled before reading.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        Public ReadOnly Property objUpdatedate() As Date
            Get
                Me.RaiseExceptionIfNecessary
                ' Slot 1 holds the date the service sent back for the ByRef parameter.
                Return CType(Me.results(1),Date)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for DOC_GetBpmFilePathCompleted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub DOC_GetBpmFilePathCompletedEventHandler(ByVal sender As Object, ByVal e As DOC_GetBpmFilePathCompletedEventArgs)
    
    ''' <summary>
    ''' Outcome of an asynchronous DOC_GetBpmFilePath call, exposing only the string result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DOC_GetBpmFilePathCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array as received. Only slot 0 is used.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Throws instead of returning when the call failed or was cancelled.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for DOC_GetWaitingFilesCompleted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub DOC_GetWaitingFilesCompletedEventHandler(ByVal sender As Object, ByVal e As DOC_GetWaitingFilesCompletedEventArgs)
    
    ''' <summary>
    ''' Outcome of an asynchronous DOC_GetWaitingFiles call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DOC_GetWaitingFilesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array. Only slot 0 is read.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Checks the base class's error and cancel state before indexing the reply.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    
    ''' <summary>
    ''' Handler signature for DOC_MovePdfFileCompleted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub DOC_MovePdfFileCompletedEventHandler(ByVal sender As Object, ByVal e As DOC_MovePdfFileCompletedEventArgs)
    
    ''' <summary>
    ''' Handler signature for LyGetUpdateFileCompleted. Its event arguments expose both the string
    ''' result and the returned DataSet.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub LyGetUpdateFileCompletedEventHandler(ByVal sender As Object, ByVal e As LyGetUpdateFileCompletedEventArgs)
    
    ''' <summary>
    ''' Handler signature for LyGetQueryDataCompleted. Its event arguments expose the integer result
    ''' and the returned DataSet.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub LyGetQueryDataCompletedEventHandler(ByVal sender As Object, ByVal e As LyGetQueryDataCompletedEventArgs)
    
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DOC_MovePdfFileCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for DOC_MovePdfFile. Only slot 0 is used.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws if the move call failed or was cancelled, so a handler reaches the string
                ' only on success.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Bpm_ScheduleCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for Bpm_Schedule, holding the string result in slot 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Same error and cancel check as the other result properties.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CheckLoginCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for CheckLogin, with the string result in slot 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Reading this after a failed call throws the wrapped error instead of returning
                ' Nothing.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class LyGetUpdateFileCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for LyGetUpdateFile: the string result in slot 0 and the DataSet in slot 1.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' The string result is guarded by the same check as the DataSet property below.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property rdsData() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the DataSet from the reply, which is distinct from the one passed to
                ' LyGetUpdateFileAsync.
                Return CType(Me.results(1),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class LyGetQueryDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for LyGetQueryData: the integer result in slot 0 and the DataSet in slot 1.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' If slot 0 is Nothing on a successful call, CType gives 0.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property rdsData() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' The DataSet the service sent back. The caller's own DataSet is not modified.
                Return CType(Me.results(1),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub Bpm_ScheduleCompletedEventHandler(ByVal sender As Object, ByVal e As Bpm_ScheduleCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub CheckLoginCompletedEventHandler(ByVal sender As Object, ByVal e As CheckLoginCompletedEventArgs)
End Namespace
