'--連線時的等待視窗
Public Class Watting
    Public gstrShowMsg As String = ""

    Private Sub Watting_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The label is read once at Load, so gstrShowMsg must be set before the form is shown.
        lbl_Msg.Text = gstrShowMsg
    End Sub
End Class
