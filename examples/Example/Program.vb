Imports frmMakeStartPara
Imports exePara.StartPara

''' <summary>
''' Does what a calling program does: picks the data server, connects the way the chosen server
''' asks, logs the user in, reads the user's roles and hands the start parameters on.
''' Usage: mono Example.exe settings-folder application-guid
''' </summary>
Public Module Program
  <STAThread()>
  Public Sub Main(ByVal args As String())
    Tools._ConfigDriver = args(0)
    Dim p As StartPara = Tools.getFormPara("XSzunzer")
    If p Is Nothing Then
      Console.WriteLine("No server chosen.")
      Return
    End If
    Dim pz As Byte() = Nothing
    Dim isWeb As Boolean = p.netPara.Ip = ""
    Dim oRemote As Object = If(isWeb, Tools.getWebRemote("", "", p), Tools.getRemote("", "", pz, p))
    If Not Tools.checkUser(p, oRemote, pz) Then
      Console.WriteLine("Not logged in.")
      Return
    End If
    If isWeb Then
      Console.WriteLine("Web service: " & p.webPara.endPoint(False) & "  " & p.webParaPro.endPoint(False))
    Else
      Console.WriteLine("Remoting: " & p.netPara.endPoint(False) & "  " & p.netParaPro.endPoint(True))
    End If
    Console.WriteLine("User: " & p.webuserId & ", department: " & p.dep_Id & ", employee: " & p.Emp_Id)
    Dim roles As DataSet = If(isWeb, Tools.getUserRole(CType(oRemote, webServiceProxy.RemoteWSDb), args(1)),
                                     Tools.getUserRole(CType(oRemote, IDbInterFaces.IRemoteDb), pz, args(1)))
    For Each t As DataTable In roles.Tables
      For Each r As DataRow In t.Rows
        Console.WriteLine(t.TableName & ": " & String.Join(", ", r.ItemArray))
      Next
    Next
    Tools.SendPara(p)
    Console.WriteLine("Start parameters handed on.")
  End Sub
End Module
