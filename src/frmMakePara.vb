Imports exePara.StartPara

''' <summary>
''' Lets the user pick a data server from two lists, Remoting servers on page 0 and web-service
''' servers on page 1, and builds a StartPara from the chosen row. On load, LoadItem fills both
''' lists from remoteItem.ini and webservicesItem.ini under _ConfigPath. setSelect then restores the
''' shown page and each list's selection from setup.ini. Save rewrites only the shown page's file.
''' OK stores the page and the chosen row back into setup.ini, has that row fill a new StartPara,
''' and closes. oExePara holds the result once the form has closed; isOk decides in FormClosing
''' whether it is kept.
''' </summary>
Public Class frmMakePara

    ''' <summary>
    ''' The form's result. Only p_Ok_Click assigns a new StartPara here.
    ''' </summary>
    Public oExePara As StartPara = Nothing
    Private isOk As Boolean = False

    ''' <summary>
    ''' The list shown on the page: page 0 holds the Remoting servers, page 1 the web-service ones.
    ''' </summary>
    Private Function ShownGroup() As GroupTools.IGroupI
        If tabServer.SelectedIndex = 1 Then Return IGW
        Return IGR
    End Function

    ''' <summary>
    ''' Adds a blank row to whichever list is shown. Remoting rows get the Remote type, as LoadItem
    ''' gives the rows it reads.
    ''' </summary>
    Private Sub AddItem()
        If tabServer.SelectedIndex = 1 Then
            IGW.Additem(New webservicesItem)
        Else
            Dim rItem As New RemotingItem
            rItem.meType = RemotingItem.e_Type.Remote
            IGR.Additem(rItem)
        End If
    End Sub

    ''' <summary>
    ''' Writes the shown page's list only; the other page's file is left as it was. Items are
    ''' handled late-bound as Object, so each row needs only a SaveMe method.
    ''' </summary>
    Private Sub SaveItem()
        If My.Computer.FileSystem.DirectoryExists(_ConfigPath) = False Then
            My.Computer.FileSystem.CreateDirectory(_ConfigPath)
        End If
        ' Removing the file first leaves no sections from an earlier save for LoadItem to read back.
        Dim sFile As String = _ConfigPath & If(tabServer.SelectedIndex = 1, "\webservicesItem.ini", "\remoteItem.ini")
        If My.Computer.FileSystem.FileExists(sFile) = True Then
            My.Computer.FileSystem.DeleteFile(sFile)
        End If
        For Each tmpItem As Object In ShownGroup.Items
            tmpItem.SaveMe()
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds both lists from disk, so rows that were never saved are dropped. LoadMe gets the
    ''' same index whose section was just checked. If remoting1 and remoting2 have an IP and
    ''' remoting3 is missing, two Remoting rows appear. At most 100 rows are read per list.
    ''' </summary>
    Private Sub LoadItem()
        If My.Computer.FileSystem.DirectoryExists(_ConfigPath) = False Then
            My.Computer.FileSystem.CreateDirectory(_ConfigPath)
        End If
        IGR.Clear()
        IGW.Clear()
        ' Each list ends at the first section with an empty IP, as in frmMakeParaOther.
        For index As Integer = 1 To 100
            If RIni(_ConfigPath & "\remoteItem.ini", "remoting" & index.ToString, "IP", "") = "" Then Exit For
            Dim remoteItem As New RemotingItem
            remoteItem.meType = RemotingItem.e_Type.Remote
            remoteItem.LoadMe(index)
            IGR.Additem(remoteItem)
        Next
        For index As Integer = 1 To 100
            If RIni(_ConfigPath & "\webservicesItem.ini", "webservices" & index.ToString, "IP", "") = "" Then Exit For
            Dim webItem As New webservicesItem
            webItem.LoadMe(index)
            IGW.Additem(webItem)
        Next
    End Sub

    ''' <summary>
    ''' Must run after LoadItem, since it indexes the loaded Items. A stored page other than 1 shows
    ''' the Remoting page. The stored text is converted to a number for the comparison and the
    ''' index. With 3 Remoting rows and a stored 2, Items(1) is selected; a stored 5 changes
    ''' nothing.
    ''' </summary>
    Private Sub setSelect()
        Dim sPage As String = RIni(_ConfigPath & "\setup.ini", "page", "select", "0")
        If Val(sPage) = 1 Then tabServer.SelectedIndex = 1 Else tabServer.SelectedIndex = 0
        ' The stored choices are 1-based positions; one past the item count leaves the selection as it is.
        Dim sSelect As String = RIni(_ConfigPath & "\setup.ini", "remote", "select", 1)
        If IGR.Items.Count >= sSelect Then
            IGR.SelectItem = IGR.Items(sSelect - 1)
        End If
        sSelect = RIni(_ConfigPath & "\setup.ini", "webservices", "select", 1)
        If IGW.Items.Count >= sSelect Then
            IGW.SelectItem = IGW.Items(sSelect - 1)
        End If
    End Sub

    Private Sub frmMakePara_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Any close except through OK leaves the caller with Nothing.
        If Me.isOk = False Then
            oExePara = Nothing
        End If
    End Sub

    Private Sub frmMakePara_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        LoadItem()
        setSelect()
    End Sub

    Private Sub p_add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles p_add.Click
        AddItem()
    End Sub

    Private Sub p_save_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles p_save.Click
        Try
            ' Disabling the tab keeps the lists from being edited during the save, and DoEvents
            ' lets the disabled state paint first. Finally re-enables the tab even when SaveItem
            ' throws, after the message box has been shown.
            tabServer.Enabled = False
            Application.DoEvents()
            SaveItem()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            tabServer.Enabled = True
            Application.DoEvents()
        End Try
    End Sub

    Private Sub p_refresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles p_refresh.Click
        ' Rereads both files, dropping unsaved edits, then reapplies the stored page and
        ' selections.
        LoadItem()
        setSelect()
    End Sub

    Private Sub p_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles p_Ok.Click
        ' Only the shown page's selection counts; a row selected on the hidden page is ignored.
        Dim oItem As Object = ShownGroup.SelectItem
        If oItem Is Nothing Then
            MsgBox("请选择有效的服务器!!")
            Exit Sub
        End If
        ' The page and row are stored before the parameters are built, so setSelect reopens on
        ' this choice next time. The row's lab_Idx text is what setSelect later reads back.
        WIni(_ConfigPath & "\setup.ini", "page", "select", tabServer.SelectedIndex.ToString)
        oExePara = New StartPara
        If tabServer.SelectedIndex = 1 Then
            WIni(_ConfigPath & "\setup.ini", "webservices", "select", CType(oItem, webservicesItem).lab_Idx.Text)
            CType(oItem, webservicesItem).MakePara(oExePara)
        Else
            WIni(_ConfigPath & "\setup.ini", "remote", "select", CType(oItem, RemotingItem).lab_Idx.Text)
            CType(oItem, RemotingItem).MakePara(oExePara)
        End If
        ' This must be set before Close, or FormClosing discards the parameters just built.
        Me.isOk = True
        Me.Close()
    End Sub

    Private Sub p_quit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles p_quit.Click
        ' Ends the same way as closing the window directly: FormClosing sees isOk False and clears
        ' oExePara.
        Me.isOk = False
        Me.Close()
    End Sub
End Class
