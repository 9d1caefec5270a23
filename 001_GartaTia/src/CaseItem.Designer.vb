<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CaseItem
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents dlgsel As dlgSelecter = New dlgSelecter
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkSerious As System.Windows.Forms.CheckBox
    Friend WithEvents txtTd1 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtTd2 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents BtnTime As System.Windows.Forms.Button
    Friend WithEvents BtnOther As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BtnDel As System.Windows.Forms.Button
    Friend WithEvents txtYear As System.Windows.Forms.TextBox
    Friend WithEvents txtMonth As System.Windows.Forms.TextBox
    Friend WithEvents txtDay As System.Windows.Forms.TextBox

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend level As String

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtDay = New System.Windows.Forms.TextBox
        Me.txtMonth = New System.Windows.Forms.TextBox
        Me.txtYear = New System.Windows.Forms.TextBox
        Me.BtnDel = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.BtnOther = New System.Windows.Forms.Button
        Me.BtnTime = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkSerious = New System.Windows.Forms.CheckBox
        Me.txtTd1 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtTd2 = New System.Windows.Forms.TextBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.txtDay)
        Me.GroupBox1.Controls.Add(Me.txtMonth)
        Me.GroupBox1.Controls.Add(Me.txtYear)
        Me.GroupBox1.Controls.Add(Me.BtnDel)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.BtnOther)
        Me.GroupBox1.Controls.Add(Me.BtnTime)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.chkSerious)
        Me.GroupBox1.Controls.Add(Me.txtTd1)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtTd2)
        Me.GroupBox1.Font = New System.Drawing.Font("宋体", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.Maroon
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(255, 72)
        Me.GroupBox1.TabIndex = 42
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Caption"
        '
        'txtDay
        '
        Me.txtDay.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtDay.Location = New System.Drawing.Point(200, 16)
        Me.txtDay.MaxLength = 2
        Me.txtDay.Name = "txtDay"
        Me.txtDay.Size = New System.Drawing.Size(24, 21)
        Me.txtDay.TabIndex = 65
        Me.txtDay.Text = "0"
        '
        'txtMonth
        '
        Me.txtMonth.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtMonth.Location = New System.Drawing.Point(160, 16)
        Me.txtMonth.MaxLength = 2
        Me.txtMonth.Name = "txtMonth"
        Me.txtMonth.Size = New System.Drawing.Size(24, 21)
        Me.txtMonth.TabIndex = 64
        Me.txtMonth.Text = "0"
        '
        'txtYear
        '
        Me.txtYear.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtYear.Location = New System.Drawing.Point(120, 16)
        Me.txtYear.MaxLength = 2
        Me.txtYear.Name = "txtYear"
        Me.txtYear.Size = New System.Drawing.Size(24, 21)
        Me.txtYear.TabIndex = 63
        Me.txtYear.Text = "0"
        '
        'BtnDel
        '
        Me.BtnDel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BtnDel.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.BtnDel.Location = New System.Drawing.Point(238, 2)
        Me.BtnDel.Name = "BtnDel"
        Me.BtnDel.Size = New System.Drawing.Size(16, 16)
        Me.BtnDel.TabIndex = 58
        Me.BtnDel.Text = "×"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(16, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(184, 16)
        Me.Label2.TabIndex = 57
        Me.Label2.Text = "优先考虑该信息吗？"
        '
        'BtnOther
        '
        Me.BtnOther.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BtnOther.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.BtnOther.Location = New System.Drawing.Point(32, 48)
        Me.BtnOther.Name = "BtnOther"
        Me.BtnOther.Size = New System.Drawing.Size(96, 20)
        Me.BtnOther.TabIndex = 56
        Me.BtnOther.Text = "选加重缓解因素"
        Me.BtnOther.Visible = False
        '
        'BtnTime
        '
        Me.BtnTime.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BtnTime.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.BtnTime.Location = New System.Drawing.Point(32, 80)
        Me.BtnTime.Name = "BtnTime"
        Me.BtnTime.Size = New System.Drawing.Size(96, 20)
        Me.BtnTime.TabIndex = 55
        Me.BtnTime.Text = "选发作时间特点"
        Me.BtnTime.Visible = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(24, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 16)
        Me.Label1.TabIndex = 54
        Me.Label1.Text = "该信息出现时长"
        '
        'chkSerious
        '
        Me.chkSerious.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.chkSerious.Location = New System.Drawing.Point(208, 48)
        Me.chkSerious.Name = "chkSerious"
        Me.chkSerious.Size = New System.Drawing.Size(32, 18)
        Me.chkSerious.TabIndex = 52
        Me.chkSerious.Text = "是"
        '
        'txtTd1
        '
        Me.txtTd1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtTd1.Location = New System.Drawing.Point(136, 80)
        Me.txtTd1.Name = "txtTd1"
        Me.txtTd1.Size = New System.Drawing.Size(104, 21)
        Me.txtTd1.TabIndex = 50
        Me.txtTd1.Text = ""
        Me.txtTd1.Visible = False
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(144, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(17, 16)
        Me.Label7.TabIndex = 45
        Me.Label7.Text = "年"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(184, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(17, 16)
        Me.Label8.TabIndex = 49
        Me.Label8.Text = "月"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(224, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(17, 16)
        Me.Label9.TabIndex = 48
        Me.Label9.Text = "天"
        '
        'txtTd2
        '
        Me.txtTd2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtTd2.Location = New System.Drawing.Point(136, 48)
        Me.txtTd2.Name = "txtTd2"
        Me.txtTd2.Size = New System.Drawing.Size(104, 21)
        Me.txtTd2.TabIndex = 51
        Me.txtTd2.Text = ""
        Me.txtTd2.Visible = False
        '
        'CaseItem
        '
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "CaseItem"
        Me.Size = New System.Drawing.Size(256, 72)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
