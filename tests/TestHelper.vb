Imports System.Reflection

'--測試共用:呼叫表單私有程序、處理訊息迴圈、關閉跳出的對話框
Friend Module TestHelper
    Private Const cntFlags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance

    Function CallPrivate(ByVal obj As Object, ByVal strName As String, ParamArray args() As Object) As Object
        Return obj.GetType().GetMethod(strName, cntFlags).Invoke(obj, args)
    End Function

    Function GetPrivate(ByVal obj As Object, ByVal strName As String) As Object
        Dim fld As FieldInfo = obj.GetType().GetField(strName, cntFlags)
        If fld Is Nothing Then Return obj.GetType().GetProperty(strName, cntFlags).GetValue(obj)
        Return fld.GetValue(obj)
    End Function

    Sub SetPrivate(ByVal obj As Object, ByVal strName As String, ByVal value As Object)
        obj.GetType().GetField(strName, cntFlags).SetValue(obj, value)
    End Sub

    '--處理訊息直到條件成立或逾時
    Function PumpUntil(ByVal cond As Func(Of Boolean), Optional ByVal intMs As Integer = 10000) As Boolean
        Dim objWatch As Stopwatch = Stopwatch.StartNew()
        While Not cond()
            If objWatch.ElapsedMilliseconds > intMs Then Return False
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
        File.WriteAllText(SettingPath(), "[Setting]" & vbCrLf & String.Join(vbCrLf, lines) & vbCrLf)
    End Sub

    Function ReadSettingKey(ByVal strKey As String) As String
        Return New ElvaVik.IniClass().GetIniSectionKey("Setting", strKey, SettingPath())
    End Function

    '--關閉所有跳出的對話框(MessageBox),記下其訊息
    Friend Class DialogCloser
        Implements IDisposable
        Public Messages As New List(Of String)
        Private WithEvents mobjTimer As New Timer With {.Interval = 50, .Enabled = True}

        Private Sub mobjTimer_Tick(sender As Object, e As EventArgs) Handles mobjTimer.Tick
            For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList()
                If frm.Modal Then
                    Dim fld As FieldInfo = frm.GetType().GetField("msgbox_text", cntFlags)
                    Messages.Add(If(fld Is Nothing, frm.Text, CStr(fld.GetValue(frm))))
                    frm.Close()
                End If
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            mobjTimer.Dispose()
        End Sub
    End Class
End Module
