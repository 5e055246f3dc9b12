' Lets the user keep a list of remote server entries (type Other) and pick one of them to fill in
' a netPara. The list is read from remoteOtherItem.ini into IGR, and each RemotingItem reads and
' writes its own section. The chosen position is kept in setup.ini. OK builds oOtherNetPara from
' the selected item and sets isOk. Any other close clears oOtherNetPara, so the caller reads
' Nothing when the user cancels.
Imports webServiceProxy
Imports exePara.StartPara

Public Class frmMakeParaOther

    Public oExePara As StartPara = Nothing
    Public oOtherNetPara As netPara = Nothing
    ''' <summary>
    ''' Passed unchanged to MakeParaOther together with the selected item.
    ''' </summary>
    Public sInstance As String = "Server/RemoteObject"

    Public Sub setTitle(ByVal sText As String)
        Me.labTitle.Text = sText
    End Sub
    Private Sub AddRemotingItem()
        Dim rItem As New RemotingItem
        rItem.meType = RemotingItem.e_Type.Other
        IGR.Additem(rItem)
    End Sub

    ''' <summary>
    ''' The file is deleted before each item writes itself back, so sections left by entries that
    ''' are no longer in the list do not survive the save.
    ''' </summary>
    Private Sub SaveRemoteItem()
        If My.Computer.FileSystem.DirectoryExists(_ConfigPath) = False Then
            My.Computer.FileSystem.CreateDirectory(_ConfigPath)
        End If
        If My.Computer.FileSystem.FileExists(_ConfigPath & "\remoteOtherItem.ini") = True Then
            My.Computer.FileSystem.DeleteFile(_ConfigPath & "\remoteOtherItem.ini")
        End If
        For Each tmpItem As RemotingItem In IGR.Items
            tmpItem.SaveMe()
        Next
    End Sub
    ''' <summary>
    ''' Reads sections remoting1 to remoting100 in order and stops at the first one with an empty
    ''' IP. A gap therefore ends the list, and at most 100 entries load.
    ''' </summary>
    Private Sub LoadRemoteItem()
        If My.Computer.FileSystem.DirectoryExists(_ConfigPath) = False Then
            My.Computer.FileSystem.CreateDirectory(_ConfigPath)
        End If
        Dim sTmp As String = ""
        IGR.Clear()
        For index As Integer = 1 To 100
            sTmp = RIni(_ConfigPath & "\remoteOtherItem.ini", "remoting" & index.ToString, "IP", "")

            If sTmp = "" Then Exit For
            Dim remoteItem As New RemotingItem
            remoteItem.meType = RemotingItem.e_Type.Other
            remoteItem.LoadMe(index)
            IGR.Additem(remoteItem)
        Next
    End Sub
    Private Sub frmMakeParaOther_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.isOk = False Then
            oOtherNetPara = Nothing
        End If
  
    End Sub

    Private Sub frmMakePara_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        LoadRemoteItem()
        setSelect()
    End Sub
    Private Sub setSelect()
        ' The stored value is 1-based and defaults to 1. For example, "3" with three items selects
        ' Items(2). With two items nothing is selected.
        Dim sSelect As String = RIni(_ConfigPath & "\setup.ini", "remoteOther", "select", 1)
        If IGR.Items.Count >= sSelect Then
            IGR.SelectItem = IGR.Items(sSelect - 1)
        End If
    End Sub
    Private Sub p_add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles p_add.Click
        AddRemotingItem()
    End Sub

    Private Sub p_save_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles p_save.Click
        ' The group is disabled and DoEvents lets it repaint before the save. Any exception is
        ' shown to the user, and Finally always enables the group again.
        Try
            gRemote.Enabled = False
            Application.DoEvents()
            System.Threading.Thread.Sleep(200)
            SaveRemoteItem()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            gRemote.Enabled = True
            Application.DoEvents()
            System.Threading.Thread.Sleep(100)
        End Try
    End Sub

    Private Sub p_refresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles p_refresh.Click
        LoadRemoteItem()
        setSelect()
    End Sub

    Private Sub p_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles p_Ok.Click
        ' When the caller supplied a netPara, that same object is filled in and no new one is
        ' created.
        If oOtherNetPara Is Nothing Then
            oOtherNetPara = New exePara.StartPara.netPara
        End If
        If IGR.SelectItem Is Nothing = False Then
            ' The item's index label is stored as the selection that setSelect restores later.
            Dim sSelect As String = CType(IGR.SelectItem, RemotingItem).lab_Idx.Text
            WIni(_ConfigPath & "\setup.ini", "remoteOther", "select", sSelect)
        End If
     
        If IGR.SelectItem Is Nothing = False Then
            WIni(_ConfigPath & "\setup.ini", "page", "select", "0")
            CType(IGR.SelectItem, RemotingItem).MakeParaOther(oOtherNetPara, Me.sInstance)
        Else
            MsgBox("请选择有效的服务器!!")
            Exit Sub
        End If
        Me.isOk = True
        Me.Close()
    End Sub
    Private isOk As Boolean = False
    Private Sub p_quit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles p_quit.Click
        Me.isOk = False
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class
