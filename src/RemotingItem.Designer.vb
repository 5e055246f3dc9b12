<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RemotingItem
    Inherits GroupTools.iGroupItem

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RemotingItem))
        Me.lab_Idx = New System.Windows.Forms.Label
        Me.text_Ip = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.text_port = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.text_Note = New System.Windows.Forms.TextBox
        Me.butt_del = New System.Windows.Forms.PictureBox
        CType(Me.butt_del, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lab_Idx
        '
        Me.lab_Idx.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lab_Idx.Dock = System.Windows.Forms.DockStyle.Left
        Me.lab_Idx.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lab_Idx.ForeColor = System.Drawing.Color.Purple
        Me.lab_Idx.Location = New System.Drawing.Point(0, 0)
        Me.lab_Idx.Name = "lab_Idx"
        Me.lab_Idx.Size = New System.Drawing.Size(35, 33)
        Me.lab_Idx.TabIndex = 0
        Me.lab_Idx.Text = "12"
        Me.lab_Idx.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'text_Ip
        '
        Me.text_Ip.Location = New System.Drawing.Point(67, 6)
        Me.text_Ip.Name = "text_Ip"
        Me.text_Ip.Size = New System.Drawing.Size(90, 21)
        Me.text_Ip.TabIndex = 1
        Me.text_Ip.Text = "127.0.0.1"
        Me.text_Ip.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(41, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(23, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Ip:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(164, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 12)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Port:"
        '
        'text_port
        '
        Me.text_port.Location = New System.Drawing.Point(199, 7)
        Me.text_port.Name = "text_port"
        Me.text_port.Size = New System.Drawing.Size(37, 21)
        Me.text_port.TabIndex = 3
        Me.text_port.Text = "8000"
        Me.text_port.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(245, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "描述"
        '
        'text_Note
        '
        Me.text_Note.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_Note.Location = New System.Drawing.Point(283, 5)
        Me.text_Note.Name = "text_Note"
        Me.text_Note.Size = New System.Drawing.Size(121, 21)
        Me.text_Note.TabIndex = 6
        Me.text_Note.Text = "公司用"
        Me.text_Note.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'butt_del
        '
        Me.butt_del.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butt_del.Cursor = System.Windows.Forms.Cursors.Hand
        Me.butt_del.Image = CType(resources.GetObject("butt_del.Image"), System.Drawing.Image)
        Me.butt_del.Location = New System.Drawing.Point(412, 4)
        Me.butt_del.Name = "butt_del"
        Me.butt_del.Size = New System.Drawing.Size(29, 25)
        Me.butt_del.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.butt_del.TabIndex = 8
        Me.butt_del.TabStop = False
        '
        'RemotingItem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.butt_del)
        Me.Controls.Add(Me.text_Note)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.text_port)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.text_Ip)
        Me.Controls.Add(Me.lab_Idx)
        Me.Name = "RemotingItem"
        Me.Size = New System.Drawing.Size(448, 33)
        CType(Me.butt_del, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lab_Idx As System.Windows.Forms.Label
    Friend WithEvents text_Ip As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents text_port As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents text_Note As System.Windows.Forms.TextBox
    Friend WithEvents butt_del As System.Windows.Forms.PictureBox

End Class
