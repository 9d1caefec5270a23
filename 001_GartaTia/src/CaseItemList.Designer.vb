Partial Class CaseItemList
    Inherits System.Windows.Forms.UserControl

    '用户控件重写 Dispose，以清理组件列表。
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

    '注意: Windows 窗体设计器所必需的过程
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.AutoScroll = True
        Me.Name = "CaseItemList"
        Me.Size = New System.Drawing.Size(264, 416)

    End Sub

End Class
