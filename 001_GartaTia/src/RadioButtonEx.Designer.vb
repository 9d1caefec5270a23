Partial Class RadioButtonEx
    Inherits System.Windows.Forms.UserControl

    ' UserControl 重写 Dispose，以清理组件列表。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ' 可以使用 Windows 窗体设计器修改。   
    ' 不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.AutoScroll = True
        Me.Name = "RadioButtonEx"
        Me.Size = New System.Drawing.Size(184, 360)
    End Sub
End Class
