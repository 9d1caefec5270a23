Partial Class frmRestrict
    Inherits FormTemplate

    'Windows 窗体设计器生成的代码

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents lstGuoMin As System.Windows.Forms.ListBox
    Friend WithEvents txtGuoMin As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents WmItemList1 As GartaTia.WMItemList
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents chk4 As System.Windows.Forms.CheckBox
    Friend WithEvents chk3 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents rb1 As System.Windows.Forms.RadioButton
    Friend WithEvents rb2 As System.Windows.Forms.RadioButton
    Friend WithEvents cb2 As System.Windows.Forms.CheckBox
    Friend WithEvents cb3 As System.Windows.Forms.CheckBox
    Friend WithEvents cb4 As System.Windows.Forms.CheckBox
    Friend WithEvents cb1 As System.Windows.Forms.CheckBox
    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它.
    '不要使用代码编辑器修改它.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lstGuoMin = New System.Windows.Forms.ListBox()
        Me.txtGuoMin = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.chk4 = New System.Windows.Forms.CheckBox()
        Me.chk3 = New System.Windows.Forms.CheckBox()
        Me.chk2 = New System.Windows.Forms.CheckBox()
        Me.chk1 = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.WmItemList1 = New GartaTia.WMItemList()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.rb1 = New System.Windows.Forms.RadioButton()
        Me.rb2 = New System.Windows.Forms.RadioButton()
        Me.cb2 = New System.Windows.Forms.CheckBox()
        Me.cb3 = New System.Windows.Forms.CheckBox()
        Me.cb4 = New System.Windows.Forms.CheckBox()
        Me.cb1 = New System.Windows.Forms.CheckBox()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstGuoMin
        '
        Me.lstGuoMin.ItemHeight = 12
        Me.lstGuoMin.Location = New System.Drawing.Point(124, 127)
        Me.lstGuoMin.Name = "lstGuoMin"
        Me.lstGuoMin.Size = New System.Drawing.Size(144, 136)
        Me.lstGuoMin.TabIndex = 132
        Me.lstGuoMin.Visible = False
        '
        'txtGuoMin
        '
        Me.txtGuoMin.Location = New System.Drawing.Point(124, 104)
        Me.txtGuoMin.Name = "txtGuoMin"
        Me.txtGuoMin.Size = New System.Drawing.Size(144, 21)
        Me.txtGuoMin.TabIndex = 131
        Me.txtGuoMin.Text = ""
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(32, 108)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(92, 16)
        Me.Label24.TabIndex = 130
        Me.Label24.Text = "患者过敏药物："
        '
        'chk4
        '
        Me.chk4.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.chk4.Location = New System.Drawing.Point(330, 68)
        Me.chk4.Name = "chk4"
        Me.chk4.Size = New System.Drawing.Size(80, 24)
        Me.chk4.TabIndex = 129
        Me.chk4.Text = "过敏体质"
        '
        'chk3
        '
        Me.chk3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.chk3.Location = New System.Drawing.Point(240, 68)
        Me.chk3.Name = "chk3"
        Me.chk3.Size = New System.Drawing.Size(64, 24)
        Me.chk3.TabIndex = 128
        Me.chk3.Text = "哺乳期"
        '
        'chk2
        '
        Me.chk2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.chk2.Location = New System.Drawing.Point(150, 68)
        Me.chk2.Name = "chk2"
        Me.chk2.Size = New System.Drawing.Size(64, 24)
        Me.chk2.TabIndex = 127
        Me.chk2.Text = "妊娠期"
        '
        'chk1
        '
        Me.chk1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.chk1.Location = New System.Drawing.Point(60, 68)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(64, 24)
        Me.chk1.TabIndex = 126
        Me.chk1.Text = "月经期"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(32, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(144, 16)
        Me.Label1.TabIndex = 134
        Me.Label1.Text = "患者是否处于以下情形："
        '
        'WmItemList1
        '
        Me.WmItemList1.AutoScroll = True
        Me.WmItemList1.BackColor = System.Drawing.SystemColors.Window
        Me.WmItemList1.Content = ""
        Me.WmItemList1.Location = New System.Drawing.Point(60, 150)
        Me.WmItemList1.Name = "WmItemList1"
        Me.WmItemList1.Size = New System.Drawing.Size(368, 76)
        Me.WmItemList1.Style = System.Windows.Forms.Orientation.Horizontal
        Me.WmItemList1.TabIndex = 135
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.SystemColors.Control
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.Button1)
        Me.Panel3.Location = New System.Drawing.Point(124, 262)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(144, 24)
        Me.Panel3.TabIndex = 136
        Me.Panel3.Visible = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 16)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "可多选"
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1.Location = New System.Drawing.Point(100, 0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(40, 20)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "关闭"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Location = New System.Drawing.Point(58, 148)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(372, 80)
        Me.Panel1.TabIndex = 137
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOk.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnOk.Location = New System.Drawing.Point(288, 348)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(68, 24)
        Me.btnOk.TabIndex = 138
        Me.btnOk.Text = "确认"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(356, 348)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(64, 24)
        Me.btnCancel.TabIndex = 139
        Me.btnCancel.Text = "取消"
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.SystemColors.GrayText
        Me.Panel2.Location = New System.Drawing.Point(15, 340)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(455, 1)
        Me.Panel2.TabIndex = 140
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.BackColor = System.Drawing.SystemColors.Window
        Me.Panel4.Location = New System.Drawing.Point(15, 341)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(455, 1)
        Me.Panel4.TabIndex = 141
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(32, 252)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(92, 16)
        Me.Label2.TabIndex = 142
        Me.Label2.Text = "药物处方范围："
        '
        'rb1
        '
        Me.rb1.Checked = True
        Me.rb1.Location = New System.Drawing.Point(60, 276)
        Me.rb1.Name = "rb1"
        Me.rb1.Size = New System.Drawing.Size(48, 20)
        Me.rb1.TabIndex = 143
        Me.rb1.TabStop = True
        Me.rb1.Text = "全部"
        '
        'rb2
        '
        Me.rb2.Location = New System.Drawing.Point(132, 276)
        Me.rb2.Name = "rb2"
        Me.rb2.Size = New System.Drawing.Size(80, 20)
        Me.rb2.TabIndex = 147
        Me.rb2.Text = "我的药库"
        '
        'cb2
        '
        Me.cb2.Enabled = False
        Me.cb2.Location = New System.Drawing.Point(172, 304)
        Me.cb2.Name = "cb2"
        Me.cb2.Size = New System.Drawing.Size(52, 24)
        Me.cb2.TabIndex = 148
        Me.cb2.Text = "医保"
        '
        'cb3
        '
        Me.cb3.Enabled = False
        Me.cb3.Location = New System.Drawing.Point(240, 304)
        Me.cb3.Name = "cb3"
        Me.cb3.Size = New System.Drawing.Size(48, 24)
        Me.cb3.TabIndex = 149
        Me.cb3.Text = "公费"
        '
        'cb4
        '
        Me.cb4.Enabled = False
        Me.cb4.Location = New System.Drawing.Point(308, 304)
        Me.cb4.Name = "cb4"
        Me.cb4.Size = New System.Drawing.Size(52, 24)
        Me.cb4.TabIndex = 150
        Me.cb4.Text = "工伤"
        '
        'cb1
        '
        Me.cb1.Location = New System.Drawing.Point(60, 304)
        Me.cb1.Name = "cb1"
        Me.cb1.Size = New System.Drawing.Size(100, 24)
        Me.cb1.TabIndex = 151
        Me.cb1.Text = "国家基本药物"
        '
        'frmRestrict
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(488, 388)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.cb1)
        Me.Controls.Add(Me.cb4)
        Me.Controls.Add(Me.cb3)
        Me.Controls.Add(Me.cb2)
        Me.Controls.Add(Me.rb2)
        Me.Controls.Add(Me.rb1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lstGuoMin)
        Me.Controls.Add(Me.txtGuoMin)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.chk4)
        Me.Controls.Add(Me.chk3)
        Me.Controls.Add(Me.chk2)
        Me.Controls.Add(Me.chk1)
        Me.Controls.Add(Me.WmItemList1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Name = "frmRestrict"
        Me.Text = "处方约束"
        Me.Controls.SetChildIndex(Me.btnOk, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.Panel4, 0)
        Me.Controls.SetChildIndex(Me.Panel2, 0)
        Me.Controls.SetChildIndex(Me.Panel1, 0)
        Me.Controls.SetChildIndex(Me.WmItemList1, 0)
        Me.Controls.SetChildIndex(Me.chk1, 0)
        Me.Controls.SetChildIndex(Me.chk2, 0)
        Me.Controls.SetChildIndex(Me.chk3, 0)
        Me.Controls.SetChildIndex(Me.chk4, 0)
        Me.Controls.SetChildIndex(Me.Label24, 0)
        Me.Controls.SetChildIndex(Me.txtGuoMin, 0)
        Me.Controls.SetChildIndex(Me.lstGuoMin, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.rb1, 0)
        Me.Controls.SetChildIndex(Me.rb2, 0)
        Me.Controls.SetChildIndex(Me.cb2, 0)
        Me.Controls.SetChildIndex(Me.cb3, 0)
        Me.Controls.SetChildIndex(Me.cb4, 0)
        Me.Controls.SetChildIndex(Me.cb1, 0)
        Me.Controls.SetChildIndex(Me.Panel3, 0)
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
