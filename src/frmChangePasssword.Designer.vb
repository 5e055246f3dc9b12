<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChangePasssword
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmChangePasssword))
        Me.Label2 = New System.Windows.Forms.Label
        Me.text_UserId = New System.Windows.Forms.TextBox
        Me.text_OldPassword = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.text_NewPassword = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.text_NewPassword2 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.butt_Canc = New System.Windows.Forms.Button
        Me.butt_Ok = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(97, 27)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "用户编号:"
        '
        'text_UserId
        '
        Me.text_UserId.Location = New System.Drawing.Point(108, 9)
        Me.text_UserId.Name = "text_UserId"
        Me.text_UserId.ReadOnly = True
        Me.text_UserId.Size = New System.Drawing.Size(240, 34)
        Me.text_UserId.TabIndex = 0
        '
        'text_OldPassword
        '
        Me.text_OldPassword.Location = New System.Drawing.Point(108, 70)
        Me.text_OldPassword.Name = "text_OldPassword"
        Me.text_OldPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.text_OldPassword.Size = New System.Drawing.Size(240, 34)
        Me.text_OldPassword.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(28, 73)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(77, 27)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "原密码:"
        '
        'text_NewPassword
        '
        Me.text_NewPassword.Location = New System.Drawing.Point(108, 129)
        Me.text_NewPassword.Name = "text_NewPassword"
        Me.text_NewPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.text_NewPassword.Size = New System.Drawing.Size(240, 34)
        Me.text_NewPassword.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(30, 132)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 27)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "新密码:"
        '
        'Label5
        '
        Me.Label5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.BackColor = System.Drawing.Color.DimGray
        Me.Label5.Location = New System.Drawing.Point(10, 54)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(343, 1)
        Me.Label5.TabIndex = 7
        '
        'text_NewPassword2
        '
        Me.text_NewPassword2.Location = New System.Drawing.Point(108, 185)
        Me.text_NewPassword2.Name = "text_NewPassword2"
        Me.text_NewPassword2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.text_NewPassword2.Size = New System.Drawing.Size(240, 34)
        Me.text_NewPassword2.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 188)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(97, 27)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "确认输入:"
        '
        'Label6
        '
        Me.Label6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.BackColor = System.Drawing.Color.DimGray
        Me.Label6.Location = New System.Drawing.Point(12, 233)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(343, 1)
        Me.Label6.TabIndex = 10
        '
        'butt_Canc
        '
        Me.butt_Canc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butt_Canc.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butt_Canc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butt_Canc.Font = New System.Drawing.Font("微软雅黑", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.butt_Canc.Image = CType(resources.GetObject("butt_Canc.Image"), System.Drawing.Image)
        Me.butt_Canc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.butt_Canc.Location = New System.Drawing.Point(184, 244)
        Me.butt_Canc.Name = "butt_Canc"
        Me.butt_Canc.Size = New System.Drawing.Size(154, 37)
        Me.butt_Canc.TabIndex = 12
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
        Me.butt_Ok.Location = New System.Drawing.Point(24, 244)
        Me.butt_Ok.Name = "butt_Ok"
        Me.butt_Ok.Size = New System.Drawing.Size(154, 37)
        Me.butt_Ok.TabIndex = 4
        Me.butt_Ok.Text = "确认"
        Me.butt_Ok.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        '
        'frmChangePasssword
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(363, 293)
        Me.Controls.Add(Me.butt_Canc)
        Me.Controls.Add(Me.butt_Ok)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.text_NewPassword2)
        Me.Controls.Add(Me.text_NewPassword)
        Me.Controls.Add(Me.text_OldPassword)
        Me.Controls.Add(Me.text_UserId)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Font = New System.Drawing.Font("微软雅黑", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmChangePasssword"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "更改用户密码"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents text_UserId As System.Windows.Forms.TextBox
    Friend WithEvents text_OldPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents text_NewPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents text_NewPassword2 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents butt_Canc As System.Windows.Forms.Button
    Friend WithEvents butt_Ok As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
