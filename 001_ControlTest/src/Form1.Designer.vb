Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form は、コンポーネント一覧をクリーンアップする dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DoubleListViewEx1 As UserControls.DoubleListViewEx
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.DoubleListViewEx1 = New UserControls.DoubleListViewEx
        Me.SuspendLayout()
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(104, 4)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.TabIndex = 7
        Me.TextBox1.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(36, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 15)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "追加する値"
        '
        'DoubleListViewEx1
        '
        Me.DoubleListViewEx1.AddItem = Nothing
        Me.DoubleListViewEx1.CanMoveItem = True
        Me.DoubleListViewEx1.Location = New System.Drawing.Point(24, 28)
        Me.DoubleListViewEx1.Name = "DoubleListViewEx1"
        Me.DoubleListViewEx1.Size = New System.Drawing.Size(388, 208)
        Me.DoubleListViewEx1.TabIndex = 8
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(428, 265)
        Me.Controls.Add(Me.DoubleListViewEx1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox1)
        Me.Name = "Form1"
        Me.Text = "Form1"
        Me.ResumeLayout(False)

    End Sub

End Class
