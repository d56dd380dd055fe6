<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Watting
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pic_Wait = New System.Windows.Forms.PictureBox
        Me.lbl_Msg = New System.Windows.Forms.Label
        CType(Me.pic_Wait, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pic_Wait
        '
        Me.pic_Wait.Image = My.Resources.Resources.waitting
        Me.pic_Wait.Location = New System.Drawing.Point(12, 12)
        Me.pic_Wait.Name = "pic_Wait"
        Me.pic_Wait.Size = New System.Drawing.Size(32, 32)
        Me.pic_Wait.TabStop = False
        '
        'lbl_Msg
        '
        Me.lbl_Msg.Location = New System.Drawing.Point(52, 12)
        Me.lbl_Msg.Name = "lbl_Msg"
        Me.lbl_Msg.Size = New System.Drawing.Size(196, 32)
        Me.lbl_Msg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Watting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(260, 56)
        Me.Controls.Add(Me.lbl_Msg)
        Me.Controls.Add(Me.pic_Wait)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.ControlBox = False
        Me.Name = "Watting"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        CType(Me.pic_Wait, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pic_Wait As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_Msg As System.Windows.Forms.Label
End Class
