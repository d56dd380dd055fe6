Imports MelriRo

'--MelriRo:不需伺服器的工作
Public Class MelriRoTests
    Implements IDisposable

    ''' <summary>
    ''' Field initializers run before the constructor, so this captures the working directory before
    ''' it is switched to the temporary folder.
    ''' </summary>
    Private mstrOldDir As String = Environment.CurrentDirectory
    ''' <summary>
    ''' Each test instance gets its own empty folder under the temp path, with a GUID in "N" form so
    ''' names never collide; xUnit builds a new instance for every test.
    ''' </summary>
    Private mstrDir As String = Path.Combine(Path.GetTempPath(), "upd" & Guid.NewGuid.ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(mstrDir)
        ' Relative paths used by the updater and by the tests (readme.txt, doc\help.txt,
        ' WriteScript targets) now resolve inside the temporary folder.
        Environment.CurrentDirectory = mstrDir
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The working directory is restored before the folder is deleted, so later tests do not
        ' run inside a removed directory.
        Environment.CurrentDirectory = mstrOldDir
        Directory.Delete(mstrDir, True)
    End Sub

    ''' <summary>
    ''' Each row is {filenm, path}, and filedata is the UTF-8 bytes of "data of " plus the name. For
    ''' example, {"help.txt", "\doc\zh"} becomes help.txt with "data of help.txt" and path \doc\zh,
    ''' so the written file can be checked by its text.
    ''' </summary>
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

    <Runtime.InteropServices.DllImport("__Internal")>
    Private Shared Function mono_runtime_set_main_args(ByVal argc As Integer, ByVal argv() As String) As Integer
    End Function

    '--以指定的命令列參數開啟 MelriRo(如 My.Application 啟動時),回傳跳出的訊息
    Private Function RunUpdater(ParamArray args() As String) As List(Of String)
        ' Element 0 (the program path) is kept and the test arguments are appended. For example,
        ' RunUpdater("x") passes {aryOld(0), "x"}.
        Dim aryOld As String() = Environment.GetCommandLineArgs()
        Dim aryNew As String() = {aryOld(0)}.Concat(args).ToArray()
        mono_runtime_set_main_args(aryNew.Length, aryNew)
        Try
            ' The DialogCloser exists before Show, so its timer closes message boxes raised during
            ' startup and records their text.
            Using frm As New MelriRo.MelriRo, objCloser As New DialogCloser
                frm.Show()
                Return objCloser.Messages
            End Using
        Finally
            ' The runtime arguments are restored even if Show throws, so later tests see the
            ' original command line.
            mono_runtime_set_main_args(aryOld.Length, aryOld)
        End Try
    End Function

    Private Function WriteFiles(ByVal dt As DataTable) As List(Of String)
        Using frm As New MelriRo.MelriRo, objCloser As New DialogCloser
            ' This calls the private SqlToFile directly with the table, so no server is involved.
            CallPrivate(frm, "SqlToFile", dt)
            Return objCloser.Messages
        End Using
    End Function

    <Fact>
    Public Sub Update_WritesFilesIntoTheFolderAndSubFolderAndSkipsItself()
        ' The third row names the updater itself, and the assertion on it checks that it is not
        ' written.
        Dim aryMsg As List(Of String) = WriteFiles(UpdateTable({"ElvaVik.exe", ""}, {"help.txt", "\doc\zh"}, {"MelriRo.exe", ""}))
        Assert.Equal("data of ElvaVik.exe", File.ReadAllText(Path.Combine(mstrDir, "ElvaVik.exe")))
        Assert.Equal("data of help.txt", File.ReadAllText(Path.Combine(mstrDir, "doc", "zh", "help.txt")))
        Assert.False(File.Exists(Path.Combine(mstrDir, "MelriRo.exe")))
        Assert.Equal({"...線上更新檔案完成..."}, aryMsg)
    End Sub

    <Fact>
    Public Sub Update_RefusesAPathOutsideTheFolder()
        ' "\..\.." would climb two levels above the folder. The test expects a single failure
        ' message and no later.txt, so processing must stop at the refused row.
        Dim aryMsg As List(Of String) = WriteFiles(UpdateTable({"evil.txt", "\..\.."}, {"later.txt", ""}))
        Assert.Equal({"evil.txt 檔更新失敗..."}, aryMsg)
        Assert.False(File.Exists(Path.GetFullPath(Path.Combine(mstrDir, "..", "..", "evil.txt"))))
        Assert.False(File.Exists(Path.Combine(mstrDir, "later.txt")))
    End Sub

    <Fact>
    Public Sub ServerUrl_CancelEndsAndAnUnreachableUrlWarns()
        Using frm As New ServerUrl, objCloser As New DialogCloser
            frm.Show()
            ' Port 1 on loopback is used as an address where nothing is expected to answer.
            frm.txt_ServerUrl.Text = "http://127.0.0.1:1/bpm"
            frm.btn_save.PerformClick()
            ' The warning does not appear synchronously, so messages are pumped until the
            ' DialogCloser has recorded it.
            Assert.True(PumpUntil(Function() objCloser.Messages.Count > 0))
            Assert.Equal({"請確認登入主機URL是否正確"}, objCloser.Messages)
            ' After a failed check the URL stays empty and the form stays open; after Cancel it
            ' becomes "-1" and the form hides.
            Assert.Equal("", frm.gstrServerUrl)
            Assert.True(frm.Visible)
            frm.btn_cancel.PerformClick()
            Assert.Equal("-1", frm.gstrServerUrl)
            Assert.False(frm.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub Update_FromElvaViksArgumentWritesTheFilesAndStartsTheTarget()
        Using objServer As New StubServer
            ' A fake target script records the arguments it is started with, so the updater's
            ' launch of it can be observed.
            WriteScript("ElvaVik.exe")
            ' The single argument packs the target exe, the web service URL and "A000", separated
            ' by Chr(1).
            Assert.Equal({"...線上更新檔案完成..."}, RunUpdater("ElvaVik.exe" & Chr(1) & objServer.Url & "/WebService.asmx" & Chr(1) & "A000"))
            Assert.Equal("new readme", File.ReadAllText("readme.txt").Trim)
            Assert.Equal("new help", File.ReadAllText(Path.Combine("doc", "help.txt")).Trim)
            Assert.Equal("AutoLogin", ScriptArgs("ElvaVik.exe"))
        End Using
    End Sub

    <Fact>
    Public Sub Update_StartedAloneTakesTheServerFromSettingRef()
        Using objServer As New StubServer
            ' Only the base URL is written here, and the updater is run with no arguments at all.
            WriteSettingFile("ServerUrl=" & objServer.Url)
            Try
                Assert.Equal({"...線上更新檔案完成..."}, RunUpdater())
                Assert.Equal("new help", File.ReadAllText(Path.Combine("doc", "help.txt")).Trim)
            Finally
                ' Setting.ref lives under Application.StartupPath, not the temporary folder, so it
                ' must be removed explicitly.
                File.Delete(SettingPath())
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Update_WithNoFilesOnTheServerSaysSo()
        Using objServer As New StubServer, frm As New MelriRo.MelriRo, objCloser As New DialogCloser
            ' Removing the update folder leaves the stub server with no files to offer.
            Directory.Delete(Path.Combine(objServer.DataDir, "update"), True)
            ' Setting the private URL directly skips the argument and setting-file lookup.
            SetPrivate(frm, "mstrServerUrl", objServer.Url & "/WebService.asmx")
            CallPrivate(frm, "GetUpdateData")
            Assert.Equal("找不到更新的檔案，請通知系統管理員！", objCloser.Messages(0))
            Assert.Equal(-1, GetPrivate(frm, "mintRetVal"))
        End Using
    End Sub

    <Fact>
    Public Sub ServerUrl_AcceptsAUrlTheServerAnswers()
        Using objServer As New StubServer, frm As New ServerUrl, objCloser As New DialogCloser
            frm.Show()
            ' The base URL is entered without a suffix, and the saved value is expected to have
            ' "/WebService.asmx" appended.
            frm.txt_ServerUrl.Text = objServer.Url
            frm.btn_save.PerformClick()
            Assert.Empty(objCloser.Messages)
            Assert.Equal(objServer.Url & "/WebService.asmx", frm.gstrServerUrl)
            Assert.False(frm.Visible)
        End Using
    End Sub
End Class
