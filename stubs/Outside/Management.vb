' Stand-in for WMI (System.Management), which Mono does not implement: only what Tools.getBiosOnlyid
' calls. The class Win32_BaseBoard has one instance for the board that Linux reports in
' /sys/class/dmi/id, and none where it reports no board.
Namespace System.Management

  Public Class ManagementClass
    Private sPath As String

    Public Sub New(ByVal path As String)
      sPath = path
    End Sub

    Public Function GetInstances() As ManagementObjectCollection
      Dim oItems As New ManagementObjectCollection
      If String.Compare(sPath, "Win32_BaseBoard", StringComparison.OrdinalIgnoreCase) <> 0 Then
        Throw New NotSupportedException("WMI class " & sPath & " is not in this stand-in")
      End If
      Dim sFile As String = "/sys/class/dmi/id/board_serial"
      If IO.File.Exists(sFile) Then
        Dim mo As New ManagementObject
        mo.Properties("SerialNumber") = IO.File.ReadAllText(sFile).TrimEnd(ControlChars.Cr, ControlChars.Lf)
        oItems.Add(mo)
      End If
      Return oItems
    End Function
  End Class

  Public Class ManagementObjectCollection
    Inherits Collections.Generic.List(Of ManagementObject)
  End Class

  Public Class ManagementObject
    Friend Properties As New Collections.Generic.Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

    Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
      Get
        Return Properties(propertyName)
      End Get
    End Property
  End Class

End Namespace
