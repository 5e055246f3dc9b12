' Stand-in for the outside assembly ZipDbClass: objects to files, and DataTables/DataSets to
' gzip-compressed bytes (XML with its schema inside) and back.
Imports System.IO
Imports System.IO.Compression
Imports System.Runtime.Serialization.Formatters.Binary

Namespace ZipDbClass
  Public Class DSClass

    Public Shared Sub objectToFile(ByVal o As Object, ByVal sFile As String)
      Using fs As New FileStream(sFile, FileMode.Create)
        Call New BinaryFormatter().Serialize(fs, o)
      End Using
    End Sub

    Public Shared Function FileToObject(ByVal sFile As String) As Object
      Using fs As New FileStream(sFile, FileMode.Open, FileAccess.Read)
        Return New BinaryFormatter().Deserialize(fs)
      End Using
    End Function

    Public Shared Sub GZipObjectToFile(ByVal o As Object, ByVal sFile As String)
      Using fs As New FileStream(sFile, FileMode.Create), gz As New GZipStream(fs, CompressionMode.Compress)
        Call New BinaryFormatter().Serialize(gz, o)
      End Using
    End Sub

    Public Shared Function UnGzipObjectFromFile(ByVal sFile As String) As Object
      Using fs As New FileStream(sFile, FileMode.Open, FileAccess.Read), gz As New GZipStream(fs, CompressionMode.Decompress)
        Return New BinaryFormatter().Deserialize(gz)
      End Using
    End Function

    Public Shared Function ZipDataSet(ByVal ds As DataSet) As Byte()
      Using ms As New MemoryStream()
        Using gz As New GZipStream(ms, CompressionMode.Compress)
          ds.WriteXml(gz, XmlWriteMode.WriteSchema)
        End Using
        Return ms.ToArray()
      End Using
    End Function

    Public Shared Function UnZipDataSet(ByVal b As Byte()) As DataSet
      Dim ds As New DataSet
      Using gz As New GZipStream(New MemoryStream(b), CompressionMode.Decompress)
        ds.ReadXml(gz, XmlReadMode.ReadSchema)
      End Using
      Return ds
    End Function

    Public Shared Function ZipDataTable(ByVal dt As DataTable) As Byte()
      Dim ds As New DataSet
      ds.Tables.Add(dt)
      Return ZipDataSet(ds)
    End Function

    Public Shared Function UnZipDataTable(ByVal b As Byte()) As DataTable
      Dim ds As DataSet = UnZipDataSet(b)
      Dim dt As DataTable = ds.Tables(0)
      ds.Tables.Remove(dt)
      Return dt
    End Function
  End Class
End Namespace
