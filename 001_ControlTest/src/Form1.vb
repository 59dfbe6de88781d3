''' <summary>
''' Passes TextBox1's text to DoubleListViewEx1 through its AddItem property whenever that control
''' raises ToolButtonClick.
''' </summary>
Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

#End Region

    ''' <summary>
    ''' Every toolbar button click does the same thing, because e.Button is never read.
    ''' </summary>
    Private Sub DoubleListViewEx1_ToolButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles DoubleListViewEx1.ToolButtonClick
        DoubleListViewEx1.AddItem = TextBox1.Text
    End Sub
End Class
