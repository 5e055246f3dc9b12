Imports smartOneLight
Imports IDbInterFaces
Imports ZipDbClass
Imports System.IO


''' <summary>
''' Login form. Before showing it, the caller sets oexePara, oRemote and myPz. A successful
''' CheckUser fills oexePara's webuser, department and employee fields and then closes the form,
''' while Cancel clears those fields, so the caller reads the outcome from oexePara once the form
''' has closed.
''' </summary>
Public Class frmUserLogin
    ''' <summary>
    ''' Folder that holds ConfigLogin.Dat; both LoadSaveUser and SaveMyLoginConfig create it when it
    ''' is missing.
    ''' </summary>
    Private _configPath As String = Tools._ConfigDriver & "\MicrocodeConfig\Config"
    ''' <summary>
    ''' Load sets this when the caller supplies a user id, and SaveMyLoginConfig then skips writing,
    ''' so a preset id never overwrites the saved login.
    ''' </summary>
    Private _isRemoteUser As Boolean = False
    ''' <summary>
    ''' When True, CheckUser also requires the user row's JL column to equal "Y".
    ''' </summary>
    Public Property dIsSupperUser As Boolean = False

    Public oexePara As exePara.StartPara.StartPara
    ''' <summary>
    ''' getDataSet picks the lookup by comparing this object's ToString, ignoring case, with
    ''' "ComponentClass.RemoteDb" or "webServiceProxy.RemoteWSDb"; any other value leaves dSet
    ''' Nothing.
    ''' </summary>
    Public oRemote As Object = Nothing
    ''' <summary>
    ''' Sent only on the RemoteDb path and to Tools.changePassword.
    ''' </summary>
    Public myPz() As Byte = Nothing
    ''' <summary>
    ''' Result of the most recent getDataSet call, which resets it to Nothing before querying.
    ''' </summary>
    Dim dSet As DataSet = Nothing

    ''' <summary>
    ''' Enter steps through the form: with the user box blank, focus stays there; with the user box
    ''' focused and filled, focus moves to the password; only when the focus is elsewhere and both
    ''' boxes are filled does Enter submit.
    ''' </summary>
    Private Sub frmUserLogin_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        If e.KeyChar = Chr(13) Then
            If Me.text_User.Text.Trim = "" Then
                text_User.Focus()
                Exit Sub
            End If
            If Me.text_User.Focused Then
                Me.text_Password.Focus()
                Exit Sub
            End If
            If Me.text_Password.Text.Trim = "" Then
                text_Password.Focus()
                Exit Sub
            End If
            e.Handled = True
            ' The OK handler does not use its arguments, so passing Nothing is enough.
            Call butt_Ok_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub butt_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butt_Ok.Click
        ' The checks are repeated because the button can be clicked directly; Trim makes
        ' whitespace-only count as empty, but the untrimmed text is what gets sent and compared.
        If Me.text_User.Text.Trim = "" Then
            text_User.Focus()
            Exit Sub
        End If
        If Me.text_Password.Text.Trim = "" Then
            text_Password.Focus()
            Exit Sub
        End If

        Call CheckUser()

    End Sub

    Private Sub SaveMyLoginConfig()
        If _isRemoteUser Then Exit Sub
        If Not My.Computer.FileSystem.DirectoryExists(_configPath) Then
            My.Computer.FileSystem.CreateDirectory(_configPath)
        End If

        ' A fresh object is built each time, so an unchecked box drops its previously saved value
        ' when the file is rewritten.
        Dim myLogin As myLoginConfig = New myLoginConfig
        If Me.che_User.Checked Then
            myLogin.SaveUserId = True
            myLogin.UserId = Me.text_User.Text
        End If
        If Me.che_Password.Checked Then
            myLogin.SavePassword = True
            ' LoadSaveUser reverses this with DeRijndael and the same key and IV strings, so both
            ' places must change together.
            myLogin.Password = EnDe.EnDe.EnRijndael(Me.text_Password.Text, "ENCRYPTION_KEY_PLACEHOLDER", "ENCRYPTION_IV_PLACEHOLDER")
        End If


        Global.ZipDbClass.DSClass.objectToFile(myLogin, _configPath & "\" & "ConfigLogin.Dat")

    End Sub
    Private Sub CheckUser()
        Dim dsRow As DataRow
        ' The generic message is set first so each early exit only has to show the label; the
        ' super-user branch replaces it.
        lab_error.Text = "用户或密码错误!"
        Try
            ' getDataSet reports its own errors and leaves dSet Nothing on failure, which the next
            ' check turns into the generic message.
            getDataSet()
            If dSet Is Nothing Then
                text_User.Focus()
                text_User.SelectAll()
                lab_error.Visible = True
                Exit Sub
            End If
            If dSet.Tables("webuser") Is Nothing Then
                text_User.Focus()
                text_User.SelectAll()
                lab_error.Visible = True
                Exit Sub
            End If
            If dSet.Tables("webuser").Rows.Count <= 0 Then
                text_User.Focus()
                text_User.SelectAll()
                lab_error.Visible = True
                Exit Sub
            End If
            ' Only the first row is used, and its password is compared as an exact, case-sensitive
            ' string.
            dsRow = dSet.Tables("webuser").Rows.Item(0)
            If dsRow.Item("password").ToString <> text_Password.Text Then
                text_Password.Focus()
                text_Password.SelectAll()
                lab_error.Visible = True
                Exit Sub
            End If
            If Me.dIsSupperUser Then
                If dsRow.Item("JL").ToString <> "Y" Then
                    text_Password.Focus()
                    text_Password.SelectAll()
                    lab_error.Visible = True
                    lab_error.Text = "用户或密码错误!(不是[超级用户])"

                    Exit Sub
                End If
            End If
            ' Copies keep oexePara's tables intact after the next getDataSet drops dSet.
            oexePara.webuser = dSet.Tables("webuser").Copy
            oexePara.webuserId = dsRow.Item("userid")
            ' Department and employee data are optional: a missing table or zero rows leaves
            ' oexePara's existing values. Name lookup in a DataTableCollection ignores case here,
            ' so "Dept_team" and "dept_team" find the same table.
            If Not dSet.Tables("Dept_team") Is Nothing Then
                If dSet.Tables("dept_team").Rows.Count > 0 Then
                    oexePara.Dep = dSet.Tables("dept_team").Copy
                    oexePara.dep_Id = oexePara.Dep.Rows(0)("flno")
                End If
            End If
            If Not dSet.Tables("Employees") Is Nothing Then
                If dSet.Tables("Employees").Rows.Count > 0 Then
                    oexePara.Emp = dSet.Tables("Employees").Copy
                    oexePara.Emp_Id = oexePara.Emp.Rows(0)("id")
                End If
            End If
            ' The login config is saved only after every check has passed.
            Call SaveMyLoginConfig()
            Me.Close()

        Catch ex As Exception
            Call smartOneLight.Tools.ShowErr(ex, "")
        End Try
    End Sub

    Private Sub getDataSet()
        ' A progress window covers the lookup; DoEvents lets it paint before the blocking call,
        ' and Finally disposes it on every path.
        Dim oRun As New running
        dSet = Nothing
        Try
            oRun.Text = "正在验证用户身份..."
            oRun.Show()
            Application.DoEvents()
            If UCase(oRemote.ToString) = UCase("ComponentClass.RemoteDb") Then
                dSet = Tools.get_WebUser_Emp_detp_fromWebuserId(oRemote, myPz, Me.text_User.Text)
            End If
            ' Only the RemoteDb overload takes myPz.
            If UCase(oRemote.ToString) = UCase("webServiceProxy.RemoteWSDb") Then
                dSet = Tools.get_WebUser_Emp_detp_fromWebuserId(oRemote, Me.text_User.Text)
            End If
        Catch ex As Exception
            Call smartOneLight.Tools.ShowErr(ex, "")
        Finally
            If Not oRun Is Nothing Then oRun.Dispose()
        End Try

    End Sub
    Private Sub butt_Canc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butt_Canc.Click
        ' Cancel leaves empty ids and Nothing tables, so the caller sees no logged-in user.
        oexePara.webuser = Nothing
        oexePara.webuserId = ""

        oexePara.Dep = Nothing
        oexePara.dep_Id = ""

        oexePara.Emp = Nothing
        oexePara.Emp_Id = ""
        Me.Close()
    End Sub

    Private Sub text_Password_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles text_Password.GotFocus
        Me.text_Password.SelectAll()
    End Sub

    Private Sub text_User_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles text_User.GotFocus
        Me.text_User.SelectAll()
    End Sub
    ''' <summary>
    ''' Restores the check boxes and saved values; a file that deserializes to Nothing gives
    ''' defaults, with both boxes unchecked.
    ''' </summary>
    Private Sub LoadSaveUser()
        If Not My.Computer.FileSystem.DirectoryExists(_configPath) Then
            My.Computer.FileSystem.CreateDirectory(_configPath)
        End If
        If My.Computer.FileSystem.FileExists(_configPath & "\" & "ConfigLogin.Dat") Then
            Dim myLogin As myLoginConfig = CType(DSClass.FileToObject(_configPath & "\" & "ConfigLogin.Dat"), myLoginConfig)
            If myLogin Is Nothing Then myLogin = New myLoginConfig
            Me.che_User.Checked = myLogin.SaveUserId
            Me.che_Password.Checked = myLogin.SavePassword
            If Me.che_User.Checked Then
                Me.text_User.Text = myLogin.UserId
            End If
            If Me.che_Password.Checked Then
                Me.text_Password.Text = EnDe.EnDe.DeRijndael(myLogin.Password, "ENCRYPTION_KEY_PLACEHOLDER", "ENCRYPTION_IV_PLACEHOLDER")
            End If
        End If
    End Sub
    Private Sub frmUserLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Runs first, so a preset id from oexePara then overrides the saved user and blanks the
        ' restored password.
        LoadSaveUser()
        If oexePara Is Nothing Then
            Exit Sub
        End If
        If oexePara.webuserId Is Nothing Then
            Exit Sub
        End If
        ' Any non-blank id other than the "请自己输入吧" marker locks the user box and hides both save
        ' options.
        If oexePara.webuserId.Trim <> "" And oexePara.webuserId.Trim <> "请自己输入吧" Then
            Me.text_User.Text = oexePara.webuserId
            Me.text_User.Enabled = False
            _isRemoteUser = True
            Me.che_User.Visible = False
            Me.text_Password.Text = ""
            Me.che_Password.Visible = False
            Me.text_Password.Focus()
            Me.text_Password.Select()
        Else
            Me.text_User.Focus()
            Me.text_User.Select()
        End If

        Me.Select()
        Me.Activate()

    End Sub
    ''' <summary>
    ''' 修改密码
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub butt_ChgUserPassword_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles butt_ChgUserPassword.LinkClicked
        ' Works with the typed, trimmed user id; no prior login is required.
        Tools.changePassword(oRemote, myPz, Me.text_User.Text.Trim)
    End Sub
End Class
