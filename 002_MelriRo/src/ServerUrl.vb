''' <summary>
''' Lets the user enter a server address, appends the service file name to form the endpoint, and
''' probes it with a login call before storing it in gstrServerUrl for callers to read after the
''' form closes. A probe that throws shows a warning and keeps the form open; cancel stores "-1"
''' instead.
''' </summary>
Public Class ServerUrl
    ''' <summary>
    ''' Assigned only when a probe succeeds or on cancel, so a failed save leaves its earlier value
    ''' in place.
    ''' </summary>
    Public gstrServerUrl As String = ""
    Public gstrServerFile As String = "WebService.asmx"
    Public Const gstrDocKey As String = "8500"
    Private Sub btn_save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_save.Click
        Dim dataService As localhost.WebService
        Dim strServerUrl As String = ""
        Dim blnErrFlag As Boolean = False

        dataService = New localhost.WebService
        Try
            strServerUrl = txt_ServerUrl.Text.Trim()
            If strServerUrl.EndsWith("/") = False Then
                strServerUrl += "/"
            End If
            strServerUrl += Me.gstrServerFile
            Try
                ' Url must be set before CheckLogin so the probe reaches the typed address rather
                ' than the proxy's default endpoint.
                dataService.Url = strServerUrl
                dataService.CheckLogin(gstrDocKey, "A000", "a001", "ly", "", 0)
                ' Reaching here only means CheckLogin didn't throw; its returned text is not
                ' examined.
                gstrServerUrl = strServerUrl
            Catch ex As Exception
                blnErrFlag = True
            End Try
            If blnErrFlag = True Then
                MessageBox.Show("請確認登入主機URL是否正確", "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
            Close()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub btn_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel.Click
        ' "-1" marks a cancel; closing by the title bar keeps the empty initial value.
        gstrServerUrl = "-1"
        Close()
    End Sub
End Class
