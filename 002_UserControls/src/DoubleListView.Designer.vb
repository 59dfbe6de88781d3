<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DoubleListView
    Inherits System.Windows.Forms.UserControl

    'UserControl は、コンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LVLeft = New System.Windows.Forms.ListView
        Me.colLtValue = New System.Windows.Forms.ColumnHeader
        Me.pnlLeft = New System.Windows.Forms.Panel
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.pnlRight = New System.Windows.Forms.Panel
        Me.LVRight = New System.Windows.Forms.ListView
        Me.colRtValue = New System.Windows.Forms.ColumnHeader
        Me.pnlLeft.SuspendLayout()
        Me.pnlRight.SuspendLayout()
        Me.SuspendLayout()
        '
        'LVLeft
        '
        Me.LVLeft.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colLtValue})
        Me.LVLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LVLeft.Location = New System.Drawing.Point(0, 0)
        Me.LVLeft.Name = "LVLeft"
        Me.LVLeft.Size = New System.Drawing.Size(176, 176)
        Me.LVLeft.TabIndex = 7
        Me.LVLeft.View = System.Windows.Forms.View.Details
        '
        'colLtValue
        '
        Me.colLtValue.Width = 135
        '
        'pnlLeft
        '
        Me.pnlLeft.Controls.Add(Me.LVLeft)
        Me.pnlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlLeft.Location = New System.Drawing.Point(0, 0)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Size = New System.Drawing.Size(176, 176)
        Me.pnlLeft.TabIndex = 11
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(176, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(4, 176)
        Me.Splitter1.TabIndex = 12
        Me.Splitter1.TabStop = False
        '
        'pnlRight
        '
        Me.pnlRight.Controls.Add(Me.LVRight)
        Me.pnlRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlRight.Location = New System.Drawing.Point(180, 0)
        Me.pnlRight.Name = "pnlRight"
        Me.pnlRight.Size = New System.Drawing.Size(184, 176)
        Me.pnlRight.TabIndex = 13
        '
        'LVRight
        '
        Me.LVRight.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colRtValue})
        Me.LVRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LVRight.Location = New System.Drawing.Point(0, 0)
        Me.LVRight.Name = "LVRight"
        Me.LVRight.Size = New System.Drawing.Size(184, 176)
        Me.LVRight.TabIndex = 9
        Me.LVRight.View = System.Windows.Forms.View.Details
        '
        'colRtValue
        '
        Me.colRtValue.Width = 152
        '
        'DoubleListView
        '
        Me.Controls.Add(Me.pnlRight)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.pnlLeft)
        Me.Name = "DoubleListView"
        Me.Size = New System.Drawing.Size(364, 176)
        Me.pnlLeft.ResumeLayout(False)
        Me.pnlRight.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Protected WithEvents LVLeft As System.Windows.Forms.ListView
    Protected WithEvents colLtValue As System.Windows.Forms.ColumnHeader
    Protected WithEvents Splitter1 As System.Windows.Forms.Splitter
    Protected WithEvents LVRight As System.Windows.Forms.ListView
    Protected WithEvents colRtValue As System.Windows.Forms.ColumnHeader
    Protected WithEvents pnlLeft As System.Windows.Forms.Panel
    Protected WithEvents pnlRight As System.Windows.Forms.Panel

End Class
