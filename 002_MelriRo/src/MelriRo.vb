Imports System.IO

Public Class MelriRo
    Private Const cntFileNm As String = "MelriRo"

    Private Const cntsoftkind As String = "0"
    Private Const cntsoftName As String = "ElvaVik"
    Private Const cntsoftFullName As String = "LyBPM Push Messages"
    Private Const cntSpecialNm As String = "melriRo.exe"
    Private Const cntWaitTries As Integer = 10

    Private Const gstrDocKey As String = "8500"
    Private Const gstrSetFileName As String = "Setting.ref"
    Private Const gstrSetSession As String = "Setting"
    Private Const gstrServerFile As String = "WebService.asmx"

    Private mstrServerUrl As String = "", mstrCompID As String = ""
    Private mdsData As DataSet
    Private mintRetVal As Integer
    Private mstrArgs As String = ""

    Private mblnSpecial As Boolean = False
    Private mdtAllData As New DataTable

    Private Sub MelriRo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '檔案下載
        Dim strArgs() As String
        Try
            strArgs = System.Environment.GetCommandLineArgs()
            Dim strSetPath As String = ""

            If strArgs.Length > 1 Then
                mstrArgs = strArgs(1)
                ' The single argument holds three fields separated by Chr(1): the program to
                ' relaunch, the web service URL and the company ID. An argument with fewer than
                ' three fields makes the index throw, and the Catch ends the program.
                Dim temparg() As String = mstrArgs.Split(Chr(1))
                mstrArgs = temparg(0)
                mstrServerUrl = temparg(1)
                mstrCompID = temparg(2)
            Else
                Dim ini As New IniClass
                strSetPath = Application.StartupPath
                ' Ensures a backslash before the file name so the settings file is read from the
                ' startup folder.
                If Not strSetPath.EndsWith("\") Then strSetPath += "\"
                strSetPath += gstrSetFileName

                mstrServerUrl = ini.GetIniSectionKey(gstrSetSession, "ServerUrl", strSetPath)
                If mstrServerUrl.Trim = "" Then
                    Dim frm As New ServerUrl
                    frm.ShowDialog()
                    ' A value of "-1" from the dialog ends the program without updating. Any other
                    ' dialog value is used as-is, without the suffix added in the Else branch.
                    If frm.gstrServerUrl = "-1" Then
                        GoTo ExitProc
                    End If
                    mstrServerUrl = frm.gstrServerUrl
                Else
                    ' Settings value is a base address; for example, a base ending in "app"
                    ' becomes "app/WebService.asmx".
                    If Not mstrServerUrl.EndsWith("/") Then mstrServerUrl += "/"
                    mstrServerUrl += gstrServerFile
                End If

                mstrArgs = ""
                mstrCompID = "A000"
            End If

            ' Shown first so the status label and progress bar are visible while CheckSoft waits.
            Me.Show()                   '開啟Form 
            If CheckSoft() = False Then
                Throw New Exception
            End If

            Me.Cursor = Cursors.WaitCursor

            lbl_Msg.Text = "資料讀取中..."                 '載入資料時顯示的訊息  
            Me.Update()                                    '強制執行此函數  

            GetUpdateData()

            ' GetUpdateData reports failure only through mintRetVal, which its Catch sets to -1.
            If mintRetVal = -1 Then
                Throw New Exception
            End If

            ' An empty table ends the program through the Catch, so no file is written and nothing
            ' is relaunched.
            If mdtAllData.Rows.Count = 0 Then
                MessageBox.Show("無最新資料可更新...")
                Throw New Exception
            End If

            SqlToFile(mdtAllData)

        Catch ex As Exception
            End      '強迫結束整個程式  
        End Try

ExitProc:
        Application.Exit()
    End Sub

    Private Sub SqlToFile(ByVal dtTemp As DataTable)
        Dim drData As DataRow
        Dim i As Integer = 0
        Dim strFileNm As String
        Dim sarrSpecialFile() As String
        Dim j As Integer
        Dim sSpeFile, sPath As String
        Dim bteDatatmp() As Byte

        Try
            lbl_Msg.Text = "資料更新中..."                 '載入資料時顯示的訊息  

            lbl_3.Enabled = True
            lbl_4.Enabled = True

            i = dtTemp.Rows.Count
            pgb_Msg.Maximum = i
            Me.Update()                                    '強制執行此函數  

            ' Comma-separated list of file names that are counted but never written, compared
            ' case-insensitively.
            sarrSpecialFile = cntSpecialNm.Split(",")

            For j = 0 To (i - 1)
                pgb_Msg.Value = j + 1
                lbl_FileNm.Text = dtTemp.Rows(j)("filenm")
                Me.Update()

                drData = dtTemp.Rows(j)
                strFileNm = drData("filenm").ToString.TrimEnd


                ' Reset for every row so one special file does not mark the following rows.
                mblnSpecial = False
                For Each sSpeFile In sarrSpecialFile
                    If sSpeFile.ToLower = strFileNm.ToLower Then
                        mblnSpecial = True
                        Exit For
                    End If
                Next

                If mblnSpecial = False Then
                    Application.DoEvents() '加上此語法可以將stream處理過程釋放出來!

                    bteDatatmp = drData("filedata")


                    ' The path column is relative to the current directory: a path of "\lib" gives
                    ' ".\lib\", and an empty path writes into the current directory itself.
                    sPath = IIf(drData("path").ToString.TrimEnd.Length = 0, "", "." + drData("path").ToString.TrimEnd + "\")
                    ' Rejects any target that resolves outside the current directory. Exit Sub
                    ' abandons the remaining rows and skips both the completion message and the
                    ' relaunch.
                    If Not IsInBaseFolder(sPath + strFileNm) Then
                        MessageBox.Show(strFileNm + " 檔更新失敗...", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                    If sPath.Length <> 0 AndAlso Not Directory.Exists(sPath) Then
                        Directory.CreateDirectory(sPath)
                    End If

                    Try
                        ' FileMode.Create overwrites an existing file of the same name.
                        Using fs As New IO.FileStream(sPath + strFileNm, FileMode.Create)
                            fs.Write(bteDatatmp, 0, bteDatatmp.Length)
                        End Using
                    Catch ex As Exception
                        MessageBox.Show(strFileNm + " 檔更新失敗...", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End Try
                End If

                ' Counts special files too, since the progress value advances for every row.
                lbl_OkCount.Text = pgb_Msg.Value.ToString.PadLeft(4, " ")
                Me.Update()

            Next

            Me.Cursor = Cursors.Default
            MessageBox.Show("...線上更新檔案完成...", "Online Update", MessageBoxButtons.OK) '載入資料時顯示的訊息  

            ' Relaunches the calling program with "AutoLogin" only when it was passed on the
            ' command line and exists.
            If mstrArgs.Trim <> "" AndAlso IO.File.Exists(mstrArgs) Then
                Dim p As New Process
                p.StartInfo.FileName = mstrArgs
                p.StartInfo.Arguments = "AutoLogin"

                p.Start()
            End If

        Catch ex As Exception
            MessageBox.Show("線上更新檔案失敗...")
            End      '強迫結束整個程式  

        End Try

    End Sub


    ''' <summary>
    ''' Resolves both paths to absolute form and tests the prefix. With base C:\app\, "..\x.dll"
    ''' resolves to C:\x.dll and fails. The appended separator stops C:\app2\x from matching C:\app.
    ''' Any path error returns False.
    ''' </summary>
    Private Function IsInBaseFolder(ByVal strTarget As String) As Boolean
        Try
            Dim strBase As String = Path.GetFullPath(".")
            If Not strBase.EndsWith(Path.DirectorySeparatorChar.ToString) Then strBase += Path.DirectorySeparatorChar.ToString
            Dim strFull As String = Path.GetFullPath(strTarget)
            Return strFull.StartsWith(strBase, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Sub GetUpdateData()

        Dim strResult As String = ""
        Dim ws As New localhost.WebService
        Dim dsData As New DataSet
        Try
            lbl_3.Enabled = False
            lbl_4.Enabled = False

            ' Points the generated proxy at the URL chosen in Load.
            ws.Url = mstrServerUrl
            strResult = ws.LyGetUpdateFile(gstrDocKey, _
                                           mstrCompID, _
                                           cntsoftkind, _
                                           dsData)

            ' A "-1" result only shows a message; mintRetVal stays unchanged and the table is
            ' still read.
            If strResult.Trim <> "" Then
                If strResult = "-1" Then
                    MessageBox.Show("找不到更新的檔案，請通知系統管理員！", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If

            ' If the result has no "updatefile" table, this yields Nothing. The next line then
            ' throws, and the Catch sets mintRetVal to -1.
            mdtAllData = dsData.Tables("updatefile")
            lbl_FileCount.Text = mdtAllData.Rows.Count
            Me.Update()

        Catch ex As Exception
            mintRetVal = -1
            ' Appends the exception text to any result string already returned by the service.
            strResult &= ex.Message
            MessageBox.Show(strResult, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Waits for any process named ElvaVik (name without extension) to exit. Each pass that finds
    ''' it sleeps 2 seconds. If it is still running after all passes, about 20 seconds in total, the
    ''' function returns False and Load ends the program.
    ''' </summary>
    Private Function CheckSoft() As Boolean
        Dim i As Integer
        Dim blnRunning As Boolean

        Try
            lbl_Msg.Text = "更新程式檢查中..."             '載入資料時顯示的訊息  

            Me.Update()
            pgb_Msg.Maximum = cntWaitTries

            For i = 1 To cntWaitTries

                blnRunning = False
                For Each ptc As Process In Process.GetProcesses
                    If ptc.ProcessName.ToLower = cntsoftName.ToLower Then
                        System.Threading.Thread.Sleep(2000)
                        blnRunning = True
                        Exit For
                    End If
                Next

                ' Leaving the loop early keeps i at or below cntWaitTries.
                If blnRunning = False Then Exit For

                Application.DoEvents()                      '加上此語法以確保執行結果


                pgb_Msg.Value = i                           '更新程式時顯示的訊息 
                Me.Update()                                 '執行this'免訊息顯示不全
            Next

            ' i reaches cntWaitTries + 1 only when every pass found the process running.
            If i > cntWaitTries Then
                MsgBox("請關閉" & cntsoftFullName & "相關程式後，重新啟動 " & cntFileNm & " 進行程式線上更新！")
                Return False
            End If

            ' Clears the progress bar so SqlToFile can reuse it for the file count.
            pgb_Msg.Value = 0
            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

End Class
