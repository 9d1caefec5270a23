Option Strict On
Option Explicit On 

Imports System.Windows.Forms


Partial Class frmTips
    Inherits FormTemplate

#Region " Windows 窗体设计器生成的代码 "

    'Form 重写 Dispose，以清理组件列表。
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

    Friend WithEvents lvdoctors As System.Windows.Forms.ListView
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents Button1 As System.Windows.Forms.Button
    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmTips))
        Me.lvdoctors = New System.Windows.Forms.ListView
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.Button1 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lvdoctors
        '
        Me.lvdoctors.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvdoctors.CheckBoxes = True
        Me.lvdoctors.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.lvdoctors.Location = New System.Drawing.Point(9, 33)
        Me.lvdoctors.Name = "lvdoctors"
        Me.lvdoctors.Size = New System.Drawing.Size(391, 151)
        Me.lvdoctors.TabIndex = 4
        Me.lvdoctors.View = System.Windows.Forms.View.List
        '
        'ImageList2
        '
        Me.ImageList2.ImageSize = New System.Drawing.Size(32, 32)
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(164, 192)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 24)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "确认"
        '
        'frmTips
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(408, 224)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.lvdoctors)
        Me.Name = "frmTips"
        Me.Text = "问诊提示"
        Me.Controls.SetChildIndex(Me.lvdoctors, 0)
        Me.Controls.SetChildIndex(Me.Button1, 0)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
