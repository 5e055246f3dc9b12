Imports frmMakeStartPara
Imports exePara.StartPara

''' <summary>
''' Round trip of a StartPara through Tools.SendPara and the parameterless Tools.getFormPara, which
''' the test expects to hand the values on exactly once.
''' </summary>
Public Class ParaTests
  Public Shared Sub SendParaIsReadBackOnceAndDeleted()
    Dim p As New StartPara
    p.webuserId = "admin"
    p.netPara.Ip = "127.0.0.1"
    ' Runner points TEMP at Dir before any test runs, so the file that SendPara writes is expected
    ' under Dir.
    Tools.SendPara(p)
    Dim back As StartPara = Tools.getFormPara()
    Check(back IsNot Nothing AndAlso back.webuserId = "admin" AndAlso back.netPara.Ip = "127.0.0.1", "parameters read back")
    Check(Not IO.File.Exists(IO.Path.Combine(Dir, "meTCFA9-abec-cb09eaf19a17.tmp")), "file deleted")
    ' The first read removed the file, so a second read has nothing left to return.
    Check(Tools.getFormPara() Is Nothing, "nothing is handed on twice")
  End Sub
End Class

Public Class IniTests
  Public Shared Sub WriteThenReadBothEncodings()
    Dim sFile As String = Dir & "\ini\a.ini"
    IO.Directory.CreateDirectory(Dir & "/ini")
    Tools.WIni(sFile, "Sec", "Key", "one")
    ' Same section and a key that differs only in case: the value "one" is expected to be
    ' overwritten rather than a second key added.
    Tools.WIni(sFile, "Sec", "key", "two")
    Tools.WIni(sFile, "Other", "Key", "a公司")
    ' Section and key are looked up in upper case here, so both names must match without regard to
    ' case.
    Check(Tools.RIni(sFile, "SEC", "KEY", "") = "two", "a key is replaced, matched without regard to case")
    Check(Tools.RIni(sFile, "Other", "Key", "") = "a公司", "another section")
    Check(Tools.RIni(sFile, "Sec", "missing", "dflt") = "dflt", "default for a missing key")
    ' An empty Unicode.txt beside the executable exists only while the pair with non-ASCII
    ' section, key and value is written and read; the Finally removes it even when the check
    ' fails, so later tests run without it.
    Dim sUnicode As String = AppDomain.CurrentDomain.BaseDirectory & "Unicode.txt"
    IO.File.WriteAllText(sUnicode, "")
    Try
      Tools.WIni(Dir & "\ini\u.ini", "服务", "名", "值")
      Check(Tools.RIni(Dir & "\ini\u.ini", "服务", "名", "") = "值", "the Unicode pair")
    Finally
      IO.File.Delete(sUnicode)
    End Try
  End Sub

  Public Shared Sub NotRunningInVisualStudio()
    ' Starts this same executable with the argument that makes Runner.Main print only the result
    ' of Globals.RunningInVisualStudio; standard error is read too, so an exception text would
    ' appear in the failure message instead of "False".
    Dim start As New ProcessStartInfo(Reflection.Assembly.GetExecutingAssembly().Location, "RunningInVisualStudio") With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
    Using p As Process = Process.Start(start)
      Dim sOut As String = p.StandardOutput.ReadToEnd() & p.StandardError.ReadToEnd()
      p.WaitForExit()
      Check(sOut = "False", "as the first kernel32 call of a process: " & sOut)
    End Using
  End Sub

  Public Shared Sub BiosIdIsTheBoardSerial()
    Dim sFile As String = "/sys/class/dmi/id/board_serial"
    ' Where the sysfs file is absent the expected id is the empty string; trailing CR and LF are
    ' trimmed before comparing.
    Dim sSerial As String = If(IO.File.Exists(sFile), IO.File.ReadAllText(sFile).TrimEnd(ControlChars.Cr, ControlChars.Lf), "")
    Check(Tools.getBiosOnlyid() = sSerial, "the serial that the machine reports")
  End Sub
End Class

Public Class OtherServerTests
  ''' <summary>
  ''' The note is built from the IP so a later check can tell whether a row's note stayed with its
  ''' address.
  ''' </summary>
  Private Shared Sub SetRow(ByVal row As Control, ByVal sIp As String, ByVal sPort As String)
    Find(row, "text_Ip").Text = sIp
    Find(row, "text_port").Text = sPort
    Find(row, "text_Note").Text = "note " & sIp
  End Sub

  Public Shared Sub AddSaveDeleteAndChoose()
    Dim igr As GroupTools.IGroupI = Nothing
    ' The step is queued before ShowOtherLogin opens the dialog; Runner's timer runs it once a
    ' visible frmMakeParaOther appears.
    WhenShown("frmMakeParaOther", Sub(f)
                                    igr = CType(Find(f, "IGR"), GroupTools.IGroupI)
                                    For i As Integer = 1 To 3
                                      Click(f, "p_add")
                                      SetRow(igr.Items(i - 1), "10.0.0." & i, "900" & i)
                                    Next
                                    Click(f, "p_save")
                                    Click(f, "p_refresh")
                                    Check(igr.Items.Count = 3 AndAlso Find(igr.Items(2), "text_Ip").Text = "10.0.0.3", "saved rows come back")
                                    Check(Find(igr.Items(2), "lab_Idx").Text = "3", "rows numbered 1...n")
                                    Click(igr.Items(0), "butt_del")
                                    Click(f, "p_save")
                                    Click(f, "p_refresh")
                                    Check(igr.Items.Count = 2 AndAlso Find(igr.Items(0), "text_Ip").Text = "10.0.0.2", "only the rest come back")
                                    Check(Find(igr.Items(0), "text_Note").Text = "note 10.0.0.2", "note kept")
                                    Click(igr.Items(1), "lab_Idx")
                                    Click(f, "p_Ok")
                                  End Sub)
    ' The third argument is expected back as Instance, and a row chosen in this dialog gives
    ' netMode Web.
    Dim p As netPara = Tools.ShowOtherLogin("title", New netPara, "Server/X")
    Check(p IsNot Nothing AndAlso p.Ip = "10.0.0.3" AndAlso p.port = "9003" AndAlso p.netMode = RemoteMode.Web AndAlso p.Instance = "Server/X", "netPara of the chosen row")
    ' A second showing checks that the choice survived, then closes the dialog without OK.
    WhenShown("frmMakeParaOther", Sub(f)
                                    igr = CType(Find(f, "IGR"), GroupTools.IGroupI)
                                    Check(igr.SelectItem Is igr.Items(1), "the row chosen last is selected")
                                    f.Close()
                                  End Sub)
    Check(Tools.ShowOtherLogin("title", New netPara) Is Nothing, "closing gives Nothing")
  End Sub

  Public Shared Sub OkWithoutRowWarnsAndQuitGivesNothing()
    Dim sMessage As String = ""
    ' Steps run in queue order: OK with no selection, the warning box, then the same dialog, still
    ' open, is quitted.
    WhenShown("frmMakeParaOther", Sub(f)
                                    CType(Find(f, "IGR"), GroupTools.IGroupI).SelectItem = Nothing
                                    Click(f, "p_Ok")
                                  End Sub)
    WhenShown("MessageBoxForm", Sub(f)
                                  sMessage = MessageText(f)
                                  f.Close()
                                End Sub)
    WhenShown("frmMakeParaOther", Sub(f) Click(f, "p_quit"))
    Check(Tools.ShowOtherLogin("title", New netPara) Is Nothing, "quit gives Nothing")
    ' Checked only after ShowOtherLogin returns, because sMessage is filled by the step that ran
    ' while the dialog was open.
    Check(sMessage = "请选择有效的服务器!!", "warning shown: " & sMessage)
  End Sub
End Class

Public Class ServerPickTests
  ''' <summary>
  ''' Three showings of frmMakePara share the saved rows and the remembered page and row: Remoting
  ''' first, then web service, then quit.
  ''' </summary>
  Public Shared Sub PickRemotingThenWebServiceServer()
    WhenShown("frmMakePara", Sub(f)
                               Dim igr As GroupTools.IGroupI = CType(Find(f, "IGR"), GroupTools.IGroupI)
                               For i As Integer = 1 To 2
                                 Click(f, "p_add")
                                 Find(igr.Items(i - 1), "text_Ip").Text = "10.1.0." & i
                                 Find(igr.Items(i - 1), "text_port").Text = "800" & i
                               Next
                               Click(f, "p_save")
                               ' Clicking a control inside the second row, not its index label, is
                               ' expected to select that row too.
                               Click(igr.Items(1), "text_Note")
                               Click(f, "p_Ok")
                             End Sub)
    Dim p As StartPara = Tools.getFormPara("XSzunzer")
    Check(p.netPara.endPoint(False) = "tcp://10.1.0.2:8002/Server/RemoteObject", p.netPara.endPoint(False))
    Check(p.netParaPro.endPoint(True) = "tcp://10.1.0.2:8002/Server/RemoteObjectProc", p.netParaPro.endPoint(True))

    WhenShown("frmMakePara", Sub(f)
                               Dim tab As TabControl = CType(Find(f, "tabServer"), TabControl)
                               Dim igr As GroupTools.IGroupI = CType(Find(f, "IGR"), GroupTools.IGroupI)
                               Check(tab.SelectedIndex = 0 AndAlso igr.Items.Count = 2 AndAlso igr.SelectItem Is igr.Items(1), "Remoting page and row remembered")
                               ' Page 1 holds the web-service list IGW, whose rows carry a
                               ' separate address and port for the Proc service.
                               tab.SelectedIndex = 1
                               Click(f, "p_add")
                               Dim row As Control = CType(Find(f, "IGW"), GroupTools.IGroupI).Items(0)
                               Find(row, "text_Ip").Text = "10.2.0.1"
                               Find(row, "text_port").Text = "52001"
                               Find(row, "text_IpPro").Text = "10.2.0.2"
                               Find(row, "text_PortPro").Text = "52002"
                               Click(f, "p_save")
                               Click(row, "lab_Idx")
                               Click(f, "p_Ok")
                             End Sub)
    p = Tools.getFormPara("XSzunzer")
    Check(p.webPara.endPoint(False) = "http://10.2.0.1:52001/RemoteWSDb.asmx", p.webPara.endPoint(False))
    Check(p.webParaPro.endPoint(False) = "http://10.2.0.2:52002/RemoteWSProc.asmx", p.webParaPro.endPoint(False))

    WhenShown("frmMakePara", Sub(f)
                               Dim igw As GroupTools.IGroupI = CType(Find(f, "IGW"), GroupTools.IGroupI)
                               Check(CType(Find(f, "tabServer"), TabControl).SelectedIndex = 1 AndAlso igw.SelectItem Is igw.Items(0), "web page and row remembered")
                               Click(f, "p_quit")
                             End Sub)
    Check(Tools.getFormPara("XSzunzer") Is Nothing, "quit gives Nothing")
  End Sub
End Class

Public Class RemoteLogonTests
  Public Shared Sub LogonExeGivesTheStartPara()
    Dim sLogon As String = AppDomain.CurrentDomain.BaseDirectory & "Logon.exe"
    ' Copies the stub Logon.exe from its build output into the base directory, overwriting any
    ' earlier copy; the LOGON_ variables set below hold the values the checks then expect in the
    ' StartPara.
    IO.File.Copy(AppDomain.CurrentDomain.BaseDirectory & "../../../../stubs/Logon/bin/Debug/net48/Logon.exe", sLogon, True)
    Dim env As New Dictionary(Of String, String) From {{"LOGON_IP", "127.0.0.1"}, {"LOGON_PORT", "52888"}, {"LOGON_REMOTINGPORT", "8000"}, {"LOGON_USERID", "clerk"}}
    Try
      For Each kv As KeyValuePair(Of String, String) In env
        Environment.SetEnvironmentVariable(kv.Key, kv.Value)
      Next
      Dim p As StartPara = Tools.getFormPara()
      ' The Remoting endpoint uses LOGON_REMOTINGPORT 8000, while both web-service endpoints use
      ' LOGON_PORT 52888 on the same IP.
      Check(p.webuserId = "clerk" AndAlso p.netPara.endPoint(False) = "tcp://127.0.0.1:8000/Server/RemoteObject" AndAlso p.netParaPro.netMode = RemoteMode.client, "Remoting")
      Check(p.webPara.endPoint(False) = "http://127.0.0.1:52888/RemoteWSDb.asmx" AndAlso p.webParaPro.endPoint(False) = "http://127.0.0.1:52888/RemoteWSProc.asmx", "web service")
      Check(Not IO.File.Exists(Dir & "/meLcb09eaf19a17.tmp"), "shared file deleted")
      ' With LOGON_IP cleared, the same call is expected to return Nothing.
      Environment.SetEnvironmentVariable("LOGON_IP", Nothing)
      Check(Tools.getFormPara() Is Nothing, "Server=0 gives Nothing")
    Finally
      IO.File.Delete(sLogon)
      For Each kv As KeyValuePair(Of String, String) In env
        Environment.SetEnvironmentVariable(kv.Key, Nothing)
      Next
    End Try
  End Sub
End Class
