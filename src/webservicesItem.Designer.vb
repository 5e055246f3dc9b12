<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class webservicesItem
    Inherits GroupTools.iGroupItem

    'Component 重写 dispose 以清理组件列表。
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(webservicesItem))
        Me.lab_Idx = New System.Windows.Forms.Label
        Me.butt_del = New System.Windows.Forms.PictureBox
        Me.text_Note = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.text_port = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.text_Ip = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.text_PortPro = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.text_IpPro = New System.Windows.Forms.TextBox
        CType(Me.butt_del, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lab_Idx
        '
        Me.lab_Idx.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lab_Idx.Dock = System.Windows.Forms.DockStyle.Left
        Me.lab_Idx.Font = New System.Drawing.Font("微软雅黑", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lab_Idx.ForeColor = System.Drawing.Color.Navy
        Me.lab_Idx.Location = New System.Drawing.Point(0, 0)
        Me.lab_Idx.Name = "lab_Idx"
        Me.lab_Idx.Size = New System.Drawing.Size(40, 53)
        Me.lab_Idx.TabIndex = 1
        Me.lab_Idx.Text = "12"
        Me.lab_Idx.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'butt_del
        '
        Me.butt_del.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butt_del.Cursor = System.Windows.Forms.Cursors.Hand
        Me.butt_del.Image = CType(resources.GetObject("butt_del.Image"), System.Drawing.Image)
        Me.butt_del.Location = New System.Drawing.Point(433, 15)
        Me.butt_del.Name = "butt_del"
        Me.butt_del.Size = New System.Drawing.Size(27, 24)
        Me.butt_del.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.butt_del.TabIndex = 16
        Me.butt_del.TabStop = False
        '
        'text_Note
        '
        Me.text_Note.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_Note.Location = New System.Drawing.Point(338, 2)
        Me.text_Note.Name = "text_Note"
        Me.text_Note.Size = New System.Drawing.Size(83, 21)
        Me.text_Note.TabIndex = 14
        Me.text_Note.Text = "公司用"
        Me.text_Note.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(299, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 12)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "描述:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(219, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 12)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Port:"
        '
        'text_port
        '
        Me.text_port.Location = New System.Drawing.Point(259, 3)
        Me.text_port.Name = "text_port"
        Me.text_port.Size = New System.Drawing.Size(37, 21)
        Me.text_port.TabIndex = 11
        Me.text_port.Text = "50002"
        Me.text_port.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(69, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(23, 12)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Ip:"
        '
        'text_Ip
        '
        Me.text_Ip.Location = New System.Drawing.Point(97, 3)
        Me.text_Ip.Name = "text_Ip"
        Me.text_Ip.Size = New System.Drawing.Size(84, 21)
        Me.text_Ip.TabIndex = 9
        Me.text_Ip.Text = "127.0.0.1"
        Me.text_Ip.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(189, 31)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 12)
        Me.Label5.TabIndex = 20
        Me.Label5.Text = "(Pro)Port:"
        '
        'text_PortPro
        '
        Me.text_PortPro.Location = New System.Drawing.Point(260, 28)
        Me.text_PortPro.Name = "text_PortPro"
        Me.text_PortPro.Size = New System.Drawing.Size(37, 21)
        Me.text_PortPro.TabIndex = 19
        Me.text_PortPro.Text = "50002"
        Me.text_PortPro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(38, 32)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 12)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "(Pro)Ip:"
        '
        'text_IpPro
        '
        Me.text_IpPro.Location = New System.Drawing.Point(96, 28)
        Me.text_IpPro.Name = "text_IpPro"
        Me.text_IpPro.Size = New System.Drawing.Size(84, 21)
        Me.text_IpPro.TabIndex = 17
        Me.text_IpPro.Text = "127.0.0.1"
        Me.text_IpPro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'webservicesItem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.text_PortPro)
        Me.Controls.Add(Me.text_IpPro)
        Me.Controls.Add(Me.butt_del)
        Me.Controls.Add(Me.text_Note)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.text_port)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.text_Ip)
        Me.Controls.Add(Me.lab_Idx)
        Me.Controls.Add(Me.Label6)
        Me.Name = "webservicesItem"
        Me.Size = New System.Drawing.Size(463, 53)
        CType(Me.butt_del, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lab_Idx As System.Windows.Forms.Label
    Friend WithEvents butt_del As System.Windows.Forms.PictureBox
    Friend WithEvents text_Note As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents text_port As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents text_Ip As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents text_PortPro As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents text_IpPro As System.Windows.Forms.TextBox

End Class
