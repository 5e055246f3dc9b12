''' <summary>
''' What the login form remembers in ConfigLogin.Dat.
''' </summary>
<Serializable()> _
Public Class myLoginConfig
  Public SaveUserId As Boolean = False
  Public UserId As String = ""
  Public SavePassword As Boolean = False
  Public Password As String = ""
End Class
