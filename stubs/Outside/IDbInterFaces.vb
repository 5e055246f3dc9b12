' Stand-in for the outside assembly IDbInterFaces: what the data server offers over Remoting.
Namespace IDbInterFaces
  Public Interface IRemoteDb
    Sub RunSql(ByVal pz As Byte(), ByVal sSql As String)
    Function GetZipSDataTable(ByVal pz As Byte(), ByVal sSql As String) As Byte()
    Function GetZipSDataSet(ByVal pz As Byte(), ByVal sSql As String, ByVal sTableNames As String()) As Byte()
  End Interface

  Public Interface IRemoteProc
  End Interface
End Namespace
