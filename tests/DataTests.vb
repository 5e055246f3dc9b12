Imports frmMakeStartPara
Imports exePara.StartPara

''' <summary>The stand-in data server that README's test command starts (Remoting 8000, web 52888).</summary>
Public Module Servers
  ''' <summary>
  ''' The application whose roles the role tests expect: one userRole0 row and two userRole1 rows.
  ''' Any other GUID is expected to give other rows.
  ''' </summary>
  Public Const AppGuid As String = "6A1F2C3D-4B5E-4F60-8172-93A4B5C6D7E8"

  Public Function Para() As StartPara
    Dim p As New StartPara
    For Each n As netPara In {p.netPara, p.netParaPro, p.netOther1, p.netOther2, p.netProcOther1, p.netProcOther2}
      n.Ip = "127.0.0.1"
      n.port = "8000"
      n.Instance = "Server/RemoteObjectProc"
    Next
    ' This runs after the loop, so only the main parameter is moved from the RemoteObjectProc
    ' singleton to RemoteObject; the other five keep the proc object.
    p.netPara.Instance = "Server/RemoteObject"
    For Each n As netPara In {p.webPara, p.webParaPro}
      n.netMode = RemoteMode.WebService
      n.Ip = "127.0.0.1"
      n.port = "52888"
    Next
    p.webPara.Instance = "RemoteWSDb.asmx"
    p.webParaPro.Instance = "RemoteWSProc.asmx"
    Return p
  End Function

  ''' <summary>
  ''' Logs in as admin through getRemote, which fills pz by reference; the tests then pass that same
  ''' pz to each later call. Each call builds a fresh Para.
  ''' </summary>
  Public Function Remote(ByRef pz As Byte()) As IDbInterFaces.IRemoteDb
    Return CType(Tools.getRemote("admin", "admin123", pz, Para()), IDbInterFaces.IRemoteDb)
  End Function
End Module

Public Class RemotingTests
  Public Shared Sub ConnectGivesProxiesAtTheEndpoints()
    Dim pz As Byte() = Nothing
    Dim p As StartPara = Para()
    Dim o As Object = Tools.getRemote("admin", "admin123", pz, p)
    ' ToString on each proxy gives the server class that answered, which shows that each endpoint
    ' reached the intended singleton.
    Check(o.ToString() = "ComponentClass.RemoteDb" AndAlso pz.Length > 0, "getRemote reaches the server")
    For Each proc As Object In {Tools.getRemotePro("admin", "admin123", pz, p), Tools.getOther1("admin", "admin123", pz, p), Tools.getOther2("admin", "admin123", pz, p),
                                Tools.getProcOther1("admin", "admin123", pz, p), Tools.getProcOther2("admin", "admin123", pz, p)}
      Check(TypeOf proc Is IDbInterFaces.IRemoteProc AndAlso proc.ToString() = "ComponentClass.RemoteProc", "proc proxy")
    Next
  End Sub
End Class

Public Class QueryTests
  Public Shared Sub QueriesOverRemoting()
    Dim pz As Byte() = Nothing
    Dim r As IDbInterFaces.IRemoteDb = Remote(pz)
    Check(Tools.getWebuserDatatable(r, pz, "clerk").Rows(0)("JL").ToString = "N", "webuser")
    ' The quotes are expected to stay inside one user-id value, so the lookup matches no row
    ' instead of every row.
    Check(Tools.getWebuserDatatable(r, pz, "x' or '1'='1").Rows.Count = 0, "a quote stays in the value")
    Check(Tools.getEmpDatatable(r, pz, "E001").Rows(0)("webid").ToString = "clerk", "Employees")
    Check(Tools.getDepartmentDatatable(r, pz, "D01").Rows(0)("name").ToString = "Sales", "dept_team")
    Dim ds As DataSet = Tools.get_WebUser_Emp_detp_fromWebuserId(r, pz, "clerk")
    Check(ds.Tables("Dept_team").Rows(0)("flno").ToString = "D01", "department found through emp0")
    Check(ds.Tables("Employees").Rows(0)("id").ToString = "E001" AndAlso ds.Tables("webuser").Rows.Count = 1, "employee and user")
    ' The inserted D99 row is read back by both query helpers, then deleted. The delete keeps
    ' dept_team at the two rows that ConnectQueryAndRoles expects. The count of 2 in table b is
    ' the number of webuser rows in the database.
    Tools.RunSql(r, pz, "insert into dept_team values ('D99', 'Temp')")
    ds = Tools.getZipDataSet(r, pz, "select * from dept_team where flno='D99';select count(*) n from webuser", "a,b")
    Check(ds.Tables("a").Rows.Count = 1 AndAlso ds.Tables("b").Rows(0)(0).ToString = "2", "RunSql then getZipDataSet")
    Check(Tools.getZipDataTable(r, pz, "select * from dept_team where flno='D99'").Rows.Count = 1, "getZipDataTable")
    Tools.RunSql(r, pz, "delete from dept_team where flno='D99'")
  End Sub

  Public Shared Sub RolesOfAnApplication()
    Dim pz As Byte() = Nothing
    Dim seen As Boolean = False
    ' The handler is set before getUserRole, the call expected to show the wait window. seen is
    ' True only if that window carried the expected text.
    WhenShown("running", Sub(f) seen = f.Text = "正在获得权限数据...")
    Dim ds As DataSet = Tools.getUserRole(Remote(pz), pz, AppGuid)
    Check(ds.Tables("userRole0").Rows.Count = 1 AndAlso ds.Tables("userRole1").Rows.Count = 2, "roles of the GUID only")
    Check(seen, "behind the wait window")
  End Sub
End Class

Public Class LoginTests
  ''' <summary>
  ''' Collects the text of each message box that Answer closes, in order.
  ''' ChangePasswordThenLogInWithIt clears it first and then compares the whole sequence.
  ''' </summary>
  Public Shared ReadOnly Messages As New List(Of String)

  ''' <summary>
  ''' Records the next message box's text and closes it, so the call that showed it can return.
  ''' </summary>
  Private Shared Sub Answer()
    WhenShown("MessageBoxForm", Sub(f)
                                  Messages.Add(MessageText(f))
                                  f.Close()
                                End Sub)
  End Sub

  ''' <summary>
  ''' Hides lab_error, so ErrorShown reflects only the click that follows.
  ''' </summary>
  Private Shared Sub Type(ByVal f As Form, ByVal sUser As String, ByVal sPassword As String)
    Find(f, "text_User").Text = sUser
    Find(f, "text_Password").Text = sPassword
    Find(f, "lab_error").Visible = False
  End Sub

  ''' <summary>
  ''' An error counts only while the form is still open; a successful login closes the form instead.
  ''' </summary>
  Private Shared Function ErrorShown(ByVal f As Form) As Boolean
    Return Find(f, "lab_error").Visible AndAlso f.Visible
  End Function

  Public Shared Sub RightPasswordFillsTheUserAndIsRemembered()
    Dim sSaved As String = Dir & "/MicrocodeConfig/Config/ConfigLogin.Dat"
    ' With no remembered login file, the first form starts empty, and the later check can read
    ' what this login saved.
    If IO.File.Exists(sSaved) Then IO.File.Delete(sSaved)
    Dim pz As Byte() = Nothing
    Dim r As Object = Remote(pz)
    Dim p As StartPara = Para()
    WhenShown("frmUserLogin", Sub(f)
                                Type(f, "", "")
                                Click(f, "butt_Ok")
                                Check(Not ErrorShown(f) AndAlso f.Visible, "empty fields send nothing")
                                Type(f, "clerk", "wrong")
                                Click(f, "butt_Ok")
                                Check(ErrorShown(f), "wrong password")
                                Type(f, "nobody", "clerk123")
                                Click(f, "butt_Ok")
                                Check(ErrorShown(f), "unknown user")
                                Type(f, "clerk", "clerk123")
                                CType(Find(f, "che_User"), CheckBox).Checked = True
                                CType(Find(f, "che_Password"), CheckBox).Checked = True
                                Click(f, "butt_Ok")
                              End Sub)
    Check(Tools.checkUser(p, r, pz), "logged in")
    Check(p.webuserId = "clerk" AndAlso p.webuser.Rows(0)("name").ToString = "Clerk", "webuser")
    Check(p.dep_Id = "D01" AndAlso p.Dep.Rows(0)("name").ToString = "Sales", "department")
    Check(p.Emp_Id = "E001" AndAlso p.Emp.Rows.Count = 1, "employee")
    Check(CType(ZipDbClass.DSClass.FileToObject(sSaved), myLoginConfig).Password <> "clerk123", "password kept encrypted")
    ' No form handler is set for this call, so it is expected to succeed without asking again
    ' because p.webuser is already filled.
    Check(Tools.checkUser(p, r, pz), "a known user is not asked again")
    Dim p2 As StartPara = Para()
    p2.webuser = p.webuser

    WhenShown("frmUserLogin", Sub(f)
                                Check(Find(f, "text_User").Text = "clerk" AndAlso Find(f, "text_Password").Text = "clerk123", "filled in next time")
                                Click(f, "butt_Canc")
                              End Sub)
    ' The True argument is expected to show the form even though p2.webuser is set. The fields
    ' come back filled from the saved file, and Cancel leaves checkUser False with webuser
    ' cleared.
    Check(Not Tools.checkUser(p2, r, pz, True) AndAlso p2.webuser Is Nothing, "cancel clears the user")
  End Sub

  Public Shared Sub SuperUserModeAndHandedInUser()
    Dim pz As Byte() = Nothing
    Dim p As StartPara = Para()
    ' A preset webuserId is expected to lock text_User. The fifth argument, True, asks for
    ' super-user mode: clerk, whose JL is N, is refused, and admin, whose JL is Y, is accepted.
    p.webuserId = "clerk"
    WhenShown("frmUserLogin", Sub(f)
                                Check(Not Find(f, "text_User").Enabled AndAlso Find(f, "text_User").Text = "clerk", "handed-in user locked")
                                Find(f, "text_Password").Text = "clerk123"
                                Click(f, "butt_Ok")
                                Check(ErrorShown(f) AndAlso Find(f, "lab_error").Text = "用户或密码错误!(不是[超级用户])", "not a super user")
                                Click(f, "butt_Canc")
                              End Sub)
    Check(Not Tools.checkUser(p, Remote(pz), pz, False, True), "refused")
    p.webuserId = "admin"
    WhenShown("frmUserLogin", Sub(f)
                                Find(f, "text_Password").Text = "admin123"
                                Click(f, "butt_Ok")
                              End Sub)
    Check(Tools.checkUser(p, Remote(pz), pz, False, True) AndAlso p.webuser.Rows(0)("JL").ToString = "Y", "super user")
  End Sub

  ''' <summary>
  ''' Sets up answers for one change-password form and for the message box it raises. Both must be
  ''' in place before changePassword shows the form.
  ''' </summary>
  Private Shared Sub ChangeAndAnswer(ByVal sUser As String, ByVal sOld As String, ByVal sNew As String, ByVal sNew2 As String)
    WhenShown("frmChangePasssword", Sub(f)
                                      Find(f, "text_UserId").Text = sUser
                                      Find(f, "text_OldPassword").Text = sOld
                                      Find(f, "text_NewPassword").Text = sNew
                                      Find(f, "text_NewPassword2").Text = sNew2
                                      Click(f, "butt_Ok")
                                    End Sub)
    Answer()
  End Sub

  Public Shared Sub ChangePasswordThenLogInWithIt()
    Dim pz As Byte() = Nothing
    Dim r As Object = Remote(pz)
    Messages.Clear()
    ' All four answers are queued before a single changePassword call. The expected messages, in
    ' order (no such user, wrong old password, mismatched new passwords, success), show the form
    ' taking each attempt in turn until the fourth succeeds.
    ChangeAndAnswer("nobody", "x", "n1", "n1")
    ChangeAndAnswer("clerk", "bad", "n1", "n1")
    ChangeAndAnswer("clerk", "clerk123", "n1", "n2")
    ChangeAndAnswer("clerk", "clerk123", "n1", "n1")
    Tools.changePassword(r, pz, "clerk")
    Check(String.Join("|", Messages) = "用户不存在!!|用户原密码输入不正确!!|新密码和确认的密码不一致,请重新输入|新密码已经生效,请牢记!", String.Join("|", Messages))
    Dim dt As DataTable = Tools.getWebuserDatatable(CType(r, IDbInterFaces.IRemoteDb), pz, "clerk")
    ' chgdate is expected to hold the day of the change in yyyy-MM-dd form.
    Check(dt.Rows(0)("password").ToString = "n1" AndAlso dt.Rows(0)("chgdate").ToString = Format(Date.Now, "yyyy-MM-dd"), "password and chgdate changed")

    ' The login form's link: change it back, then log in with it.
    Dim p As StartPara = Para()
    WhenShown("frmUserLogin", Sub(f)
                                Type(f, "clerk", "")
                                Dim link As LinkLabel = CType(Find(f, "butt_ChgUserPassword"), LinkLabel)
                                ' LinkLabel has no public way to raise a click, so its protected
                                ' OnLinkClicked is invoked through reflection with the first link.
                                ' The password is then changed back to clerk123, which the other
                                ' login tests rely on.
                                link.GetType().GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(link, {New LinkLabelLinkClickedEventArgs(link.Links(0))})
                              End Sub)
    ChangeAndAnswer("clerk", "n1", "clerk123", "clerk123")
    WhenShown("frmUserLogin", Sub(f)
                                Type(f, "clerk", "clerk123")
                                Click(f, "butt_Ok")
                              End Sub)
    Check(Tools.checkUser(p, r, pz, True) AndAlso p.webuserId = "clerk", "logged in with the changed password")
  End Sub
End Class

Public Class WebServiceTests
  ''' <summary>
  ''' Web-service proxies take no pz, so the web tests pass Nothing wherever the Remoting tests pass
  ''' pz.
  ''' </summary>
  Private Shared Function Web() As webServiceProxy.RemoteWSDb
    Return CType(Tools.getWebRemote("admin", "admin123", Para()), webServiceProxy.RemoteWSDb)
  End Function

  Public Shared Sub ConnectQueryAndRoles()
    Dim w As webServiceProxy.RemoteWSDb = Web()
    Check(w.Url = "http://127.0.0.1:52888/RemoteWSDb.asmx", w.Url)
    Check(CType(Tools.getWebRemotePro("admin", "admin123", Para()), webServiceProcProxy.RemoteWsProc).Url = "http://127.0.0.1:52888/RemoteWSProc.asmx", "proc proxy")
    Check(Tools.getWebuserDatatable(w, "clerk").Rows(0)("JL").ToString = "N", "webuser")
    Check(Tools.getEmpDatatable(w, "E001").Rows(0)("webid").ToString = "clerk", "Employees")
    Check(Tools.getDepartmentDatatable(w, "D01").Rows(0)("name").ToString = "Sales", "dept_team")
    Dim ds As DataSet = Tools.get_WebUser_Emp_detp_fromWebuserId(w, "clerk")
    Check(ds.Tables("Dept_team").Rows(0)("flno").ToString = "D01" AndAlso ds.Tables("Employees").Rows.Count = 1 AndAlso ds.Tables("webuser").Rows.Count = 1, "three tables")
    Check(Tools.getZipDataSet(w, "select * from dept_team;select * from emp0", "a,b").Tables("b").Rows.Count = 1, "getZipDataSet")
    Check(Tools.getZipDataTable(w, "select * from dept_team").Rows.Count = 2, "getZipDataTable")
    ds = Tools.getUserRole(w, AppGuid)
    Check(ds.Tables("userRole0").Rows.Count = 1 AndAlso ds.Tables("userRole1").Rows.Count = 2, "roles")
  End Sub

  Public Shared Sub LoginOverTheWebService()
    Dim p As StartPara = Para()
    WhenShown("frmUserLogin", Sub(f)
                                Find(f, "text_User").Text = "clerk"
                                Find(f, "text_Password").Text = "bad"
                                Click(f, "butt_Ok")
                                Check(Find(f, "lab_error").Visible, "wrong password")
                                Find(f, "text_Password").Text = "clerk123"
                                Click(f, "butt_Ok")
                              End Sub)
    Check(Tools.checkUser(p, Web(), Nothing), "logged in")
    Check(p.webuserId = "clerk" AndAlso p.dep_Id = "D01" AndAlso p.Emp_Id = "E001", "user, department and employee")
  End Sub
End Class
