Imports MelriRo

'--MelriRo:不需伺服器的工作
Public Class MelriRoTests
    Implements IDisposable

    Private mstrOldDir As String = Environment.CurrentDirectory
    Private mstrDir As String = Path.Combine(Path.GetTempPath(), "upd" & Guid.NewGuid.ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(mstrDir)
        Environment.CurrentDirectory = mstrDir
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.CurrentDirectory = mstrOldDir
        Directory.Delete(mstrDir, True)
    End Sub

    Private Function UpdateTable(ParamArray rows()() As String) As DataTable
        Dim dt As New DataTable("updatefile")
        dt.Columns.Add("filenm", GetType(String))
        dt.Columns.Add("filedata", GetType(Byte()))
        dt.Columns.Add("path", GetType(String))
        For Each row As String() In rows
            dt.Rows.Add(row(0), Text.Encoding.UTF8.GetBytes("data of " & row(0)), row(1))
        Next
        Return dt
    End Function

    Private Function WriteFiles(ByVal dt As DataTable) As List(Of String)
        Using frm As New MelriRo.MelriRo, objCloser As New DialogCloser
            CallPrivate(frm, "SqlToFile", dt)
            Return objCloser.Messages
        End Using
    End Function

    <Fact>
    Public Sub Update_WritesFilesIntoTheFolderAndSubFolderAndSkipsItself()
        Dim aryMsg As List(Of String) = WriteFiles(UpdateTable({"ElvaVik.exe", ""}, {"help.txt", "\doc\zh"}, {"MelriRo.exe", ""}))
        Assert.Equal("data of ElvaVik.exe", File.ReadAllText(Path.Combine(mstrDir, "ElvaVik.exe")))
        Assert.Equal("data of help.txt", File.ReadAllText(Path.Combine(mstrDir, "doc", "zh", "help.txt")))
        Assert.False(File.Exists(Path.Combine(mstrDir, "MelriRo.exe")))
        Assert.Equal({"...線上更新檔案完成..."}, aryMsg)
    End Sub

    <Fact>
    Public Sub Update_RefusesAPathOutsideTheFolder()
        Dim aryMsg As List(Of String) = WriteFiles(UpdateTable({"evil.txt", "\..\.."}, {"later.txt", ""}))
        Assert.Equal({"evil.txt 檔更新失敗..."}, aryMsg)
        Assert.False(File.Exists(Path.GetFullPath(Path.Combine(mstrDir, "..", "..", "evil.txt"))))
        Assert.False(File.Exists(Path.Combine(mstrDir, "later.txt")))
    End Sub

    <Fact>
    Public Sub ServerUrl_CancelEndsAndAnUnreachableUrlWarns()
        Using frm As New ServerUrl, objCloser As New DialogCloser
            frm.Show()
            frm.txt_ServerUrl.Text = "http://127.0.0.1:1/bpm"
            frm.btn_save.PerformClick()
            Assert.True(PumpUntil(Function() objCloser.Messages.Count > 0))
            Assert.Equal({"請確認登入主機URL是否正確"}, objCloser.Messages)
            Assert.Equal("", frm.gstrServerUrl)
            Assert.True(frm.Visible)
            frm.btn_cancel.PerformClick()
            Assert.Equal("-1", frm.gstrServerUrl)
            Assert.False(frm.Visible)
        End Using
    End Sub
End Class
