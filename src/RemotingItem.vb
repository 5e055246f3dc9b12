''' <summary>
''' Represents one editable remote endpoint row (address, port and note) that saves to and loads
''' from an INI file, and converts its values into network start parameters. The one-based index
''' label, updated by the IndexChanged handler, names the INI section. SaveMe writes under the row's
''' current position, while LoadMe reads whichever section number the caller passes. The type field
''' selects both the INI file and the transport mode used by MakeParaOther. The delete button passes
''' removal to the owning group.
''' </summary>
Public Class RemotingItem
    Inherits GroupTools.iGroupItem
    Public note As String = ""
    Public Ip As String = "127.0.0.1"
    Public Port As String = "8000"
    Public Instance As String = "remoteobj"
    ''' <summary>
    ''' Remote uses remoteItem.ini and Other uses remoteOtherItem.ini, so set this before calling
    ''' LoadMe or SaveMe.
    ''' </summary>
    Public meType As e_Type = e_Type.Remote
    Public Enum e_Type
        Remote = 0
        Other = 1
    End Enum
    Private Sub RemotingItem_IndexChanged(index As Integer) Handles Me.IndexChanged
        ' Index 0 displays "1", so the first row saves under section "remoting1".
        lab_Idx.Text = (index + 1).ToString
    End Sub
    Public Sub SaveMe()
        ' Creating the folder first gives the INI write a directory to put the file in.
        If Not My.Computer.FileSystem.DirectoryExists(_ConfigPath) Then
            My.Computer.FileSystem.CreateDirectory(_ConfigPath)
        End If
        If meType = e_Type.Remote Then
            ' The key names here must match the ones LoadMe reads. The instance value is always
            ' written empty, whatever the Instance field holds.
            WIni(_ConfigPath + "\remoteItem.ini", "remoting" + lab_Idx.Text, "ip", text_Ip.Text)
            WIni(_ConfigPath + "\remoteItem.ini", "remoting" + lab_Idx.Text, "prot", text_port.Text)
            WIni(_ConfigPath + "\remoteItem.ini", "remoting" + lab_Idx.Text, "instance", "")
            WIni(_ConfigPath + "\remoteItem.ini", "remoting" + lab_Idx.Text, "note", text_Note.Text)
        Else
            WIni(_ConfigPath + "\remoteOtherItem.ini", "remoting" + lab_Idx.Text, "ip", text_Ip.Text)
            WIni(_ConfigPath + "\remoteOtherItem.ini", "remoting" + lab_Idx.Text, "prot", text_port.Text)
            WIni(_ConfigPath + "\remoteOtherItem.ini", "remoting" + lab_Idx.Text, "instance", "")
            WIni(_ConfigPath + "\remoteOtherItem.ini", "remoting" + lab_Idx.Text, "note", text_Note.Text)
        End If
    End Sub
    ''' <summary>
    ''' Pass the one-based section number that SaveMe used. The public fields act as default values,
    ''' so a missing port key loads "8000".
    ''' </summary>
    Public Sub LoadMe(ByVal i As Integer)
        If Not My.Computer.FileSystem.DirectoryExists(_ConfigPath) Then
            My.Computer.FileSystem.CreateDirectory(_ConfigPath)
        End If
        If meType = e_Type.Remote Then

            text_Ip.Text = RIni(_ConfigPath + "\remoteItem.ini", "remoting" + i.ToString, "ip", Me.Ip)
            text_port.Text = RIni(_ConfigPath + "\remoteItem.ini", "remoting" + i.ToString, "prot", Me.Port)
            text_Note.Text = RIni(_ConfigPath + "\remoteItem.ini", "remoting" + i.ToString, "Note", Me.note)
        Else
            text_Ip.Text = RIni(_ConfigPath + "\remoteOtherItem.ini", "remoting" + i.ToString, "ip", Me.Ip)
            text_port.Text = RIni(_ConfigPath + "\remoteOtherItem.ini", "remoting" + i.ToString, "prot", Me.Port)
            text_Note.Text = RIni(_ConfigPath + "\remoteOtherItem.ini", "remoting" + i.ToString, "Note", Me.note)
        End If
    End Sub
    Private Sub butt_del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butt_del.Click
        Me.MeParent.RemoveItem(Me)
    End Sub
    Public Sub MakeParaOther(ByRef oNetPara As exePara.StartPara.netPara,
                        Optional ByVal sInstance As String = "Server/RemoteObject")
        ' Remote maps to tcp and Other maps to Web. The instance path comes only from sInstance,
        ' never from the Instance field.
        If meType = e_Type.Remote Then
            oNetPara.netMode = exePara.StartPara.RemoteMode.tcp
        Else
            oNetPara.netMode = exePara.StartPara.RemoteMode.Web
        End If

        oNetPara.Ip = text_Ip.Text
        oNetPara.port = text_port.Text
        oNetPara.Instance = sInstance
    End Sub
    ''' <summary>
    ''' Fills both parameter sets with the same address over tcp regardless of meType. Only their
    ''' instance paths differ.
    ''' </summary>
    Public Sub MakePara(ByRef oExePara As exePara.StartPara.StartPara)
        oExePara.netPara.netMode = exePara.StartPara.RemoteMode.tcp
        oExePara.netPara.Ip = text_Ip.Text
        oExePara.netPara.port = text_port.Text
        oExePara.netPara.Instance = "Server/RemoteObject"
        oExePara.netParaPro.netMode = exePara.StartPara.RemoteMode.tcp
        oExePara.netParaPro.Ip = text_Ip.Text
        oExePara.netParaPro.port = text_port.Text
        oExePara.netParaPro.Instance = "/Server/RemoteObjectProc"
    End Sub
End Class
