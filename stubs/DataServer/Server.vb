' Stand-in for the maker's data server: ComponentClass.RemoteDb and RemoteProc over .NET Remoting
' TCP, and the RemoteWSDb.asmx web service over HTTP, both running SQL on one SQLite file, made
' from schema.sql when it does not exist. No credentials are checked.
' Usage: mono DataServer.exe database-file remoting-port http-port
Imports System.Net
Imports System.Runtime.Remoting
Imports System.Runtime.Remoting.Channels
Imports System.Runtime.Remoting.Channels.Tcp
Imports System.Text.RegularExpressions
Imports System.Xml
Imports Mono.Data.Sqlite
Imports ZipDbClass

Namespace ComponentClass
  Public Class RemoteDb
    Inherits MarshalByRefObject
    Implements IDbInterFaces.IRemoteDb

    Public Overrides Function InitializeLifetimeService() As Object
      Return Nothing
    End Function

    Public Sub RunSql(ByVal pz As Byte(), ByVal sSql As String) Implements IDbInterFaces.IRemoteDb.RunSql
      Db.Run(sSql)
    End Sub

    Public Function GetZipSDataTable(ByVal pz As Byte(), ByVal sSql As String) As Byte() Implements IDbInterFaces.IRemoteDb.GetZipSDataTable
      Return Db.ZipTable(sSql)
    End Function

    Public Function GetZipSDataSet(ByVal pz As Byte(), ByVal sSql As String, ByVal sTableNames As String()) As Byte() Implements IDbInterFaces.IRemoteDb.GetZipSDataSet
      Return Db.ZipSet(sSql, sTableNames)
    End Function
  End Class

  Public Class RemoteProc
    Inherits MarshalByRefObject
    Implements IDbInterFaces.IRemoteProc

    Public Overrides Function InitializeLifetimeService() As Object
      Return Nothing
    End Function
  End Class

  ''' <summary>The database that both services share.</summary>
  Public Module Db
    Public Connection As SqliteConnection
    Private ReadOnly TopN As New Regex("\bselect\s+top\s+(\d+)\s+", RegexOptions.IgnoreCase)

    ''' <summary>T-SQL's "select top N ..." becomes SQLite's "select ... limit N", at the end of that select.</summary>
    Public Function ToSqlite(ByVal sSql As String) As String
      Dim m As Match = TopN.Match(sSql)
      While m.Success
        Dim depth As Integer = 0, i As Integer = m.Index + m.Length
        While i < sSql.Length
          If sSql(i) = "(" Then depth += 1
          If sSql(i) = ")" Then depth -= 1
          If depth < 0 Or (depth = 0 And sSql(i) = ";") Then Exit While
          i += 1
        End While
        sSql = sSql.Substring(0, m.Index) & "select " & sSql.Substring(m.Index + m.Length, i - m.Index - m.Length) & " limit " & m.Groups(1).Value & sSql.Substring(i)
        m = TopN.Match(sSql)
      End While
      Return sSql
    End Function

    Public Sub Run(ByVal sSql As String)
      SyncLock Connection
        Using cmd As New SqliteCommand(ToSqlite(sSql), Connection)
          cmd.ExecuteNonQuery()
        End Using
      End SyncLock
    End Sub

    Public Function ZipSet(ByVal sSql As String, ByVal sTableNames As String()) As Byte()
      Dim ds As New DataSet
      SyncLock Connection
        Using cmd As New SqliteCommand(ToSqlite(sSql), Connection), r As SqliteDataReader = cmd.ExecuteReader()
          ds.Load(r, LoadOption.OverwriteChanges, sTableNames)
        End Using
      End SyncLock
      Return DSClass.ZipDataSet(ds)
    End Function

    Public Function ZipTable(ByVal sSql As String) As Byte()
      Dim dt As New DataTable("Table")
      SyncLock Connection
        Using cmd As New SqliteCommand(ToSqlite(sSql), Connection), r As SqliteDataReader = cmd.ExecuteReader()
          dt.Load(r)
        End Using
      End SyncLock
      Return DSClass.ZipDataTable(dt)
    End Function
  End Module
End Namespace

Public Module Server
  Public Sub Main(ByVal args As String())
    Dim isNew As Boolean = Not IO.File.Exists(args(0))
    ComponentClass.Db.Connection = New SqliteConnection("Data Source=" & args(0))
    ComponentClass.Db.Connection.Open()
    If isNew Then ComponentClass.Db.Run(IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "schema.sql")))

    Dim props As New Hashtable From {{"port", CInt(args(1))}, {"bindTo", "127.0.0.1"}}
    Dim sinks As New BinaryServerFormatterSinkProvider With {.TypeFilterLevel = Runtime.Serialization.Formatters.TypeFilterLevel.Full}
    ChannelServices.RegisterChannel(New TcpServerChannel(props, sinks), False)
    RemotingConfiguration.RegisterWellKnownServiceType(GetType(ComponentClass.RemoteDb), "Server/RemoteObject", WellKnownObjectMode.Singleton)
    RemotingConfiguration.RegisterWellKnownServiceType(GetType(ComponentClass.RemoteProc), "Server/RemoteObjectProc", WellKnownObjectMode.Singleton)

    Dim listener As New HttpListener
    listener.Prefixes.Add("http://127.0.0.1:" & args(2) & "/")
    listener.Start()
    Console.WriteLine("Data server: Remoting on port " & args(1) & ", web service on port " & args(2))
    While True
      WebService.Answer(listener.GetContext())
    End While
  End Sub
End Module

''' <summary>RemoteWSDb.asmx: document/literal SOAP in the client proxy's namespace.</summary>
Public Module WebService
  Private Const Soap As String = "http://schemas.xmlsoap.org/soap/envelope/"

  Public Sub Answer(ByVal ctx As HttpListenerContext)
    Dim iStatus As Integer = 200, sBody As String
    Try
      Dim doc As New XmlDocument
      doc.Load(ctx.Request.InputStream)
      Dim ns As New XmlNamespaceManager(doc.NameTable)
      ns.AddNamespace("s", Soap)
      ns.AddNamespace("w", webServiceProxy.RemoteWSDb.Ns)
      If doc.SelectSingleNode("/s:Envelope/s:Header/w:mSer", ns) Is Nothing Then Throw New Exception("no mSer header")
      Dim oCall As XmlNode = doc.SelectSingleNode("/s:Envelope/s:Body/w:*", ns)
      Dim sSelect As String = oCall.SelectSingleNode("w:sSelect", ns).InnerText
      Dim result As Byte()
      Select Case oCall.LocalName
        Case "GetZipSDataTable"
          result = ComponentClass.Db.ZipTable(sSelect)
        Case "GetZipSDataSet"
          Dim names As New List(Of String)
          For Each n As XmlNode In oCall.SelectNodes("w:sTableNames/w:string", ns)
            names.Add(n.InnerText)
          Next
          result = ComponentClass.Db.ZipSet(sSelect, names.ToArray())
        Case Else
          Throw New Exception("unknown method " & oCall.LocalName)
      End Select
      sBody = "<" & oCall.LocalName & "Response xmlns=""" & webServiceProxy.RemoteWSDb.Ns & """><" & oCall.LocalName & "Result>" &
              Convert.ToBase64String(result) & "</" & oCall.LocalName & "Result></" & oCall.LocalName & "Response>"
    Catch ex As Exception
      iStatus = 500
      sBody = "<soap:Fault><faultcode>soap:Server</faultcode><faultstring>" & System.Security.SecurityElement.Escape(ex.Message) & "</faultstring></soap:Fault>"
    End Try
    Dim b As Byte() = Text.Encoding.UTF8.GetBytes("<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""" & Soap & """><soap:Body>" & sBody & "</soap:Body></soap:Envelope>")
    ctx.Response.StatusCode = iStatus
    ctx.Response.ContentType = "text/xml; charset=utf-8"
    ctx.Response.OutputStream.Write(b, 0, b.Length)
    ctx.Response.Close()
  End Sub
End Module
