' Stand-in for the outside assembly GroupTools: a list control of rows, one a line, of which a
' click selects one.
Namespace GroupTools

  Public Class iGroupItem
    Inherits UserControl
    Public Event IndexChanged(ByVal index As Integer)
    Public Property MeParent As IGroupI

    Friend Sub SetIndex(ByVal index As Integer)
      RaiseEvent IndexChanged(index)
    End Sub

    Private Sub SelectMe(ByVal sender As Object, ByVal e As EventArgs)
      If MeParent IsNot Nothing Then MeParent.SelectItem = Me
    End Sub

    Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
      MyBase.OnControlAdded(e)
      AddHandler e.Control.Click, AddressOf SelectMe
      AddHandler e.Control.MouseDown, AddressOf SelectMe
    End Sub

    Protected Overrides Sub OnClick(ByVal e As EventArgs)
      MyBase.OnClick(e)
      SelectMe(Me, e)
    End Sub
  End Class

  Public Class IGroupI
    Inherits UserControl

    Public Enum SelectStyle
      [Single] = 0
      Multi = 1
    End Enum
    Public Enum LayoutStyle
      OneLine = 0
      Flow = 1
    End Enum
    Public Enum RowType
      AddLeft = 0
      AddRight = 1
    End Enum

    Public Property AllowPaging As Boolean
    Public Property AllowSelected As Boolean = True
    Public Property AutoHeight As Boolean
    Public Property Mig As Integer
    Public Property NoSelectColor As Color = Color.White
    Public Property OpaCity As Short = 100
    Public Property Page As Integer = 1
    Public Property SelectBorderColor As Color
    Public Property SelectBorderstyle As System.Drawing.Drawing2D.DashStyle
    Public Property SelectBorderWidth As Short
    Public Property SelectColor As Color = Color.LightGreen
    Public Property SelectImage As Image
    Public Property SelectImageLayout As ImageLayout
    Public Property SelectIndex As Short = -1
    Public Property SelectMode As SelectStyle
    Public Property SelectShowBorderStyle As Boolean
    Public Property SetLayOut As LayoutStyle
    Public Property SetRowType As RowType
    Public Property ShowScrollbar As Boolean = True

    Public ReadOnly Property Items As New List(Of iGroupItem)
    Private _SelectItem As iGroupItem

    Public Property SelectItem As iGroupItem
      Get
        Return _SelectItem
      End Get
      Set(ByVal value As iGroupItem)
        If value IsNot Nothing And Not AllowSelected Then Exit Property
        _SelectItem = value
        SelectIndex = CShort(Items.IndexOf(value))
        For Each item As iGroupItem In Items
          item.BackColor = If(item Is value, SelectColor, NoSelectColor)
        Next
      End Set
    End Property

    Public Sub Additem(ByVal item As iGroupItem)
      item.MeParent = Me
      Items.Add(item)
      Me.Controls.Add(item)
      LayoutRows()
    End Sub

    Public Sub RemoveItem(ByVal item As iGroupItem)
      Items.Remove(item)
      Me.Controls.Remove(item)
      item.MeParent = Nothing
      If item Is _SelectItem Then SelectItem = Nothing
      LayoutRows()
    End Sub

    Public Sub Clear()
      For Each item As iGroupItem In Items.ToArray()
        RemoveItem(item)
      Next
    End Sub

    ' Places the rows one a line and tells each row its index.
    Private Sub LayoutRows()
      Dim y As Integer = AutoScrollPosition.Y
      For i As Integer = 0 To Items.Count - 1
        Items(i).Location = New Point(AutoScrollPosition.X, y)
        Items(i).BackColor = If(Items(i) Is _SelectItem, SelectColor, NoSelectColor)
        Items(i).SetIndex(i)
        y += Items(i).Height + Mig
      Next
    End Sub
  End Class
End Namespace
