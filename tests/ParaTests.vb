Imports frmMakeStartPara
Imports exePara.StartPara

Public Class ParaTests
  Public Shared Sub SendParaIsReadBackOnceAndDeleted()
    Dim p As New StartPara
    p.webuserId = "admin"
    p.netPara.Ip = "127.0.0.1"
    Tools.SendPara(p)
    Dim back As StartPara = Tools.getFormPara()
    Check(back IsNot Nothing AndAlso back.webuserId = "admin" AndAlso back.netPara.Ip = "127.0.0.1", "parameters read back")
    Check(Not IO.File.Exists(IO.Path.Combine(Dir, "meTCFA9-abec-cb09eaf19a17.tmp")), "file deleted")
    Check(Tools.getFormPara() Is Nothing, "nothing is handed on twice")
  End Sub
End Class
