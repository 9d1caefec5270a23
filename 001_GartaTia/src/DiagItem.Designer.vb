Partial Class DiagItem
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If

        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LabDisease As System.Windows.Forms.Label

    '注意：以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.LabDisease = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Panel5
        '
        Me.Panel5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel5.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.Panel5.Location = New System.Drawing.Point(20, 96)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(480, 1)
        Me.Panel5.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(40, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(220, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "该患者是否还伴随出现以下症状："
        '
        'LabDisease
        '
        Me.LabDisease.Location = New System.Drawing.Point(24, 12)
        Me.LabDisease.Name = "LabDisease"
        Me.LabDisease.Size = New System.Drawing.Size(480, 16)
        Me.LabDisease.TabIndex = 0
        Me.LabDisease.Text = "1、可能是_______"
        '
        'DiagItem
        '
        Me.Controls.Add(Me.LabDisease)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Panel5)
        Me.Name = "DiagItem"
        Me.Size = New System.Drawing.Size(548, 104)
        Me.ResumeLayout(False)

    End Sub

End Class
