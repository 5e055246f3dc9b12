' Stand-in for the outside assembly exePara: the start parameters that a program is handed.
Namespace exePara.StartPara

  Public Enum RemoteMode
    client = 0
    tcp = 1
    Web = 2
    WebService = 3
    webMode = 4
  End Enum

  <Serializable()> _
  Public Class netPara
    Public netMode As RemoteMode = RemoteMode.tcp
    Public Ip As String = ""
    Public port As String = ""
    Public Instance As String = ""

    ''' <summary>
    ''' The address that Activator.GetObject or a proxy's Url takes.
    ''' </summary>
    Public Function endPoint(ByVal dIsPro As Boolean) As String
      Dim sScheme As String = "tcp"
      If netMode = RemoteMode.Web Or netMode = RemoteMode.WebService Or netMode = RemoteMode.webMode Then
        sScheme = "http"
      End If
      Return sScheme & "://" & Ip & ":" & port & "/" & Instance.TrimStart("/"c)
    End Function
  End Class

  <Serializable()> _
  Public Class StartPara
    Public webuser As DataTable
    Public Dep As DataTable
    Public Emp As DataTable
    Public webuserId As String
    Public dep_Id As String
    Public Emp_Id As String
    Public netPara As New netPara
    Public netParaPro As New netPara
    Public webPara As New netPara
    Public webParaPro As New netPara
    Public netOther1 As New netPara
    Public netOther2 As New netPara
    Public netProcOther1 As New netPara
    Public netProcOther2 As New netPara
  End Class
End Namespace
