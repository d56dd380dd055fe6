<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class login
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(login))
        Me.lbl_userLogin = New System.Windows.Forms.Label()
        Me.txt_userlogin = New System.Windows.Forms.TextBox()
        Me.txt_password = New System.Windows.Forms.TextBox()
        Me.lbl_password = New System.Windows.Forms.Label()
        Me.btn_login = New System.Windows.Forms.Button()
        Me.txt_AutoLogin = New System.Windows.Forms.CheckBox()
        Me.txt_AutoRun = New System.Windows.Forms.CheckBox()
        Me.txt_icon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.txt_Setting = New System.Windows.Forms.ToolStripMenuItem()
        Me.txt_Query = New System.Windows.Forms.ToolStripMenuItem()
        Me.txt_logout = New System.Windows.Forms.ToolStripMenuItem()
        Me.txt_Exit = New System.Windows.Forms.ToolStripMenuItem()
        Me.TM_Query = New System.Windows.Forms.Timer(Me.components)
        Me.btn_acc = New System.Windows.Forms.Button()
        Me.btn_SRV = New System.Windows.Forms.Button()
        Me.btn_Info = New System.Windows.Forms.Button()
        Me.lbl_acc = New System.Windows.Forms.Label()
        Me.lbl_SRV = New System.Windows.Forms.Label()
        Me.lbl_Info = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txt_ServerUrl = New System.Windows.Forms.TextBox()
        Me.lbl_Msg = New System.Windows.Forms.Label()
        Me.pan_acc = New System.Windows.Forms.Panel()
        Me.GB_MSG = New System.Windows.Forms.GroupBox()
        Me.lbl_Company = New System.Windows.Forms.Label()
        Me.txt_company = New System.Windows.Forms.TextBox()
        Me.pan_SRV = New System.Windows.Forms.Panel()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.btn_Save = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txt_Delay_update = New System.Windows.Forms.ComboBox()
        Me.lbl_update = New System.Windows.Forms.Label()
        Me.lbl_Hide_limit = New System.Windows.Forms.Label()
        Me.lbl_Stay_limit = New System.Windows.Forms.Label()
        Me.lbl_Show_limit = New System.Windows.Forms.Label()
        Me.lbl_Query_limit = New System.Windows.Forms.Label()
        Me.txt_Delay_Query = New System.Windows.Forms.TextBox()
        Me.lbl_Delay_Query = New System.Windows.Forms.Label()
        Me.txt_Delay_Hide = New System.Windows.Forms.TextBox()
        Me.lbl_Delay_Hide = New System.Windows.Forms.Label()
        Me.txt_Delay_Stay = New System.Windows.Forms.TextBox()
        Me.lbl_Delay_Stay = New System.Windows.Forms.Label()
        Me.txt_Delay_Show = New System.Windows.Forms.TextBox()
        Me.lbl_Delay_Show = New System.Windows.Forms.Label()
        Me.pan_Info = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lbl_Contect = New System.Windows.Forms.Label()
        Me.lbl_Copyright = New System.Windows.Forms.Label()
        Me.lbl_ver = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.txt_BGWorker = New System.ComponentModel.BackgroundWorker()
        Me.txt_focus = New System.Windows.Forms.TextBox()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.pan_acc.SuspendLayout()
        Me.GB_MSG.SuspendLayout()
        Me.pan_SRV.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.pan_Info.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbl_userLogin
        '
        Me.lbl_userLogin.AutoSize = True
        Me.lbl_userLogin.Font = New System.Drawing.Font("微軟正黑體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lbl_userLogin.Location = New System.Drawing.Point(17, 76)
        Me.lbl_userLogin.Name = "lbl_userLogin"
        Me.lbl_userLogin.Size = New System.Drawing.Size(32, 16)
        Me.lbl_userLogin.TabIndex = 5
        Me.lbl_userLogin.Text = "帳號"
        '
        'txt_userlogin
        '
        Me.txt_userlogin.Location = New System.Drawing.Point(52, 72)
        Me.txt_userlogin.Name = "txt_userlogin"
        Me.txt_userlogin.Size = New System.Drawing.Size(95, 22)
        Me.txt_userlogin.TabIndex = 1
        '
        'txt_password
        '
        Me.txt_password.Location = New System.Drawing.Point(52, 99)
        Me.txt_password.Name = "txt_password"
        Me.txt_password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt_password.Size = New System.Drawing.Size(95, 22)
        Me.txt_password.TabIndex = 2
        '
        'lbl_password
        '
        Me.lbl_password.AutoSize = True
        Me.lbl_password.Font = New System.Drawing.Font("微軟正黑體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lbl_password.Location = New System.Drawing.Point(17, 103)
        Me.lbl_password.Name = "lbl_password"
        Me.lbl_password.Size = New System.Drawing.Size(32, 16)
        Me.lbl_password.TabIndex = 6
        Me.lbl_password.Text = "密碼"
        '
        'btn_login
        '
        Me.btn_login.Location = New System.Drawing.Point(174, 70)
        Me.btn_login.Name = "btn_login"
        Me.btn_login.Size = New System.Drawing.Size(73, 51)
        Me.btn_login.TabIndex = 3
        Me.btn_login.Text = "登入"
        Me.btn_login.UseVisualStyleBackColor = True
        '
        'txt_AutoLogin
        '
        Me.txt_AutoLogin.AutoSize = True
        Me.txt_AutoLogin.Location = New System.Drawing.Point(20, 192)
        Me.txt_AutoLogin.Name = "txt_AutoLogin"
        Me.txt_AutoLogin.Size = New System.Drawing.Size(144, 16)
        Me.txt_AutoLogin.TabIndex = 4
        Me.txt_AutoLogin.Text = "在每次啟動時自動登入"
        Me.txt_AutoLogin.UseVisualStyleBackColor = True
        '
        'txt_AutoRun
        '
        Me.txt_AutoRun.AutoSize = True
        Me.txt_AutoRun.Location = New System.Drawing.Point(20, 214)
        Me.txt_AutoRun.Name = "txt_AutoRun"
        Me.txt_AutoRun.Size = New System.Drawing.Size(132, 16)
        Me.txt_AutoRun.TabIndex = 5
        Me.txt_AutoRun.Text = "電腦啟動時自動執行"
        Me.txt_AutoRun.UseVisualStyleBackColor = True
        '
        'txt_icon
        '
        Me.txt_icon.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txt_icon.Icon = CType(resources.GetObject("txt_icon.Icon"), System.Drawing.Icon)
        Me.txt_icon.Text = "DorvaLia Push Message"
        Me.txt_icon.Visible = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.txt_Setting, Me.txt_Query, Me.txt_logout, Me.txt_Exit})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(125, 92)
        '
        'txt_Setting
        '
        Me.txt_Setting.Name = "txt_Setting"
        Me.txt_Setting.Size = New System.Drawing.Size(124, 22)
        Me.txt_Setting.Text = "設定"
        '
        'txt_Query
        '
        Me.txt_Query.Enabled = False
        Me.txt_Query.Name = "txt_Query"
        Me.txt_Query.Size = New System.Drawing.Size(124, 22)
        Me.txt_Query.Text = "立即更新"
        '
        'txt_logout
        '
        Me.txt_logout.Name = "txt_logout"
        Me.txt_logout.Size = New System.Drawing.Size(124, 22)
        Me.txt_logout.Text = "登入"
        '
        'txt_Exit
        '
        Me.txt_Exit.Name = "txt_Exit"
        Me.txt_Exit.Size = New System.Drawing.Size(124, 22)
        Me.txt_Exit.Text = "關閉"
        '
        'TM_Query
        '
        '
        'btn_acc
        '
        Me.btn_acc.BackColor = System.Drawing.Color.White
        Me.btn_acc.FlatAppearance.BorderSize = 0
        Me.btn_acc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_acc.Image = My.Resources.Resources.PM_Acc
        Me.btn_acc.Location = New System.Drawing.Point(3, -1)
        Me.btn_acc.Margin = New System.Windows.Forms.Padding(0)
        Me.btn_acc.Name = "btn_acc"
        Me.btn_acc.Size = New System.Drawing.Size(92, 57)
        Me.btn_acc.TabIndex = 6
        Me.btn_acc.Text = "帳號"
        Me.btn_acc.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_acc.UseVisualStyleBackColor = False
        '
        'btn_SRV
        '
        Me.btn_SRV.BackColor = System.Drawing.Color.White
        Me.btn_SRV.FlatAppearance.BorderSize = 0
        Me.btn_SRV.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_SRV.Image = My.Resources.Resources.PM_SVR
        Me.btn_SRV.Location = New System.Drawing.Point(95, -1)
        Me.btn_SRV.Margin = New System.Windows.Forms.Padding(0)
        Me.btn_SRV.Name = "btn_SRV"
        Me.btn_SRV.Size = New System.Drawing.Size(92, 57)
        Me.btn_SRV.TabIndex = 7
        Me.btn_SRV.Text = "伺服器"
        Me.btn_SRV.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_SRV.UseVisualStyleBackColor = False
        '
        'btn_Info
        '
        Me.btn_Info.BackColor = System.Drawing.Color.White
        Me.btn_Info.FlatAppearance.BorderSize = 0
        Me.btn_Info.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Info.Image = My.Resources.Resources.PM_IFO
        Me.btn_Info.Location = New System.Drawing.Point(187, -1)
        Me.btn_Info.Margin = New System.Windows.Forms.Padding(0)
        Me.btn_Info.Name = "btn_Info"
        Me.btn_Info.Size = New System.Drawing.Size(92, 57)
        Me.btn_Info.TabIndex = 8
        Me.btn_Info.Text = "資訊"
        Me.btn_Info.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Info.UseVisualStyleBackColor = False
        '
        'lbl_acc
        '
        Me.lbl_acc.BackColor = System.Drawing.SystemColors.Highlight
        Me.lbl_acc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl_acc.Location = New System.Drawing.Point(3, 57)
        Me.lbl_acc.Margin = New System.Windows.Forms.Padding(0)
        Me.lbl_acc.Name = "lbl_acc"
        Me.lbl_acc.Size = New System.Drawing.Size(92, 5)
        Me.lbl_acc.TabIndex = 12
        '
        'lbl_SRV
        '
        Me.lbl_SRV.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lbl_SRV.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl_SRV.Location = New System.Drawing.Point(95, 57)
        Me.lbl_SRV.Margin = New System.Windows.Forms.Padding(0)
        Me.lbl_SRV.Name = "lbl_SRV"
        Me.lbl_SRV.Size = New System.Drawing.Size(92, 5)
        Me.lbl_SRV.TabIndex = 13
        '
        'lbl_Info
        '
        Me.lbl_Info.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lbl_Info.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl_Info.Location = New System.Drawing.Point(187, 57)
        Me.lbl_Info.Margin = New System.Windows.Forms.Padding(0)
        Me.lbl_Info.Name = "lbl_Info"
        Me.lbl_Info.Size = New System.Drawing.Size(92, 5)
        Me.lbl_Info.TabIndex = 14
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txt_ServerUrl)
        Me.GroupBox1.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.GroupBox1.Location = New System.Drawing.Point(5, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(260, 56)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "BPM Server "
        '
        'txt_ServerUrl
        '
        Me.txt_ServerUrl.Location = New System.Drawing.Point(15, 21)
        Me.txt_ServerUrl.Name = "txt_ServerUrl"
        Me.txt_ServerUrl.Size = New System.Drawing.Size(227, 22)
        Me.txt_ServerUrl.TabIndex = 0
        Me.txt_ServerUrl.Text = "http://"
        '
        'lbl_Msg
        '
        Me.lbl_Msg.Font = New System.Drawing.Font("微軟正黑體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lbl_Msg.ForeColor = System.Drawing.Color.Red
        Me.lbl_Msg.Location = New System.Drawing.Point(6, 12)
        Me.lbl_Msg.Name = "lbl_Msg"
        Me.lbl_Msg.Size = New System.Drawing.Size(215, 42)
        Me.lbl_Msg.TabIndex = 0
        '
        'pan_acc
        '
        Me.pan_acc.Controls.Add(Me.GB_MSG)
        Me.pan_acc.Controls.Add(Me.GroupBox1)
        Me.pan_acc.Controls.Add(Me.lbl_Company)
        Me.pan_acc.Controls.Add(Me.lbl_userLogin)
        Me.pan_acc.Controls.Add(Me.lbl_password)
        Me.pan_acc.Controls.Add(Me.txt_password)
        Me.pan_acc.Controls.Add(Me.btn_login)
        Me.pan_acc.Controls.Add(Me.txt_AutoLogin)
        Me.pan_acc.Controls.Add(Me.txt_AutoRun)
        Me.pan_acc.Controls.Add(Me.txt_company)
        Me.pan_acc.Controls.Add(Me.txt_userlogin)
        Me.pan_acc.Location = New System.Drawing.Point(3, 65)
        Me.pan_acc.Name = "pan_acc"
        Me.pan_acc.Size = New System.Drawing.Size(274, 237)
        Me.pan_acc.TabIndex = 3
        '
        'GB_MSG
        '
        Me.GB_MSG.Controls.Add(Me.lbl_Msg)
        Me.GB_MSG.Location = New System.Drawing.Point(20, 127)
        Me.GB_MSG.Name = "GB_MSG"
        Me.GB_MSG.Size = New System.Drawing.Size(227, 57)
        Me.GB_MSG.TabIndex = 0
        Me.GB_MSG.TabStop = False
        '
        'lbl_Company
        '
        Me.lbl_Company.AutoSize = True
        Me.lbl_Company.Font = New System.Drawing.Font("微軟正黑體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lbl_Company.Location = New System.Drawing.Point(17, 78)
        Me.lbl_Company.Name = "lbl_Company"
        Me.lbl_Company.Size = New System.Drawing.Size(32, 16)
        Me.lbl_Company.TabIndex = 5
        Me.lbl_Company.Text = "公司"
        Me.lbl_Company.Visible = False
        '
        'txt_company
        '
        Me.txt_company.Location = New System.Drawing.Point(52, 72)
        Me.txt_company.Name = "txt_company"
        Me.txt_company.Size = New System.Drawing.Size(95, 22)
        Me.txt_company.TabIndex = 1
        Me.txt_company.Visible = False
        '
        'pan_SRV
        '
        Me.pan_SRV.Controls.Add(Me.btn_Cancel)
        Me.pan_SRV.Controls.Add(Me.btn_Save)
        Me.pan_SRV.Controls.Add(Me.GroupBox2)
        Me.pan_SRV.Location = New System.Drawing.Point(283, -1)
        Me.pan_SRV.Name = "pan_SRV"
        Me.pan_SRV.Size = New System.Drawing.Size(274, 233)
        Me.pan_SRV.TabIndex = 16
        Me.pan_SRV.Visible = False
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Location = New System.Drawing.Point(134, 196)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.btn_Cancel.TabIndex = 2
        Me.btn_Cancel.Text = "還原"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'btn_Save
        '
        Me.btn_Save.Location = New System.Drawing.Point(53, 196)
        Me.btn_Save.Name = "btn_Save"
        Me.btn_Save.Size = New System.Drawing.Size(75, 23)
        Me.btn_Save.TabIndex = 1
        Me.btn_Save.Text = "確定"
        Me.btn_Save.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txt_Delay_update)
        Me.GroupBox2.Controls.Add(Me.lbl_update)
        Me.GroupBox2.Controls.Add(Me.lbl_Hide_limit)
        Me.GroupBox2.Controls.Add(Me.lbl_Stay_limit)
        Me.GroupBox2.Controls.Add(Me.lbl_Show_limit)
        Me.GroupBox2.Controls.Add(Me.lbl_Query_limit)
        Me.GroupBox2.Controls.Add(Me.txt_Delay_Query)
        Me.GroupBox2.Controls.Add(Me.lbl_Delay_Query)
        Me.GroupBox2.Controls.Add(Me.txt_Delay_Hide)
        Me.GroupBox2.Controls.Add(Me.lbl_Delay_Hide)
        Me.GroupBox2.Controls.Add(Me.txt_Delay_Stay)
        Me.GroupBox2.Controls.Add(Me.lbl_Delay_Stay)
        Me.GroupBox2.Controls.Add(Me.txt_Delay_Show)
        Me.GroupBox2.Controls.Add(Me.lbl_Delay_Show)
        Me.GroupBox2.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.GroupBox2.Location = New System.Drawing.Point(10, 15)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(260, 169)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "訊息顯示設定"
        '
        'txt_Delay_update
        '
        Me.txt_Delay_update.FormattingEnabled = True
        Me.txt_Delay_update.Location = New System.Drawing.Point(110, 141)
        Me.txt_Delay_update.Name = "txt_Delay_update"
        Me.txt_Delay_update.Size = New System.Drawing.Size(80, 20)
        Me.txt_Delay_update.TabIndex = 4
        '
        'lbl_update
        '
        Me.lbl_update.AutoSize = True
        Me.lbl_update.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_update.Location = New System.Drawing.Point(7, 144)
        Me.lbl_update.Name = "lbl_update"
        Me.lbl_update.Size = New System.Drawing.Size(77, 12)
        Me.lbl_update.TabIndex = 9
        Me.lbl_update.Text = "提醒更新頻率"
        '
        'lbl_Hide_limit
        '
        Me.lbl_Hide_limit.AutoSize = True
        Me.lbl_Hide_limit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Hide_limit.Location = New System.Drawing.Point(172, 116)
        Me.lbl_Hide_limit.Name = "lbl_Hide_limit"
        Me.lbl_Hide_limit.Size = New System.Drawing.Size(64, 12)
        Me.lbl_Hide_limit.TabIndex = 8
        Me.lbl_Hide_limit.Text = "(0.5~86400)"
        '
        'lbl_Stay_limit
        '
        Me.lbl_Stay_limit.AutoSize = True
        Me.lbl_Stay_limit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Stay_limit.Location = New System.Drawing.Point(172, 87)
        Me.lbl_Stay_limit.Name = "lbl_Stay_limit"
        Me.lbl_Stay_limit.Size = New System.Drawing.Size(55, 12)
        Me.lbl_Stay_limit.TabIndex = 8
        Me.lbl_Stay_limit.Text = "(1~86400)"
        '
        'lbl_Show_limit
        '
        Me.lbl_Show_limit.AutoSize = True
        Me.lbl_Show_limit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Show_limit.Location = New System.Drawing.Point(172, 59)
        Me.lbl_Show_limit.Name = "lbl_Show_limit"
        Me.lbl_Show_limit.Size = New System.Drawing.Size(64, 12)
        Me.lbl_Show_limit.TabIndex = 8
        Me.lbl_Show_limit.Text = "(0.5~86400)"
        '
        'lbl_Query_limit
        '
        Me.lbl_Query_limit.AutoSize = True
        Me.lbl_Query_limit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Query_limit.Location = New System.Drawing.Point(172, 31)
        Me.lbl_Query_limit.Name = "lbl_Query_limit"
        Me.lbl_Query_limit.Size = New System.Drawing.Size(61, 12)
        Me.lbl_Query_limit.TabIndex = 8
        Me.lbl_Query_limit.Text = "(30~86400)"
        '
        'txt_Delay_Query
        '
        Me.txt_Delay_Query.Location = New System.Drawing.Point(110, 28)
        Me.txt_Delay_Query.MaxLength = 7
        Me.txt_Delay_Query.Name = "txt_Delay_Query"
        Me.txt_Delay_Query.Size = New System.Drawing.Size(56, 22)
        Me.txt_Delay_Query.TabIndex = 0
        '
        'lbl_Delay_Query
        '
        Me.lbl_Delay_Query.AutoSize = True
        Me.lbl_Delay_Query.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Delay_Query.Location = New System.Drawing.Point(7, 31)
        Me.lbl_Delay_Query.Name = "lbl_Delay_Query"
        Me.lbl_Delay_Query.Size = New System.Drawing.Size(97, 12)
        Me.lbl_Delay_Query.TabIndex = 6
        Me.lbl_Delay_Query.Text = "訊息更新頻率(秒)"
        '
        'txt_Delay_Hide
        '
        Me.txt_Delay_Hide.Location = New System.Drawing.Point(110, 113)
        Me.txt_Delay_Hide.MaxLength = 7
        Me.txt_Delay_Hide.Name = "txt_Delay_Hide"
        Me.txt_Delay_Hide.Size = New System.Drawing.Size(56, 22)
        Me.txt_Delay_Hide.TabIndex = 3
        '
        'lbl_Delay_Hide
        '
        Me.lbl_Delay_Hide.AutoSize = True
        Me.lbl_Delay_Hide.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Delay_Hide.Location = New System.Drawing.Point(7, 116)
        Me.lbl_Delay_Hide.Name = "lbl_Delay_Hide"
        Me.lbl_Delay_Hide.Size = New System.Drawing.Size(97, 12)
        Me.lbl_Delay_Hide.TabIndex = 4
        Me.lbl_Delay_Hide.Text = "訊息下降時間(秒)"
        '
        'txt_Delay_Stay
        '
        Me.txt_Delay_Stay.Location = New System.Drawing.Point(110, 84)
        Me.txt_Delay_Stay.MaxLength = 7
        Me.txt_Delay_Stay.Name = "txt_Delay_Stay"
        Me.txt_Delay_Stay.Size = New System.Drawing.Size(56, 22)
        Me.txt_Delay_Stay.TabIndex = 2
        '
        'lbl_Delay_Stay
        '
        Me.lbl_Delay_Stay.AutoSize = True
        Me.lbl_Delay_Stay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Delay_Stay.Location = New System.Drawing.Point(7, 87)
        Me.lbl_Delay_Stay.Name = "lbl_Delay_Stay"
        Me.lbl_Delay_Stay.Size = New System.Drawing.Size(97, 12)
        Me.lbl_Delay_Stay.TabIndex = 2
        Me.lbl_Delay_Stay.Text = "訊息停留時間(秒)"
        '
        'txt_Delay_Show
        '
        Me.txt_Delay_Show.Location = New System.Drawing.Point(110, 56)
        Me.txt_Delay_Show.MaxLength = 7
        Me.txt_Delay_Show.Name = "txt_Delay_Show"
        Me.txt_Delay_Show.Size = New System.Drawing.Size(56, 22)
        Me.txt_Delay_Show.TabIndex = 1
        '
        'lbl_Delay_Show
        '
        Me.lbl_Delay_Show.AutoSize = True
        Me.lbl_Delay_Show.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Delay_Show.Location = New System.Drawing.Point(7, 59)
        Me.lbl_Delay_Show.Name = "lbl_Delay_Show"
        Me.lbl_Delay_Show.Size = New System.Drawing.Size(97, 12)
        Me.lbl_Delay_Show.TabIndex = 0
        Me.lbl_Delay_Show.Text = "訊息上升時間(秒)"
        '
        'pan_Info
        '
        Me.pan_Info.Controls.Add(Me.Label1)
        Me.pan_Info.Controls.Add(Me.lbl_Contect)
        Me.pan_Info.Controls.Add(Me.lbl_Copyright)
        Me.pan_Info.Controls.Add(Me.lbl_ver)
        Me.pan_Info.Controls.Add(Me.PictureBox1)
        Me.pan_Info.Location = New System.Drawing.Point(283, 250)
        Me.pan_Info.Name = "pan_Info"
        Me.pan_Info.Size = New System.Drawing.Size(274, 233)
        Me.pan_Info.TabIndex = 17
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label1.Location = New System.Drawing.Point(11, 83)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(251, 1)
        Me.Label1.TabIndex = 2
        '
        'lbl_Contect
        '
        Me.lbl_Contect.Font = New System.Drawing.Font("微軟正黑體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lbl_Contect.Location = New System.Drawing.Point(16, 98)
        Me.lbl_Contect.Name = "lbl_Contect"
        Me.lbl_Contect.Size = New System.Drawing.Size(225, 67)
        Me.lbl_Contect.TabIndex = 0
        Me.lbl_Contect.Text = "Label2"
        '
        'lbl_Copyright
        '
        Me.lbl_Copyright.Font = New System.Drawing.Font("微軟正黑體", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lbl_Copyright.Location = New System.Drawing.Point(10, 188)
        Me.lbl_Copyright.Name = "lbl_Copyright"
        Me.lbl_Copyright.Size = New System.Drawing.Size(261, 21)
        Me.lbl_Copyright.TabIndex = 1
        Me.lbl_Copyright.Text = "copyright"
        '
        'lbl_ver
        '
        Me.lbl_ver.AutoSize = True
        Me.lbl_ver.Font = New System.Drawing.Font("微軟正黑體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lbl_ver.ForeColor = System.Drawing.Color.Maroon
        Me.lbl_ver.Location = New System.Drawing.Point(161, 56)
        Me.lbl_ver.Name = "lbl_ver"
        Me.lbl_ver.Size = New System.Drawing.Size(66, 16)
        Me.lbl_ver.TabIndex = 1
        Me.lbl_ver.Text = "版本：Ver "
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.PM_logo
        Me.PictureBox1.Location = New System.Drawing.Point(19, 16)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(135, 53)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'txt_BGWorker
        '
        '
        'txt_focus
        '
        Me.txt_focus.Location = New System.Drawing.Point(23, 415)
        Me.txt_focus.Name = "txt_focus"
        Me.txt_focus.ReadOnly = True
        Me.txt_focus.Size = New System.Drawing.Size(100, 22)
        Me.txt_focus.TabIndex = 18
        '
        'login
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(282, 315)
        Me.Controls.Add(Me.txt_focus)
        Me.Controls.Add(Me.pan_Info)
        Me.Controls.Add(Me.pan_acc)
        Me.Controls.Add(Me.lbl_Info)
        Me.Controls.Add(Me.lbl_SRV)
        Me.Controls.Add(Me.lbl_acc)
        Me.Controls.Add(Me.btn_Info)
        Me.Controls.Add(Me.btn_SRV)
        Me.Controls.Add(Me.btn_acc)
        Me.Controls.Add(Me.pan_SRV)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "login"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ElvaVik"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.pan_acc.ResumeLayout(False)
        Me.pan_acc.PerformLayout()
        Me.GB_MSG.ResumeLayout(False)
        Me.pan_SRV.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.pan_Info.ResumeLayout(False)
        Me.pan_Info.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl_userLogin As System.Windows.Forms.Label
    Friend WithEvents txt_userlogin As System.Windows.Forms.TextBox
    Friend WithEvents txt_password As System.Windows.Forms.TextBox
    Friend WithEvents lbl_password As System.Windows.Forms.Label
    Friend WithEvents btn_login As System.Windows.Forms.Button
    Friend WithEvents txt_AutoLogin As System.Windows.Forms.CheckBox
    Friend WithEvents txt_AutoRun As System.Windows.Forms.CheckBox
    Friend WithEvents txt_icon As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TM_Query As System.Windows.Forms.Timer
    Friend WithEvents txt_Setting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txt_Query As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txt_Exit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txt_logout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btn_acc As System.Windows.Forms.Button
    Friend WithEvents btn_SRV As System.Windows.Forms.Button
    Friend WithEvents btn_Info As System.Windows.Forms.Button
    Friend WithEvents lbl_acc As System.Windows.Forms.Label
    Friend WithEvents lbl_SRV As System.Windows.Forms.Label
    Friend WithEvents lbl_Info As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txt_ServerUrl As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Msg As System.Windows.Forms.Label
    Friend WithEvents pan_acc As System.Windows.Forms.Panel
    Friend WithEvents pan_SRV As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lbl_Query_limit As System.Windows.Forms.Label
    Friend WithEvents txt_Delay_Query As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Delay_Query As System.Windows.Forms.Label
    Friend WithEvents txt_Delay_Hide As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Delay_Hide As System.Windows.Forms.Label
    Friend WithEvents txt_Delay_Stay As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Delay_Stay As System.Windows.Forms.Label
    Friend WithEvents txt_Delay_Show As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Delay_Show As System.Windows.Forms.Label
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents btn_Save As System.Windows.Forms.Button
    Friend WithEvents pan_Info As System.Windows.Forms.Panel
    Friend WithEvents lbl_ver As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_Copyright As System.Windows.Forms.Label
    Friend WithEvents lbl_Contect As System.Windows.Forms.Label
    Friend WithEvents GB_MSG As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt_Delay_update As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_update As System.Windows.Forms.Label
    Friend WithEvents lbl_Hide_limit As System.Windows.Forms.Label
    Friend WithEvents lbl_Stay_limit As System.Windows.Forms.Label
    Friend WithEvents lbl_Show_limit As System.Windows.Forms.Label
    Friend WithEvents txt_BGWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents txt_focus As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Company As System.Windows.Forms.Label
    Friend WithEvents txt_company As System.Windows.Forms.TextBox

End Class
