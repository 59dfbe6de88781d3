Partial Class DoubleListViewEx
    Inherits DoubleListView

    ''' UserControl はコンポーネント クラスをオーバーライドして、コンポーネント一覧をクリーンアップします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub


#Region " Windows フォーム デザイナで生成されたコード "

    ' フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ' メモ: 以下のプロシージャはフォーム デザイナで必要です。
    ' フォーム デザイナを使って変更できます。  
    ' コード エディタを使って変更しないでください。
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents tbtnAddRight As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbtnAddLeft As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbtnRemove As System.Windows.Forms.ToolBarButton
    Friend WithEvents Separator As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbtnMoveLeft As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbtnMoveRight As System.Windows.Forms.ToolBarButton
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ToolBar1 = New System.Windows.Forms.ToolBar()
        Me.tbtnAddLeft = New System.Windows.Forms.ToolBarButton()
        Me.tbtnAddRight = New System.Windows.Forms.ToolBarButton()
        Me.tbtnRemove = New System.Windows.Forms.ToolBarButton()
        Me.Separator = New System.Windows.Forms.ToolBarButton()
        Me.tbtnMoveLeft = New System.Windows.Forms.ToolBarButton()
        Me.tbtnMoveRight = New System.Windows.Forms.ToolBarButton()
        Me.SuspendLayout()
        '
        'pnlRight
        '
        Me.pnlRight.Location = New System.Drawing.Point(196, 41)
        Me.pnlRight.Name = "pnlRight"
        Me.pnlRight.Size = New System.Drawing.Size(192, 179)
        '
        'LVLeft
        '
        Me.LVLeft.Name = "LVLeft"
        Me.LVLeft.Size = New System.Drawing.Size(192, 179)
        '
        'LVRight
        '
        Me.LVRight.Name = "LVRight"
        Me.LVRight.Size = New System.Drawing.Size(192, 179)
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(192, 41)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(4, 179)
        '
        'pnlLeft
        '
        Me.pnlLeft.Location = New System.Drawing.Point(0, 41)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Size = New System.Drawing.Size(192, 179)
        '
        'ToolBar1
        '
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbtnAddLeft, Me.tbtnAddRight, Me.tbtnRemove, Me.Separator, Me.tbtnMoveLeft, Me.tbtnMoveRight})
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(388, 41)
        Me.ToolBar1.TabIndex = 0
        Me.ToolBar1.Dock = System.Windows.Forms.DockStyle.Top
        '
        'tbtnAddLeft
        '
        Me.tbtnAddLeft.Text = "左"
        '
        'tbtnAddRight
        '
        Me.tbtnAddRight.Text = "右"
        '
        'tbtnRemove
        '
        Me.tbtnRemove.Text = "削除"
        '
        'Separator
        '
        Me.Separator.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbtnMoveLeft
        '
        Me.tbtnMoveLeft.Text = "<"
        '
        'tbtnMoveRight
        '
        Me.tbtnMoveRight.Text = ">"
        '
        'DoubleListViewEx
        '
        Me.Controls.Add(Me.ToolBar1)
        Me.Name = "DoubleListViewEx"
        Me.Size = New System.Drawing.Size(388, 220)
        Me.Controls.SetChildIndex(Me.ToolBar1, 0)
        Me.Controls.SetChildIndex(Me.pnlLeft, 0)
        Me.Controls.SetChildIndex(Me.Splitter1, 0)
        Me.Controls.SetChildIndex(Me.pnlRight, 0)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
