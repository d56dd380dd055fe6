Imports System.Reflection

'--測試共用:呼叫表單私有程序、處理訊息迴圈、關閉跳出的對話框
Friend Module TestHelper
    ''' <summary>
    ''' Both public and non-public instance members are searched, so the same helpers reach Private
    ''' and Friend members; Shared members are not found.
    ''' </summary>
    Private Const cntFlags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance

    Function CallPrivate(ByVal obj As Object, ByVal strName As String, ParamArray args() As Object) As Object
        ' GetMethod returns Nothing when no method matches, which makes Invoke fail with a
        ' NullReferenceException.
        Return obj.GetType().GetMethod(strName, cntFlags).Invoke(obj, args)
    End Function

    Function GetPrivate(ByVal obj As Object, ByVal strName As String) As Object
        Dim fld As FieldInfo = obj.GetType().GetField(strName, cntFlags)
        ' When no field has that name, the lookup falls back to a property of the same name.
        If fld Is Nothing Then Return obj.GetType().GetProperty(strName, cntFlags).GetValue(obj)
        Return fld.GetValue(obj)
    End Function

    Sub SetPrivate(ByVal obj As Object, ByVal strName As String, ByVal value As Object)
        obj.GetType().GetField(strName, cntFlags).SetValue(obj, value)
    End Sub

    '--處理訊息直到條件成立或逾時
    Function PumpUntil(ByVal cond As Func(Of Boolean), Optional ByVal intMs As Integer = 10000) As Boolean
        ' The condition is tested before each pump, so an already true condition returns True at
        ' once. False is returned only after intMs (10 s by default) has elapsed.
        Dim objWatch As Stopwatch = Stopwatch.StartNew()
        While Not cond()
            If objWatch.ElapsedMilliseconds > intMs Then Return False
            ' DoEvents runs timer ticks and form events on the test thread, and the short sleep
            ' keeps the loop from spinning.
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Return True
    End Function

    '--設置檔在程式目錄(測試時為測試目錄)
    Function SettingPath() As String
        Return Path.Combine(Application.StartupPath, "Setting.ref")
    End Function

    Sub WriteSettingFile(ParamArray lines() As String)
        ' This writes a [Setting] header followed by the lines, all CRLF-terminated.
        File.WriteAllText(SettingPath(), "[Setting]" & vbCrLf & String.Join(vbCrLf, lines) & vbCrLf)
    End Sub

    Function ReadSettingKey(ByVal strKey As String) As String
        Return New ElvaVik.IniClass().GetIniSectionKey("Setting", strKey, SettingPath())
    End Function

    '--關閉所有跳出的對話框(MessageBox),記下其訊息
    Friend Class DialogCloser
        Implements IDisposable
        Public Messages As New List(Of String)
        '--指定時以此回答(例如 Yes),否則直接關閉
        Public Answer As DialogResult = DialogResult.None
        ''' <summary>
        ''' This is a WinForms timer, so it ticks only while messages are pumped, such as inside
        ''' Show, a modal dialog loop or PumpUntil. It is enabled from construction, so closing
        ''' starts at once.
        ''' </summary>
        Private WithEvents mobjTimer As New Timer With {.Interval = 50, .Enabled = True}

        Private Sub mobjTimer_Tick(sender As Object, e As EventArgs) Handles mobjTimer.Tick
            ' The open forms are copied to a list first, because closing a form changes
            ' Application.OpenForms during the loop.
            For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList()
                If frm.Modal Then
                    ' The text is read from a msgbox_text field when the form has one, otherwise
                    ' from the form caption.
                    Dim fld As FieldInfo = frm.GetType().GetField("msgbox_text", cntFlags)
                    Messages.Add(If(fld Is Nothing, frm.Text, CStr(fld.GetValue(frm))))
                    ' Setting DialogResult ends the modal loop with that answer, while Close
                    ' dismisses the form without choosing one.
                    If Answer = DialogResult.None Then frm.Close() Else frm.DialogResult = Answer
                End If
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Disposing the timer stops further ticks, so dialogs from later code are no longer
            ' closed.
            mobjTimer.Dispose()
        End Sub
    End Class

    '--圖示內容(比較托盤圖示用)
    Function IconBytes(ByVal objIcon As Icon) As Byte()
        Using objStream As New MemoryStream
            ' Icon.Save writes the icon's data, so two icons can be compared byte by byte.
            objIcon.Save(objStream)
            Return objStream.ToArray()
        End Using
    End Function

    '--寫一個可執行的 shell 腳本,把收到的參數寫入 <檔名>.args
    Sub WriteScript(ByVal strFile As String)
        ' The script writes every argument, joined by spaces via $*, with no trailing newline. It
        ' writes to an absolute path fixed now, so the working directory at launch time does not
        ' matter.
        File.WriteAllText(strFile, "#!/bin/sh" & vbLf & "printf '%s' ""$*"" > """ & Path.GetFullPath(strFile) & ".args""" & vbLf)
        ' chmod +x lets the file be started directly as a program.
        Process.Start("chmod", "+x """ & strFile & """").WaitForExit()
    End Sub

    '--等腳本執行後取出它收到的參數
    Function ScriptArgs(ByVal strFile As String) As String
        Dim objInfo As New FileInfo(strFile & ".args")
        ' FileInfo caches its state, so Refresh is needed on each check. Waiting for a non-empty
        ' file avoids reading before the script has written.
        Assert.True(PumpUntil(Function()
                                  objInfo.Refresh()
                                  Return objInfo.Exists AndAlso objInfo.Length > 0
                              End Function), strFile & " started")
        Return File.ReadAllText(objInfo.FullName)
    End Function

    '--在空閒的本機埠啟動 BPM 伺服器替身(stubs/BpmServer),資料由測試寫入
    Friend Class StubServer
        Implements IDisposable
        Public DataDir As String = Path.Combine(Path.GetTempPath(), "bpm" & Guid.NewGuid.ToString("N"))
        Public Url As String
        Private mobjProcess As Process

        Public Sub New(ParamArray settings() As String)
            ' Port 0 lets the OS choose a free port; the listener is stopped again and only its
            ' number is reused for the stub.
            Dim objPort As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            Directory.CreateDirectory(Path.Combine(DataDir, "update", "doc"))
            ' When no settings are passed, these default lines are written.
            WriteData("settings.txt", If(settings.Length > 0, settings, {"ClientVersion=2.0.0", "ModuleKeys=8500", "PushMessages=on"}))
            WriteData("users.txt", "A000,a001,ly,王小明", "A000,a002,pw2,陳美麗")
            WriteData("items.txt", "A000,a001,0,2", "A000,a001,2,3", "A000,a001,3,1", "A000,a002,1,4")
            WriteData("update/readme.txt", "new readme")
            WriteData("update/doc/help.txt", "new help")
            objPort.Start()
            Dim intPort As Integer = CType(objPort.LocalEndpoint, Net.IPEndPoint).Port
            objPort.Stop()
            Url = "http://127.0.0.1:" & intPort & "/bpm"
            ' The stub is started under mono with the port and the data folder. Its output is
            ' redirected and read asynchronously so it is drained.
            mobjProcess = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(Application.StartupPath, "../stubs/BpmServer.exe") & """ " & intPort & " """ & DataDir & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            mobjProcess.BeginOutputReadLine()
            ' A successful TCP connect means the stub is listening, and a SocketException means it
            ' is not ready yet.
            Assert.True(PumpUntil(Function()
                                      Try
                                          Using objClient As New Net.Sockets.TcpClient("127.0.0.1", intPort)
                                          End Using
                                          Return True
                                      Catch ex As Net.Sockets.SocketException
                                          Return False
                                      End Try
                                  End Function), "stand-in listens")
        End Sub

        Public Sub WriteData(ByVal strFile As String, ParamArray lines() As String)
            File.WriteAllLines(Path.Combine(DataDir, strFile), lines)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            mobjProcess.Kill()
            ' Waiting for exit ensures the process has ended before its data folder is deleted.
            mobjProcess.WaitForExit()
            Directory.Delete(DataDir, True)
        End Sub
    End Class
End Module
