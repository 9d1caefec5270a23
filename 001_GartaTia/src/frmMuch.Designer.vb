Partial Class frmMuch
    Inherits FormTemplate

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

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    Friend WithEvents lvMoney As System.Windows.Forms.ListView
    Friend WithEvents ColDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColTime As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColMuch As System.Windows.Forms.ColumnHeader
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents lableft As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents PanSearch As System.Windows.Forms.Panel
    Friend WithEvents GrpMuch As System.Windows.Forms.GroupBox
    Friend WithEvents labels As System.Windows.Forms.Label
    Friend WithEvents txtMoneyFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtMoneyTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ColMemo As System.Windows.Forms.ColumnHeader
    Friend WithEvents BtnSearch As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lvMoney = New System.Windows.Forms.ListView()
        Me.ColDate = New System.Windows.Forms.ColumnHeader()
        Me.ColTime = New System.Windows.Forms.ColumnHeader()
        Me.ColMuch = New System.Windows.Forms.ColumnHeader()
        Me.ColMemo = New System.Windows.Forms.ColumnHeader()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.lableft = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.PanSearch = New System.Windows.Forms.Panel()
        Me.GrpMuch = New System.Windows.Forms.GroupBox()
        Me.BtnSearch = New System.Windows.Forms.Button()
        Me.labels = New System.Windows.Forms.Label()
        Me.txtMoneyFrom = New System.Windows.Forms.DateTimePicker()
        Me.txtMoneyTo = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel4.SuspendLayout()
        Me.PanSearch.SuspendLayout()
        Me.GrpMuch.SuspendLayout()
        Me.SuspendLayout()
        '
        'lvMoney
        '
        Me.lvMoney.Alignment = System.Windows.Forms.ListViewAlignment.[Default]
        Me.lvMoney.AllowColumnReorder = True
        Me.lvMoney.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvMoney.BackColor = System.Drawing.SystemColors.Window
        Me.lvMoney.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvMoney.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColDate, Me.ColTime, Me.ColMuch, Me.ColMemo})
        Me.lvMoney.Font = New System.Drawing.Font("宋体", 12.0!)
        Me.lvMoney.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lvMoney.FullRowSelect = True
        Me.lvMoney.GridLines = True
        Me.lvMoney.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvMoney.LabelEdit = True
        Me.lvMoney.Location = New System.Drawing.Point(4, 72)
        Me.lvMoney.Name = "lvMoney"
        Me.lvMoney.Size = New System.Drawing.Size(568, 264)
        Me.lvMoney.Sorting = System.Windows.Forms.SortOrder.Descending
        Me.lvMoney.TabIndex = 106
        Me.lvMoney.View = System.Windows.Forms.View.Details
        '
        'ColDate
        '
        Me.ColDate.Text = "日期"
        Me.ColDate.Width = 150
        '
        'ColTime
        '
        Me.ColTime.Text = "时间"
        Me.ColTime.Width = 150
        '
        'ColMuch
        '
        Me.ColMuch.Text = "费用"
        Me.ColMuch.Width = 150
        '
        'ColMemo
        '
        Me.ColMemo.Text = "备注"
        Me.ColMemo.Width = 100
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.Controls.Add(Me.lableft)
        Me.Panel4.Controls.Add(Me.Label8)
        Me.Panel4.Location = New System.Drawing.Point(3, 341)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(570, 32)
        Me.Panel4.TabIndex = 119
        '
        'lableft
        '
        Me.lableft.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lableft.Location = New System.Drawing.Point(448, 11)
        Me.lableft.Name = "lableft"
        Me.lableft.Size = New System.Drawing.Size(88, 16)
        Me.lableft.TabIndex = 105
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.Location = New System.Drawing.Point(379, 11)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 16)
        Me.Label8.TabIndex = 104
        Me.Label8.Text = "余额："
        '
        'PanSearch
        '
        Me.PanSearch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanSearch.BackColor = System.Drawing.Color.Transparent
        Me.PanSearch.Controls.Add(Me.GrpMuch)
        Me.PanSearch.DockPadding.Bottom = 2
        Me.PanSearch.DockPadding.Left = 2
        Me.PanSearch.DockPadding.Right = 2
        Me.PanSearch.Location = New System.Drawing.Point(3, 28)
        Me.PanSearch.Name = "PanSearch"
        Me.PanSearch.Size = New System.Drawing.Size(570, 42)
        Me.PanSearch.TabIndex = 120
        '
        'GrpMuch
        '
        Me.GrpMuch.Controls.Add(Me.BtnSearch)
        Me.GrpMuch.Controls.Add(Me.labels)
        Me.GrpMuch.Controls.Add(Me.txtMoneyFrom)
        Me.GrpMuch.Controls.Add(Me.txtMoneyTo)
        Me.GrpMuch.Controls.Add(Me.Label7)
        Me.GrpMuch.Controls.Add(Me.Label6)
        Me.GrpMuch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrpMuch.Location = New System.Drawing.Point(2, 0)
        Me.GrpMuch.Name = "GrpMuch"
        Me.GrpMuch.Size = New System.Drawing.Size(566, 40)
        Me.GrpMuch.TabIndex = 57
        Me.GrpMuch.TabStop = False
        '
        'BtnSearch
        '
        Me.BtnSearch.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BtnSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnSearch.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.BtnSearch.ForeColor = System.Drawing.Color.RoyalBlue
        Me.BtnSearch.Location = New System.Drawing.Point(456, 13)
        Me.BtnSearch.Name = "BtnSearch"
        Me.BtnSearch.Size = New System.Drawing.Size(56, 21)
        Me.BtnSearch.TabIndex = 109
        Me.BtnSearch.Text = "查询"
        Me.BtnSearch.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'labels
        '
        Me.labels.Location = New System.Drawing.Point(71, 18)
        Me.labels.Name = "labels"
        Me.labels.Size = New System.Drawing.Size(72, 16)
        Me.labels.TabIndex = 107
        Me.labels.Text = "费用检索："
        '
        'txtMoneyFrom
        '
        Me.txtMoneyFrom.Location = New System.Drawing.Point(167, 14)
        Me.txtMoneyFrom.Name = "txtMoneyFrom"
        Me.txtMoneyFrom.Size = New System.Drawing.Size(120, 21)
        Me.txtMoneyFrom.TabIndex = 61
        '
        'txtMoneyTo
        '
        Me.txtMoneyTo.Location = New System.Drawing.Point(320, 14)
        Me.txtMoneyTo.Name = "txtMoneyTo"
        Me.txtMoneyTo.Size = New System.Drawing.Size(120, 21)
        Me.txtMoneyTo.TabIndex = 6
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(295, 18)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(16, 16)
        Me.Label7.TabIndex = 58
        Me.Label7.Text = "至："
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(143, 18)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(16, 16)
        Me.Label6.TabIndex = 57
        Me.Label6.Text = "从："
        '
        'frmMuch
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(576, 376)
        Me.Controls.Add(Me.PanSearch)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.lvMoney)
        Me.Name = "frmMuch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "费用清单"
        Me.Controls.SetChildIndex(Me.lvMoney, 0)
        Me.Controls.SetChildIndex(Me.Panel4, 0)
        Me.Controls.SetChildIndex(Me.PanSearch, 0)
        Me.Panel4.ResumeLayout(False)
        Me.PanSearch.ResumeLayout(False)
        Me.GrpMuch.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
