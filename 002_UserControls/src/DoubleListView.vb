Imports System.ComponentModel

''' <summary>
''' Hosts two list views, left and right, and lets the user move items between them or reorder them
''' within one list by dragging; drops are completed on MouseUp rather than through a drag-and-drop
''' data object.
''' </summary>
Public Class DoubleListView
    Inherits System.Windows.Forms.UserControl

    '移動中のListViewItem
    Private mDragItem As ListViewItem
    '移動中のListViewItemのIndex
    Private mDragItemIndex As Integer
    'クリックされたListView
    Private mActiveListView As System.Windows.Forms.ListView
    '項目の移動を許可するか
    Private mCanMoveItem As Boolean = True

    Private mColumns As ListView.ColumnHeaderCollection

    ''' <summary>
    ''' Reused as the ByRef Cancel argument for both CheckDragItem and CheckDropItem; it is reset to
    ''' False before each event is raised, so a handler's earlier veto does not carry over.
    ''' </summary>
    Private mCancel As Boolean

    Public Event ClickedListView(ByVal sender As Object, ByRef SelectedListView As System.Windows.Forms.ListView, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Because Cancel and dItem are ByRef, a handler can veto the drag or replace the item that
    ''' will be carried.
    ''' </summary>
    Public Event CheckDragItem(ByVal sender As Object, ByRef Cancel As Boolean, ByRef dItem As ListViewItem, ByVal e As System.Windows.Forms.ItemDragEventArgs)
    Public Event CheckDropItem(ByVal sender As Object, ByRef Cancel As Boolean, ByRef dItem As ListViewItem, ByVal e As System.Windows.Forms.MouseEventArgs)

    Public Enum SideBy
        Right
        Left
    End Enum

    Public ReadOnly Property ActiveListView() As System.Windows.Forms.ListView
        Get
            Return mActiveListView
        End Get
    End Property

    <Category("CH2"), Description("ListView内でItemの移動許可を取得・設定")> _
    Public Property CanMoveItem() As Boolean
        Get
            Return mCanMoveItem
        End Get
        Set(ByVal Value As Boolean)
            mCanMoveItem = Value
        End Set
    End Property

    <Category("CH2"), Description("左側のListViewItemを取得"), _
        DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property LVLeftItems() As System.Windows.Forms.ListView.ListViewItemCollection
        Get
            Return LVLeft.Items
        End Get
    End Property

    <Category("CH2"), Description("右側のListViewItemを取得"), _
        DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property LVRightItems() As System.Windows.Forms.ListView.ListViewItemCollection
        Get
            Return LVRight.Items
        End Get
    End Property

    <Category("CH2"), Description("左側のカラムを取得・設定"), _
        DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property LVLeftColumns() As System.Windows.Forms.ListView.ColumnHeaderCollection
        Get
            Return LVLeft.Columns
        End Get
    End Property

    <Category("CH2"), Description("右側のカラムを取得・設定"), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property LVRightColumns() As ListView.ColumnHeaderCollection
        Get
            Return LVRight.Columns
        End Get
    End Property

    ''' <summary>
    ''' Any Side other than Left adds to the right list; a negative ImgIndex, the default, adds the
    ''' value without an image.
    ''' </summary>
    Public Overridable Sub SetItemValue(ByVal Side As SideBy, ByVal Value As Object, Optional ByVal ImgIndex As Integer = -1)
        If Side = SideBy.Left Then
            If ImgIndex >= 0 Then
                LVLeft.Items.Add(Value, ImgIndex)
            Else
                LVLeft.Items.Add(Value)
            End If
        Else
            If ImgIndex >= 0 Then
                LVRight.Items.Add(Value, ImgIndex)
            Else
                LVRight.Items.Add(Value)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Swaps the single selected item with the one above by writing clones of both back into the
    ''' collection, so the objects left in the list are new ListViewItem instances. It does nothing
    ''' unless exactly one item is selected and that item is not already first.
    ''' </summary>
    Private Sub MoveToUpItem()
        Dim SelectedIndex As Integer
        Dim Item As ListViewItem
        Dim Item2 As ListViewItem
        If Me.ActiveListView.SelectedItems.Count <> 1 Then Exit Sub
        If Me.ActiveListView.SelectedItems.Item(0).Index = 0 Then Exit Sub
        SelectedIndex = Me.ActiveListView.SelectedItems(0).Index
        Item = Me.ActiveListView.SelectedItems(0).Clone
        Item2 = Me.ActiveListView.Items(SelectedIndex - 1).Clone
        If Item Is Item2 Then Exit Sub
        Me.ActiveListView.Items.Item(SelectedIndex - 1) = Item
        Me.ActiveListView.Items.Item(SelectedIndex) = Item2
        Item.Selected = True
        Item.Focused = True
        Me.ActiveListView.Focus()
    End Sub

    ''' <summary>
    ''' Mirror of MoveToUpItem: it swaps with the item below and stops at the last index.
    ''' </summary>
    Private Sub MoveToDownItem()
        Dim SelectedIndex As Integer
        Dim Item As ListViewItem
        Dim Item2 As ListViewItem
        If Me.ActiveListView.SelectedItems.Count <> 1 Then Exit Sub
        If Me.ActiveListView.SelectedItems.Item(0).Index = Me.ActiveListView.Items.Count - 1 Then Exit Sub
        SelectedIndex = Me.ActiveListView.SelectedItems(0).Index
        Item = Me.ActiveListView.SelectedItems(0).Clone
        Item2 = Me.ActiveListView.Items(SelectedIndex + 1).Clone
        If Item Is Item2 Then Exit Sub
        Me.ActiveListView.Items.Item(SelectedIndex + 1) = Item
        Me.ActiveListView.Items.Item(SelectedIndex) = Item2
        Item.Selected = True
        Item.Focused = True
        Me.ActiveListView.Focus()
    End Sub

    ''' <summary>
    ''' Moves the item one place at a time toward the item under the drop point. For example,
    ''' FromIndex 1 dropped on index 4 runs Ind 1 to 3, giving three downward swaps. Each pass
    ''' selects Items(Ind), which after the previous swap is the moved clone.
    ''' </summary>
    Private Sub DragToItem(ByVal FromIndex As Integer, ByVal FromItem As System.Windows.Forms.ListViewItem, _
                           ByRef CurListView As ListView, ByVal X As Integer, ByVal y As Integer)
        Dim ToItem As ListViewItem
        Dim Ind As Integer
        If FromItem Is Nothing Then Exit Sub
        With CurListView
            If .SelectedItems.Count <> 1 Then Exit Sub
            ' Dropping on empty space gives Nothing here, and the method exits below without
            ' moving anything.
            ToItem = .GetItemAt(X, y)
            If FromItem Is ToItem Then Exit Sub

            If FromItem Is Nothing Or ToItem Is Nothing Then Exit Sub

            ' MoveToDownItem and MoveToUpItem act on ActiveListView, not CurListView. This works
            ' only because the caller passes the list that is already active.
            If FromIndex < ToItem.Index Then
                For Ind = FromIndex To ToItem.Index - 1
                    .Items.Item(Ind).Selected = True
                    MoveToDownItem()
                Next
            Else
                For Ind = FromIndex To ToItem.Index + 1 Step -1
                    .Items.Item(Ind).Selected = True
                    MoveToUpItem()
                Next
            End If
            FromItem.Selected = True
            FromItem.Focused = True
            Me.ActiveListView.Focus()
        End With
    End Sub

    ''' <summary>
    ''' Transfers the dragged clone into LV, working from mDragItem, and removes the original from
    ''' the source list by its stored index. The move is skipped if LV already holds an item with
    ''' the same Text. The drag state is cleared either way, and the function returns True in every
    ''' case.
    ''' </summary>
    Protected Overridable Function AddDragItem(ByRef LV As ListView, ByRef Value As ListViewItem) As Boolean
        Dim Ind As Integer
        Dim Exists As Boolean = False
        If Not Me.mDragItem Is Nothing Then
            For Ind = 0 To LV.Items.Count - 1
                If LV.Items(Ind).Text = Me.mDragItem.Text Then
                    Exists = True
                    Exit For
                End If
            Next
            If Not Exists Then
                LV.Items.Add(Me.mDragItem)
                Me.ActiveListView.Items(mDragItemIndex).Remove()
            End If
        End If
        Me.mDragItem = Nothing

        Return True
    End Function

    ''' <summary>
    ''' Starts a drag: it records the source list, the item's index and a clone of the item. It then
    ''' gives CheckDragItem the chance to cancel, and clearing mDragItem makes the later MouseUp
    ''' ignore the drag.
    ''' </summary>
    Private Sub DoubleListView_ItemDrag(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles LVLeft.ItemDrag, LVRight.ItemDrag

        mActiveListView = CType(sender, System.Windows.Forms.ListView)

        ' When nothing is selected, mDragItemIndex keeps the value from the previous drag.
        If Me.ActiveListView.SelectedItems.Count > 0 Then
            Me.mDragItemIndex = CType(e.Item, System.Windows.Forms.ListViewItem).Index
        End If

        Me.mDragItem = CType(e.Item, System.Windows.Forms.ListViewItem).Clone

        mCancel = False
        RaiseEvent CheckDragItem(sender, mCancel, mDragItem, e)
        If mCancel Then Me.mDragItem = Nothing

    End Sub

    ''' <summary>
    ''' Completes a pending drag. If the list raising MouseUp is the source, the item is reordered
    ''' to the point under the mouse; otherwise it is transferred to this list. CanMoveItem False
    ''' blocks both kinds of move.
    ''' </summary>
    Private Sub LVLeft_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LVLeft.MouseUp, LVRight.MouseUp
        Dim LV As ListView = CType(sender, System.Windows.Forms.ListView)
        If Not Me.CanMoveItem Then Exit Sub
        If IsNothing(Me.mDragItem) Then Exit Sub
        mCancel = False
        RaiseEvent CheckDropItem(sender, mCancel, mDragItem, e)
        If Not mCancel Then
            If LV Is ActiveListView Then
                Me.DragToItem(mDragItemIndex, mDragItem, LV, e.X, e.Y)
            Else
                Me.AddDragItem(LV, mDragItem)
            End If
        End If
        ' Cleared even when the drop was cancelled, so each drag is consumed by a single MouseUp.
        Me.mDragItem = Nothing
    End Sub

    Private Sub LVLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LVLeft.Click, LVRight.Click

        ' ClickedListView passes the active list ByRef, so a handler can replace which list the
        ' later moves operate on.
        mActiveListView = CType(sender, System.Windows.Forms.ListView)
        RaiseEvent ClickedListView(sender, mActiveListView, e)
    End Sub

    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        MyBase.OnResize(e)
        'コントロールがリサイズされたときに、パネルの幅を変更する
        Me.pnlLeft.Width = Me.Width / 2 - Me.Splitter1.Width / 2
        Me.pnlRight.Width = Me.Width / 2 - Me.Splitter1.Width / 2
    End Sub


End Class
