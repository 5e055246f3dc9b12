' Stand-in for the outside assembly smartOneLight: the wait window and the error message.
Namespace smartOneLight
  Public Class running
    Inherits Form
    Private lab As New Label

    Public Sub New()
      Me.FormBorderStyle = FormBorderStyle.FixedToolWindow
      Me.StartPosition = FormStartPosition.CenterScreen
      Me.Size = New Size(300, 80)
      lab.Dock = DockStyle.Fill
      lab.TextAlign = ContentAlignment.MiddleCenter
      Me.Controls.Add(lab)
    End Sub

    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
      MyBase.OnTextChanged(e)
      lab.Text = Me.Text
    End Sub
  End Class

  Public Module Tools
    Public Sub ShowErr(ByVal ex As Exception, ByVal sText As String)
      MsgBox(sText & ex.Message, MsgBoxStyle.Critical)
    End Sub
  End Module
End Namespace
