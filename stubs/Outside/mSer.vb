' Stand-in for the outside assembly mSer: the credential bytes sent with each Remoting call.
Namespace mSer
  Public Class mSer
    Public Shared Function CreatePz(ByVal sUser As String, ByVal sPassword As String) As Byte()
      Return System.Text.Encoding.UTF8.GetBytes(sUser & vbNullChar & sPassword)
    End Function
  End Class
End Namespace
