Partial Class dlgSelecter
    Inherits System.Windows.Forms.Form

    '窗体重写 Dispose，以清理组件列表。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Me.Hide() '-- Hide the window rather than closing it.
        MyBase.Hide()
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tvwSelecter As System.Windows.Forms.TreeView
    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.tvwSelecter = New System.Windows.Forms.TreeView
        Me.SuspendLayout()
        '
        'tvwSelecter
        '
        Me.tvwSelecter.CheckBoxes = True
        Me.tvwSelecter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvwSelecter.ImageIndex = -1
        Me.tvwSelecter.Location = New System.Drawing.Point(0, 0)
        Me.tvwSelecter.Name = "tvwSelecter"
        Me.tvwSelecter.SelectedImageIndex = -1
        Me.tvwSelecter.Size = New System.Drawing.Size(200, 309)
        Me.tvwSelecter.TabIndex = 0
        '
        'dlgSelecter
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(200, 309)
        Me.Controls.Add(Me.tvwSelecter)
        Me.Location = New System.Drawing.Point(100, 100)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgSelecter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "选取症状特点"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

End Class
