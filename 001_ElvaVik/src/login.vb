''' <summary>
''' Runs a tray-resident login and settings window that signs in to a server, then polls it on a
''' timer and pops up a summary of pending items. SettingForm and ReadSetting load the INI file into
''' shared globals at startup, and WriteSetting writes those globals back; most methods work from
''' the globals rather than from the text boxes. A successful LyCheckLogin starts TM_Query, and each
''' tick calls LyRunInfo, which signs in again with the stored credentials and then has LyQueryData
''' build the rows that LyShowData displays. The popup stops the timer while it is visible, and its
''' FormHide event starts it again. A negative login result either logs the user out or hands off to
''' the external updater through softUpdate, and txt_BGWorker only hosts a wait window that callers
''' start before slow calls and cancel afterwards.
''' </summary>
Public Class login
    '----訊息-----
    Private Const mstrLoginError As String = "請確認登入帳號及登入密碼是否正確"
    Private Const mstrUrlError As String = "請確認登入主機URL是否正確"
    Private Const mstrVersionError As String = "此主機 BPM 版本不支援 DorvaLia Push Messages 功能!"
    Private Const mstrModuleError As String = "此主機 BPM 系統需先註冊相關模組!"
    Private Const mstrSpecialNm As String = "melriro.exe,C1.C1Zip.2.dll"
    ''' <summary>
    ''' LyShowData replaces this with a new ShowMessage for each popup, and WithEvents rebinds the
    ''' FormHide and TextClick handlers to whichever instance is current.
    ''' </summary>
    Dim WithEvents taskbarNotifier1 As ShowMessage
    ''' <summary>
    ''' Switches btn_login between login and logout, and lets login_Shown hide the window after an
    ''' automatic login done during Load.
    ''' </summary>
    Dim mblnLogin As Boolean = False '登入成功
    ''' <summary>
    ''' Milliseconds of polling since the last popup; LyQueryData adds TM_Query.Interval on every
    ''' query and LyShowData sets it back to 0.
    ''' </summary>
    Dim mintTotalMSec As Integer = 0 '累積毫秒數
    ''' <summary>
    ''' Reminder threshold set by ReSettingTM_QUERY; a value of 0, from the first reminder choice,
    ''' turns off the repeat-popup rule in LyQueryData.
    ''' </summary>
    Dim mintLimitMSec As Integer = 0 '限制最低毫秒數
    '----
    Dim mstrShowWaitMsg As String = "連線取得資料中，請稍後！"
    '--系統設置檔案處理物件
    Dim mobjIni As New IniClass
    ''' <summary>
    ''' SettingForm overwrites this from the first character of gstrVer; 2 shows and requires the
    ''' company field, and 1 forces the company code A000.
    ''' </summary>
    Dim mintMode As Integer = 2

#Region "強制不綁系統按鈕"
    ''' <summary>
    ''' &amp;H112 with &amp;HF060 is the Windows system-command close request (title-bar X or
    ''' Alt+F4), so that request only hides the form and the program stays in the tray.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        If m.Msg = &H112 AndAlso m.WParam = &HF060 Then
            HideForm()
            Exit Sub
        End If
        ' All other messages reach the base handler, including the WM_CLOSE that Me.Close sends
        ' from the context menu's exit item, so that path still closes the form.
        MyBase.WndProc(m)
    End Sub
#End Region

#Region "載入"
    '-載入
    Private Sub login_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim blnAutoLogin As Boolean = False
        Dim strArr() As String
        Try
            ' SettingForm must run first because it sets mintMode and loads the INI values that
            ' the rest of this handler reads.
            SettingForm()
            '----
            strArr = Environment.GetCommandLineArgs
            ' A first command-line argument of autologin, in any case and trimmed, forces an
            ' automatic login even when the saved AutoLogin flag is off.
            If strArr.Length > 1 Then
                If strArr(1).Trim.ToLower = "autologin" Then blnAutoLogin = True
            End If
            LySetServerUrl()
            ' Mode 2 needs a real company code, so the A000 default is cleared for the user to
            ' type one; mode 1 always uses A000, and other modes keep the stored value.
            If mintMode = 2 AndAlso gstrCompID = "A000" Then
                gstrCompID = ""
            ElseIf mintMode = 1 Then
                gstrCompID = "A000"
            End If
            txt_company.Text = gstrCompID
            If gstrLogin <> "" Then
                txt_userlogin.Text = gstrLogin
                If gstrPassword <> "" Then
                    ' An automatic login needs both a saved login name and a saved password; the
                    ' stored password is kept encoded, decoded into the box, and encoded again
                    ' inside LyCheckLogin.
                    If gblnAutoLogin OrElse blnAutoLogin Then
                        txt_password.Text = Decode_password(gstrPassword)
                        LyCheckLogin()
                    End If
                End If
            End If
            ' Setting these boxes raises CheckedChanged only when the value changes, and the
            ' handlers then rewrite the INI keys (for auto-run, the registry too); the auto-login
            ' handler does not force auto-run on, because gblnAutoLogin already equals the new
            ' value.
            txt_AutoLogin.Checked = gblnAutoLogin
            txt_AutoRun.Checked = gblnAutoRun
        Catch ex As Exception

        End Try
    End Sub

    Private Sub login_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' This is already true when Load performed an automatic login, so the window goes straight
        ' to the tray.
        If mblnLogin Then
            Me.Hide()
            Me.Opacity = 1
        Else
            SetLoginFocus()
        End If
    End Sub
#End Region

#Region "改變PANEL顯示內容"
    '--改變PANEL顯示內容
    Private Sub btn_acc_Click(sender As Object, e As EventArgs) Handles btn_acc.Click
        ChangePanel(0)
    End Sub

    Private Sub btn_SRV_Click(sender As Object, e As EventArgs) Handles btn_SRV.Click
        ChangePanel(1)
    End Sub

    Private Sub btn_Info_Click(sender As Object, e As EventArgs) Handles btn_Info.Click
        ChangePanel(2)
    End Sub
#End Region

    '--當執行時,顯示讀取視窗
    Private Sub txt_BGWorker_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles txt_BGWorker.DoWork
        ' Runs on the worker thread and loops until a caller's CancelAsync sets
        ' CancellationPending, so every RunWorkerAsync needs a matching CancelAsync or the loop
        ' never ends; the wait form is created on the first pass with whatever mstrShowWaitMsg
        ' holds at that moment.
        Dim fmw As New Watting()
        Dim blnFirst As Boolean = True
        While True
            If blnFirst Then
                blnFirst = False
                fmw.gstrShowMsg = mstrShowWaitMsg
                fmw.Show()
            End If
            If txt_BGWorker.CancellationPending Then
                fmw.Close()
                e.Cancel = True
                Exit While
            End If
            ' DoEvents keeps the wait form responsive on this thread while the loop checks for
            ' cancellation.
            Application.DoEvents()
        End While
    End Sub

#Region "按下CHECKBOX執行"
    '--
    Private Sub txt_AutoRun_CheckedChanged(sender As Object, e As EventArgs) Handles txt_AutoRun.CheckedChanged
        Try
            '執行變更
            SaveAutoRun()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txt_AutoLogin_CheckedChanged(sender As Object, e As EventArgs) Handles txt_AutoLogin.CheckedChanged
        Try
            '修改自動登入執行
            If txt_AutoLogin.Checked AndAlso Not gblnAutoLogin Then
                If txt_AutoRun.Checked = False Then
                    txt_AutoRun.Checked = True
                End If
            End If
            gblnAutoLogin = txt_AutoLogin.Checked
            ' Only the AutoLogin key is written here, not the whole settings file.
            mobjIni.SetIniSectionKey(gstrSetSession, "AutoLogin", If(gblnAutoLogin = True, "1", "0"), gstrSetPath)
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "按下登入"
    Private Sub btn_login_Click(sender As Object, e As EventArgs) Handles btn_login.Click
        ' The same button logs out when a user is logged in; LyCheckLogin and LogOutSetting switch
        ' its caption between 登入 and 登出.
        If mblnLogin Then
            '登出
            LogOutSetting()
        Else
            '登入
            LyCheckLogin(True)
        End If
    End Sub

    Private Sub txt_password_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_password.KeyPress
        ' Enter (character 13) logs in only when both name and password are non-blank and no user
        ' is logged in; LyCheckLogin checks the company field itself.
        If e.KeyChar = ChrW(13) Then
            If txt_userlogin.Text.Trim <> "" _
                AndAlso txt_password.Text.Trim <> "" Then
                If mblnLogin = False Then
                    '登入
                    LyCheckLogin(True)
                End If
            End If
        End If
    End Sub
#End Region

#Region "輸入控制"
    ''' <summary>
    ''' One filter serves all four delay boxes: digits, backspace (character 8) and one decimal
    ''' point are accepted, and a second point is refused because the box text already holds one.
    ''' </summary>
    Private Sub txt_Delay_Query_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Delay_Hide.KeyPress, txt_Delay_Show.KeyPress, txt_Delay_Query.KeyPress, txt_Delay_Stay.KeyPress
        Dim blnFlag As Boolean = False
        If Char.IsDigit(e.KeyChar) Then
            blnFlag = True
        ElseIf e.KeyChar = ChrW(8) Then
            blnFlag = True
        Else
            If e.KeyChar = "." Then
                If sender.text.ToString.IndexOf(".") = -1 Then
                    blnFlag = True
                End If
            End If
        End If
        If blnFlag = False Then
            e.Handled = True
        Else
            e.Handled = False
        End If
    End Sub

    ''' <summary>
    ''' Setting e.Cancel keeps focus in the box until the value is in range, and Val reads the
    ''' leading number, so an empty box counts as 0 and fails; the ranges in seconds are query
    ''' 30–86400, show and hide 0.5–86400, stay 1–86400.
    ''' </summary>
    Private Sub txt_Delay_Query_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Delay_Query.Validating
        If Val(txt_Delay_Query.Text) < 30 OrElse Val(txt_Delay_Query.Text) > 86400 Then
            MsgBox(lbl_Delay_Query.Text & "必需介於" & lbl_Query_limit.Text)
            e.Cancel = True
        End If
    End Sub
    Private Sub txt_Delay_Show_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Delay_Show.Validating
        If Val(txt_Delay_Show.Text) < 0.5 OrElse Val(txt_Delay_Show.Text) > 86400 Then
            MsgBox(lbl_Delay_Show.Text & "必需介於" & lbl_Show_limit.Text)
            e.Cancel = True
        End If
    End Sub
    Private Sub txt_Delay_Hide_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Delay_Hide.Validating
        If Val(txt_Delay_Hide.Text) < 0.5 OrElse Val(txt_Delay_Hide.Text) > 86400 Then
            MsgBox(lbl_Delay_Hide.Text & "必需介於" & lbl_Hide_limit.Text)
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' The stay time has a floor of 1 second, higher than the 0.5-second floor for show and hide.
    ''' </summary>
    Private Sub txt_Delay_Stay_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Delay_Stay.Validating
        If Val(txt_Delay_Stay.Text) < 1 OrElse Val(txt_Delay_Stay.Text) > 86400 Then
            MsgBox(lbl_Delay_Stay.Text & "必需介於" & lbl_Stay_limit.Text)
            e.Cancel = True
        End If
    End Sub
#End Region

#Region "伺服器參數設置"
    ''' <summary>
    ''' Only the query interval is range-checked again here, and the other three boxes rely on their
    ''' Validating handlers; WriteSetting then saves the whole settings file, credentials included.
    ''' </summary>
    Private Sub btn_Save_Click(sender As Object, e As EventArgs) Handles btn_Save.Click
        If Val(txt_Delay_Query.Text) < 30 OrElse Val(txt_Delay_Query.Text) > 86400 Then
            MsgBox(lbl_Delay_Query.Text & "必需介於(30~86400)")
            Exit Sub
        End If
        ' Example: 45 in the query box becomes gdecDelayQuery 45, which ReSettingTM_QUERY later
        ' turns into a 45000 ms timer interval.
        gdecDelayQuery = Val(txt_Delay_Query.Text)
        gdecDelayShow = Val(txt_Delay_Show.Text)
        gdecDelayStay = Val(txt_Delay_Stay.Text)
        gdecDelayHide = Val(txt_Delay_Hide.Text)
        ' The index is stored, not the text: 0 means no reminder, and n means n×15 minutes.
        gintDelayAlert = txt_Delay_update.SelectedIndex
        '--寫入設定檔
        WriteSetting()
        '如有登入,重設定時間
        If mblnLogin Then
            ' A running timer is restarted so the new interval and reminder threshold take effect
            ' at once; when no user is logged in, they take effect at the next login.
            ReSettingTM_QUERY()
        End If
    End Sub

    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click
        ' Drops edits by reloading the boxes from the globals that were last loaded or saved.
        ResettingServer()
    End Sub
#End Region

#Region "右鍵執行"
    Private Sub ContextMenuStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ContextMenuStrip1.ItemClicked
        ' Items are matched by lowercase control name, so a renamed menu item no longer matches
        ' any case.
        Select Case e.ClickedItem.Name.ToLower.Trim
            Case "txt_setting"
                ChangePanel(1)
                ReShowSetting()
            Case "txt_query"
                ' A manual query shows the wait window and forces the popup whenever rows come
                ' back.
                LyRunInfo(True, True)
            Case "txt_logout"
                ChangePanel(0)
                LogOutSetting()
            Case "txt_exit"
                ' Me.Close sends WM_CLOSE rather than the system-command close that WndProc
                ' catches, so this really ends the form.
                Me.Close()
        End Select
    End Sub
#End Region

#Region "倒數秒數後查詢並顯示資料"
    '--倒數秒數-查詢並顯示資料
    Private Sub TM_Query_Tick(sender As Object, e As EventArgs) Handles TM_Query.Tick
        ' Each tick signs in again and then queries; LyShowData stops the timer while a popup is
        ' on screen.
        LyRunInfo()
    End Sub

    '--訊息隱藏完後，設置再啟動
    Private Sub LyCloseForm(sender As Object, e As EventArgs) Handles taskbarNotifier1.FormHide
        ' The notifier raises this after it finishes hiding, and restarting here resumes the
        ' polling that LyShowData stopped.
        TM_Query.Start()
    End Sub

    '--開啟欲登入首頁
    Private Sub taskbarNotifier1_TextClick(sender As Object, e As EventArgs) Handles taskbarNotifier1.TextClick
        Dim dlgrtn As DialogResult
        Try
            ' Defaults to No, so a stray Enter does not open the browser.
            dlgrtn = MessageBox.Show("直接登入BPM首頁?", "DorvaLia Push Messages", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
            If dlgrtn = Windows.Forms.DialogResult.Yes Then
                LyLinkURL()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txt_icon_DoubleClick(sender As Object, e As EventArgs) Handles txt_icon.DoubleClick
        ' Double-clicking the tray icon runs the same manual query as the context menu's query
        ' item.
        LyRunInfo(True, True)
    End Sub
#End Region

#Region "SUB-設定表單大小"
    '--設定表單大小
    Private Sub SettingForm()
        Dim strTemp As String
        ' A fixed size for the panel layout; the info and server panels are placed at the same
        ' point (3, 65) and ChangePanel shows one at a time.
        Me.Width = 288
        Me.Height = 343
        '圖示
        Me.Icon = My.Resources.Msg_ON
        Me.Text = "DorvaLia Push Messages"
        '
        mintMode = Val(gstrVer.Substring(0, 1))
        '--表單語系
        SetLoginForm()

        '--設定panel大小
        pan_acc.Visible = True
        pan_Info.Visible = False
        pan_SRV.Visible = False
        pan_Info.Location = New Point(3, 65)
        pan_SRV.Location = New Point(3, 65)
        btn_acc.FlatAppearance.MouseOverBackColor = Color.FromArgb(156, 202, 240)
        btn_SRV.FlatAppearance.MouseOverBackColor = Color.FromArgb(156, 202, 240)
        btn_Info.FlatAppearance.MouseOverBackColor = Color.FromArgb(156, 202, 240)
        '--設置檔路徑
        ReadSetting()
        ChangePanel(0)
        '----
        txt_icon.Icon = My.Resources.Msg_OFF
        ' The five entries match ReSettingTM_QUERY's index×15 minutes, so index 4 is 60 minutes.
        txt_Delay_update.Items.Add("不提醒")
        txt_Delay_update.Items.Add("15分鐘")
        txt_Delay_update.Items.Add("30分鐘")
        txt_Delay_update.Items.Add("45分鐘")
        txt_Delay_update.Items.Add("一小時")
        txt_Delay_update.SelectedIndex = gintDelayAlert
        ' Needed for CancelAsync, which throws when cancellation is not supported, and every wait
        ' window closes only through cancellation.
        txt_BGWorker.WorkerSupportsCancellation = True
        If gstrServerUrl <> "" Then txt_ServerUrl.Text = gstrServerUrl
        txt_Delay_Query.Text = gdecDelayQuery
        txt_Delay_Show.Text = gdecDelayShow
        txt_Delay_Stay.Text = gdecDelayStay
        txt_Delay_Hide.Text = gdecDelayHide
        lbl_ver.Text = "版本：Ver " & gstrVer
        lbl_Contect.Text = "DorvaLia Push Messages " & vbCrLf & "簡單又快速的商務訊息通知 "
        lbl_Copyright.Text = "Copyright 2013 Example Software Inc. 版權所有"
        '--線上更新特殊檔案修正
        UpdateSpecialFile()
        strTemp = ""
        Try
            ' GetNetMac failures are swallowed, and gstrPassWordKey changes only when a non-blank
            ' string comes back; this runs before login_Load calls Decode_password.
            strTemp = GetNetMac()
        Catch ex As Exception
            strTemp = ""
        End Try
        If strTemp.Trim <> "" Then gstrPassWordKey = strTemp

    End Sub

    '--改變自動執行
    Private Sub SaveAutoRun()
        Try
            '執行變更
            If txt_AutoRun.Checked Then '增加註冊表
                ' Writes the executable path under the machine-wide Run key; if writing to HKLM
                ' throws, the exception is swallowed and also skips the gblnAutoRun and INI
                ' updates below.
                My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\Software\Microsoft\Windows\CurrentVersion\Run", "ElvaVik", Application.ExecutablePath)
            Else
                Using myRegistry = My.Computer.Registry.LocalMachine.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
                    ' False stops DeleteValue from throwing when the value is already absent.
                    myRegistry.DeleteValue("ElvaVik", False)
                End Using
            End If
            gblnAutoRun = txt_AutoRun.Checked
            mobjIni.SetIniSectionKey(gstrSetSession, "AutoRun", If(gblnAutoRun = True, "1", "0"), gstrSetPath)
        Catch ex As Exception

        End Try
    End Sub

    '--檢核帳號密碼是否正確
    Private Function LyCheckLogin(Optional ByVal btn_Click As Boolean = False) As Integer
        ' Returns the server's code: 0 or more means success, -1 URL, -2 credentials, -3 version,
        ' -4 update required, -5 module missing; any local exception, including the blank-field
        ' checks below, also returns -1.
        Dim intRet As Integer = 0
        Dim strOldUrl As String = ""

        Try
            ' The blank-field checks throw so that execution reaches the catch block, which shows
            ' the form again and returns -1, after lbl_Msg has been set.
            If mintMode = 2 AndAlso txt_company.Text.Trim = "" Then
                lbl_Msg.Text = "請輸入" & lbl_Company.Text & "!"
                txt_company.Focus()
                Throw New Exception("Error")
            End If
            If txt_userlogin.Text.Trim = "" Then
                lbl_Msg.Text = "請輸入" & lbl_userLogin.Text & "!"
                txt_userlogin.Focus()
                Throw New Exception("Error")
            End If
            If txt_password.Text.Trim = "" Then
                lbl_Msg.Text = "請輸入" & lbl_password.Text & "!"
                txt_password.Focus()
                Throw New Exception("Error")
            End If

            HideForm()

            ' The typed URL becomes the active one before the server call; every failure except -4
            ' restores the old value, and -4 saves the new one.
            strOldUrl = gstrServerUrl
            gstrServerUrl = txt_ServerUrl.Text

            LySetServerUrl()
            '---啟動執行讀取圖示
            Me.txt_BGWorker.RunWorkerAsync()
            ' The password is encoded before the call, the same form in which it is stored in the
            ' INI and later passed in by LyRunInfo.
            intRet = LyCommonCheckLogin(txt_company.Text, txt_userlogin.Text, Encode_password(txt_password.Text))
            If intRet < 0 Then
                Me.Show()
                '--停止讀取
                Me.txt_BGWorker.CancelAsync()
                gstrServerUrl = strOldUrl
                '---顯示訊息
                Select Case intRet
                    Case -1
                        lbl_Msg.Text = mstrUrlError
                        txt_ServerUrl.Focus()
                    Case -2
                        lbl_Msg.Text = mstrLoginError
                        txt_password.Text = ""
                        SetLoginFocus()
                    Case -3
                        lbl_Msg.Text = mstrVersionError
                        txt_ServerUrl.Focus()
                    Case -4
                        ' -4 saves the entered URL and credentials, and then softUpdate ends the
                        ' application whether or not the user accepts the update.
                        gstrServerUrl = txt_ServerUrl.Text
                        gstrLogin = txt_userlogin.Text
                        gstrPassword = Encode_password(txt_password.Text)
                        gstrCompID = txt_company.Text
                        '--寫入設定檔
                        WriteSetting()
                        softUpdate()
                    Case -5
                        lbl_Msg.Text = mstrModuleError
                        txt_ServerUrl.Focus()
                End Select
            Else
                ' Success saves the credentials, locks the inputs, starts polling, and runs one
                ' query with vblnShowForm set, so a popup appears at login whenever rows come
                ' back.
                gstrLogin = txt_userlogin.Text
                gstrPassword = Encode_password(txt_password.Text)
                gstrCompID = txt_company.Text
                '--寫入設定檔
                WriteSetting()
                lbl_Msg.Text = gstrUserName & "登入成功!"
                mblnLogin = True
                txt_company.ReadOnly = True
                txt_userlogin.ReadOnly = True
                txt_password.ReadOnly = True
                txt_ServerUrl.ReadOnly = True
                btn_login.Text = "登出"
                txt_logout.Text = "登出"
                txt_Query.Enabled = True
                ' Runs before LyRunInfo so the interval and mintLimitMSec are current when the
                ' first query adds to the elapsed time.
                ReSettingTM_QUERY()
                LyRunInfo(True)
                '--停止讀取
                Me.txt_BGWorker.CancelAsync()
            End If
        Catch ex As Exception
            Me.Show()
            Me.txt_BGWorker.CancelAsync()
            intRet = -1
        End Try
        Return intRet
    End Function

    '--重設定TM_QUERY時間
    Private Sub ReSettingTM_QUERY()
        Try

            TM_Query.Stop()
            '15分=15*60*1000 15分*60秒*毫秒
            mintLimitMSec = 15 * gintDelayAlert * 60 * 1000
            ' Seconds to milliseconds: a 30-second setting gives a 30,000 ms interval.
            TM_Query.Interval = gdecDelayQuery * 1000
            TM_Query.Start()
            ' Polling runs from the tray, so the window is hidden each time the schedule is reset.
            HideForm()
        Catch ex As Exception

        End Try
    End Sub

    '--顯示設置
    Private Sub ReShowSetting()
        Me.Show()
    End Sub

    '--隱藏表單
    Private Sub HideForm()
        Me.Hide()
    End Sub
#End Region

#Region "登出動作"
    Private Sub LogOutSetting()
        ' Clears only the password, both in memory and in the INI; the login name, company and URL
        ' stay for the next login.
        mblnLogin = False
        txt_company.ReadOnly = False
        txt_userlogin.ReadOnly = False
        txt_password.ReadOnly = False
        txt_ServerUrl.ReadOnly = False
        btn_login.Text = "登入"
        txt_logout.Text = "登入"
        txt_Query.Enabled = False
        lbl_Msg.Text = ""
        gstrPassword = ""
        mobjIni.SetIniSectionKey(gstrSetSession, "UserPassword", gstrPassword, gstrSetPath)
        txt_password.Text = ""
        txt_icon.Icon = My.Resources.Msg_OFF
        ' Brings the window back so the user can log in again.
        ReShowSetting()
    End Sub

#End Region

#Region "執行查詢資料動作"
    '--執行查詢資料動作
    Private Sub LyRunInfo(Optional ByVal vblnShowForm As Boolean = False, Optional ByVal vblnShowWaitForm As Boolean = False)
        ' Shared by the timer (no forced popup, no wait window), login (forced popup) and manual
        ' queries (both).
        Dim intRet As Integer = 0
        Try
            If vblnShowWaitForm = True Then Me.txt_BGWorker.RunWorkerAsync()

            ' Credentials come from the globals, not the text boxes, and the password here is
            ' already encoded.
            intRet = LyCommonCheckLogin(gstrCompID, gstrLogin, gstrPassword)
            If intRet < 0 Then
                If vblnShowWaitForm = True Then Me.txt_BGWorker.CancelAsync()
                ' Same codes as LyCheckLogin, but every failure except -4 logs the user out, and
                ' -4 goes straight to softUpdate.
                Select Case intRet
                    Case -1
                        lbl_Msg.Text = mstrUrlError
                        LogOutSetting()
                        txt_ServerUrl.Focus()
                    Case -2
                        lbl_Msg.Text = mstrLoginError
                        LogOutSetting()
                        SetLoginFocus()
                    Case -3
                        LogOutSetting()
                        lbl_Msg.Text = mstrVersionError
                        txt_ServerUrl.Focus()
                    Case -4
                        softUpdate()
                    Case -5
                        lbl_Msg.Text = mstrModuleError
                        LogOutSetting()
                        txt_ServerUrl.Focus()
                End Select
            Else
                LyQueryData(vblnShowForm)
                If vblnShowWaitForm = True Then Me.txt_BGWorker.CancelAsync()
            End If
        Catch ex As Exception
            ' Any exception also cancels the wait window started above.
            Me.txt_BGWorker.CancelAsync()
        End Try

    End Sub

    '--查詢資料()
    Private Sub LyQueryData(Optional ByVal vblnShowForm As Boolean = False)
        ' Builds aryItem as a header entry followed by one entry per server row; LyShowData counts
        ' the header at index 0.
        Dim aryItem As New ArrayList
        Dim objItem As New objItem
        Dim blnHasData As Boolean = False '底下是否有資料
        Try
            Dim ds As DataSet
            ds = QueryServerData(gstrCompID, gstrLogin)
            '累計毫秒數
            mintTotalMSec += TM_Query.Interval
            Dim dt As DataTable = ds.Tables(0)
            ' When the table has no rows, the tray icon and popup state stay as they are.
            If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                objItem.Title = "下列的事項等待您去完成"
                objItem.TitleColor = Color.FromArgb(32, 32, 32)
                objItem.TitleFont = New System.Drawing.Font("微軟正黑體", 12, FontStyle.Regular, GraphicsUnit.Pixel)
                aryItem.Add(objItem)
                For Each dr As DataRow In dt.Rows
                    ' intClass 0–4 picks the section title, and any other value keeps the title
                    ' objItem already holds.
                    Select Case Val(dr("intClass"))
                        Case 0
                            objItem.Title = "最新公告"
                        Case 1
                            objItem.Title = "您的訊息"
                        Case 2
                            objItem.Title = "待簽表單"
                        Case 3
                            objItem.Title = "您的工作"
                        Case 4
                            objItem.Title = "最新投票"
                    End Select
                    objItem.TitleColor = Color.FromArgb(32, 32, 32)
                    objItem.TitleFont = New System.Drawing.Font("微軟正黑體", 16, FontStyle.Regular, GraphicsUnit.Pixel)
                    ' Example: a Data_Count of 3 shows +3, and a blank or non-numeric cell gives
                    ' Val 0, shown as +0.
                    objItem.ConTent = "+" & Val(dr("Data_Count").ToString.Trim)
                    objItem.ConTentColor = Color.FromArgb(255, 0, 0)
                    objItem.ConTentFont = New System.Drawing.Font("微軟正黑體", 16, FontStyle.Regular, GraphicsUnit.Pixel)
                    '--是否有新資料
                    If Val(dr("NewGet_Count").ToString.Trim) <> 0 Then
                        '立刻顯示視窗
                        vblnShowForm = True
                    End If

                    ' A row with a non-zero NewGet_Count forces the popup at once, and any
                    ' non-zero Data_Count marks pending data for the reminder and the tray icon.
                    If Val(dr("Data_Count").ToString.Trim) <> 0 Then
                        blnHasData = True
                    End If

                    aryItem.Add(objItem)
                Next
                '--超過提醒時間且仍有資料時顯示視窗
                If vblnShowForm = False AndAlso blnHasData AndAlso mintLimitMSec > 0 AndAlso mintTotalMSec > mintLimitMSec Then
                    ' Reminder: with no new items, the popup still appears once the elapsed time
                    ' passes mintLimitMSec; with a 30 s interval and a 30-minute reminder
                    ' (1,800,000 ms), tick 60 reaches exactly that and is not enough, and tick 61
                    ' (1,830,000) shows it.
                    vblnShowForm = True
                End If
                If vblnShowForm = True Then
                    LyShowData(aryItem)
                End If

                ' Every query that returns rows updates the tray icon from the pending data,
                ' whether or not a popup was shown.
                If blnHasData Then
                    txt_icon.Icon = My.Resources.Msg_ON
                Else
                    txt_icon.Icon = My.Resources.Msg_OFF
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    '--顯示資料
    Private Sub LyShowData(ByVal aryItem As ArrayList)
        Dim intTimeShow As Integer = 0
        Dim intTimeStay As Integer = 0
        Dim intTimeHide As Integer = 0
        Try
            ' More than one entry means the header plus at least one row; a header alone shows
            ' nothing and leaves the timer running.
            If aryItem.Count > 1 Then
                ' A new notifier for each popup; the WithEvents field rebinds FormHide so
                ' LyCloseForm restarts polling for this instance.
                taskbarNotifier1 = New ShowMessage

                taskbarNotifier1.SetCloseBitmap(My.Resources.close_BG, Color.FromArgb(255, 0, 255), New Point(183, 4))

                '--設置背景
                Select Case aryItem.Count - 1 '排除標題列
                    Case 1
                        taskbarNotifier1.SetBackgroundBitmap(My.Resources.Msg_BG_1, Color.FromArgb(255, 0, 255))
                        taskbarNotifier1.TitleRectangle = New Rectangle(115, 15, 133, 25)
                        taskbarNotifier1.TextRectangle = New Rectangle(10, 53, 183, 65)
                    Case 2
                        taskbarNotifier1.SetBackgroundBitmap(My.Resources.Msg_BG_2, Color.FromArgb(255, 0, 255))
                        taskbarNotifier1.TitleRectangle = New Rectangle(115, 15, 133, 25)
                        taskbarNotifier1.TextRectangle = New Rectangle(10, 53, 183, 95)
                    Case 3
                        taskbarNotifier1.SetBackgroundBitmap(My.Resources.Msg_BG_3, Color.FromArgb(255, 0, 255))
                        taskbarNotifier1.TitleRectangle = New Rectangle(115, 15, 133, 25)
                        taskbarNotifier1.TextRectangle = New Rectangle(10, 53, 183, 115)
                    Case 4
                        taskbarNotifier1.SetBackgroundBitmap(My.Resources.Msg_BG_4, Color.FromArgb(255, 0, 255))
                        taskbarNotifier1.TitleRectangle = New Rectangle(115, 15, 133, 25)
                        taskbarNotifier1.TextRectangle = New Rectangle(10, 53, 183, 155)
                    Case Else
                        taskbarNotifier1.SetBackgroundBitmap(My.Resources.Msg_BG_5, Color.FromArgb(255, 0, 255))
                        taskbarNotifier1.TitleRectangle = New Rectangle(115, 15, 133, 25)
                        taskbarNotifier1.TextRectangle = New Rectangle(10, 53, 183, 185)
                End Select
                '秒數 * 1000
                intTimeShow = gdecDelayShow * 1000
                intTimeStay = gdecDelayStay * 1000
                intTimeHide = gdecDelayHide * 1000

                With taskbarNotifier1
                    '--內文可點擊
                    .TextClickEnabled = True
                    .DrawTextFocusRect = False
                    .KeepVisibleOnMouseOver = True
                    '上線重顯
                    .ReShowOnMouseOver = True

                    ' Shows the user name as the title with the item list; the three times set the
                    ' popup's show, stay and hide phases.
                    .Show(gstrUserName, aryItem, intTimeShow, intTimeStay, intTimeHide)
                    '---建立視窗，顯示完後 關閉
                End With
                ' Polling pauses while the popup is up and the elapsed time starts again from 0;
                ' LyCloseForm restarts the timer after the popup hides.
                TM_Query.Stop()
                mintTotalMSec = 0
            End If
        Catch ex As Exception

        End Try
    End Sub

    '--登入首頁
    Private Sub LyLinkURL()
        Dim strTemp As String = ""
        Dim strUrl As String = ""
        Dim strKey As String = ""

        Try
            ' Keeps the normal wait text so the browser-login message is used only for this call
            ' and put back at the end, even when the call fails.
            strTemp = mstrShowWaitMsg
            mstrShowWaitMsg = "登入首頁中，請稍後！"
            Me.txt_BGWorker.RunWorkerAsync()
            strKey = LyGetLoginKey()
            ' A key whose Val is negative is treated as an error and goes to the catch, which
            ' shows the browser failure message.
            If Val(strKey) < 0 Then Throw New Exception(strKey)
            strUrl &= gstrServerUrl & "/login.aspx?_company=" & gstrCompID & "&_loginKey=" & strKey
            Try
                ' In the xdg-open fallback the URL is wrapped in quotes so it is passed as one
                ' argument.
                System.Diagnostics.Process.Start(strUrl)
            Catch exStart As System.ComponentModel.Win32Exception
                '--Mono 的 Process.Start 開不了網址,改由 xdg-open 開啟瀏覽器
                System.Diagnostics.Process.Start("xdg-open", """" & strUrl & """")
            End Try
            Me.txt_BGWorker.CancelAsync()
        Catch ex As Exception
            Me.txt_BGWorker.CancelAsync()
            MsgBox("瀏覽器開啟失敗，請自行開啟瀏覽器登入BPM系統")
        End Try
        mstrShowWaitMsg = strTemp
    End Sub
#End Region

#Region "切換PANEL"
    '--切換PANEL
    Private Sub ChangePanel(ByVal intMode As Integer)
        ' Resets all three tabs and panels first, then highlights one: 1 is the server tab, 2 the
        ' info tab, and any other value the account tab.
        Try
            lbl_acc.BackColor = Color.FromArgb(181, 182, 181)
            lbl_SRV.BackColor = Color.FromArgb(181, 182, 181)
            lbl_Info.BackColor = Color.FromArgb(181, 182, 181)
            pan_acc.Visible = False
            pan_SRV.Visible = False
            pan_Info.Visible = False

            Select Case intMode
                Case 1
                    ' Opening the server tab reloads the boxes from the globals, which drops
                    ' unsaved edits.
                    ResettingServer()
                    lbl_SRV.BackColor = Color.FromArgb(0, 134, 247)
                    pan_SRV.Visible = True
                    txt_Delay_Query.Focus()
                Case 2
                    lbl_Info.BackColor = Color.FromArgb(0, 134, 247)
                    pan_Info.Visible = True
                    txt_focus.Focus()
                Case Else
                    lbl_acc.BackColor = Color.FromArgb(0, 134, 247)
                    pan_acc.Visible = True
                    SetLoginFocus()
            End Select

        Catch ex As Exception

        End Try
    End Sub

    '--重新設置伺服器設定
    Private Sub ResettingServer()

        ' Also used by the Cancel button, so the boxes show the values last loaded or saved.
        txt_Delay_Query.Text = gdecDelayQuery
        txt_Delay_Show.Text = gdecDelayShow
        txt_Delay_Stay.Text = gdecDelayStay
        txt_Delay_Hide.Text = gdecDelayHide
        txt_Delay_update.SelectedIndex = gintDelayAlert
    End Sub
#End Region

#Region "更新控制"
    Private Sub softUpdate()
        Dim proc As Process
        ' Both No and a missing updater end the application; only Yes with the updater present
        ' also starts it.
        If MessageBox.Show("已有新的版本，程式將執行更新，是否繼續執行？", "ElvaVik", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
            If Not My.Computer.FileSystem.FileExists("MelriRo.exe") Then
                MessageBox.Show("找不到更新程式 MelriRo.exe 請重新安裝LyBPM Push Messages！", "ElvaVik", MessageBoxButtons.OK, MessageBoxIcon.Error)
                System.Windows.Forms.Application.Exit()
            Else
                proc = New Process

                ' Application.Exit closes the forms and returns, so the lines below still start
                ' the updater.
                System.Windows.Forms.Application.Exit()
                proc.StartInfo.FileName = "MelriRo.exe"
                ' The arguments are the executable name, gstrCallUrl and the company code, joined
                ' by Chr(1) separators.
                proc.StartInfo.Arguments = "ElvaVik.exe" & Chr(1) & gstrCallUrl & Chr(1) & gstrCompID
                proc.Start()
            End If
        Else
            System.Windows.Forms.Application.Exit()
        End If
    End Sub

    '--如果有更新程式，檢查
    Private Sub UpdateSpecialFile()
        Dim p As Process
        Dim blnHasUpdate As Boolean
        Dim strArr() As String
        Dim strAppPath As String
        Dim intPoint As Integer
        Try
            blnHasUpdate = False
            ' Each comma-separated name in mstrSpecialNm is a file that a staged copy with the
            ' LyNew- prefix can replace.
            strArr = mstrSpecialNm.Split(",")
            strAppPath = My.Application.Info.DirectoryPath
            ' If the updater process is running, waits one second for each instance found and then
            ' checks again; one still running after that throws to the catch, which shows an error
            ' and exits.
            For Each p In System.Diagnostics.Process.GetProcesses()
                If p.ProcessName.ToLower = "melriro" Then
                    System.Threading.Thread.Sleep(1000)
                    blnHasUpdate = True
                End If
            Next

            If blnHasUpdate Then
                For Each p In System.Diagnostics.Process.GetProcesses()
                    '進入更新中應檢核尚未完成
                    If p.ProcessName.ToLower = "melriro" Then
                        Throw New Exception '如果還有執行中的，離開
                    End If
                Next
            End If

            '--檢查路徑是否以\結束
            If Microsoft.VisualBasic.Right(strAppPath, 1) <> "\" Then
                strAppPath &= "\"
            End If

            For intPoint = 0 To strArr.Length - 1
                ' The swap happens only when both the original and the staged copy exist: the
                ' original is deleted and the staged file is renamed to its name; a staged copy on
                ' its own is left in place.
                If My.Computer.FileSystem.FileExists(strAppPath & strArr(intPoint)) Then
                    If My.Computer.FileSystem.FileExists(strAppPath & "LyNew-" & strArr(intPoint)) Then
                        '刪除原有程式
                        My.Computer.FileSystem.DeleteFile(strAppPath & strArr(intPoint))
                        '將暫存檔改名為正式檔更新
                        My.Computer.FileSystem.RenameFile(strAppPath & "LyNew-" & strArr(intPoint), strArr(intPoint))
                    End If
                End If
            Next intPoint
        Catch ex As Exception
            ' Any failure in the check or the swap ends the application after this message.
            MessageBox.Show("線上更新程式更新失敗，請重新啟動！", "DorvaLia Push Messages", MessageBoxButtons.OK, MessageBoxIcon.Error)
            System.Windows.Forms.Application.Exit()
        End Try
    End Sub
#End Region

#Region "讀寫設定檔"
    '--讀取設置檔
    Private Sub ReadSetting()
        Try
            '--設置檔路徑
            gstrSetPath = Application.StartupPath
            If Not gstrSetPath.EndsWith("\") Then gstrSetPath &= "\"
            gstrSetPath &= gstrSetFileName

            gstrServerUrl = mobjIni.GetIniSectionKey(gstrSetSession, "ServerUrl", gstrSetPath)
            ' Val turns an empty or non-numeric value into 0.
            gdecDelayShow = Val(mobjIni.GetIniSectionKey(gstrSetSession, "Delay_Show", gstrSetPath))
            gdecDelayStay = Val(mobjIni.GetIniSectionKey(gstrSetSession, "Delay_stay", gstrSetPath))
            gdecDelayHide = Val(mobjIni.GetIniSectionKey(gstrSetSession, "Delay_Hide", gstrSetPath))
            gdecDelayQuery = Val(mobjIni.GetIniSectionKey(gstrSetSession, "Delay_Query", gstrSetPath))

            gstrLogin = mobjIni.GetIniSectionKey(gstrSetSession, "UserLogin", gstrSetPath)
            gstrPassword = mobjIni.GetIniSectionKey(gstrSetSession, "UserPassword", gstrSetPath)
            ' Any non-zero number counts as on, which matches the 1 and 0 that WriteSetting
            ' writes.
            gblnAutoRun = If(Val(mobjIni.GetIniSectionKey(gstrSetSession, "AutoRun", gstrSetPath).Trim) = 0, False, True)
            gblnAutoLogin = If(Val(mobjIni.GetIniSectionKey(gstrSetSession, "AutoLogin", gstrSetPath).Trim) = 0, False, True)
            gstrUserName = mobjIni.GetIniSectionKey(gstrSetSession, "User_Name", gstrSetPath)
            gstrCompID = mobjIni.GetIniSectionKey(gstrSetSession, "UserCompID", gstrSetPath)
            gintDelayAlert = Val(mobjIni.GetIniSectionKey(gstrSetSession, "Delay_Alert", gstrSetPath))

        Catch ex As Exception

        End Try
    End Sub

    '--寫入設置檔
    Private Sub WriteSetting()
        ' Writes every key each time, including the encoded password, so saving the server tab
        ' also saves the current credentials; with no error handling here, exceptions go to the
        ' caller.
        mobjIni.SetIniSectionKey(gstrSetSession, "ServerUrl", gstrServerUrl, gstrSetPath)
        mobjIni.SetIniSectionKey(gstrSetSession, "Delay_Show", gdecDelayShow, gstrSetPath)
        mobjIni.SetIniSectionKey(gstrSetSession, "Delay_stay", gdecDelayStay, gstrSetPath)
        mobjIni.SetIniSectionKey(gstrSetSession, "Delay_Hide", gdecDelayHide, gstrSetPath)
        mobjIni.SetIniSectionKey(gstrSetSession, "Delay_Query", gdecDelayQuery, gstrSetPath)

        mobjIni.SetIniSectionKey(gstrSetSession, "UserLogin", gstrLogin, gstrSetPath)
        mobjIni.SetIniSectionKey(gstrSetSession, "UserPassword", gstrPassword, gstrSetPath)
        mobjIni.SetIniSectionKey(gstrSetSession, "AutoRun", If(gblnAutoRun = True, "1", "0"), gstrSetPath)
        mobjIni.SetIniSectionKey(gstrSetSession, "AutoLogin", If(gblnAutoLogin = True, "1", "0"), gstrSetPath)
        mobjIni.SetIniSectionKey(gstrSetSession, "User_Name", gstrUserName, gstrSetPath)
        mobjIni.SetIniSectionKey(gstrSetSession, "UserCompID", gstrCompID, gstrSetPath)
        mobjIni.SetIniSectionKey(gstrSetSession, "Delay_Alert", gintDelayAlert, gstrSetPath)
    End Sub
#End Region

#Region "設定焦點"
    '--
    Private Sub SetLoginFocus()
        Try
            ' Mode 2 puts the company field first, and other modes start at the login name.
            Select Case mintMode
                Case 2
                    txt_company.Focus()
                Case Else
                    txt_userlogin.Focus()
            End Select
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "依資料庫語系改變表單語系"
    Private Sub SetLoginForm()
        Try
            Select Case mintMode
                ' Only mode 2 moves the account panel's controls to make room for the company row
                ' and shows it; other modes leave the designer layout unchanged.
                Case 2
                    lbl_Company.Location = New Point(17, 78)
                    txt_company.Location = New Point(52, 72)
                    lbl_userLogin.Location = New Point(17, 103)
                    txt_userlogin.Location = New Point(52, 99)
                    lbl_password.Location = New Point(17, 130)
                    txt_password.Location = New Point(52, 126)
                    btn_login.Location = New Point(174, 70)
                    btn_login.Size = New Size(73, 77)
                    GB_MSG.Location = New Point(20, 153)
                    GB_MSG.Size = New Size(227, 31)
                    lbl_Msg.Location = New Point(6, 12)
                    lbl_Msg.Size = New Size(215, 16)
                    '--顯示帳號 公司編號
                    lbl_Company.Visible = True
                    txt_company.Visible = True
                Case Else
            End Select
        Catch ex As Exception

        End Try
    End Sub
#End Region

End Class
