Partial Class frmModifyCF
    Inherits FormTemplate

#Region " Windows 窗体设计器生成的代码 "

    Private components As System.ComponentModel.IContainer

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
    ' 注意: 下面的过程是 Windows 窗体设计器所必需的
    ' 可以用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    Friend WithEvents txtChufang As System.Windows.Forms.TextBox
    Friend WithEvents BtnOk As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.txtChufang = New System.Windows.Forms.TextBox
        Me.BtnOk = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'txtChufang
        '
        Me.txtChufang.Location = New System.Drawing.Point(24, 40)
        Me.txtChufang.Multiline = True
        Me.txtChufang.Name = "txtChufang"
        Me.txtChufang.Size = New System.Drawing.Size(672, 272)
        Me.txtChufang.TabIndex = 14
        Me.txtChufang.Text = ""
        '
        'BtnOk
        '
        Me.BtnOk.Location = New System.Drawing.Point(296, 336)
        Me.BtnOk.Name = "BtnOk"
        Me.BtnOk.TabIndex = 15
        Me.BtnOk.Text = "确定"
        '
        'frmModifyCF
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(712, 456)
        Me.Controls.Add(Me.BtnOk)
        Me.Controls.Add(Me.txtChufang)
        Me.Name = "frmModifyCF"
        Me.Text = "修改处方"
        Me.Controls.SetChildIndex(Me.txtChufang, 0)
        Me.Controls.SetChildIndex(Me.BtnOk, 0)
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
