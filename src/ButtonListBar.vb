''' <summary>
''' A scrollable column of buttons, one for each item in Items: the item's ImageList image above its
''' text, ButtonWidth wide, one under another. Clicking one raises ItemClick with its item.
''' </summary>
Public Class ButtonListBar
    Inherits System.Windows.Forms.ScrollableControl

    ''' <summary>
    ''' Every button is this tall, and a button's top is the number of controls before it times 60,
    ''' so the third sits at 120 when unscrolled.
    ''' </summary>
    Private Const ButtonHeight As Integer = 60

    Public Event ItemClick As ItemClickEventHandler

    Public Property ImageList() As ImageList
    Public Property ButtonWidth() As Integer = 120
    Public ReadOnly Property Items() As ItemCollection

    Public Sub New()
        ' The collection keeps this bar as its owner, so that each item added makes its button
        ' here.
        Items = New ItemCollection(Me)
    End Sub

    Public Class ItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of ButtonListBarItem)

        Private ReadOnly m_Owner As ButtonListBar

        Friend Sub New(ByVal owner As ButtonListBar)
            m_Owner = owner
        End Sub

        ''' <summary>
        ''' Adds the items in order, skipping the empty (Nothing) slots.
        ''' </summary>
        Public Overloads Sub Add(ByVal newItems() As ButtonListBarItem)
            For Each item As ButtonListBarItem In newItems
                ' Add goes through InsertItem, so each item added this way still gets its button.
                If item IsNot Nothing Then Add(item)
            Next
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As ButtonListBarItem)
            MyBase.InsertItem(index, item)
            m_Owner.AddButton(item)
        End Sub
    End Class

    Private Sub AddButton(ByVal item As ButtonListBarItem)
        Dim btn As New Button()
        btn.Text = item.Text
        btn.TextImageRelation = TextImageRelation.ImageAboveText
        ' The ImageList is read when the button is made, so set it before adding items.
        btn.ImageList = Me.ImageList
        btn.ImageIndex = item.ImageIndex
        ' AutoScrollPosition.Y is zero or negative once scrolled, which turns the content offset
        ' into a client position: with three buttons and the bar scrolled down 50, the new top is
        ' 3 * 60 - 50 = 130.
        btn.SetBounds(0, Me.Controls.Count * ButtonHeight + Me.AutoScrollPosition.Y, ButtonWidth, ButtonHeight)
        ' The lambda captures item, so each click reports the item that made its button.
        AddHandler btn.Click, Sub() RaiseEvent ItemClick(Me, New ItemClickEventArgs(item))
        Me.Controls.Add(btn)
    End Sub
End Class

Public Class ButtonListBarItem
    Public Property Text() As String
    Public Property ImageIndex() As Integer

    Public Sub New(ByVal text As String, ByVal imageIndex As Integer)
        Me.Text = text
        Me.ImageIndex = imageIndex
    End Sub
End Class

Public Class ItemClickEventArgs
    Inherits EventArgs

    Public ReadOnly Property Item() As ButtonListBarItem

    Public Sub New(ByVal item As ButtonListBarItem)
        Me.Item = item
    End Sub
End Class

Public Class SelectionChangedEventArgs
    Inherits EventArgs
End Class
