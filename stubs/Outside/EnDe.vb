' Stand-in for the outside assembly EnDe: Rijndael encryption of text, the key and IV bytes
' derived from the strings that the caller gives.
Imports System.Security.Cryptography
Imports System.Text

Namespace EnDe
  Public Class EnDe

    Private Shared Function MakeRijndael(ByVal sKey As String, ByVal sIv As String) As RijndaelManaged
      Dim r As New RijndaelManaged
      r.Key = SHA256.Create().ComputeHash(Encoding.UTF8.GetBytes(sKey))
      r.IV = MD5.Create().ComputeHash(Encoding.UTF8.GetBytes(sIv))
      Return r
    End Function

    Public Shared Function EnRijndael(ByVal sText As String, ByVal sKey As String, ByVal sIv As String) As String
      Using r As RijndaelManaged = MakeRijndael(sKey, sIv)
        Dim b As Byte() = Encoding.UTF8.GetBytes(sText)
        Return Convert.ToBase64String(r.CreateEncryptor().TransformFinalBlock(b, 0, b.Length))
      End Using
    End Function

    Public Shared Function DeRijndael(ByVal sText As String, ByVal sKey As String, ByVal sIv As String) As String
      Using r As RijndaelManaged = MakeRijndael(sKey, sIv)
        Dim b As Byte() = Convert.FromBase64String(sText)
        Return Encoding.UTF8.GetString(r.CreateDecryptor().TransformFinalBlock(b, 0, b.Length))
      End Using
    End Function
  End Class
End Namespace
