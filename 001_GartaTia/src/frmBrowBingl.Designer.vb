Partial Class frmBrowBingl
    Inherits GartaTia.FormTemplate

#Region " Windows 窗体设计器生成的代码 "

    '窗体重写 dispose 以清理组件列表。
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

    Friend WithEvents BinglDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents BinglID As System.Windows.Forms.ColumnHeader
    Friend WithEvents BinglName As System.Windows.Forms.ColumnHeader
    Friend WithEvents BinglSex As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvBingl As System.Windows.Forms.ListView
    Friend WithEvents ToolBar2 As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents GrpBingl As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents Catalog As System.Windows.Forms.ColumnHeader
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents datend As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtBinglDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents BtnSearch As System.Windows.Forms.Button
    Friend WithEvents txtBinglName As System.Windows.Forms.TextBox
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmBrowBingl))
        Me.BinglDate = New System.Windows.Forms.ColumnHeader()
        Me.BinglID = New System.Windows.Forms.ColumnHeader()
        Me.BinglName = New System.Windows.Forms.ColumnHeader()
        Me.BinglSex = New System.Windows.Forms.ColumnHeader()
        Me.lvBingl = New System.Windows.Forms.ListView()
        Me.Catalog = New System.Windows.Forms.ColumnHeader()
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBar2 = New System.Windows.Forms.ToolBar()
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton()
        Me.GrpBingl = New System.Windows.Forms.GroupBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.txtBinglName = New System.Windows.Forms.TextBox()
        Me.BtnSearch = New System.Windows.Forms.Button()
        Me.txtBinglDate = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.datend = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ToolBar1 = New System.Windows.Forms.ToolBar()
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton()
        Me.GrpBingl.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'BinglDate
        '
        Me.BinglDate.Text = "就诊日期"
        Me.BinglDate.Width = 200
        '
        'BinglID
        '
        Me.BinglID.Text = "病例号"
        Me.BinglID.Width = 260
        '
        'BinglName
        '
        Me.BinglName.Text = "患者姓名"
        Me.BinglName.Width = 100
        '
        'BinglSex
        '
        Me.BinglSex.Text = "性别"
        Me.BinglSex.Width = 50
        '
        'lvBingl
        '
        Me.lvBingl.Alignment = System.Windows.Forms.ListViewAlignment.[Default]
        Me.lvBingl.AllowColumnReorder = True
        Me.lvBingl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvBingl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvBingl.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Catalog, Me.BinglDate, Me.BinglID, Me.BinglName, Me.BinglSex})
        Me.lvBingl.ContextMenu = Me.ContextMenu1
        Me.lvBingl.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lvBingl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lvBingl.FullRowSelect = True
        Me.lvBingl.GridLines = True
        Me.lvBingl.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvBingl.Location = New System.Drawing.Point(8, 80)
        Me.lvBingl.Name = "lvBingl"
        Me.lvBingl.Size = New System.Drawing.Size(656, 312)
        Me.lvBingl.SmallImageList = Me.ImageList1
        Me.lvBingl.Sorting = System.Windows.Forms.SortOrder.Descending
        Me.lvBingl.TabIndex = 0
        Me.lvBingl.View = System.Windows.Forms.View.Details
        '
        'Catalog
        '
        Me.Catalog.Text = ""
        Me.Catalog.Width = 30
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem2})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.Text = "修改处方"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.Text = "处方计价"
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ToolBar2
        '
        Me.ToolBar2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ToolBar2.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar2.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton5})
        Me.ToolBar2.ButtonSize = New System.Drawing.Size(60, 22)
        Me.ToolBar2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ToolBar2.Divider = False
        Me.ToolBar2.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBar2.DropDownArrows = True
        Me.ToolBar2.Enabled = False
        Me.ToolBar2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ToolBar2.Location = New System.Drawing.Point(376, 400)
        Me.ToolBar2.Name = "ToolBar2"
        Me.ToolBar2.ShowToolTips = True
        Me.ToolBar2.Size = New System.Drawing.Size(112, 26)
        Me.ToolBar2.TabIndex = 102
        Me.ToolBar2.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
        Me.ToolBar2.Visible = False
        Me.ToolBar2.Wrappable = False
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.Text = "导入本地病例库"
        '
        'GrpBingl
        '
        Me.GrpBingl.Controls.Add(Me.Button2)
        Me.GrpBingl.Controls.Add(Me.txtBinglName)
        Me.GrpBingl.Controls.Add(Me.BtnSearch)
        Me.GrpBingl.Controls.Add(Me.txtBinglDate)
        Me.GrpBingl.Controls.Add(Me.Label2)
        Me.GrpBingl.Controls.Add(Me.Label5)
        Me.GrpBingl.Controls.Add(Me.datend)
        Me.GrpBingl.Controls.Add(Me.Label3)
        Me.GrpBingl.Location = New System.Drawing.Point(8, 32)
        Me.GrpBingl.Name = "GrpBingl"
        Me.GrpBingl.Size = New System.Drawing.Size(640, 45)
        Me.GrpBingl.TabIndex = 103
        Me.GrpBingl.TabStop = False
        '
        'Button2
        '
        Me.Button2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Button2.Location = New System.Drawing.Point(556, 19)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(76, 21)
        Me.Button2.TabIndex = 83
        Me.Button2.Text = "远程病例库"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtBinglName
        '
        Me.txtBinglName.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtBinglName.Location = New System.Drawing.Point(72, 16)
        Me.txtBinglName.Name = "txtBinglName"
        Me.txtBinglName.Size = New System.Drawing.Size(80, 21)
        Me.txtBinglName.TabIndex = 75
        Me.txtBinglName.Text = ""
        '
        'BtnSearch
        '
        Me.BtnSearch.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.BtnSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnSearch.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.BtnSearch.ForeColor = System.Drawing.Color.RoyalBlue
        Me.BtnSearch.Location = New System.Drawing.Point(468, 19)
        Me.BtnSearch.Name = "BtnSearch"
        Me.BtnSearch.Size = New System.Drawing.Size(76, 21)
        Me.BtnSearch.TabIndex = 81
        Me.BtnSearch.Text = "本地病例库"
        Me.BtnSearch.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtBinglDate
        '
        Me.txtBinglDate.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtBinglDate.Location = New System.Drawing.Point(184, 16)
        Me.txtBinglDate.Name = "txtBinglDate"
        Me.txtBinglDate.Size = New System.Drawing.Size(120, 21)
        Me.txtBinglDate.TabIndex = 73
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.Location = New System.Drawing.Point(160, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(16, 16)
        Me.Label2.TabIndex = 78
        Me.Label2.Text = "从"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label5.Location = New System.Drawing.Point(312, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(16, 16)
        Me.Label5.TabIndex = 80
        Me.Label5.Text = "至："
        '
        'datend
        '
        Me.datend.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.datend.Location = New System.Drawing.Point(336, 16)
        Me.datend.Name = "datend"
        Me.datend.Size = New System.Drawing.Size(120, 21)
        Me.datend.TabIndex = 74
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(73, 16)
        Me.Label3.TabIndex = 79
        Me.Label3.Text = "患者姓名："
        '
        'RadioButton1
        '
        Me.RadioButton1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RadioButton1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.RadioButton1.ImageIndex = 2
        Me.RadioButton1.ImageList = Me.ImageList1
        Me.RadioButton1.Location = New System.Drawing.Point(48, 8)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(72, 24)
        Me.RadioButton1.TabIndex = 104
        Me.RadioButton1.Text = "未提交"
        Me.RadioButton1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RadioButton2
        '
        Me.RadioButton2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RadioButton2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.RadioButton2.ImageIndex = 1
        Me.RadioButton2.ImageList = Me.ImageList1
        Me.RadioButton2.Location = New System.Drawing.Point(216, 8)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(96, 24)
        Me.RadioButton2.TabIndex = 105
        Me.RadioButton2.Text = "修改过处方"
        Me.RadioButton2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RadioButton3
        '
        Me.RadioButton3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RadioButton3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.RadioButton3.ImageIndex = 0
        Me.RadioButton3.ImageList = Me.ImageList1
        Me.RadioButton3.Location = New System.Drawing.Point(120, 8)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(96, 24)
        Me.RadioButton3.TabIndex = 106
        Me.RadioButton3.Text = "提交已返回"
        Me.RadioButton3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RadioButton4
        '
        Me.RadioButton4.Checked = True
        Me.RadioButton4.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RadioButton4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.RadioButton4.ImageIndex = 3
        Me.RadioButton4.ImageList = Me.ImageList1
        Me.RadioButton4.Location = New System.Drawing.Point(312, 8)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(64, 24)
        Me.RadioButton4.TabIndex = 107
        Me.RadioButton4.TabStop = True
        Me.RadioButton4.Text = "全部"
        Me.RadioButton4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 24)
        Me.Label1.TabIndex = 108
        Me.Label1.Text = "筛选："
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.RadioButton1)
        Me.Panel1.Controls.Add(Me.RadioButton4)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.RadioButton2)
        Me.Panel1.Controls.Add(Me.RadioButton3)
        Me.Panel1.Location = New System.Drawing.Point(8, 400)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(376, 32)
        Me.Panel1.TabIndex = 109
        '
        'ToolBar1
        '
        Me.ToolBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton2, Me.ToolBarButton4, Me.ToolBarButton3})
        Me.ToolBar1.ButtonSize = New System.Drawing.Size(60, 22)
        Me.ToolBar1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ToolBar1.Divider = False
        Me.ToolBar1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.Enabled = False
        Me.ToolBar1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ToolBar1.Location = New System.Drawing.Point(488, 400)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(173, 26)
        Me.ToolBar1.TabIndex = 110
        Me.ToolBar1.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
        Me.ToolBar1.Visible = False
        Me.ToolBar1.Wrappable = False
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Text = "预览"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Text = "复诊"
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Text = "删除"
        '
        'frmBrowBingl
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 16)
        Me.ClientSize = New System.Drawing.Size(672, 448)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GrpBingl)
        Me.Controls.Add(Me.lvBingl)
        Me.Controls.Add(Me.ToolBar2)
        Me.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.KeyPreview = True
        Me.Name = "frmBrowBingl"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "病例库"
        Me.Controls.SetChildIndex(Me.ToolBar2, 0)
        Me.Controls.SetChildIndex(Me.lvBingl, 0)
        Me.Controls.SetChildIndex(Me.GrpBingl, 0)
        Me.Controls.SetChildIndex(Me.Panel1, 0)
        Me.Controls.SetChildIndex(Me.ToolBar1, 0)
        Me.GrpBingl.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
