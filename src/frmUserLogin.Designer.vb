<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserLogin
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUserLogin))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.butt_Canc = New System.Windows.Forms.Button()
        Me.butt_Ok = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.text_User = New System.Windows.Forms.TextBox()
        Me.text_Password = New System.Windows.Forms.TextBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.lab_error = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.butt_ChgUserPassword = New System.Windows.Forms.LinkLabel()
        Me.che_Password = New System.Windows.Forms.CheckBox()
        Me.che_User = New System.Windows.Forms.CheckBox()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(547, 60)
        Me.Panel1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("微软雅黑", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(160, 46)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "身份验证"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.butt_Canc)
        Me.Panel2.Controls.Add(Me.butt_Ok)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 282)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(547, 55)
        Me.Panel2.TabIndex = 1
        '
        'butt_Canc
        '
        Me.butt_Canc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butt_Canc.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butt_Canc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butt_Canc.Font = New System.Drawing.Font("微软雅黑", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.butt_Canc.Image = CType(resources.GetObject("butt_Canc.Image"), System.Drawing.Image)
        Me.butt_Canc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.butt_Canc.Location = New System.Drawing.Point(387, 10)
        Me.butt_Canc.Name = "butt_Canc"
        Me.butt_Canc.Size = New System.Drawing.Size(154, 37)
        Me.butt_Canc.TabIndex = 3
        Me.butt_Canc.TabStop = False
        Me.butt_Canc.Text = "取消"
        Me.butt_Canc.UseVisualStyleBackColor = True
        '
        'butt_Ok
        '
        Me.butt_Ok.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butt_Ok.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butt_Ok.Font = New System.Drawing.Font("微软雅黑", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.butt_Ok.Image = CType(resources.GetObject("butt_Ok.Image"), System.Drawing.Image)
        Me.butt_Ok.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.butt_Ok.Location = New System.Drawing.Point(227, 10)
        Me.butt_Ok.Name = "butt_Ok"
        Me.butt_Ok.Size = New System.Drawing.Size(154, 37)
        Me.butt_Ok.TabIndex = 2
        Me.butt_Ok.TabStop = False
        Me.butt_Ok.Text = "确认"
        Me.butt_Ok.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("微软雅黑", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.Location = New System.Drawing.Point(198, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(98, 27)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "用户账号:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("微软雅黑", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.Location = New System.Drawing.Point(198, 117)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(98, 27)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "登陆密码:"
        '
        'text_User
        '
        Me.text_User.Font = New System.Drawing.Font("微软雅黑", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.text_User.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.text_User.Location = New System.Drawing.Point(302, 38)
        Me.text_User.Name = "text_User"
        Me.text_User.Size = New System.Drawing.Size(233, 34)
        Me.text_User.TabIndex = 0
        Me.text_User.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'text_Password
        '
        Me.text_Password.Font = New System.Drawing.Font("微软雅黑", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.text_Password.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.text_Password.Location = New System.Drawing.Point(302, 117)
        Me.text_Password.Name = "text_Password"
        Me.text_Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.text_Password.Size = New System.Drawing.Size(233, 34)
        Me.text_Password.TabIndex = 1
        Me.text_Password.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox2
        '
        Me.PictureBox2.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(181, 218)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 6
        Me.PictureBox2.TabStop = False
        '
        'lab_error
        '
        Me.lab_error.AutoSize = True
        Me.lab_error.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lab_error.ForeColor = System.Drawing.Color.Red
        Me.lab_error.Location = New System.Drawing.Point(298, 188)
        Me.lab_error.Name = "lab_error"
        Me.lab_error.Size = New System.Drawing.Size(112, 19)
        Me.lab_error.TabIndex = 7
        Me.lab_error.Text = "用户或密码错误!"
        Me.lab_error.Visible = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel3.Controls.Add(Me.butt_ChgUserPassword)
        Me.Panel3.Controls.Add(Me.che_Password)
        Me.Panel3.Controls.Add(Me.che_User)
        Me.Panel3.Controls.Add(Me.lab_error)
        Me.Panel3.Controls.Add(Me.PictureBox2)
        Me.Panel3.Controls.Add(Me.text_Password)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.text_User)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 60)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(547, 222)
        Me.Panel3.TabIndex = 8
        Me.Panel3.TabStop = True
        '
        'butt_ChgUserPassword
        '
        Me.butt_ChgUserPassword.AutoSize = True
        Me.butt_ChgUserPassword.Location = New System.Drawing.Point(304, 158)
        Me.butt_ChgUserPassword.Name = "butt_ChgUserPassword"
        Me.butt_ChgUserPassword.Size = New System.Drawing.Size(56, 17)
        Me.butt_ChgUserPassword.TabIndex = 10
        Me.butt_ChgUserPassword.TabStop = True
        Me.butt_ChgUserPassword.Text = "更改密码"
        '
        'che_Password
        '
        Me.che_Password.AutoSize = True
        Me.che_Password.Location = New System.Drawing.Point(460, 155)
        Me.che_Password.Name = "che_Password"
        Me.che_Password.Size = New System.Drawing.Size(75, 21)
        Me.che_Password.TabIndex = 9
        Me.che_Password.Text = "记住密码"
        Me.che_Password.UseVisualStyleBackColor = True
        '
        'che_User
        '
        Me.che_User.AutoSize = True
        Me.che_User.Location = New System.Drawing.Point(460, 78)
        Me.che_User.Name = "che_User"
        Me.che_User.Size = New System.Drawing.Size(75, 21)
        Me.che_User.TabIndex = 8
        Me.che_User.Text = "记住账号"
        Me.che_User.UseVisualStyleBackColor = True
        '
        'frmUserLogin
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.butt_Canc
        Me.ClientSize = New System.Drawing.Size(547, 337)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUserLogin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "用户检测"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents text_User As System.Windows.Forms.TextBox
    Friend WithEvents text_Password As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents butt_Canc As System.Windows.Forms.Button
    Friend WithEvents butt_Ok As System.Windows.Forms.Button
    Friend WithEvents lab_error As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents che_Password As System.Windows.Forms.CheckBox
    Friend WithEvents che_User As System.Windows.Forms.CheckBox
    Friend WithEvents butt_ChgUserPassword As System.Windows.Forms.LinkLabel
End Class
