Option Compare Binary
Option Strict On
Option Explicit On

Imports exePara.StartPara
Imports System.Runtime.InteropServices


''' <summary>
''' Shared state and helpers for the login flow. The fields hold the configuration path and the
''' locations of the external logon program and of the handoff files. The methods read and write INI
''' settings, fetch compressed tables over remoting or the web service, and build the remote proxies
''' that later calls use.
''' </summary>
Public Module Tools
  ''' <summary>
  ''' getFormPara rebuilds _ConfigPath from this value whenever it is not blank.
  ''' </summary>
  Public _ConfigDriver As String = "D:\"
  ''' <summary>
  ''' This is only the starting value, because getFormPara overwrites it before loading parameters.
  ''' </summary>
  Public _ConfigPath As String = "D:\MicrocodeConfig"
  ''' <summary>
  ''' The existence of this file changes the login path in getFormPara, loadExePara and
  ''' checkRemoteLogon, so installing or removing it switches between the built-in dialog and the
  ''' external logon program.
  ''' </summary>
  Private sLogonFile As String = AppDomain.CurrentDomain.SetupInformation.ApplicationBase & "\Logon.exe"
  ''' <summary>
  ''' The external logon program fills this INI file, and checkRemoteLogon reads its "logon" section
  ''' and then deletes it.
  ''' </summary>
  Private sSharedFile As String = System.Environment.GetEnvironmentVariable("TEMP") & "\meLcb09eaf19a17.tmp"
  ''' <summary>
  ''' The Unicode profile functions are used by WIni and RIni only when Unicode.txt exists in the
  ''' application directory.
  ''' </summary>
  Private Declare Unicode Function WritePrivateProfileStringW Lib "kernel32" Alias "WritePrivateProfileStringW" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Int32

  Private Declare Unicode Function GetPrivateProfileStringW Lib "kernel32" Alias "GetPrivateProfileStringW" (ByVal lpApplicationName As String, _
                                                                                                     ByVal lpKeyName As String, _
                                                                                                     ByVal lpDefault As String, _
                                                                                                     ByVal lpReturnedString As String, _
                                                                                                     ByVal nSize As Int32, _
                                                                                                     ByVal lpFileName As String) As Int32

  ''' <summary>
  ''' The ANSI profile functions are the fallback when the Unicode.txt marker is absent.
  ''' </summary>
  Private Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, _
                                                                                                    ByVal lpKeyName As String, _
                                                                                                    ByVal lpDefault As String, _
                                                                                                    ByVal lpReturnedString As String, _
                                                                                                    ByVal nSize As Int32, _
                                                                                                    ByVal lpFileName As String) As Int32

  Private Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, _
                                                                                                        ByVal lpKeyName As String, _
                                                                                                        ByVal lpString As String, _
                                                                                                        ByVal lpFileName As String) As Int32

  ''' <summary>
  ''' Opening a new file through a StreamWriter with Encoding.Unicode writes the UTF-16 byte order
  ''' mark, and the Windows profile API then keeps the file in UTF-16 for later W writes. Exceptions
  ''' are swallowed, so if creation fails, WritePrivateProfileStringW simply creates its own file.
  ''' </summary>
  Private Sub CreateUnicodeFile(ByVal filename As String)
    Dim uniFS As System.IO.StreamWriter = Nothing

    Try
      uniFS = New System.IO.StreamWriter(filename, True, System.Text.Encoding.Unicode)
    Catch ex As Exception
    Finally
      ' If the constructor threw, uniFS is still Nothing and there is nothing to close.
      If (Not uniFS Is Nothing) Then
        uniFS.Close()
        uniFS.Dispose()
      End If
    End Try
  End Sub


  ''' <summary>
  ''' The dialog edits the netPara it is given, and the caller gets whatever the form holds after it
  ''' closes. oNetPara is ByRef but is not reassigned here, so callers must use the return value.
  ''' </summary>
  Public Function ShowOtherLogin(ByVal sTitle As String, _
                                  ByRef oNetPara As exePara.StartPara.netPara, _
                               Optional ByVal sInstance As String = "Server/RemoteObject") As exePara.StartPara.netPara
    ' The result is read before End Using disposes the form.
    Using f As New frmMakeParaOther
      f.setTitle(sTitle)
      f.oOtherNetPara = oNetPara
      f.sInstance = sInstance
      f.ShowDialog()
      Return f.oOtherNetPara
    End Using
  End Function


  ''' <summary>
  ''' Fixed suffixes are appended to both the user name and the password before CreatePz, and the
  ''' getRemote family builds myPz the same way. Tokens made here therefore match theirs for the
  ''' same credentials.
  ''' </summary>
  Public Function getMyPz(ByVal sUserName As String, ByVal sPassword As String) As Byte()
    Return mSer.mSer.CreatePz(sUserName & "_MicroCodE", sPassword & "<PASSWORD_SALT>")
  End Function
  ''' <summary>
  ''' Whether the Unicode or the ANSI profile function is used is decided per call by the
  ''' Unicode.txt marker. This must match the mode RIni uses for the same file.
  ''' </summary>
  Public Sub WIni(ByVal filename As String, ByVal Section As String, ByVal key As String, ByVal Value As String)

    Dim sAppPath As String = AppDomain.CurrentDomain.SetupInformation.ApplicationBase
    Dim sBuffer As String
    If My.Computer.FileSystem.FileExists(sAppPath & "\Unicode.txt") Then
      ' Only a missing file is created, so an existing ANSI file keeps its encoding.
      If Not My.Computer.FileSystem.FileExists(filename) Then
        CreateUnicodeFile(filename)
      End If
      WritePrivateProfileStringW(Section, key, Value, filename)
    Else
      ' The value is passed with an explicit trailing null character, so the written string ends
      ' exactly there.
      sBuffer = Value & vbNullChar
      WritePrivateProfileString(Section, key, sBuffer, filename)
    End If
  End Sub

  ''' <summary>
  ''' Both branches fill a 2048-character space buffer, let the API copy the value plus a
  ''' terminating null into it, and cut at the first null. For example, a stored "abc" gives "abc" +
  ''' null + spaces, InStr returns 4 and Mid(…, 1, 3) yields "abc". Values longer than 2047
  ''' characters are truncated by the API, and Trim also strips spaces that were stored in the
  ''' value.
  ''' </summary>
  Public Function RIni(ByVal filename As String, ByVal Section As String, _
                  ByVal key As String, ByVal idefault As String) As String
    Dim sAppPath As String = AppDomain.CurrentDomain.SetupInformation.ApplicationBase
    If My.Computer.FileSystem.FileExists(sAppPath & "\Unicode.txt") Then
      Dim sTemp As String = "", sBuffer As String, iEnd As Integer = 0
      sBuffer = New String(" "c, 2048)
      GetPrivateProfileStringW(Section, key, idefault, sBuffer, 2048, filename)
      ' InStr returns 0 when the buffer holds no null, and Mid with length -1 then throws.
      iEnd = InStr(sBuffer, vbNullChar)
      sTemp = Trim(Mid(sBuffer, 1, iEnd - 1))
      Return sTemp
    Else
      Dim sTemp As String = "", sBuffer As String, iEnd As Integer = 0
      sBuffer = New String(" "c, 2048)
      GetPrivateProfileString(Section, key, idefault, sBuffer, 2048, filename)
      iEnd = InStr(sBuffer, vbNullChar)
      sTemp = Trim(Mid(sBuffer, 1, iEnd - 1))
      Return sTemp
    End If
  End Function

  ''' <summary>
  ''' The configuration path is resolved from _ConfigDriver before loadExePara runs. For example,
  ''' "D:\" becomes "D:\" &amp; "\MicrocodeConfig", which is "D:\\MicrocodeConfig" with the
  ''' separator doubled.
  ''' </summary>
  Public Function getFormPara(Optional ByVal isMustLoginPassword As String = "") As exePara.StartPara.StartPara
    Dim dIsExist As Boolean
    dIsExist = _ConfigDriver.Trim <> ""
    If dIsExist Then
      _ConfigPath = _ConfigDriver & "\MicrocodeConfig"
    End If

    dIsExist = My.Computer.FileSystem.FileExists(sLogonFile)
    If dIsExist Then
      ' "RemoteLogon" replaces any caller value, and it differs from the value loadExePara tests.
      ' So whenever Logon.exe exists, the direct LoginByMe shortcut in loadExePara is never taken.
      isMustLoginPassword = "RemoteLogon"
    End If

    Return loadExePara(isMustLoginPassword)
  End Function

  ''' <summary>
  ''' 执行不返值的Sql
  ''' </summary>
  ''' <param name="oRemoting"></param>
  ''' <param name="sSelect"></param>
  ''' <remarks></remarks>
  Public Sub RunSql(ByVal oRemoting As IDbInterFaces.IRemoteDb, ByVal myPz As Byte(), ByVal sSelect As String)
    ' The statement is sent with the credential token and nothing comes back, so any result rows
    ' are discarded by the caller's side.
    oRemoting.RunSql(myPz, sSelect)
  End Sub
  ''' <summary>
  ''' 获得datatable表
  ''' </summary>
  ''' <param name="oRemoting"></param>
  ''' <param name="sSelect">SQL语句</param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Function getZipDataTable(ByVal oRemoting As IDbInterFaces.IRemoteDb, ByVal myPz As Byte(), ByVal sSelect As String) As System.Data.DataTable

    ' The server returns the table compressed as bytes, and UnZipDataTable restores it locally.
    Dim bdataTable As Byte() = oRemoting.GetZipSDataTable(myPz, sSelect)
    Return ZipDbClass.DSClass.UnZipDataTable(bdataTable)
  End Function
  ''' <summary>
  ''' 获得datatable表
  ''' </summary>
  ''' <param name="oRemoting"></param>
  ''' <param name="sSelect">SQL语句</param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Function getZipDataTable(ByVal oRemoting As webServiceProxy.RemoteWSDb, ByVal sSelect As String) As System.Data.DataTable

    ' This web-service overload has no token parameter, because the credentials travel in the
    ' mSerValue header set by getWebRemote.
    Dim bdataTable As Byte() = oRemoting.GetZipSDataTable(sSelect)
    Return ZipDbClass.DSClass.UnZipDataTable(bdataTable)
  End Function
  Public Function getZipDataSet(ByVal oRemoting As IDbInterFaces.IRemoteDb, ByVal myPz As Byte(), ByVal sSelect As String, ByVal sTableName As String) As System.Data.DataSet
    ' The comma list gives one name per result set in statement order. For example,
    ' "userRole0,userRole1" names the first and second tables returned by a two-statement batch.
    Dim b As Byte() = oRemoting.GetZipSDataSet(myPz, sSelect, sTableName.Split(",".ToCharArray))

    Return ZipDbClass.DSClass.UnZipDataSet(b)
  End Function
  Public Function getZipDataSet(ByVal oRemoting As webServiceProxy.RemoteWSDb, ByVal sSelect As String, ByVal sTablename As String) As System.Data.DataSet
    Dim b As Byte() = oRemoting.GetZipSDataSet(sSelect, sTablename.Split(",".ToCharArray))
    Return ZipDbClass.DSClass.UnZipDataSet(b)
  End Function
  ''' <summary>
  ''' 通过用户名获取用户的web_user表的信息
  ''' </summary>
  ''' <param name="oRemoting"></param>
  ''' <param name="userId"></param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Function getWebuserDatatable(ByVal oRemoting As IDbInterFaces.IRemoteDb, ByVal myPz As Byte(), ByVal userId As String) As System.Data.DataTable
    ' Doubling single quotes keeps a value such as O'Neil inside the SQL literal as O''Neil.
    Return getZipDataTable(oRemoting, myPz, "select * from webuser where userid='" & Replace(userId, "'", "''") & "'")
  End Function

  ''' <summary>
  ''' 通过用户名获取用户的web_user表的信息
  ''' </summary>
  ''' <param name="oRemoting"></param>
  ''' <param name="userId"></param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Function getWebuserDatatable(ByVal oRemoting As webServiceProxy.RemoteWSDb, ByVal userId As String) As System.Data.DataTable
    Return getZipDataTable(oRemoting, "select * from webuser where userid='" & Replace(userId, "'", "''") & "'")
  End Function
  ''' <summary>
  ''' 用户表Employees表的信息
  ''' </summary>
  ''' <param name="oRemoting"></param>
  ''' <param name="employeesId">用户表Employees表的主键id号</param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Function getEmpDatatable(ByVal oRemoting As IDbInterFaces.IRemoteDb, ByVal myPz As Byte(), ByVal employeesId As String) As System.Data.DataTable
    ' The value is compared as text against Employees.id.
    Return getZipDataTable(oRemoting, myPz, "select * from Employees where id='" & Replace(employeesId, "'", "''") & "'")
  End Function
  ''' <summary>
  ''' 用户表Employees表的信息
  ''' </summary>
  ''' <param name="oRemoting"></param>
  ''' <param name="employeesId">用户表Employees表的主键id号</param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Function getEmpDatatable(ByVal oRemoting As webServiceProxy.RemoteWSDb, ByVal employeesId As String) As System.Data.DataTable
    Return getZipDataTable(oRemoting, "select * from Employees where id='" & Replace(employeesId, "'", "''") & "'")
  End Function

  ''' <summary>
  ''' 部门表Dept_team表的信息
  ''' </summary>
  ''' <param name="oRemoting"></param>
  ''' <param name="DepartmentId">Dept_team表的主键flno号</param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Function getDepartmentDatatable(ByVal oRemoting As IDbInterFaces.IRemoteDb, ByVal myPz As Byte(), ByVal DepartmentId As String) As System.Data.DataTable
    ' Departments are looked up by the flno column, not by an id column.
    Return getZipDataTable(oRemoting, myPz, "select * from dept_team where flno='" & Replace(DepartmentId, "'", "''") & "'")
  End Function
  ''' <summary>
  ''' 部门表Dept_team表的信息
  ''' </summary>
  ''' <param name="oRemoting"></param>
  ''' <param name="DepartmentId">Dept_team表的主键flno号</param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Function getDepartmentDatatable(ByVal oRemoting As webServiceProxy.RemoteWSDb, ByVal DepartmentId As String) As System.Data.DataTable
    Return getZipDataTable(oRemoting, "select * from dept_team where flno='" & Replace(DepartmentId, "'", "''") & "'")
  End Function
  ''' <summary>
  ''' 获取部门(dept_team),用户(Employees)表，web_user
  ''' </summary>
  ''' <param name="oRemoting"></param>
  ''' <param name="sWebUserId"></param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Function get_WebUser_Emp_detp_fromWebuserId(ByVal oRemoting As IDbInterFaces.IRemoteDb, ByVal myPz As Byte(), ByVal sWebUserId As String) As System.Data.DataSet
    ' Three statements are sent as one batch separated by semicolons, and the names passed to
    ' getZipDataSet must follow that order: department, then employee, then web user.
    Dim sSelect As String
    ' Quotes are doubled once here because the same escaped value is reused in all three
    ' statements.
    sWebUserId = Replace(sWebUserId, "'", "''")
    ' The department comes through the emp0 link table, and top 1 picks a single department if the
    ' employee has several. If there is no match, the subquery yields NULL and the Dept_team table
    ' is empty.
    sSelect = "select * from dept_team where flno=" & _
              "(select top 1 emp0.did from emp0 left join employees  on (emp0.eid=employees.Id) where employees.webid='" & sWebUserId & "');"
    sSelect = sSelect & "select * from Employees where webid='" & sWebUserId & "';"
    sSelect = sSelect & "select * from webuser where userid='" & sWebUserId & "'"
    Return getZipDataSet(oRemoting, myPz, sSelect, "Dept_team,Employees,webuser")
  End Function
  ''' <summary>
  ''' 获取部门(dept_team),用户(Employees)表，web_user
  ''' </summary>
  ''' <param name="oRemoting"></param>
  ''' <param name="sWebUserId"></param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Function get_WebUser_Emp_detp_fromWebuserId(ByVal oRemoting As webServiceProxy.RemoteWSDb, ByVal sWebUserId As String) As System.Data.DataSet
    ' This is the web-service twin of the method above, with the same three-statement batch and
    ' the same table order.
    Dim sSelect As String
    sWebUserId = Replace(sWebUserId, "'", "''")
    sSelect = "select * from dept_team where flno=" & _
              "(select top 1 emp0.did from emp0 left join employees  on (emp0.eid=employees.Id) where employees.webid='" & sWebUserId & "');"
    sSelect = sSelect & "select * from Employees where webid='" & sWebUserId & "';"
    sSelect = sSelect & "select * from webuser where userid='" & sWebUserId & "'"
    Return getZipDataSet(oRemoting, sSelect, "Dept_team,Employees,webuser")
  End Function

  ''' <summary>
  ''' 获取应用权限
  ''' </summary>
  ''' <param name="oRemoting"></param>
  ''' <param name="sAppGuid">应用程序的GUID</param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Function getUserRole(ByVal oRemoting As IDbInterFaces.IRemoteDb, ByVal myPz As Byte(), ByVal sAppGuid As String) As System.Data.DataSet
    ' A wait window is shown while both role tables are fetched in one batch. On failure the error
    ' is displayed and Nothing is returned, so callers must check for Nothing.
    Dim sSelect As String
    sAppGuid = Replace(sAppGuid, "'", "''")
    sSelect = "select * from userRole0 where appguid='" & sAppGuid & "';"
    sSelect = sSelect & "select * from userRole1 where appguid='" & sAppGuid & "'"
    ' Using disposes the wait window on both the success path and the error path.
    Using oWait As New smartOneLight.running
      Dim oRole As DataSet
      Try
        oWait.Text = "正在获得权限数据..."
        oWait.Show()
        ' DoEvents lets the wait window paint before the blocking remote call.
        Application.DoEvents()
        oRole = getZipDataSet(oRemoting, myPz, sSelect, "userRole0,userRole1")
        Return oRole
      Catch ex As Exception
        smartOneLight.Tools.ShowErr(ex, "")
        Return Nothing
      Finally

      End Try
    End Using
  End Function


  ''' <summary>
  ''' This is the web-service version, with the same batch and table names and the same
  ''' Nothing-on-error contract.
  ''' </summary>
  Public Function getUserRole(ByVal oRemoting As webServiceProxy.RemoteWSDb, ByVal sAppGuid As String) As System.Data.DataSet
    Dim sSelect As String
    sAppGuid = Replace(sAppGuid, "'", "''")
    sSelect = "select * from userRole0 where appguid='" & sAppGuid & "';"
    sSelect = sSelect & "select * from userRole1 where appguid='" & sAppGuid & "'"
    Using oWait As New smartOneLight.running
      Dim oRole As DataSet
      Try
        oWait.Text = "正在获得权限数据..."

        oWait.Show()
        Application.DoEvents()
        oRole = getZipDataSet(oRemoting, sSelect, "userRole0,userRole1")
        Return oRole
      Catch ex As Exception
        smartOneLight.Tools.ShowErr(ex, "")
        Return Nothing
      Finally

      End Try
    End Using
  End Function

  ''' <summary>
  ''' 序列化传送参数
  ''' </summary>
  ''' <param name="oPara"></param>
  ''' <remarks></remarks>
  Public Sub SendPara(ByVal oPara As StartPara)
    Dim filePath, strFile As String
    filePath = System.Environment.GetEnvironmentVariable("TEMP")
    strFile = filePath & "\" & "meTCFA9-abec-cb09eaf19a17.tmp"
    ZipDbClass.DSClass.GZipObjectToFile(oPara, strFile)
  End Sub

  ''' <summary>
  ''' Tries sources in order. First comes the handoff file written by SendPara. Next is the
  ''' special-argument shortcut to LoginByMe. Then the code decides whether a login is required,
  ''' which is true under a debugger, when Logon.exe exists, or when the entry assembly is a main
  ''' program. A required login goes to the dialog or to the external logon program, and otherwise
  ''' Nothing is returned.
  ''' </summary>
  Public Function loadExePara(Optional ByVal isMustLoginPassword As String = "") As exePara.StartPara.StartPara
    Dim oReturn As exePara.StartPara.StartPara = Nothing
    Dim dLogin As Boolean = False
    Dim dToMain As Boolean = False
    Dim filePath As String, strFile As String
    filePath = System.Environment.GetEnvironmentVariable("TEMP")
    strFile = filePath & "\" & "meTCFA9-abec-cb09eaf19a17.tmp"
    ' This must use the same file name as SendPara.
    If My.Computer.FileSystem.FileExists(strFile) Then
      Try
        ' If the cast or decompression fails, a message box is shown and execution falls through
        ' to the login logic.
        oReturn = CType(ZipDbClass.DSClass.UnGzipObjectFromFile(strFile), exePara.StartPara.StartPara)
        Return oReturn
      Catch ex As Exception
        MsgBox(ex.Message)
      Finally
        ' Finally runs even after the Return above, so the handoff file is consumed on both
        ' success and failure. Errors while deleting it are ignored.
        If My.Computer.FileSystem.FileExists(strFile) Then
          Try
            My.Computer.FileSystem.DeleteFile(strFile)
          Catch ex As Exception

          End Try
        End If
      End Try

    End If
    If oReturn Is Nothing Then
      ' This shortcut skips every other check and treats the caller as a main program.
      If isMustLoginPassword = "XSzunzer" Then
        oReturn = Nothing
        Return LoginByMe(oReturn, True)
      End If
    End If
    If oReturn Is Nothing Then
      ' Running under a debugger always requires a login.
      If System.Diagnostics.Debugger.IsAttached Then
        dLogin = True
      Else
        If My.Computer.FileSystem.FileExists(sLogonFile) Then
          dLogin = True
        Else
          dLogin = False
        End If
      End If
      ' Assembly.GetEntryAssembly can return Nothing, and GetTypes can throw when types fail to
      ' load. The empty Catch then leaves dLogin as already set and dToMain False.
      Try
        Dim oEntryAssembly As System.Reflection.Assembly
        oEntryAssembly = System.Reflection.Assembly.GetEntryAssembly()
        Dim ts As System.Type()
        ts = oEntryAssembly.GetTypes

        For Each t As System.Type In ts
          ' UCase makes the namespace comparison case-insensitive. A match marks the entry program
          ' as a main program, which lets LoginByMe return its result without a debugger.
          If UCase(t.Namespace) = "IXMAIN.MY" Then
            dLogin = True
            dToMain = True
          End If
          If UCase(t.Namespace) = "WEBUSER.MY" Then
            dLogin = True
            dToMain = True
          End If
        Next
      Catch ex As Exception
      End Try

      If dLogin Then
        If Not My.Computer.FileSystem.FileExists(sLogonFile) Then
          ' Without Logon.exe, the built-in parameter dialog is used.
          Return LoginByMe(oReturn, dToMain)
        Else
          Return checkRemoteLogon(oReturn, dToMain)
        End If
      Else
        ' Reaching here means no handoff file was loaded, so oReturn is Nothing.
        Return oReturn
      End If
    Else
      Return oReturn
    End If

  End Function
  ''' <summary>
  ''' Runs Logon.exe with the "REMOTE" argument and blocks until it exits, then reads its answers
  ''' from the shared INI file. That file is deleted immediately so stale values are not reused. The
  ''' endpoint settings are then filled from the returned IP and ports.
  ''' </summary>
  Private Function checkRemoteLogon(ByRef oReturn As exePara.StartPara.StartPara, ByVal dIsMain As Boolean) As exePara.StartPara.StartPara
    If My.Computer.FileSystem.FileExists(sLogonFile) = False Then
      Return Nothing
    End If
    Process.Start(sLogonFile, "REMOTE").WaitForExit()
    Dim sDataIp As String
    Dim sWebPort As String
    Dim Password As String
    Dim Server As String, RemotingPort As String
    Dim sWebuserId As String
    sDataIp = RIni(sSharedFile, "logon", "Ip", "")
    sWebPort = RIni(sSharedFile, "logon", "port", "")
    Password = RIni(sSharedFile, "logon", "Password", "")
    ' "0" is the default, so a missing Server key counts as a cancelled logon.
    Server = RIni(sSharedFile, "logon", "Server", "0")
    sWebuserId = RIni(sSharedFile, "logon", "UserId", "")
    ' If the logon program wrote no RemotingPort, "8000" is used.
    RemotingPort = RIni(sSharedFile, "logon", "RemotingPort", "8000")
    If My.Computer.FileSystem.FileExists(sSharedFile) Then
      My.Computer.FileSystem.DeleteFile(sSharedFile)
    End If
    ' Val returns 0 for "", "0" or non-numeric text, and all of these return Nothing. For example,
    ' "1" continues.
    If Val(Server) = 0 Then
      oReturn = Nothing
      Return oReturn
    End If
    If oReturn Is Nothing Then
      oReturn = New exePara.StartPara.StartPara
    End If
    oReturn.webuserId = sWebuserId
    ' Both remoting entries share the IP, RemotingPort and "Server/RemoteObject" instance, while
    ' the two web entries share the web port and differ only in the .asmx page.
    oReturn.netPara.netMode = exePara.StartPara.RemoteMode.client
    oReturn.netPara.Ip = sDataIp
    oReturn.netPara.port = RemotingPort
    oReturn.netPara.Instance = "Server/RemoteObject"


    oReturn.netParaPro.netMode = exePara.StartPara.RemoteMode.client
    oReturn.netParaPro.Ip = sDataIp
    oReturn.netParaPro.port = RemotingPort
    oReturn.netParaPro.Instance = "Server/RemoteObject"

    oReturn.webPara.netMode = exePara.StartPara.RemoteMode.webMode
    oReturn.webPara.Ip = sDataIp
    oReturn.webPara.port = sWebPort
    oReturn.webPara.Instance = "RemoteWSDb.asmx"

    oReturn.webParaPro.netMode = exePara.StartPara.RemoteMode.webMode
    oReturn.webParaPro.Ip = sDataIp
    oReturn.webParaPro.port = sWebPort
    oReturn.webParaPro.Instance = "RemoteWSProc.asmx"

    ' dIsMain does not change the result here, unlike in LoginByMe.
    If dIsMain Then
      Return oReturn
    Else
      Return oReturn
    End If

  End Function
  ''' <summary>
  ''' Shows the parameter dialog modally and writes its result through the ByRef argument. Callers
  ''' that are not main programs get Nothing unless a debugger is attached, even though the ByRef
  ''' argument was still set.
  ''' </summary>
  Private Function LoginByMe(ByRef oReturn As exePara.StartPara.StartPara, ByVal dIsMain As Boolean) As exePara.StartPara.StartPara
    Using f As New frmMakePara
      f.ShowDialog()
      oReturn = f.oExePara
    End Using
    If dIsMain Then
      Return oReturn
    Else
      If System.Diagnostics.Debugger.IsAttached Then
        Return oReturn
      Else
        Return Nothing
      End If
    End If
  End Function

  ''' <summary>
  ''' Activator.GetObject only builds a transparent remoting proxy for the endpoint URL. An
  ''' unreachable server therefore surfaces on the first method call, not here. myPz is filled with
  ''' the same token getMyPz would produce.
  ''' </summary>
  Public Function getRemote(ByVal sUserName As String, ByVal sPassword As String, ByRef myPz As Byte(), ByVal oexePara As exePara.StartPara.StartPara) As Object
    Dim oRe As IDbInterFaces.IRemoteDb = Nothing
    oRe = CType(Activator.GetObject(GetType(IDbInterFaces.IRemoteDb), oexePara.netPara.endPoint(False)), IDbInterFaces.IRemoteDb)
    myPz = mSer.mSer.CreatePz(sUserName & "_MicroCodE", sPassword & "<PASSWORD_SALT>")
    Return oRe
  End Function
  ''' <summary>
  ''' This uses the netOther1 endpoint with the procedure interface. getOther2 does the same for
  ''' netOther2.
  ''' </summary>
  Public Function getOther1(ByVal sUserName As String, ByVal sPassword As String, ByRef myPz As Byte(), ByVal oexePara As exePara.StartPara.StartPara) As Object
    Dim oRe As IDbInterFaces.IRemoteProc = Nothing
    oRe = CType(Activator.GetObject(GetType(IDbInterFaces.IRemoteProc), oexePara.netOther1.endPoint(False)), IDbInterFaces.IRemoteProc)
    myPz = mSer.mSer.CreatePz(sUserName & "_MicroCodE", sPassword & "<PASSWORD_SALT>")
    Return oRe
  End Function
  Public Function getOther2(ByVal sUserName As String, ByVal sPassword As String, ByRef myPz As Byte(), ByVal oexePara As exePara.StartPara.StartPara) As Object
    Dim oRe As IDbInterFaces.IRemoteProc = Nothing
    oRe = CType(Activator.GetObject(GetType(IDbInterFaces.IRemoteProc), oexePara.netOther2.endPoint(False)), IDbInterFaces.IRemoteProc)
    myPz = mSer.mSer.CreatePz(sUserName & "_MicroCodE", sPassword & "<PASSWORD_SALT>")
    Return oRe
  End Function
  ''' <summary>
  ''' The Proc variants pass True to endPoint, while the database variants pass False.
  ''' </summary>
  Public Function getProcOther1(ByVal sUserName As String, ByVal sPassword As String, ByRef myPz As Byte(), ByVal oexePara As exePara.StartPara.StartPara) As Object
    Dim oRe As IDbInterFaces.IRemoteProc = Nothing
    oRe = CType(Activator.GetObject(GetType(IDbInterFaces.IRemoteProc), oexePara.netProcOther1.endPoint(True)), IDbInterFaces.IRemoteProc)
    myPz = mSer.mSer.CreatePz(sUserName & "_MicroCodE", sPassword & "<PASSWORD_SALT>")
    Return oRe
  End Function
  Public Function getProcOther2(ByVal sUserName As String, ByVal sPassword As String, ByRef myPz As Byte(), ByVal oexePara As exePara.StartPara.StartPara) As Object
    Dim oRe As IDbInterFaces.IRemoteProc = Nothing
    oRe = CType(Activator.GetObject(GetType(IDbInterFaces.IRemoteProc), oexePara.netProcOther2.endPoint(True)), IDbInterFaces.IRemoteProc)
    myPz = mSer.mSer.CreatePz(sUserName & "_MicroCodE", sPassword & "<PASSWORD_SALT>")
    Return oRe
  End Function
  ''' <summary>
  ''' Unlike its siblings, this one catches proxy-creation errors, shows them and returns Nothing.
  ''' If the failure happens before assignment, myPz keeps its old value.
  ''' </summary>
  Public Function getRemotePro(ByVal sUserName As String, ByVal sPassword As String, ByRef myPz As Byte(), ByVal oexePara As exePara.StartPara.StartPara) As Object
    Try
      Dim oRe As IDbInterFaces.IRemoteProc = Nothing
      oRe = CType(Activator.GetObject(GetType(IDbInterFaces.IRemoteProc), oexePara.netParaPro.endPoint(True)), IDbInterFaces.IRemoteProc)
      myPz = mSer.mSer.CreatePz(sUserName & "_MicroCodE", sPassword & "<PASSWORD_SALT>")
      Return oRe
    Catch ex As Exception
      MsgBox(ex.Message)
      Return Nothing
    End Try
  End Function

  ''' <summary>
  ''' 获取webservice数据库操作接口
  ''' </summary>
  ''' <param name="sUserName"></param>
  ''' <param name="sPassword"></param>
  ''' <param name="oexePara"></param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Function getWebRemote(ByVal sUserName As String, ByVal sPassword As String, ByVal oexePara As exePara.StartPara.StartPara) As Object
    Dim o1 As New webServiceProxy.RemoteWSDb
    o1.Url = oexePara.webPara.endPoint(False)
    Dim om As New webServiceProxy.mSer
    om.omeUser = Nothing
    If System.Diagnostics.Debugger.IsAttached Then
      om.para1 = sUserName & "_MicroCodE"
      om.para2 = sPassword & "<PASSWORD_SALT>"
      om.para3 = "All my fault"
      om.para4 = "All my fault"
    Else


      om.para1 = "<WEB_SERVICE_USER>"
      om.para2 = "<WEB_SERVICE_KEY>"
      om.para3 = "All my fault"
      om.para4 = "All my fault"

    End If
    o1.mSerValue = om
    Return o1
  End Function

  ''' <summary>
  ''' This mirrors getWebRemote for the procedure service at webParaPro, with the same header rules.
  ''' </summary>
  Public Function getWebRemotePro(ByVal sUserName As String, ByVal sPassword As String, ByVal oexePara As exePara.StartPara.StartPara) As Object
    Dim o1 As New webServiceProcProxy.RemoteWsProc
    o1.Url = oexePara.webParaPro.endPoint(False)
    Dim om As New webServiceProcProxy.mSer
    om.omeUser = Nothing
    If System.Diagnostics.Debugger.IsAttached Then
      om.para1 = sUserName & "_MicroCodE"
      om.para2 = sPassword & "<PASSWORD_SALT>"
      om.para3 = "All my fault"
      om.para4 = "All my fault"
    Else


      om.para1 = "<WEB_SERVICE_USER>"
      om.para2 = "<WEB_SERVICE_KEY>"
      om.para3 = "All my fault"
      om.para4 = "All my fault"

    End If
    o1.mSerValue = om
    Return o1
  End Function
  ''' <summary>
  ''' Queries WMI Win32_BaseBoard and keeps the SerialNumber of the last instance enumerated. It
  ''' returns "" when there are none, and a board whose SerialNumber is Nothing makes ToString
  ''' throw.
  ''' </summary>
  Public Function getBiosOnlyid() As String
    Dim mc As New System.Management.ManagementClass("WIN32_BaseBoard")
    Dim moc As System.Management.ManagementObjectCollection = mc.GetInstances()
    Dim s As String = ""
    For Each mo As System.Management.ManagementObject In moc
      s = mo.Item("SerialNumber").ToString()
    Next
    Return s
  End Function
  ''' <summary>
  ''' The modal dialog gets the remote object, the token and the user id, and nothing is returned to
  ''' the caller.
  ''' </summary>
  Public Sub changePassword(ByVal oRemote As Object, ByVal myPz As Byte(), ByVal sUserId As String)
    Using f1 As New frmChangePasssword
      f1.UserId = sUserId
      f1.oRemote = oRemote
      f1.myPz = myPz
      f1.ShowDialog()
    End Using
  End Sub
  ''' <summary>
  ''' Unless forced, a StartPara that already has a webuser passes at once. Otherwise the login form
  ''' receives the same StartPara instance and is expected to set webuser, and success is judged
  ''' only by whether webuser is set afterwards.
  ''' </summary>
  Public Function checkUser(ByRef oexePara As exePara.StartPara.StartPara, ByVal oRemote As Object, ByVal myPz As Byte(), Optional ByVal dForceUse As Boolean = False, Optional ByVal dIsSupperUser As Boolean = False) As Boolean
    If dForceUse = False Then
      If Not oexePara.webuser Is Nothing Then
        Return True
      End If
    End If
    Using f1 As New frmUserLogin
      f1.dIsSupperUser = dIsSupperUser
      f1.oexePara = oexePara
      f1.oRemote = oRemote
      f1.myPz = myPz
      f1.ShowDialog()
    End Using
    If oexePara.webuser Is Nothing Then
      Return False
    Else
      Return True
    End If
  End Function
End Module
''' <summary>
''' The private constructor prevents instances, so only the shared members are used.
''' </summary>
Public NotInheritable Class Globals
  Private Sub New()
  End Sub
  ''' <summary>
  ''' Passing IntPtr.Zero as the module handle returns the path of the current process's executable.
  ''' </summary>
  <DllImport("kernel32.dll", SetLastError:=True)> _
  Private Shared Function GetModuleFileName(<[In]()> ByVal hModule As IntPtr, <Out()> ByVal lpFilename As System.Text.StringBuilder, <[In](), MarshalAs(UnmanagedType.U4)> ByVal nSize As Integer) As Integer
  End Function
  ''' <summary>
  ''' Compares the real process image path with WinForms' ExecutablePath, both lowercased, and
  ''' returns True when they differ. Paths longer than the 1024-character buffer are truncated and
  ''' will also compare as different.
  ''' </summary>
  Public Shared Function RunningInVisualStudio() As Boolean
    Dim fileNameBuilder As New System.Text.StringBuilder(1024)
    Dim length As Integer = GetModuleFileName(System.IntPtr.Zero, fileNameBuilder, fileNameBuilder.Capacity)
    Dim stringMain As String = System.Windows.Forms.Application.ExecutablePath.ToLower()
    Return stringMain <> fileNameBuilder.ToString().ToLower()
  End Function
End Class
