<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMakePara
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMakePara))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.labTitle = New System.Windows.Forms.Label
        Me.p_add = New System.Windows.Forms.PictureBox
        Me.p_save = New System.Windows.Forms.PictureBox
        Me.p_refresh = New System.Windows.Forms.PictureBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.p_quit = New System.Windows.Forms.PictureBox
        Me.p_Ok = New System.Windows.Forms.PictureBox
        Me.tabServer = New System.Windows.Forms.TabControl
        Me.tabRemote = New System.Windows.Forms.TabPage
        Me.tabWeb = New System.Windows.Forms.TabPage
        Me.IGR = New GroupTools.IGroupI
        Me.IGW = New GroupTools.IGroupI
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.p_add, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.p_save, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.p_refresh, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.p_quit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.p_Ok, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabServer.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.labTitle)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(565, 91)
        Me.Panel1.TabIndex = 1
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(9, 10)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(75, 74)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'labTitle
        '
        Me.labTitle.AutoSize = True
        Me.labTitle.Font = New System.Drawing.Font("微软雅黑", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labTitle.ForeColor = System.Drawing.Color.White
        Me.labTitle.Location = New System.Drawing.Point(90, 31)
        Me.labTitle.Name = "labTitle"
        Me.labTitle.Size = New System.Drawing.Size(338, 42)
        Me.labTitle.TabIndex = 0
        Me.labTitle.Text = "请选择有效的云服务器"
        '
        'p_add
        '
        Me.p_add.Cursor = System.Windows.Forms.Cursors.Hand
        Me.p_add.Image = CType(resources.GetObject("p_add.Image"), System.Drawing.Image)
        Me.p_add.Location = New System.Drawing.Point(14, 4)
        Me.p_add.Name = "p_add"
        Me.p_add.Size = New System.Drawing.Size(26, 26)
        Me.p_add.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.p_add.TabIndex = 5
        Me.p_add.TabStop = False
        '
        'p_save
        '
        Me.p_save.Cursor = System.Windows.Forms.Cursors.Hand
        Me.p_save.Image = CType(resources.GetObject("p_save.Image"), System.Drawing.Image)
        Me.p_save.Location = New System.Drawing.Point(59, 4)
        Me.p_save.Name = "p_save"
        Me.p_save.Size = New System.Drawing.Size(26, 26)
        Me.p_save.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.p_save.TabIndex = 6
        Me.p_save.TabStop = False
        '
        'p_refresh
        '
        Me.p_refresh.Cursor = System.Windows.Forms.Cursors.Hand
        Me.p_refresh.Image = CType(resources.GetObject("p_refresh.Image"), System.Drawing.Image)
        Me.p_refresh.Location = New System.Drawing.Point(105, 2)
        Me.p_refresh.Name = "p_refresh"
        Me.p_refresh.Size = New System.Drawing.Size(30, 30)
        Me.p_refresh.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.p_refresh.TabIndex = 7
        Me.p_refresh.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.p_quit)
        Me.Panel2.Controls.Add(Me.p_Ok)
        Me.Panel2.Controls.Add(Me.p_refresh)
        Me.Panel2.Controls.Add(Me.p_save)
        Me.Panel2.Controls.Add(Me.p_add)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 347)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(565, 54)
        Me.Panel2.TabIndex = 2
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(524, 35)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 12)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "退出"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(478, 35)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 12)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "登陆"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(105, 37)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 12)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "刷新"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(58, 35)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "保存"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "添加"
        '
        'p_quit
        '
        Me.p_quit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.p_quit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.p_quit.Image = CType(resources.GetObject("p_quit.Image"), System.Drawing.Image)
        Me.p_quit.Location = New System.Drawing.Point(526, 2)
        Me.p_quit.Name = "p_quit"
        Me.p_quit.Size = New System.Drawing.Size(26, 26)
        Me.p_quit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.p_quit.TabIndex = 9
        Me.p_quit.TabStop = False
        '
        'p_Ok
        '
        Me.p_Ok.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.p_Ok.Cursor = System.Windows.Forms.Cursors.Hand
        Me.p_Ok.Image = CType(resources.GetObject("p_Ok.Image"), System.Drawing.Image)
        Me.p_Ok.Location = New System.Drawing.Point(480, 2)
        Me.p_Ok.Name = "p_Ok"
        Me.p_Ok.Size = New System.Drawing.Size(26, 26)
        Me.p_Ok.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.p_Ok.TabIndex = 8
        Me.p_Ok.TabStop = False
        '
        'tabServer
        '
        Me.tabServer.Controls.Add(Me.tabRemote)
        Me.tabServer.Controls.Add(Me.tabWeb)
        Me.tabServer.Location = New System.Drawing.Point(12, 97)
        Me.tabServer.Name = "tabServer"
        Me.tabServer.SelectedIndex = 0
        Me.tabServer.Size = New System.Drawing.Size(541, 244)
        Me.tabServer.TabIndex = 3
        '
        'tabRemote
        '
        Me.tabRemote.Controls.Add(Me.IGR)
        Me.tabRemote.Name = "tabRemote"
        Me.tabRemote.Text = "Remoting服务器"
        '
        'tabWeb
        '
        Me.tabWeb.Controls.Add(Me.IGW)
        Me.tabWeb.Name = "tabWeb"
        Me.tabWeb.Text = "WebService服务器"
        '
        'IGR
        '
        Me.IGR.AllowPaging = False
        Me.IGR.AllowSelected = True
        Me.IGR.AutoHeight = False
        Me.IGR.AutoScroll = True
        Me.IGR.BackColor = System.Drawing.Color.White
        Me.IGR.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IGR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.IGR.Mig = 1
        Me.IGR.Name = "IGR"
        Me.IGR.NoSelectColor = System.Drawing.Color.White
        Me.IGR.OpaCity = CType(100, Short)
        Me.IGR.Page = 1
        Me.IGR.SelectBorderColor = System.Drawing.Color.Blue
        Me.IGR.SelectBorderstyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.IGR.SelectBorderWidth = CType(3, Short)
        Me.IGR.SelectColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.IGR.SelectImage = Nothing
        Me.IGR.SelectImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.IGR.SelectIndex = CType(-1, Short)
        Me.IGR.SelectItem = Nothing
        Me.IGR.SelectMode = GroupTools.IGroupI.SelectStyle.Single
        Me.IGR.SelectShowBorderStyle = False
        Me.IGR.SetLayOut = GroupTools.IGroupI.LayoutStyle.OneLine
        Me.IGR.SetRowType = GroupTools.IGroupI.RowType.AddLeft
        Me.IGR.ShowScrollbar = True
        Me.IGR.Size = New System.Drawing.Size(529, 207)
        Me.IGR.TabIndex = 1
        '
        'IGW
        '
        Me.IGW.AllowPaging = False
        Me.IGW.AllowSelected = True
        Me.IGW.AutoHeight = False
        Me.IGW.AutoScroll = True
        Me.IGW.BackColor = System.Drawing.Color.White
        Me.IGW.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IGW.Dock = System.Windows.Forms.DockStyle.Fill
        Me.IGW.Mig = 1
        Me.IGW.Name = "IGW"
        Me.IGW.NoSelectColor = System.Drawing.Color.White
        Me.IGW.OpaCity = CType(100, Short)
        Me.IGW.Page = 1
        Me.IGW.SelectBorderColor = System.Drawing.Color.Blue
        Me.IGW.SelectBorderstyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.IGW.SelectBorderWidth = CType(3, Short)
        Me.IGW.SelectColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.IGW.SelectImage = Nothing
        Me.IGW.SelectImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.IGW.SelectIndex = CType(-1, Short)
        Me.IGW.SelectItem = Nothing
        Me.IGW.SelectMode = GroupTools.IGroupI.SelectStyle.Single
        Me.IGW.SelectShowBorderStyle = False
        Me.IGW.SetLayOut = GroupTools.IGroupI.LayoutStyle.OneLine
        Me.IGW.SetRowType = GroupTools.IGroupI.RowType.AddLeft
        Me.IGW.ShowScrollbar = True
        Me.IGW.Size = New System.Drawing.Size(529, 207)
        Me.IGW.TabIndex = 1
        '
        'frmMakePara
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(565, 401)
        Me.Controls.Add(Me.tabServer)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmMakePara"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "登陆器"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.p_add, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.p_save, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.p_refresh, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.p_quit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.p_Ok, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabServer.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents labTitle As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents p_add As System.Windows.Forms.PictureBox
    Friend WithEvents p_save As System.Windows.Forms.PictureBox
    Friend WithEvents p_refresh As System.Windows.Forms.PictureBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents p_Ok As System.Windows.Forms.PictureBox
    Friend WithEvents p_quit As System.Windows.Forms.PictureBox
    Friend WithEvents tabServer As System.Windows.Forms.TabControl
    Friend WithEvents tabRemote As System.Windows.Forms.TabPage
    Friend WithEvents tabWeb As System.Windows.Forms.TabPage
    Friend WithEvents IGR As GroupTools.IGroupI
    Friend WithEvents IGW As GroupTools.IGroupI
End Class
