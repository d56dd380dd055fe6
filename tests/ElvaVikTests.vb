Imports ElvaVik

'--ElvaVik:不需伺服器的工作
Public Class ElvaVikTests
    Implements IDisposable

    ''' <summary>
    ''' Dispose releases this form and deletes the setting file after each test, since xUnit creates
    ''' a new instance of this class per test and disposes it afterwards.
    ''' </summary>
    Private mfrmLogin As login
    ''' <summary>
    ''' The tests expect nothing to answer at this address, and use it wherever login must fail to
    ''' connect.
    ''' </summary>
    Private Const cntClosedUrl As String = "http://127.0.0.1:1/bpm"

    Private Function OpenLogin(ParamArray lines() As String) As login
        '--未指定的鍵取安裝時的預設值(同名鍵取第一個)
        WriteSettingFile(lines.Concat(File.ReadAllLines(Path.Combine(Application.StartupPath, "../../001_ElvaVik/src/Setting.ref")).Skip(1)).ToArray())
        mfrmLogin = New login
        mfrmLogin.Show()
        ' One DoEvents lets the messages queued by Show run before the caller's assertions.
        Application.DoEvents()
        Return mfrmLogin
    End Function

    '--以畫面登入 BPM 伺服器替身(訊息視窗停留最短)
    Private Function LogIn(ByVal objServer As StubServer, ByVal strPassword As String, ParamArray lines() As String) As login
        ' These four keys come before the caller's lines. Because the first copy of a key wins,
        ' callers can add keys but cannot change the server or the popup timings.
        Dim frm As login = OpenLogin({"ServerUrl=" & objServer.Url, "Delay_Show=0.5", "Delay_stay=1", "Delay_Hide=0.5"}.Concat(lines).ToArray())
        frm.txt_company.Text = "A000"
        frm.txt_userlogin.Text = "a001"
        frm.txt_password.Text = strPassword
        ClickLogin(frm)
        Return frm
    End Function

    '--按登入,等讀取視窗的背景工作結束(使用者的訊息迴圈中它自行結束)
    Private Sub ClickLogin(ByVal frm As login)
        frm.btn_login.PerformClick()
        Assert.True(PumpUntil(Function() Not frm.txt_BGWorker.IsBusy))
    End Sub

    Private Function PopupLines(ByVal frm As login) As String()
        Dim objPopup As ShowMessage = GetPrivate(frm, "taskbarNotifier1")
        ' Each item's Title and ConTent are joined, so a line such as "待簽表單+3" is a category title
        ' followed by its count, while the header line has no content.
        Return CType(GetPrivate(objPopup, "maryItem"), ArrayList).Cast(Of objItem).Select(Function(o) o.Title & o.ConTent).ToArray()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If mfrmLogin IsNot Nothing Then mfrmLogin.Dispose()
        File.Delete(SettingPath())
    End Sub

    <Fact>
    Public Sub Start_ShowsWhatSettingRefHolds()
        ' Delay_Alert=2 becomes combo index 2, the same number Save writes back in the settings
        ' test.
        Dim frm As login = OpenLogin("ServerUrl=" & cntClosedUrl, "Delay_Query=60", "Delay_Show=1.5", "Delay_Alert=2",
                                     "UserLogin=a001", "UserCompID=B000", "AutoLogin=0", "AutoRun=1")
        Assert.Equal(cntClosedUrl, frm.txt_ServerUrl.Text)
        Assert.Equal("60", frm.txt_Delay_Query.Text)
        Assert.Equal("1.5", frm.txt_Delay_Show.Text)
        Assert.Equal(2, frm.txt_Delay_update.SelectedIndex)
        Assert.Equal("B000", frm.txt_company.Text)
        Assert.Equal("a001", frm.txt_userlogin.Text)
        Assert.True(frm.txt_AutoRun.Checked)
        Assert.False(frm.txt_AutoLogin.Checked)
        Assert.NotNull(frm.txt_icon.Icon)
        Assert.True(frm.pan_acc.Visible)
    End Sub

    <Fact>
    Public Sub Panels_SwitchBetweenAccountServerAndInfo()
        Dim frm As login = OpenLogin()
        ' Each panel button shows its own panel and hides the one shown before.
        frm.btn_SRV.PerformClick()
        Assert.True(frm.pan_SRV.Visible)
        Assert.False(frm.pan_acc.Visible)
        frm.btn_Info.PerformClick()
        Assert.True(frm.pan_Info.Visible)
        Assert.Equal("版本：Ver 2.0.0", frm.lbl_ver.Text)
        frm.btn_acc.PerformClick()
        Assert.True(frm.pan_acc.Visible)
        Assert.False(frm.pan_Info.Visible)
    End Sub

    <Fact>
    Public Sub IniClass_ReadsAndWritesThroughTheStandIn()
        Dim objIni As New IniClass
        Dim strDir As String = Path.Combine(Path.GetTempPath(), "ini" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(strDir)
        Dim strFile As String = strDir & "\test.ref"
        ' The directory was just created, so this first read finds no file and gives "".
        Assert.Equal("", objIni.GetIniSectionKey("Setting", "ServerUrl", strFile))
        Assert.True(objIni.SetIniSectionKey("Setting", "ServerUrl", "http://a/bpm", strFile))
        Assert.True(objIni.SetIniSectionKey("Setting", "Delay_Query", "60", strFile))
        Assert.True(objIni.SetIniSectionKey("Other", "Delay_Query", "7", strFile))
        ' Section and key names match case-insensitively, so this overwrites the value set two
        ' lines above, while the Other section keeps its own Delay_Query.
        Assert.True(objIni.SetIniSectionKey("SETTING", "delay_query", "90", strFile))
        Assert.Equal("http://a/bpm", objIni.GetIniSectionKey("setting", "SERVERURL", strFile))
        Assert.Equal("90", objIni.GetIniSectionKey("Setting", "Delay_Query", strFile))
        Assert.Equal("7", objIni.GetIniSectionKey("Other", "Delay_Query", strFile))
        Assert.Equal("", objIni.GetIniSectionKey("Setting", "Missing", strFile))
        ' Three "=" lines remain: ServerUrl and Delay_Query under Setting, and Delay_Query under
        ' Other.
        Assert.Equal(3, File.ReadAllLines(Path.Combine(strDir, "test.ref")).Count(Function(l) l.Contains("=")))
        Directory.Delete(strDir, True)
    End Sub

    <Fact>
    Public Sub Password_EncodesAndDecodesBack()
        Dim strCode As String = Encode_password("ly#pw1")
        ' The encoded form is a 0, three digits per character, then a 0. Passwords that differ in
        ' one character must encode differently.
        Assert.Matches("^0(\d{3})+0$", strCode)
        Assert.NotEqual(Encode_password("ly#pw2"), strCode)
        Assert.Equal("ly#pw1", Decode_password(strCode))
    End Sub

    <Fact>
    Public Sub Login_ChecksTheFieldsAndAnUnreachableUrl()
        Dim frm As login = OpenLogin("ServerUrl=" & cntClosedUrl)
        ' Each click reports the first empty field in the order company, login, password, with the
        ' message built from that field's label.
        frm.btn_login.PerformClick()
        Assert.Equal("請輸入" & frm.lbl_Company.Text & "!", frm.lbl_Msg.Text)
        frm.txt_company.Text = "A000"
        frm.btn_login.PerformClick()
        Assert.Equal("請輸入" & frm.lbl_userLogin.Text & "!", frm.lbl_Msg.Text)
        frm.txt_userlogin.Text = "a001"
        frm.btn_login.PerformClick()
        Assert.Equal("請輸入" & frm.lbl_password.Text & "!", frm.lbl_Msg.Text)
        frm.txt_password.Text = "ly"
        frm.btn_login.PerformClick()
        ' Once all fields are filled, the unreachable URL gives the URL message, the form stays up
        ' and no password is saved.
        Assert.Equal("請確認登入主機URL是否正確", frm.lbl_Msg.Text)
        Assert.True(frm.Visible)
        Assert.Equal("登入", frm.btn_login.Text)
        Assert.Equal("", ReadSettingKey("UserPassword"))
    End Sub

    <Fact>
    Public Sub SettingsPanel_FiltersKeysChecksRangeSavesAndRestores()
        Dim frm As login = OpenLogin("Delay_Query=180", "Delay_Show=0.5", "Delay_stay=3", "Delay_Hide=0.5")
        frm.btn_SRV.PerformClick()
        '--只收數字、退格及一個小數點
        frm.txt_Delay_Show.Text = "1"
        ' The handler is called directly, so the text stays "1" throughout: '5' and '.' pass and
        ' only 'a' is marked Handled. The handler receives txt_Delay_Show as sender, so it judges
        ' by the sender's text.
        For Each chrKey As Char In "5.a"
            Dim objArgs As New KeyPressEventArgs(chrKey)
            CallPrivate(frm, "txt_Delay_Query_KeyPress", frm.txt_Delay_Show, objArgs)
            Assert.Equal(chrKey = "a"c, objArgs.Handled)
        Next
        frm.txt_Delay_Show.Text = "1.5"
        Dim objDot As New KeyPressEventArgs("."c)
        ' "1.5" already holds a dot, so a second '.' is refused.
        CallPrivate(frm, "txt_Delay_Query_KeyPress", frm.txt_Delay_Show, objDot)
        Assert.True(objDot.Handled)
        '--查詢頻率超出範圍:不存
        Using objCloser As New DialogCloser
            frm.txt_Delay_Query.Text = "10"
            frm.btn_Save.PerformClick()
            Assert.True(PumpUntil(Function() objCloser.Messages.Count > 0))
            Assert.Contains("(30~86400)", objCloser.Messages(0))
        End Using
        Assert.Equal("180", ReadSettingKey("Delay_Query"))
        '--正確時寫入設置檔
        frm.txt_Delay_Query.Text = "60"
        frm.txt_Delay_Stay.Text = "5"
        frm.txt_Delay_update.SelectedIndex = 4
        ' txt_Delay_Show still holds "1.5" from the key test and is saved too. The stay value goes
        ' to the Delay_stay key and combo index 4 goes to Delay_Alert.
        frm.btn_Save.PerformClick()
        Assert.Equal("60", ReadSettingKey("Delay_Query"))
        Assert.Equal("1.5", ReadSettingKey("Delay_Show"))
        Assert.Equal("5", ReadSettingKey("Delay_stay"))
        Assert.Equal("4", ReadSettingKey("Delay_Alert"))
        '--還原顯示已存的值
        frm.txt_Delay_Query.Text = "999"
        frm.txt_Delay_update.SelectedIndex = 1
        ' Cancel reloads the saved values into the controls and drops the unsaved edits.
        frm.btn_Cancel.PerformClick()
        Assert.Equal("60", frm.txt_Delay_Query.Text)
        Assert.Equal(4, frm.txt_Delay_update.SelectedIndex)
    End Sub

    <Fact>
    Public Sub Popup_ShowsTheLinesAndRestartsPollingWhenHidden()
        ' The items are passed to LyShowData directly. The first has no content and forms the
        ' header; the others carry a red "+n".
        Dim frm As login = OpenLogin("Delay_Query=180", "Delay_Show=0.2", "Delay_stay=0.3", "Delay_Hide=0.2")
        Dim aryItem As New ArrayList
        For Each strTitle As String In {"下列的事項等待您去完成", "待簽表單", "您的工作"}
            Dim objItem As New objItem
            objItem.Title = strTitle
            objItem.TitleColor = Color.FromArgb(32, 32, 32)
            objItem.TitleFont = New Font(FontFamily.GenericSansSerif, 16, FontStyle.Regular, GraphicsUnit.Pixel)
            If aryItem.Count > 0 Then
                objItem.ConTent = "+" & aryItem.Count
                objItem.ConTentColor = Color.FromArgb(255, 0, 0)
                objItem.ConTentFont = objItem.TitleFont
            End If
            aryItem.Add(objItem)
        Next
        gstrUserName = "王小明"
        frm.TM_Query.Start()
        CallPrivate(frm, "LyShowData", aryItem)
        Dim objPopup As ShowMessage = GetPrivate(frm, "taskbarNotifier1")
        ' Polling is stopped while the popup is showing and, as the last assertion checks, runs
        ' again once it has hidden.
        Assert.False(frm.TM_Query.Enabled)
        Assert.True(PumpUntil(Function() objPopup.Height = 160))
        Dim rectArea As Rectangle = Screen.PrimaryScreen.WorkingArea
        ' SetHeight anchors the 250×160 window at the working area's right and bottom edges.
        Assert.Equal(New Point(rectArea.Right - 250, rectArea.Bottom - 160), objPopup.Location)
        '--第二、三行各有紅色的數量
        Using bmp As New Bitmap(250, 160)
            objPopup.DrawToBitmap(bmp, New Rectangle(0, 0, 250, 160))
            ' The test scans rows 53 to 147 and columns 10 to 192 for strongly red pixels. A
            ' spread of more than 16 rows needs red on two different lines.
            Dim aryRedRows = Enumerable.Range(53, 95).Where(Function(y) Enumerable.Range(10, 183).Any(Function(x) bmp.GetPixel(x, y).R > 200 AndAlso bmp.GetPixel(x, y).G < 80)).ToList()
            Assert.NotEmpty(aryRedRows)
            Assert.True(aryRedRows.Max - aryRedRows.Min > 16, "two lines of counts")
        End Using
        Assert.True(PumpUntil(Function() Not objPopup.Visible))
        Assert.True(frm.TM_Query.Enabled)
    End Sub

    <Fact>
    Public Sub Popup_CloseButtonHidesAtOnceAndTextClickIsRaised()
        ' Msg_BG_1 gives the 130-pixel full height and magenta is the key color. The 60-second
        ' stay keeps the popup up during the clicks.
        Dim objPopup As New ShowMessage
        Dim intHide As Integer = 0, intClick As Integer = 0
        AddHandler objPopup.FormHide, Sub() intHide += 1
        AddHandler objPopup.TextClick, Sub() intClick += 1
        objPopup.SetBackgroundBitmap(Global.ElvaVik.My.Resources.Resources.Msg_BG_1, Color.FromArgb(255, 0, 255))
        objPopup.SetCloseBitmap(Global.ElvaVik.My.Resources.Resources.close_BG, Color.FromArgb(255, 0, 255), New Point(183, 4))
        objPopup.TitleRectangle = New Rectangle(115, 15, 133, 25)
        objPopup.TextRectangle = New Rectangle(10, 53, 183, 65)
        objPopup.Show("x", New ArrayList, 100, 60000, 100)
        Assert.True(PumpUntil(Function() objPopup.Height = 130))
        objPopup.TextClickEnabled = False
        ' OnMouseUp raises MouseUp, so these calls reach the handler as real clicks would. The
        ' point (50,60) lies inside TextRectangle.
        CallPrivate(objPopup, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 50, 60, 0))
        Assert.Equal(0, intClick)
        objPopup.TextClickEnabled = True
        CallPrivate(objPopup, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 50, 60, 0))
        Assert.Equal(1, intClick)
        Assert.True(objPopup.Visible)
        ' The point (190,10) is aimed at the close image placed at (183,4). The popup hides at
        ' once and FormHide fires exactly once.
        CallPrivate(objPopup, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 190, 10, 0))
        Assert.False(objPopup.Visible)
        Assert.Equal(1, intHide)
        objPopup.Dispose()
    End Sub

    <Fact>
    Public Sub LogOut_ClearsTheSavedPassword()
        Dim frm As login = OpenLogin("UserLogin=a001", "UserPassword=" & Encode_password("ly"), "UserCompID=A000")
        ' With mblnLogin True the login button acts as logout. It clears only the saved password,
        ' keeps the saved login, unlocks the company box and resets the button and password field.
        SetPrivate(frm, "mblnLogin", True)
        frm.txt_company.ReadOnly = True
        frm.btn_login.PerformClick()
        Assert.Equal("", ReadSettingKey("UserPassword"))
        Assert.Equal("a001", ReadSettingKey("UserLogin"))
        Assert.False(frm.txt_company.ReadOnly)
        Assert.Equal("登入", frm.btn_login.Text)
        Assert.Equal("", frm.txt_password.Text)
    End Sub

    <Fact>
    Public Sub AutoLogin_TicksAutoRunAndWritesTheRunValue()
        Dim strRun As String = "HKEY_LOCAL_MACHINE\Software\Microsoft\Windows\CurrentVersion\Run"
        Dim frm As login = OpenLogin("AutoLogin=0", "AutoRun=0")
        ' Ticking AutoLogin also ticks AutoRun and adds a Run value holding the executable path.
        ' Unticking AutoRun saves "0" and removes that value, which Registry.GetValue then reports
        ' as Nothing.
        frm.txt_AutoLogin.Checked = True
        Assert.True(frm.txt_AutoRun.Checked)
        Assert.Equal("1", ReadSettingKey("AutoLogin"))
        Assert.Equal("1", ReadSettingKey("AutoRun"))
        Assert.Equal(Application.ExecutablePath, Microsoft.Win32.Registry.GetValue(strRun, "ElvaVik", Nothing))
        frm.txt_AutoRun.Checked = False
        Assert.Equal("0", ReadSettingKey("AutoRun"))
        Assert.Null(Microsoft.Win32.Registry.GetValue(strRun, "ElvaVik", Nothing))
    End Sub

    <Fact>
    Public Sub CloseButton_HidesToTheTray()
        Dim frm As login = OpenLogin()
        ' 0x112 is WM_SYSCOMMAND and 0xF060 is SC_CLOSE, the message the title-bar close button
        ' sends. The form hides instead of closing or being disposed.
        Dim msg As Message = Message.Create(frm.Handle, &H112, New IntPtr(&HF060), IntPtr.Zero)
        CallPrivate(frm, "WndProc", msg)
        Assert.False(frm.Visible)
        Assert.False(frm.IsDisposed)
    End Sub

    <Fact>
    Public Sub TrayMenu_SettingShowsTheServerPanelAndExitCloses()
        Dim frm As login = OpenLogin()
        frm.Hide()
        ' OnItemClicked raises ItemClicked as a real click would. Setting shows the hidden form on
        ' the server panel, and Exit closes the form once messages are pumped.
        CallPrivate(frm.ContextMenuStrip1, "OnItemClicked", New ToolStripItemClickedEventArgs(frm.txt_Setting))
        Assert.True(frm.Visible)
        Assert.True(frm.pan_SRV.Visible)
        CallPrivate(frm.ContextMenuStrip1, "OnItemClicked", New ToolStripItemClickedEventArgs(frm.txt_Exit))
        Assert.True(PumpUntil(Function() Not frm.Visible))
    End Sub

    <Fact>
    Public Sub Start_SwapsInLyNewCopiesOfSpecialFiles()
        Dim strDir As String = Application.StartupPath
        ' When the form starts, a LyNew- copy in the startup folder replaces the file of the same
        ' name and the copy is removed.
        File.WriteAllText(Path.Combine(strDir, "C1.C1Zip.2.dll"), "old")
        File.WriteAllText(Path.Combine(strDir, "LyNew-C1.C1Zip.2.dll"), "new")
        OpenLogin()
        Assert.Equal("new", File.ReadAllText(Path.Combine(strDir, "C1.C1Zip.2.dll")))
        Assert.False(File.Exists(Path.Combine(strDir, "LyNew-C1.C1Zip.2.dll")))
        File.Delete(Path.Combine(strDir, "C1.C1Zip.2.dll"))
    End Sub

    <Fact>
    Public Sub Login_ToTheServerSavesLocksAndStartsPolling()
        Using objServer As New StubServer
            ' A successful login locks the fields and hides the form. It also sets polling to
            ' Delay_Query seconds in milliseconds (60 → 60000) and saves the encoded password, the
            ' server URL and the returned user name.
            Dim frm As login = LogIn(objServer, "ly", "Delay_Query=60")
            Assert.Equal("王小明登入成功!", frm.lbl_Msg.Text)
            Assert.Equal("登出", frm.btn_login.Text)
            Assert.True(frm.txt_company.ReadOnly AndAlso frm.txt_password.ReadOnly AndAlso frm.txt_ServerUrl.ReadOnly)
            Assert.False(frm.Visible)
            Assert.Equal(60000, frm.TM_Query.Interval)
            Assert.Equal("ly", Decode_password(ReadSettingKey("UserPassword")))
            Assert.Equal(objServer.Url, ReadSettingKey("ServerUrl"))
            Assert.Equal("王小明", ReadSettingKey("User_Name"))
        End Using
    End Sub

    <Fact>
    Public Sub Poll_ShowsThePendingItemsAndSetsTheTrayIcon()
        Using objServer As New StubServer
            Dim frm As login = LogIn(objServer, "ly")
            Dim objPopup As ShowMessage = GetPrivate(frm, "taskbarNotifier1")
            Assert.Equal("王小明", GetPrivate(objPopup, "mstrTitle"))
            ' The popup shows a header line, then one line per category in the order of the items
            ' file. With items pending, the tray icon, compared by bytes, is Msg_ON.
            Assert.Equal({"下列的事項等待您去完成", "最新公告+2", "待簽表單+3", "您的工作+1"}, PopupLines(frm))
            Assert.Equal(IconBytes(Global.ElvaVik.My.Resources.Resources.Msg_ON), IconBytes(frm.txt_icon.Icon))
            '--計時查詢:沒有新事項時不跳出,有新事項立刻跳出
            CallPrivate(frm, "TM_Query_Tick", frm.TM_Query, EventArgs.Empty)
            ' With nothing new since the last answer, the tick keeps the same popup object. Once
            ' category 4 gains a count of 1, the next tick builds a new popup listing only that
            ' category.
            Assert.Same(objPopup, GetPrivate(frm, "taskbarNotifier1"))
            objServer.WriteData("items.txt", "A000,a001,4,1")
            CallPrivate(frm, "TM_Query_Tick", frm.TM_Query, EventArgs.Empty)
            Assert.NotSame(objPopup, GetPrivate(frm, "taskbarNotifier1"))
            Assert.Equal({"下列的事項等待您去完成", "最新投票+1"}, PopupLines(frm))
            '--托盤選單的立即更新總是跳出;沒有待辦時圖示為 Msg_OFF
            objServer.WriteData("items.txt", "A000,a001,4,0")
            ' The tray menu's update item shows a popup even when nothing is new. A count of 0
            ' everywhere switches the icon to Msg_OFF.
            CallPrivate(frm.ContextMenuStrip1, "OnItemClicked", New ToolStripItemClickedEventArgs(frm.txt_Query))
            Assert.Equal({"下列的事項等待您去完成", "最新投票+0"}, PopupLines(frm))
            Assert.Equal(IconBytes(Global.ElvaVik.My.Resources.Resources.Msg_OFF), IconBytes(frm.txt_icon.Icon))
        End Using
    End Sub

    <Fact>
    Public Sub PopupText_OpensTheLoginPageWithAKeyUsableOnce()
        Dim strBin As String = Path.Combine(Path.GetTempPath(), "xdg" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(strBin)
        WriteScript(Path.Combine(strBin, "xdg-open"))
        ' A fake xdg-open placed first on the ':'-separated PATH records the URL the client tries
        ' to open.
        Environment.SetEnvironmentVariable("PATH", strBin & ":" & Environment.GetEnvironmentVariable("PATH"))
        Using objServer As New StubServer
            Dim frm As login = LogIn(objServer, "ly")
            Dim objCloser As New DialogCloser With {.Answer = DialogResult.Yes}
            ' A mouse-up on the popup text asks whether to open the home page. The closer answers
            ' Yes and is disposed before its messages are read.
            CallPrivate(GetPrivate(frm, "taskbarNotifier1"), "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 50, 60, 0))
            objCloser.Dispose()
            Assert.Equal({"直接登入BPM首頁?"}, objCloser.Messages)
            Dim strUrl As String = ScriptArgs(Path.Combine(strBin, "xdg-open"))
            Assert.StartsWith(objServer.Url & "/login.aspx?_company=A000&_loginKey=", strUrl)
            Using objWeb As New Net.WebClient With {.Encoding = Text.Encoding.UTF8}
                Assert.Contains("王小明", objWeb.DownloadString(strUrl))
                Dim ex As Net.WebException = Assert.Throws(Of Net.WebException)(Sub() objWeb.DownloadString(strUrl))
                Assert.Equal(Net.HttpStatusCode.Forbidden, CType(ex.Response, Net.HttpWebResponse).StatusCode)
            End Using
        End Using
        Directory.Delete(strBin, True)
    End Sub

    <Fact>
    Public Sub Login_ShowsEachRefusalOfTheServer()
        Using objServer As New StubServer
            ' A wrong password gives -2 and clears the password box. With PushMessages off the
            ' code is -3, so the client's module key must be 8500. With key 9999 the code is -5,
            ' which CheckLogin returns before it looks at the password.
            Dim frm As login = LogIn(objServer, "wrong")
            Assert.Equal("請確認登入帳號及登入密碼是否正確", frm.lbl_Msg.Text)
            Assert.Equal("", frm.txt_password.Text)
            objServer.WriteData("settings.txt", "ClientVersion=2.0.0", "ModuleKeys=8500", "PushMessages=off")
            frm.txt_password.Text = "ly"
            ClickLogin(frm)
            Assert.Equal("此主機 BPM 版本不支援 DorvaLia Push Messages 功能!", frm.lbl_Msg.Text)
            objServer.WriteData("settings.txt", "ClientVersion=2.0.0", "ModuleKeys=9999", "PushMessages=on")
            ClickLogin(frm)
            Assert.Equal("此主機 BPM 系統需先註冊相關模組!", frm.lbl_Msg.Text)
            Assert.Equal("登入", frm.btn_login.Text)
            Assert.Equal("", ReadSettingKey("UserPassword"))
        End Using
    End Sub

    <Fact>
    Public Sub Login_ToANewerServerStartsTheUpdaterWithItsArgument()
        Dim strOldDir As String = Environment.CurrentDirectory
        ' The test runs in a fresh temporary current directory holding a fake MelriRo.exe, so the
        ' updater the client starts is that script.
        Environment.CurrentDirectory = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "upd" & Guid.NewGuid.ToString("N"))).FullName
        Try
            WriteScript("MelriRo.exe")
            ' With ClientVersion 2.1.0 the client's version counts as older, so CheckLogin gives
            ' -4. After Yes, the updater receives the exe name, the service URL and the company
            ' joined by Chr(1).
            Using objServer As New StubServer("ClientVersion=2.1.0", "ModuleKeys=8500", "PushMessages=on"), objCloser As New DialogCloser With {.Answer = DialogResult.Yes}
                LogIn(objServer, "ly")
                Assert.Equal({"已有新的版本，程式將執行更新，是否繼續執行？"}, objCloser.Messages)
                Assert.Equal("ElvaVik.exe" & Chr(1) & objServer.Url & "/WebService.asmx" & Chr(1) & "A000", ScriptArgs("MelriRo.exe"))
                Assert.Equal("ly", Decode_password(ReadSettingKey("UserPassword")))
            End Using
        Finally
            Directory.Delete(Environment.CurrentDirectory, True)
            Environment.CurrentDirectory = strOldDir
        End Try
    End Sub

    <Fact>
    Public Sub Query_NewGetCountRisesAndFallsBackToZero()
        Using objServer As New StubServer
            gstrCallUrl = objServer.Url & "/WebService.asmx"
            '--每列為 intClass,Data_Count,NewGet_Count
            Dim Counts As Func(Of String()) = Function() QueryServerData("A000", "a001").Tables(0).Rows.Cast(Of DataRow).Select(Function(r) String.Join(",", r.ItemArray)).ToArray()
            Assert.Equal({"0,2,2", "2,3,3", "3,1,1"}, Counts())
            Assert.Equal({"0,2,0", "2,3,0", "3,1,0"}, Counts())
            objServer.WriteData("items.txt", "A000,a001,0,5", "A000,a001,2,1")
            Assert.Equal({"0,5,3", "2,1,0"}, Counts())
            Assert.Equal({"0,5,0", "2,1,0"}, Counts())
        End Using
    End Sub
End Class
