' Stand-in for the maker's Logon.exe: run as "Logon.exe REMOTE", it writes section [logon] of
' %TEMP%\meLcb09eaf19a17.tmp, where Tools.getFormPara reads it, from the environment:
' LOGON_IP, LOGON_PORT, LOGON_REMOTINGPORT, LOGON_USERID, LOGON_PASSWORD. Server=0 when
' LOGON_IP is not set, as when nobody logged on.
Public Module Logon
  Public Sub Main()
    Dim sIp As String = Environment.GetEnvironmentVariable("LOGON_IP")
    Dim lines As New List(Of String) From {"[logon]", "Server=" & If(String.IsNullOrEmpty(sIp), "0", "1")}
    For Each sKey As String In {"Ip", "port", "RemotingPort", "UserId", "Password"}
      Dim sValue As String = Environment.GetEnvironmentVariable("LOGON_" & sKey.ToUpper())
      If sValue IsNot Nothing Then lines.Add(sKey & "=" & sValue)
    Next
    IO.File.WriteAllLines(IO.Path.Combine(Environment.GetEnvironmentVariable("TEMP"), "meLcb09eaf19a17.tmp"), lines)
  End Sub
End Module
