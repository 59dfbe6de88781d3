Imports System.Reflection
Imports UserControls

' Drives the real Form1: the text box and the toolbar as a user does, the two lists through
' the events that a mouse raises on them.
Public Class Form1Tests
    Implements IDisposable

    Private ReadOnly Form As New ControlTest.Form1
    ''' <summary>
    ''' These initializers run in declaration order after Form is created, so Find can already
    ''' search its controls; moving them above Form would make Find read a Nothing form.
    ''' </summary>
    Private ReadOnly Dlv As DoubleListViewEx = Find("DoubleListViewEx1")
    Private ReadOnly LVLeft As ListView = Find("LVLeft")
    Private ReadOnly LVRight As ListView = Find("LVRight")
    Private ReadOnly ToolBar1 As ToolBar = Find("ToolBar1")

    Public Sub New()
        Form.Show()
        ' Lets pending window messages run after Show, before any test reads bounds or raises
        ' events on the controls.
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Dispose()
    End Sub

    Private Function Find(ByVal Name As String) As Control
        ' Searches nested containers too and takes the first match; a name with no match throws on
        ' the index.
        Return Form.Controls.Find(Name, True)(0)
    End Function

    ' Raises a protected On... method, as Windows Forms does for a click or a mouse event.
    Private Shared Sub Raise(ByVal Target As Control, ByVal Method As String, ByVal e As EventArgs)
        ' Looks the method up by name among non-public instance methods and passes the event
        ' argument as its only parameter.
        Target.GetType().GetMethod(Method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Target, New Object() {e})
    End Sub

    Private Sub Press(ByVal Caption As String, Optional ByVal Value As String = "")
        ' The text box is set on every press, so a button pressed without a value sees an empty
        ' text box.
        Find("TextBox1").Text = Value
        For Each Button As ToolBarButton In ToolBar1.Buttons
            ' Matches buttons by caption only; a caption with no button raises nothing.
            If Button.Text = Caption Then Raise(ToolBar1, "OnButtonClick", New ToolBarButtonClickEventArgs(Button))
        Next
    End Sub

    Private Sub Fill(ByVal Caption As String, ByVal ParamArray Values() As String)
        For Each Value As String In Values
            Press(Caption, Value)
        Next
    End Sub

    Private Shared Function Texts(ByVal LV As ListView) As String
        Dim Result As String = ""
        For Each Item As ListViewItem In LV.Items
            Result &= Item.Text & " "
        Next
        ' Trim drops the trailing space, so an empty list gives "" and two items give "a1 a2".
        Return Result.Trim()
    End Function

    Private Sub ClickOn(ByVal LV As ListView, ByVal Index As Integer)
        LV.SelectedItems.Clear()
        LV.Items(Index).Selected = True
        Raise(LV, "OnClick", EventArgs.Empty)
    End Sub

    ' Selects the item at FromIndex and drags it from Source, then releases it on Target over
    ' the item at ToIndex (or below the last item when ToIndex is past the end).
    Private Sub Drag(ByVal Source As ListView, ByVal FromIndex As Integer, ByVal Target As ListView, ByVal ToIndex As Integer)
        Dim Item As ListViewItem = Source.Items(FromIndex)
        Source.SelectedItems.Clear()
        Item.Selected = True
        Raise(Source, "OnItemDrag", New ItemDragEventArgs(MouseButtons.Left, Item))
        Release(Target, ToIndex)
    End Sub

    Private Sub Release(ByVal Target As ListView, ByVal ToIndex As Integer)
        ' Clamps to the last item, so Target must hold at least one item; with two items and
        ' ToIndex 2 it takes the bounds of item 1 and offsets them by one row height, landing just
        ' below it.
        Dim Spot As Drawing.Rectangle = Target.Items(Math.Min(ToIndex, Target.Items.Count - 1)).Bounds
        If ToIndex >= Target.Items.Count Then Spot.Offset(0, Spot.Height)
        ' The release point is 5 pixels in from the row's left edge and at its vertical middle.
        Raise(Target, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, Spot.X + 5, Spot.Y + Spot.Height \ 2, 0))
    End Sub

    <Fact>
    Public Sub StartShowsToolbarAndEmptyLists()
        Dim Captions As String = ""
        For Each Button As ToolBarButton In ToolBar1.Buttons
            Captions &= If(Button.Style = ToolBarButtonStyle.Separator, "|", Button.Text) & " "
        Next
        ' Each caption is followed by a space, and a separator shows as "|".
        Assert.Equal("左 右 削除 | < > ", Captions)
        Assert.Equal(0, Dlv.LVLeftItems.Count + Dlv.LVRightItems.Count)
    End Sub

    <Fact>
    Public Sub AddPutsTextBoxValueOnEitherSide()
        Fill("左", "a1", "a2")
        Fill("右", "b1", "b2", "b3")
        Assert.Equal("a1 a2", Texts(LVLeft))
        Assert.Equal("b1 b2 b3", Texts(LVRight))

        Dlv.SetItemValue(DoubleListView.SideBy.Right, "img", 2)
        Assert.Equal(2, LVRight.Items(3).ImageIndex)
    End Sub

    <Fact>
    Public Sub DeleteRemovesSelectedItemOfListClickedLast()
        Fill("左", "a1", "a2")
        Fill("右", "b1", "b2")
        ' Selecting directly raises no click, so the test expects Delete to remove nothing here.
        LVLeft.Items(0).Selected = True
        Press("削除")
        Assert.Equal("a1 a2", Texts(LVLeft))

        ' Raising the click makes the right list the last clicked one, so Delete removes its
        ' selected b2.
        ClickOn(LVRight, 1)
        Press("削除")
        Assert.Equal("b1", Texts(LVRight))
        ' b2 is gone and nothing else is selected, so a second Delete is expected to change
        ' neither list.
        Press("削除")
        Assert.Equal("a1 a2", Texts(LVLeft))
        Assert.Equal("b1", Texts(LVRight))
    End Sub

    <Fact>
    Public Sub MoveButtonsMoveSelectedItemAcross()
        Fill("左", "a1", "a2")
        ' The right list already holds "a2", which the later moves depend on.
        Fill("右", "b1", "a2")
        LVLeft.Items(0).Selected = True
        Press(">")
        Assert.Equal("a2", Texts(LVLeft))
        Assert.Equal("b1 a2 a1", Texts(LVRight))

        LVRight.Items(0).Selected = True
        Press("<")
        Assert.Equal("a2 b1", Texts(LVLeft))

        LVRight.Items(0).Selected = True
        ' Right item 0 is now a2, which the left list already holds, so the move is expected to be
        ' refused.
        Press("<")
        Assert.Equal("a2 b1", Texts(LVLeft))
        Assert.Equal("a2 a1", Texts(LVRight))
    End Sub

    <Fact>
    Public Sub DragWithinListReordersWhileCanMoveItem()
        Fill("左", "a1", "a2", "a3", "a4")
        ' a1 is expected to leave index 0 and land at index 2: "a1 a2 a3 a4" becomes "a2 a3 a1
        ' a4".
        Drag(LVLeft, 0, LVLeft, 2)
        Assert.Equal("a2 a3 a1 a4", Texts(LVLeft))
        Drag(LVLeft, 3, LVLeft, 0)
        Assert.Equal("a4 a2 a3 a1", Texts(LVLeft))

        Dlv.CanMoveItem = False
        ' With CanMoveItem off, a drag within the same list is expected to leave the order
        ' unchanged.
        Drag(LVLeft, 0, LVLeft, 3)
        Assert.Equal("a4 a2 a3 a1", Texts(LVLeft))
    End Sub

    <Fact>
    Public Sub DragAcrossMovesUnlessTargetHoldsText()
        Fill("左", "a1", "a2")
        Fill("右", "b1", "a2")
        ' ToIndex 2 is past the two right items, so the drop falls below the last and a1 is
        ' appended.
        Drag(LVLeft, 0, LVRight, 2)
        Assert.Equal("a2", Texts(LVLeft))
        Assert.Equal("b1 a2 a1", Texts(LVRight))

        ' The only left item, a2, already exists on the right, so nothing is expected to move.
        Drag(LVLeft, 0, LVRight, 3)
        Assert.Equal("a2", Texts(LVLeft))
        Assert.Equal("b1 a2 a1", Texts(LVRight))

        Press("左", "a3")
        LVLeft.Items(0).Selected = True
        LVLeft.Items(1).Selected = True
        ' Both a2 and a3 are selected; only a3 is expected to cross, since the right list already
        ' holds a2.
        Raise(LVLeft, "OnItemDrag", New ItemDragEventArgs(MouseButtons.Left, LVLeft.Items(1)))
        Release(LVRight, 3)
        Assert.Equal("a2", Texts(LVLeft))
        Assert.Equal("b1 a2 a1 a3", Texts(LVRight))
    End Sub

    <Fact>
    Public Sub FinishedDragMovesNothingOnLaterClick()
        Dim Clicked As ListView = Nothing
        AddHandler Dlv.ClickedListView, Sub(sender As Object, ByRef LV As ListView, e As EventArgs) Clicked = LV
        Fill("左", "a1", "a2", "a3", "a4")
        Fill("右", "b1", "b2")
        Drag(LVLeft, 2, LVLeft, 0)
        Assert.Equal("a3 a1 a2 a4", Texts(LVLeft))

        ClickOn(LVRight, 1)
        ' A mouse-up with no new drag after the finished one must not move anything again.
        Release(LVRight, 1)
        Assert.Same(LVRight, Clicked)
        Assert.Equal("a3 a1 a2 a4", Texts(LVLeft))
        Assert.Equal("b1 b2", Texts(LVRight))
    End Sub

    <Fact>
    Public Sub VetoedDragOrDropMovesNothing()
        Dim Veto As String = "drag"
        ' Veto chooses which check cancels: "drag" vetoes the start, "drop" the release.
        AddHandler Dlv.CheckDragItem, Sub(sender As Object, ByRef Cancel As Boolean, ByRef Item As ListViewItem, e As ItemDragEventArgs) Cancel = (Veto = "drag")
        AddHandler Dlv.CheckDropItem, Sub(sender As Object, ByRef Cancel As Boolean, ByRef Item As ListViewItem, e As MouseEventArgs) Cancel = (Veto = "drop")
        Fill("左", "a1", "a2")
        Fill("右", "b1")
        Drag(LVLeft, 0, LVRight, 1)
        Assert.Equal("a1 a2", Texts(LVLeft))

        Veto = "drop"
        Drag(LVLeft, 0, LVRight, 1)
        Veto = ""
        ' After the vetoed drop the veto is cleared, and this release is still expected to move
        ' nothing, so a refused drop must end the drag.
        Release(LVRight, 1)
        Assert.Equal("a1 a2", Texts(LVLeft))
        Assert.Equal("b1", Texts(LVRight))
    End Sub

    <Fact>
    Public Sub ResizeKeepsPanelsAtHalfWidth()
        ' Adding the splitter's width leaves 200 pixels, which the test expects split into two
        ' panels of 100.
        Dlv.Width = 200 + Find("Splitter1").Width
        Assert.Equal(100, Find("pnlLeft").Width)
        Assert.Equal(100, Find("pnlRight").Width)
    End Sub
End Class
