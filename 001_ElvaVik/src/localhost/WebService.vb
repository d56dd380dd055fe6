' Wraps a remote SOAP web service as a client object. Each remote operation gets three members. A
' blocking method calls Invoke and unpacks the returned object array. Two Async overloads call
' InvokeAsync, and the reply comes back through a private completion handler that raises a public
' Completed event. The endpoint is read from application settings during construction, and the
' shadowing Url and UseDefaultCredentials properties share one private flag that decides whether
' the running user's default credentials follow the endpoint.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace localhost
    
    ''' <summary>
    ''' The binding attribute names the SOAP binding and XML namespace used for every request. Each
    ''' method's SoapDocumentMethod attribute supplies the action and wraps the parameters in an
    ''' element named after the method, so renaming a method or a parameter changes what is sent on
    ''' the wire. DebuggerStepThrough makes the debugger step over these members.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="WebServiceSoap", [Namespace]:="http://tempuri.org/")>  _
    Public Class WebService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each remote operation has one cached callback field like this. The field is filled on
        ''' the first Async call for that operation and reused afterwards, so no new delegate is
        ''' built per call.
        ''' </summary>
        Private RefreshIPOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LyGetCompanyOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DOC_GetBpmFilePathOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DOC_GetWaitingFilesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DOC_MovePdfFileOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DOC_NewMovePdfFileOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Bpm_ScheduleOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CheckLoginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LyGetQueryDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LyGetLoginKeyOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LyGetUpdateFileOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LyCheckSoftVarOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Records whether the credential setting was chosen on purpose. It is False only after the
        ''' constructor turned credentials on by itself for a local endpoint. It becomes True once
        ''' any caller assigns UseDefaultCredentials, or when the starting endpoint is not local.
        ''' Only while it is False can a later Url change switch credentials off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' The endpoint address comes from the application setting ElvaVik_localhost_WebService
            ' and is assigned through the shadowing Url property.
            Me.Url = My.MySettings.Default.ElvaVik_localhost_WebService
            ' A localhost endpoint on a port of 1024 or higher gets default credentials
            ' automatically. Any other endpoint leaves the base default in place.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This assignment goes through the shadowing property, which sets the flag to True
                ' as a side effect. The next line must come after it to mark the choice as
                ' automatic. Swapping the two lines would leave the flag True, and credentials
                ' would then stay on when the endpoint moves to another host.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local starting endpoint the flag is fixed at True. Later Url changes
                ' then never touch credentials, even a change to a localhost address.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that moving the endpoint can undo automatically chosen
        ''' credentials. A reference typed as the base class calls the base property and skips this
        ''' check.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three tests must hold: the old address is local, credentials were set
                ' automatically, and the new address is not local. Example: built on localhost
                ' port 8080 and then pointed at a host named server, the credentials go off.
                ' Pointed at localhost port 9000 instead, they stay on.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the flag stays False. Going through the
                    ' shadowing property would mark the credentials as set explicitly and block
                    ' later automatic changes.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new address is stored only after the check, because the check reads the old
                ' address from MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so every assignment by a caller is recorded as explicit. After
        ''' any such assignment, the Url setter never changes credentials again for this instance.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Setting the flag here, even when the value does not change, is what makes the
                ' constructor reset it right after its own assignment.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event RefreshIPCompleted As RefreshIPCompletedEventHandler
        
        '''<remarks/>
        Public Event LyGetCompanyCompleted As LyGetCompanyCompletedEventHandler
        
        '''<remarks/>
        Public Event DOC_GetBpmFilePathCompleted As DOC_GetBpmFilePathCompletedEventHandler
        
        '''<remarks/>
        Public Event DOC_GetWaitingFilesCompleted As DOC_GetWaitingFilesCompletedEventHandler
        
        '''<remarks/>
        Public Event DOC_MovePdfFileCompleted As DOC_MovePdfFileCompletedEventHandler
        
        '''<remarks/>
        Public Event DOC_NewMovePdfFileCompleted As DOC_NewMovePdfFileCompletedEventHandler
        
        '''<remarks/>
        Public Event Bpm_ScheduleCompleted As Bpm_ScheduleCompletedEventHandler
        
        '''<remarks/>
        Public Event CheckLoginCompleted As CheckLoginCompletedEventHandler
        
        '''<remarks/>
        Public Event LyGetQueryDataCompleted As LyGetQueryDataCompletedEventHandler
        
        '''<remarks/>
        Public Event LyGetLoginKeyCompleted As LyGetLoginKeyCompletedEventHandler
        
        '''<remarks/>
        Public Event LyGetUpdateFileCompleted As LyGetUpdateFileCompletedEventHandler
        
        '''<remarks/>
        Public Event LyCheckSoftVarCompleted As LyCheckSoftVarCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/RefreshIP", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RefreshIP(ByVal strKey As String, ByVal strID As String, ByVal strNm As String, ByRef objUpdatedate As Date) As String
            ' Invoke finds this method by the name string and builds the request from its SOAP
            ' attribute and parameter list, so the string must match the method name exactly. The
            ' array lists arguments in declaration order. objUpdatedate is sent too, because a
            ' ByRef parameter travels in both directions.
            Dim results() As Object = Me.Invoke("RefreshIP", New Object() {strKey, strID, strNm, objUpdatedate})
            ' The result array holds the return value at index 0 and each ByRef parameter after it
            ' in declaration order. Index 1 is therefore the date from the reply, which replaces
            ' the caller's variable.
            objUpdatedate = CType(results(1),Date)
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub RefreshIPAsync(ByVal strKey As String, ByVal strID As String, ByVal strNm As String, ByVal objUpdatedate As Date)
            ' Forwards with no userState, so a handler cannot tell apart the completions of
            ' several concurrent calls made through this overload.
            Me.RefreshIPAsync(strKey, strID, strNm, objUpdatedate, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RefreshIPAsync(ByVal strKey As String, ByVal strID As String, ByVal strNm As String, ByVal objUpdatedate As Date, ByVal userState As Object)
            ' The callback delegate is created lazily here and kept in its field for every later
            ' call to this operation.
            If (Me.RefreshIPOperationCompleted Is Nothing) Then
                Me.RefreshIPOperationCompleted = AddressOf Me.OnRefreshIPOperationCompleted
            End If
            ' InvokeAsync returns at once and the reply arrives later through the callback.
            ' objUpdatedate is passed by value in this overload, so the date from the reply
            ' reaches the caller only through the results handed to the completion event.
            Me.InvokeAsync("RefreshIP", New Object() {strKey, strID, strNm, objUpdatedate}, Me.RefreshIPOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the asynchronous call finishes. The base class posts it through the
        ''' synchronization context captured when the call started, such as a form's UI thread, when
        ''' one exists.
        ''' </summary>
        Private Sub OnRefreshIPOperationCompleted(ByVal arg As Object)
            ' Tests the event's backing field so nothing is cast or allocated when no handler is
            ' attached. In that case the reply is silently dropped.
            If (Not (Me.RefreshIPCompletedEvent) Is Nothing) Then
                ' The argument carries the result array, any error, the cancelled flag and the
                ' userState given to InvokeAsync.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' All four values are passed unchanged to the operation-specific args. A handler
                ' must check Error and Cancelled before using results, since a failed or cancelled
                ' call has no reply to unpack.
                RaiseEvent RefreshIPCompleted(Me, New RefreshIPCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/LyGetCompany", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LyGetCompany(ByVal strKey As String, ByRef dsData As System.Data.DataSet) As String
            ' The DataSet passed in is sent with the request because the parameter is ByRef. The
            ' caller's variable is then replaced by the DataSet read from the reply rather than
            ' filled in place.
            Dim results() As Object = Me.Invoke("LyGetCompany", New Object() {strKey, dsData})
            ' Index 1 holds the returned DataSet, after the string return value at index 0.
            dsData = CType(results(1),System.Data.DataSet)
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub LyGetCompanyAsync(ByVal strKey As String, ByVal dsData As System.Data.DataSet)
            ' Same forwarding as the other short overloads: the userState is Nothing.
            Me.LyGetCompanyAsync(strKey, dsData, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub LyGetCompanyAsync(ByVal strKey As String, ByVal dsData As System.Data.DataSet, ByVal userState As Object)
            If (Me.LyGetCompanyOperationCompleted Is Nothing) Then
                Me.LyGetCompanyOperationCompleted = AddressOf Me.OnLyGetCompanyOperationCompleted
            End If
            ' The DataSet is only sent here. As in every Async overload of this class, ByRef
            ' values from the reply are not written back to the argument.
            Me.InvokeAsync("LyGetCompany", New Object() {strKey, dsData}, Me.LyGetCompanyOperationCompleted, userState)
        End Sub
        
        Private Sub OnLyGetCompanyOperationCompleted(ByVal arg As Object)
            If (Not (Me.LyGetCompanyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LyGetCompanyCompleted(Me, New LyGetCompanyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DOC_GetBpmFilePath", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DOC_GetBpmFilePath(ByVal strKey As String) As String
            ' There are no ByRef parameters, so only index 0 of the result array is used.
            Dim results() As Object = Me.Invoke("DOC_GetBpmFilePath", New Object() {strKey})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DOC_GetBpmFilePathAsync(ByVal strKey As String)
            Me.DOC_GetBpmFilePathAsync(strKey, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DOC_GetBpmFilePathAsync(ByVal strKey As String, ByVal userState As Object)
            If (Me.DOC_GetBpmFilePathOperationCompleted Is Nothing) Then
                Me.DOC_GetBpmFilePathOperationCompleted = AddressOf Me.OnDOC_GetBpmFilePathOperationCompleted
            End If
            ' The operation name string is the key Invoke uses to find this class's matching
            ' method, so it must stay in step with the method name DOC_GetBpmFilePath.
            Me.InvokeAsync("DOC_GetBpmFilePath", New Object() {strKey}, Me.DOC_GetBpmFilePathOperationCompleted, userState)
        End Sub
        
        Private Sub OnDOC_GetBpmFilePathOperationCompleted(ByVal arg As Object)
            If (Not (Me.DOC_GetBpmFilePathCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DOC_GetBpmFilePathCompleted(Me, New DOC_GetBpmFilePathCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DOC_GetWaitingFiles", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DOC_GetWaitingFiles(ByVal strKey As String, ByVal strSysFilePath As String) As String
            ' The argument order in the array must match this method's parameter order, because
            ' Invoke maps the values to the wrapped request elements by position.
            Dim results() As Object = Me.Invoke("DOC_GetWaitingFiles", New Object() {strKey, strSysFilePath})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DOC_GetWaitingFilesAsync(ByVal strKey As String, ByVal strSysFilePath As String)
            Me.DOC_GetWaitingFilesAsync(strKey, strSysFilePath, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DOC_GetWaitingFilesAsync(ByVal strKey As String, ByVal strSysFilePath As String, ByVal userState As Object)
            If (Me.DOC_GetWaitingFilesOperationCompleted Is Nothing) Then
                Me.DOC_GetWaitingFilesOperationCompleted = AddressOf Me.OnDOC_GetWaitingFilesOperationCompleted
            End If
            ' The path string is sent as given; nothing in this class checks or normalises it
            ' before it goes to the service.
            Me.InvokeAsync("DOC_GetWaitingFiles", New Object() {strKey, strSysFilePath}, Me.DOC_GetWaitingFilesOperationCompleted, userState)
        End Sub
        
        Private Sub OnDOC_GetWaitingFilesOperationCompleted(ByVal arg As Object)
            If (Not (Me.DOC_GetWaitingFilesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DOC_GetWaitingFilesCompleted(Me, New DOC_GetWaitingFilesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DOC_MovePdfFile", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DOC_MovePdfFile(ByVal strKey As String, ByVal strSysFilePath As String) As String
            ' Same request shape as DOC_GetWaitingFiles: a key and a path in, one string out.
            Dim results() As Object = Me.Invoke("DOC_MovePdfFile", New Object() {strKey, strSysFilePath})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DOC_MovePdfFileAsync(ByVal strKey As String, ByVal strSysFilePath As String)
            Me.DOC_MovePdfFileAsync(strKey, strSysFilePath, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DOC_MovePdfFileAsync(ByVal strKey As String, ByVal strSysFilePath As String, ByVal userState As Object)
            If (Me.DOC_MovePdfFileOperationCompleted Is Nothing) Then
                Me.DOC_MovePdfFileOperationCompleted = AddressOf Me.OnDOC_MovePdfFileOperationCompleted
            End If
            Me.InvokeAsync("DOC_MovePdfFile", New Object() {strKey, strSysFilePath}, Me.DOC_MovePdfFileOperationCompleted, userState)
        End Sub
        
        Private Sub OnDOC_MovePdfFileOperationCompleted(ByVal arg As Object)
            If (Not (Me.DOC_MovePdfFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DOC_MovePdfFileCompleted(Me, New DOC_MovePdfFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DOC_NewMovePdfFile", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DOC_NewMovePdfFile(ByVal strKey As String, ByVal vstrCompID As String, ByVal strSysFilePath As String) As String
            ' Compared with DOC_MovePdfFile, this operation adds vstrCompID between the key and
            ' the path, and the array mirrors that order exactly.
            Dim results() As Object = Me.Invoke("DOC_NewMovePdfFile", New Object() {strKey, vstrCompID, strSysFilePath})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DOC_NewMovePdfFileAsync(ByVal strKey As String, ByVal vstrCompID As String, ByVal strSysFilePath As String)
            Me.DOC_NewMovePdfFileAsync(strKey, vstrCompID, strSysFilePath, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DOC_NewMovePdfFileAsync(ByVal strKey As String, ByVal vstrCompID As String, ByVal strSysFilePath As String, ByVal userState As Object)
            If (Me.DOC_NewMovePdfFileOperationCompleted Is Nothing) Then
                Me.DOC_NewMovePdfFileOperationCompleted = AddressOf Me.OnDOC_NewMovePdfFileOperationCompleted
            End If
            ' All three strings are passed by value, so nothing from the reply flows back into the
            ' caller's arguments.
            Me.InvokeAsync("DOC_NewMovePdfFile", New Object() {strKey, vstrCompID, strSysFilePath}, Me.DOC_NewMovePdfFileOperationCompleted, userState)
        End Sub
        
        Private Sub OnDOC_NewMovePdfFileOperationCompleted(ByVal arg As Object)
            If (Not (Me.DOC_NewMovePdfFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DOC_NewMovePdfFileCompleted(Me, New DOC_NewMovePdfFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Bpm_Schedule", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Bpm_Schedule(ByVal strKey As String) As String
            ' A single key goes out and a single string comes back at index 0.
            Dim results() As Object = Me.Invoke("Bpm_Schedule", New Object() {strKey})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Bpm_ScheduleAsync(ByVal strKey As String)
            Me.Bpm_ScheduleAsync(strKey, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Bpm_ScheduleAsync(ByVal strKey As String, ByVal userState As Object)
            If (Me.Bpm_ScheduleOperationCompleted Is Nothing) Then
                Me.Bpm_ScheduleOperationCompleted = AddressOf Me.OnBpm_ScheduleOperationCompleted
            End If
            ' The completion for this call surfaces through Bpm_ScheduleCompleted, as long as a
            ' handler was attached before the reply arrives.
            Me.InvokeAsync("Bpm_Schedule", New Object() {strKey}, Me.Bpm_ScheduleOperationCompleted, userState)
        End Sub
        
        Private Sub OnBpm_ScheduleOperationCompleted(ByVal arg As Object)
            If (Not (Me.Bpm_ScheduleCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Bpm_ScheduleCompleted(Me, New Bpm_ScheduleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckLogin", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckLogin(ByVal strKey As String, ByVal vstrCompID As String, ByVal strUserLogin As String, ByVal strUserPwd As String, ByVal strVrsion As String, ByVal intSoftKind As Integer, ByVal strPwdKey As String) As String
            ' intSoftKind is boxed into the object array and serialized as an integer element. The
            ' six string values are sent exactly as the caller passed them.
            Dim results() As Object = Me.Invoke("CheckLogin", New Object() {strKey, vstrCompID, strUserLogin, strUserPwd, strVrsion, intSoftKind, strPwdKey})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CheckLoginAsync(ByVal strKey As String, ByVal vstrCompID As String, ByVal strUserLogin As String, ByVal strUserPwd As String, ByVal strVrsion As String, ByVal intSoftKind As Integer, ByVal strPwdKey As String)
            Me.CheckLoginAsync(strKey, vstrCompID, strUserLogin, strUserPwd, strVrsion, intSoftKind, strPwdKey, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CheckLoginAsync(ByVal strKey As String, ByVal vstrCompID As String, ByVal strUserLogin As String, ByVal strUserPwd As String, ByVal strVrsion As String, ByVal intSoftKind As Integer, ByVal strPwdKey As String, ByVal userState As Object)
            If (Me.CheckLoginOperationCompleted Is Nothing) Then
                Me.CheckLoginOperationCompleted = AddressOf Me.OnCheckLoginOperationCompleted
            End If
            ' Seven arguments in declaration order. Putting two strings in the wrong positions
            ' would still compile, since every slot is typed Object, but it would send them under
            ' the wrong element names.
            Me.InvokeAsync("CheckLogin", New Object() {strKey, vstrCompID, strUserLogin, strUserPwd, strVrsion, intSoftKind, strPwdKey}, Me.CheckLoginOperationCompleted, userState)
        End Sub
        
        Private Sub OnCheckLoginOperationCompleted(ByVal arg As Object)
            If (Not (Me.CheckLoginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CheckLoginCompleted(Me, New CheckLoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/LyGetQueryData", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LyGetQueryData(ByVal strKey As String, ByVal vstrCompID As String, ByVal strUserLogin As String, ByRef rdsData As System.Data.DataSet) As Integer
            ' Unlike the other operations, this one returns an Integer. The ByRef DataSet still
            ' comes back at index 1.
            Dim results() As Object = Me.Invoke("LyGetQueryData", New Object() {strKey, vstrCompID, strUserLogin, rdsData})
            rdsData = CType(results(1),System.Data.DataSet)
            ' CType turns a Nothing first result into 0, so a missing return value reads as zero
            ' rather than raising an error.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub LyGetQueryDataAsync(ByVal strKey As String, ByVal vstrCompID As String, ByVal strUserLogin As String, ByVal rdsData As System.Data.DataSet)
            Me.LyGetQueryDataAsync(strKey, vstrCompID, strUserLogin, rdsData, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub LyGetQueryDataAsync(ByVal strKey As String, ByVal vstrCompID As String, ByVal strUserLogin As String, ByVal rdsData As System.Data.DataSet, ByVal userState As Object)
            If (Me.LyGetQueryDataOperationCompleted Is Nothing) Then
                Me.LyGetQueryDataOperationCompleted = AddressOf Me.OnLyGetQueryDataOperationCompleted
            End If
            ' rdsData is only sent; the DataSet in the reply is reachable only through the
            ' completion event's results.
            Me.InvokeAsync("LyGetQueryData", New Object() {strKey, vstrCompID, strUserLogin, rdsData}, Me.LyGetQueryDataOperationCompleted, userState)
        End Sub
        
        Private Sub OnLyGetQueryDataOperationCompleted(ByVal arg As Object)
            If (Not (Me.LyGetQueryDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LyGetQueryDataCompleted(Me, New LyGetQueryDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/LyGetLoginKey", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LyGetLoginKey(ByVal strKey As String, ByVal vstrCompID As String, ByVal strUserLogin As String, ByVal strUserPwd As String, ByVal strPwdKey As String) As String
            ' Five strings in declaration order, no ByRef values, and a single string result at
            ' index 0.
            Dim results() As Object = Me.Invoke("LyGetLoginKey", New Object() {strKey, vstrCompID, strUserLogin, strUserPwd, strPwdKey})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub LyGetLoginKeyAsync(ByVal strKey As String, ByVal vstrCompID As String, ByVal strUserLogin As String, ByVal strUserPwd As String, ByVal strPwdKey As String)
            Me.LyGetLoginKeyAsync(strKey, vstrCompID, strUserLogin, strUserPwd, strPwdKey, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub LyGetLoginKeyAsync(ByVal strKey As String, ByVal vstrCompID As String, ByVal strUserLogin As String, ByVal strUserPwd As String, ByVal strPwdKey As String, ByVal userState As Object)
            If (Me.LyGetLoginKeyOperationCompleted Is Nothing) Then
                Me.LyGetLoginKeyOperationCompleted = AddressOf Me.OnLyGetLoginKeyOperationCompleted
            End If
            ' Each concurrent call that needs its own completion should pass its own userState
            ' object so the handler can match replies to requests.
            Me.InvokeAsync("LyGetLoginKey", New Object() {strKey, vstrCompID, strUserLogin, strUserPwd, strPwdKey}, Me.LyGetLoginKeyOperationCompleted, userState)
        End Sub
        
        Private Sub OnLyGetLoginKeyOperationCompleted(ByVal arg As Object)
            If (Not (Me.LyGetLoginKeyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LyGetLoginKeyCompleted(Me, New LyGetLoginKeyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/LyGetUpdateFile", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LyGetUpdateFile(ByVal strKey As String, ByVal vstrCompID As String, ByVal intSoftKind As Integer, ByRef rdsData As System.Data.DataSet) As String
            ' intSoftKind is sent as an integer, and the ByRef DataSet is sent with the request as
            ' well.
            Dim results() As Object = Me.Invoke("LyGetUpdateFile", New Object() {strKey, vstrCompID, intSoftKind, rdsData})
            ' Replaces the caller's DataSet variable with the one deserialized from the reply at
            ' index 1.
            rdsData = CType(results(1),System.Data.DataSet)
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub LyGetUpdateFileAsync(ByVal strKey As String, ByVal vstrCompID As String, ByVal intSoftKind As Integer, ByVal rdsData As System.Data.DataSet)
            Me.LyGetUpdateFileAsync(strKey, vstrCompID, intSoftKind, rdsData, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub LyGetUpdateFileAsync(ByVal strKey As String, ByVal vstrCompID As String, ByVal intSoftKind As Integer, ByVal rdsData As System.Data.DataSet, ByVal userState As Object)
            If (Me.LyGetUpdateFileOperationCompleted Is Nothing) Then
                Me.LyGetUpdateFileOperationCompleted = AddressOf Me.OnLyGetUpdateFileOperationCompleted
            End If
            ' The completion for this call is raised as LyGetUpdateFileCompleted, through the
            ' callback cached in LyGetUpdateFileOperationCompleted.
            Me.InvokeAsync("LyGetUpdateFile", New Object() {strKey, vstrCompID, intSoftKind, rdsData}, Me.LyGetUpdateFileOperationCompleted, userState)
        End Sub
        
        Private Sub OnLyGetUpdateFileOperationCompleted(ByVal arg As Object)
            If (Not (Me.LyGetUpdateFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LyGetUpdateFileCompleted(Me, New LyGetUpdateFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/LyCheckSoftVar", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LyCheckSoftVar(ByVal strKey As String, ByVal vstrCompID As String, ByVal intSoftKind As Integer, ByVal strVrsion As String, ByVal dtUpdate As System.Data.DataTable) As String
            ' The DataTable is passed by value and only sent. Any change the service makes to it
            ' is not returned to the caller.
            Dim results() As Object = Me.Invoke("LyCheckSoftVar", New Object() {strKey, vstrCompID, intSoftKind, strVrsion, dtUpdate})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub LyCheckSoftVarAsync(ByVal strKey As String, ByVal vstrCompID As String, ByVal intSoftKind As Integer, ByVal strVrsion As String, ByVal dtUpdate As System.Data.DataTable)
            Me.LyCheckSoftVarAsync(strKey, vstrCompID, intSoftKind, strVrsion, dtUpdate, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub LyCheckSoftVarAsync(ByVal strKey As String, ByVal vstrCompID As String, ByVal intSoftKind As Integer, ByVal strVrsion As String, ByVal dtUpdate As System.Data.DataTable, ByVal userState As Object)
            If (Me.LyCheckSoftVarOperationCompleted Is Nothing) Then
                Me.LyCheckSoftVarOperationCompleted = AddressOf Me.OnLyCheckSoftVarOperationCompleted
            End If
            ' Same five arguments and order as the blocking LyCheckSoftVar, plus the userState
            ' that comes back in the completion event.
            Me.InvokeAsync("LyCheckSoftVar", New Object() {strKey, vstrCompID, intSoftKind, strVrsion, dtUpdate}, Me.LyCheckSoftVarOperationCompleted, userState)
        End Sub
        
        Private Sub OnLyCheckSoftVarOperationCompleted(ByVal arg As Object)
            ' This is the last completion handler: it guards on the backing field of
            ' LyCheckSoftVarCompleted, as the others guard on theirs.
            If (Not (Me.LyCheckSoftVarCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LyCheckSoftVarCompleted(Me, New LyCheckSoftVarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Asks the base class to cancel the pending asynchronous call that was started with
            ' the same userState object. Shadows only forwards the call.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether an address counts as a local endpoint, meaning host localhost and a port
        ''' of 1024 or higher. The constructor and the Url setter both rely on this test to choose
        ''' credentials.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing and the empty string count as not local, so the Uri constructor below is
            ' never reached with them.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' The address is parsed as an absolute URI. When no port is written, Uri reports the
            ' scheme's default port, so a plain http localhost address gives port 80 and fails the
            ' next test.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            ' Any other host, or localhost on a port below 1024, is treated as not local.
            Return false
        End Function
    End Class
    
End Namespace
