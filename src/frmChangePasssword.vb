Imports smartOneLight.Tools
Imports IDbInterFaces
Imports smartOneLight

Public Class frmChangePasssword

    ''' <summary>
    ''' Never assigned by this form, so the caller sets it, together with myPz, before OK is
    ''' clicked; both go unchanged to getWebuserDatatable and RunSql.
    ''' </summary>
    Public oRemote As Object = Nothing
    Public myPz() As Byte

    ''' <summary>
    ''' Setting UserId before showing the form makes the timer tick move focus straight to the
    ''' old-password box.
    ''' </summary>
    Public Property UserId() As String
        Get
            Return text_UserId.Text
        End Get
        Set(ByVal value As String)
            text_UserId.Text = value
        End Set
    End Property

    Public Property OldPassword() As String
        Get
            Return text_OldPassword.Text
        End Get
        Set(ByVal value As String)
            text_OldPassword.Text = value
        End Set
    End Property

    Public Property NewPassword() As String
        Get
            Return text_NewPassword.Text
        End Get
        Set(ByVal value As String)
            text_NewPassword.Text = value
        End Set
    End Property

    Public Property NewPassword2() As String
        Get
            Return text_NewPassword2.Text
        End Get
        Set(ByVal value As String)
            text_NewPassword2.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Turns Enter into Tab so the user moves through fields with Enter; the form sees keys typed
    ''' in child controls only when KeyPreview is on.
    ''' </summary>
    Private Sub frmChangePasssword_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub


    Private Sub butt_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butt_Ok.Click
        '//首先检查输入
        Dim ok As Boolean = checkIsOk()
        If ok = False Then
            Exit Sub
        End If

        ' Validation runs first, so no lookup is made for an empty user id or for mismatched new
        ' passwords.
        Dim dt As DataTable = getWebuserDatatable(oRemote, myPz, Me.UserId)

        ' A Nothing table and an empty table are both reported as an unknown user.
        If dt Is Nothing Then
            MsgBox("用户不存在!!") : Exit Sub
        End If
        If dt.Rows.Count <= 0 Then
            MsgBox("用户不存在!!") : Exit Sub
        End If
        ' Only the first returned row is compared; the typed old password must equal its
        ' "password" column exactly.
        Dim dbPassword As String = dt.Rows(0)("password").ToString()
        If Me.OldPassword <> dbPassword Then
            MsgBox("用户原密码输入不正确!!")
            text_OldPassword.SelectAll() : text_OldPassword.Focus() : Exit Sub
        End If

        '///修改密码....
        changePassword()

    End Sub
    Private Sub changePassword()
        '//修改密码....
        Dim chgdate As String = Format(Date.Now, "yyyy-MM-dd")
        Dim chgtime As String = Format(Date.Now, "HH:mm:ss")
        ' Single quotes are doubled so that a quote typed in the password or user id stays inside
        ' its string literal.
        Dim sql As String = "update webuser set password='" & Replace(Me.NewPassword, "'", "''") & "',chgdate='" & chgdate & "',chgtime='" & chgtime & "' where userid='" & Replace(Me.UserId, "'", "''") & "'"


        Using oRun As New running
            Try
                ' DoEvents lets the progress window paint before RunSql blocks the UI thread; the
                ' Using block disposes that window on success or failure.
                oRun.Text = "正在修改用户密码,请稍后..." : oRun.Show() : Application.DoEvents()
                RunSql(Me.oRemote, myPz, sql)
                ' The form closes only after RunSql returns; if it throws, the error is shown and
                ' the form stays open for another try.
                MsgBox("新密码已经生效,请牢记!") : Me.Close()

            Catch ex As Exception
                ShowErr(ex, "")
            End Try
        End Using

    End Sub

    Private Function checkIsOk() As Boolean
        If Me.UserId = "" Then
            MsgBox("用户编号不能为空白")
            text_UserId.Focus() : Return False
        End If

        ' An empty new password passes when the confirmation is also empty.
        If Me.NewPassword <> Me.NewPassword2 Then
            MsgBox("新密码和确认的密码不一致,请重新输入")
            text_NewPassword2.SelectAll() : text_NewPassword2.Focus()
            Return False
        End If

        Return True
    End Function

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Stopped at once so the tick runs only once; focus waits until the form is displayed.
        Timer1.Stop()
        If UserId <> "" Then
            Me.text_OldPassword.Focus()
        End If
    End Sub

    Private Sub frmChangePasssword_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Timer1.Start()
    End Sub

    Private Sub text_UserId_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles text_UserId.GotFocus, _
                                                                                                     text_NewPassword.GotFocus, _
                                                                                                     text_NewPassword2.GotFocus, _
                                                                                                     text_OldPassword.GotFocus
        ' sender is Object, so SelectAll is late-bound and works because each handled control is a
        ' text box.
        sender.SelectAll()
    End Sub

End Class
