' Stand-in for the outside assemblies webServiceProxy and webServiceProcProxy: SOAP client
' proxies of the data server's web services, each with its mSer SOAP header.
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace webServiceProxy
  <XmlType([Namespace]:=RemoteWSDb.Ns), XmlRoot([Namespace]:=RemoteWSDb.Ns, IsNullable:=False)> _
  Public Class mSer
    Inherits SoapHeader
    Public omeUser As String
    Public para1 As String
    Public para2 As String
    Public para3 As String
    Public para4 As String
  End Class

  <WebServiceBinding(Name:="RemoteWSDbSoap", [Namespace]:=RemoteWSDb.Ns)> _
  Public Class RemoteWSDb
    Inherits SoapHttpClientProtocol
    Public Const Ns As String = "http://tempuri.org/"
    Public mSerValue As mSer

    <SoapHeader("mSerValue"), SoapDocumentMethod(Ns & "GetZipSDataTable", RequestNamespace:=Ns, ResponseNamespace:=Ns, Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)> _
    Public Function GetZipSDataTable(ByVal sSelect As String) As Byte()
      Return CType(Me.Invoke("GetZipSDataTable", New Object() {sSelect})(0), Byte())
    End Function

    <SoapHeader("mSerValue"), SoapDocumentMethod(Ns & "GetZipSDataSet", RequestNamespace:=Ns, ResponseNamespace:=Ns, Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)> _
    Public Function GetZipSDataSet(ByVal sSelect As String, ByVal sTableNames As String()) As Byte()
      Return CType(Me.Invoke("GetZipSDataSet", New Object() {sSelect, sTableNames})(0), Byte())
    End Function
  End Class
End Namespace

Namespace webServiceProcProxy
  <XmlType([Namespace]:=RemoteWsProc.Ns), XmlRoot([Namespace]:=RemoteWsProc.Ns, IsNullable:=False)> _
  Public Class mSer
    Inherits webServiceProxy.mSer
  End Class

  <WebServiceBinding(Name:="RemoteWsProcSoap", [Namespace]:=RemoteWsProc.Ns)> _
  Public Class RemoteWsProc
    Inherits SoapHttpClientProtocol
    Public Const Ns As String = "http://tempuri.org/"
    Public mSerValue As mSer
  End Class
End Namespace
