' Pairs two list views, LVLeft and LVRight, under a toolbar whose button clicks are re-raised as
' ToolButtonClick and then handled by button caption. Arrow buttons move the first selected item
' between the lists through MoveTo. The delete button removes the first selected item of
' ActiveListView. The left and right buttons pass the value held in AddItem to SetItemValue, so
' AddItem should be set before they are clicked.
Imports System.ComponentModel

<DefaultEvent("ToolButtonClick"), DefaultProperty("CanMoveItem")> _
Public Class DoubleListViewEx

    '
    ' ボタンが押された時に発生するイベントデリゲート
    '
    Public Delegate Sub ToolButtonClickEventHandler( _
    ByVal sender As Object, ByVal e As ToolBarButtonClickEventArgs)

    Public Event ToolButtonClick As ToolButtonClickEventHandler

    '
    ' このクラス内で使用一時的に保持しておく情報キー名
    '
    Private mAddItem As Object

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' DoubleListView で使用される一時的キー
    ''' </summary>
    <System.ComponentModel.Browsable(False)> Public Property AddItem() As Object
        Get
            Return mAddItem
        End Get

        Set(ByVal Value As Object)
            mAddItem = Value
        End Set
    End Property

    ''' <summary>
    ''' LVLeft または LVRight に DoubleListView のアイテムを移動する
    ''' </summary>
    ''' <param name="FromItem">移動元アイテム</param>
    ''' <param name="ToList">移動先ListView</param>
    ''' <param name="IsExist">すでに移動先ListViewにアイテムが存在する場合に移動を許可するかを指定</param>
    Protected Overridable Sub MoveTo( _
            ByVal FromItem As ListViewItem, _
            ByVal ToList As ListView, _
            ByVal IsExist As Boolean)

        Dim idx As Integer
        ' A ListViewItem owned by one ListView can't be added to another, so the copy goes into
        ' ToList and the original is removed afterwards.
        Dim ListItem As ListViewItem = CType(FromItem.Clone, ListViewItem)

        '
        ' 重複チェック
        '
        If IsExist Then
            For idx = 0 To ToList.Items.Count - 1
                If ToList.Items(idx).Text = FromItem.Text Then
                    Exit Sub
                End If
            Next
        End If

        '
        ' 項目の移動
        '
        ToList.Items.Add(ListItem)
        FromItem.Remove()

    End Sub

    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        '
        ' ボタンが押されたことを通知
        '
        RaiseEvent ToolButtonClick(sender, e)

        ' Matched on the button caption, so renaming a button in the designer disables its action.
        Select Case e.Button.Text

            Case "右"
                SetItemValue(SideBy.Right, mAddItem)
            Case "左"
                SetItemValue(SideBy.Left, mAddItem)
            Case "削除"
                If IsNothing(ActiveListView) Then
                    Exit Sub
                End If
                If ActiveListView.SelectedItems.Count <= 0 Then
                    Exit Sub
                End If
                ActiveListView.Items.Remove(ActiveListView.SelectedItems.Item(0))
            Case "<"
                If LVRight.SelectedItems.Count > 0 Then
                    MoveTo(LVRight.SelectedItems.Item(0), LVLeft, True)
                End If
            Case ">"
                If LVLeft.SelectedItems.Count > 0 Then
                    ' Passing False here means LVRight may hold items with the same Text, while
                    ' moves into LVLeft refuse them.
                    MoveTo(LVLeft.SelectedItems.Item(0), LVRight, False)
                End If

        End Select

    End Sub

End Class
