' Holds one web-service entry in a group list: a host and port for the database endpoint, a second
' host and port for the procedure endpoint, and a note. SaveMe and LoadMe keep these fields in one
' INI file under the config path, one section per item. MakePara copies the current textbox values
' into both web parameter sets of a start-parameter object.
Imports exePara.StartPara
Public Class webservicesItem
    Inherits GroupTools.iGroupItem

    Private Sub webservicesItem_IndexChanged(ByVal index As Integer) Handles Me.IndexChanged
        ' Shows a one-based position. SaveMe builds its section name from this text, so the item
        ' at index 0 saves to section "webservices1".
        lab_Idx.Text = (index + 1).ToString


    End Sub
    ''' <summary>
    ''' The section comes from the current label. If items are reordered before saving, their data
    ''' lands in different sections.
    ''' </summary>
    Public Sub SaveMe()
        If My.Computer.FileSystem.DirectoryExists(Tools._ConfigPath) = False Then
            My.Computer.FileSystem.CreateDirectory(Tools._ConfigPath)
        End If
        Tools.WIni(Tools._ConfigPath & "\webservicesItem.ini", "webservices" & lab_Idx.Text, "ip", text_Ip.Text)
        Tools.WIni(Tools._ConfigPath & "\webservicesItem.ini", "webservices" & lab_Idx.Text, "prot", text_port.Text)
        Tools.WIni(Tools._ConfigPath & "\webservicesItem.ini", "webservices" & lab_Idx.Text, "ipPro", text_IpPro.Text)
        Tools.WIni(Tools._ConfigPath & "\webservicesItem.ini", "webservices" & lab_Idx.Text, "protPro", text_PortPro.Text)
        Tools.WIni(Tools._ConfigPath & "\webservicesItem.ini", "webservices" & lab_Idx.Text, "note", text_Note.Text)
    End Sub
    ''' <summary>
    ''' The caller gives the section number directly. It should match the one-based number SaveMe
    ''' used. Missing keys fall back to the loopback address and port 52888.
    ''' </summary>
    Public Sub LoadMe(ByVal i As Integer)
        If My.Computer.FileSystem.DirectoryExists(Tools._ConfigPath) = False Then
            My.Computer.FileSystem.CreateDirectory(Tools._ConfigPath)
        End If
        text_Ip.Text = Tools.RIni(Tools._ConfigPath & "\webservicesItem.ini", "webservices" & i.ToString, "ip", "127.0.0.1")
        text_port.Text = Tools.RIni(Tools._ConfigPath & "\webservicesItem.ini", "webservices" & i.ToString, "prot", "52888")
        text_IpPro.Text = Tools.RIni(Tools._ConfigPath & "\webservicesItem.ini", "webservices" & i.ToString, "ippro", "127.0.0.1")
        text_PortPro.Text = Tools.RIni(Tools._ConfigPath & "\webservicesItem.ini", "webservices" & i.ToString, "protpro", "52888")
        text_Note.Text = Tools.RIni(Tools._ConfigPath & "\webservicesItem.ini", "webservices" & i.ToString, "Note", "公司用")
    End Sub
    Private Sub butt_del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butt_del.Click
        ' Removal is handed to the owning group; nothing is saved or cleared here.
        MeParent.RemoveItem(Me)
    End Sub
    Public Sub MakePara(ByRef oExePara As exePara.StartPara.StartPara)
     
            oExePara.webPara.netMode = RemoteMode.WebService
            oExePara.webPara.Ip = text_Ip.Text
            oExePara.webPara.port = text_port.Text
            oExePara.webPara.Instance = "RemoteWSDb.asmx"

            ' This is the same setup as above, but it takes the second host and port textboxes and
            ' targets the procedure endpoint.
            oExePara.webParaPro.netMode = RemoteMode.WebService
            oExePara.webParaPro.Ip = text_IpPro.Text
            oExePara.webParaPro.port = text_PortPro.Text
            oExePara.webParaPro.Instance = "RemoteWSProc.asmx"
       
    End Sub
End Class
