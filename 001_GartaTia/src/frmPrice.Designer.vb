Partial Class frmPrice
    Inherits FormTemplate

    '窗体重写 Dispose，以清理组件列表。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    Friend WithEvents dgPrice As System.Windows.Forms.DataGridView
    Friend WithEvents PanBottom As System.Windows.Forms.Panel
    Friend WithEvents BtnPrev As System.Windows.Forms.Button
    Friend WithEvents BtnNext As System.Windows.Forms.Button
    Friend WithEvents labPage As System.Windows.Forms.Label
    Friend WithEvents BtnSave As System.Windows.Forms.Button
    Friend WithEvents labState As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.dgPrice = New System.Windows.Forms.DataGridView
        Me.PanBottom = New System.Windows.Forms.Panel
        Me.BtnPrev = New System.Windows.Forms.Button
        Me.BtnNext = New System.Windows.Forms.Button
        Me.labPage = New System.Windows.Forms.Label
        Me.BtnSave = New System.Windows.Forms.Button
        Me.labState = New System.Windows.Forms.Label
        Me.PanBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgPrice
        '
        Me.dgPrice.AllowUserToAddRows = False
        Me.dgPrice.AllowUserToDeleteRows = False
        Me.dgPrice.BackgroundColor = System.Drawing.Color.White
        Me.dgPrice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgPrice.Name = "dgPrice"
        Me.dgPrice.RowHeadersVisible = False
        Me.dgPrice.TabIndex = 0
        '
        'PanBottom
        '
        Me.PanBottom.Controls.Add(Me.BtnPrev)
        Me.PanBottom.Controls.Add(Me.labPage)
        Me.PanBottom.Controls.Add(Me.BtnNext)
        Me.PanBottom.Controls.Add(Me.BtnSave)
        Me.PanBottom.Controls.Add(Me.labState)
        Me.PanBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanBottom.Name = "PanBottom"
        Me.PanBottom.Size = New System.Drawing.Size(600, 40)
        Me.PanBottom.TabIndex = 1
        '
        'BtnPrev
        '
        Me.BtnPrev.Location = New System.Drawing.Point(8, 8)
        Me.BtnPrev.Name = "BtnPrev"
        Me.BtnPrev.Size = New System.Drawing.Size(64, 24)
        Me.BtnPrev.TabIndex = 0
        Me.BtnPrev.Text = "上一页"
        '
        'labPage
        '
        Me.labPage.Location = New System.Drawing.Point(80, 12)
        Me.labPage.Name = "labPage"
        Me.labPage.Size = New System.Drawing.Size(88, 16)
        Me.labPage.TabIndex = 1
        Me.labPage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnNext
        '
        Me.BtnNext.Location = New System.Drawing.Point(176, 8)
        Me.BtnNext.Name = "BtnNext"
        Me.BtnNext.Size = New System.Drawing.Size(64, 24)
        Me.BtnNext.TabIndex = 2
        Me.BtnNext.Text = "下一页"
        '
        'BtnSave
        '
        Me.BtnSave.Location = New System.Drawing.Point(264, 8)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(64, 24)
        Me.BtnSave.TabIndex = 3
        Me.BtnSave.Text = "保存"
        '
        'labState
        '
        Me.labState.Location = New System.Drawing.Point(336, 12)
        Me.labState.Name = "labState"
        Me.labState.Size = New System.Drawing.Size(256, 16)
        Me.labState.TabIndex = 4
        '
        'frmPrice
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(600, 480)
        Me.Controls.Add(Me.dgPrice)
        Me.Controls.Add(Me.PanBottom)
        Me.Name = "frmPrice"
        Me.Text = "价格设置"
        Me.Controls.SetChildIndex(Me.PanBottom, 0)
        Me.Controls.SetChildIndex(Me.dgPrice, 0)
        Me.PanBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
