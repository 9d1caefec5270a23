Partial Class frmMainC
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        cfsv = Nothing
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents picledge As System.Windows.Forms.PictureBox
    Friend WithEvents picredge As System.Windows.Forms.PictureBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents PanToolbar As System.Windows.Forms.Panel
    Friend WithEvents PicMuch As System.Windows.Forms.PictureBox
    Friend WithEvents PicXymemo As System.Windows.Forms.PictureBox
    Friend WithEvents PicSearch As System.Windows.Forms.PictureBox
    Friend WithEvents PicNew As System.Windows.Forms.PictureBox
    Friend WithEvents PicAstant As System.Windows.Forms.PictureBox
    Friend WithEvents PanMenu As System.Windows.Forms.Panel
    Friend WithEvents PanBK As System.Windows.Forms.Panel
    Friend WithEvents picbledge As System.Windows.Forms.PictureBox
    Friend WithEvents picbmedge As System.Windows.Forms.PictureBox
    Friend WithEvents picbredge As System.Windows.Forms.PictureBox
    Friend WithEvents PicWan As System.Windows.Forms.PictureBox
    Friend WithEvents PicWinExt As System.Windows.Forms.PictureBox
    Friend WithEvents PicWinMax As System.Windows.Forms.PictureBox
    Friend WithEvents PicWinMin As System.Windows.Forms.PictureBox
    Friend WithEvents PanTitle As System.Windows.Forms.Panel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents LinkLabel1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents pic_title_r As System.Windows.Forms.PictureBox
    Friend WithEvents Pic_title_left As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMainC))
        Me.picbledge = New System.Windows.Forms.PictureBox
        Me.picledge = New System.Windows.Forms.PictureBox
        Me.picredge = New System.Windows.Forms.PictureBox
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.PanToolbar = New System.Windows.Forms.Panel
        Me.Label9 = New System.Windows.Forms.Label
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PicMuch = New System.Windows.Forms.PictureBox
        Me.PicXymemo = New System.Windows.Forms.PictureBox
        Me.PicSearch = New System.Windows.Forms.PictureBox
        Me.PicNew = New System.Windows.Forms.PictureBox
        Me.PicAstant = New System.Windows.Forms.PictureBox
        Me.PanMenu = New System.Windows.Forms.Panel
        Me.LinkLabel1 = New System.Windows.Forms.Label
        Me.PanBK = New System.Windows.Forms.Panel
        Me.PanTitle = New System.Windows.Forms.Panel
        Me.PicWan = New System.Windows.Forms.PictureBox
        Me.PicWinExt = New System.Windows.Forms.PictureBox
        Me.PicWinMax = New System.Windows.Forms.PictureBox
        Me.PicWinMin = New System.Windows.Forms.PictureBox
        Me.Pic_title_left = New System.Windows.Forms.PictureBox
        Me.pic_title_r = New System.Windows.Forms.PictureBox
        Me.picbmedge = New System.Windows.Forms.PictureBox
        Me.picbredge = New System.Windows.Forms.PictureBox
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label5 = New System.Windows.Forms.Label
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.PanToolbar.SuspendLayout()
        Me.PanMenu.SuspendLayout()
        Me.PanBK.SuspendLayout()
        Me.PanTitle.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'picbledge
        '
        Me.picbledge.Image = CType(resources.GetObject("picbledge.Image"), System.Drawing.Image)
        Me.picbledge.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.picbledge.Location = New System.Drawing.Point(0, 596)
        Me.picbledge.Name = "picbledge"
        Me.picbledge.Size = New System.Drawing.Size(42, 4)
        Me.picbledge.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picbledge.TabIndex = 66
        Me.picbledge.TabStop = False
        '
        'picledge
        '
        Me.picledge.BackgroundImage = CType(resources.GetObject("picledge.BackgroundImage"), System.Drawing.Image)
        Me.picledge.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.picledge.Location = New System.Drawing.Point(0, 97)
        Me.picledge.Name = "picledge"
        Me.picledge.Size = New System.Drawing.Size(4, 500)
        Me.picledge.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picledge.TabIndex = 65
        Me.picledge.TabStop = False
        '
        'picredge
        '
        Me.picredge.BackgroundImage = CType(resources.GetObject("picredge.BackgroundImage"), System.Drawing.Image)
        Me.picredge.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.picredge.Location = New System.Drawing.Point(796, 97)
        Me.picredge.Name = "picredge"
        Me.picredge.Size = New System.Drawing.Size(4, 500)
        Me.picredge.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picredge.TabIndex = 64
        Me.picredge.TabStop = False
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(35, 35)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImageList2
        '
        Me.ImageList2.ColorDepth = System.Windows.Forms.ColorDepth.Depth16Bit
        Me.ImageList2.ImageSize = New System.Drawing.Size(23, 23)
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Red
        '
        'PanToolbar
        '
        Me.PanToolbar.BackgroundImage = CType(resources.GetObject("PanToolbar.BackgroundImage"), System.Drawing.Image)
        Me.PanToolbar.Controls.Add(Me.Label9)
        Me.PanToolbar.Controls.Add(Me.PictureBox3)
        Me.PanToolbar.Controls.Add(Me.Label3)
        Me.PanToolbar.Controls.Add(Me.Label4)
        Me.PanToolbar.Controls.Add(Me.Label7)
        Me.PanToolbar.Controls.Add(Me.Label8)
        Me.PanToolbar.Controls.Add(Me.Label6)
        Me.PanToolbar.Controls.Add(Me.Label1)
        Me.PanToolbar.Controls.Add(Me.Label2)
        Me.PanToolbar.Controls.Add(Me.PictureBox2)
        Me.PanToolbar.Controls.Add(Me.PictureBox1)
        Me.PanToolbar.Controls.Add(Me.PicMuch)
        Me.PanToolbar.Controls.Add(Me.PicXymemo)
        Me.PanToolbar.Controls.Add(Me.PicSearch)
        Me.PanToolbar.Controls.Add(Me.PicNew)
        Me.PanToolbar.Controls.Add(Me.PicAstant)
        Me.PanToolbar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanToolbar.Location = New System.Drawing.Point(1, 58)
        Me.PanToolbar.Name = "PanToolbar"
        Me.PanToolbar.Size = New System.Drawing.Size(798, 38)
        Me.PanToolbar.TabIndex = 76
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(62, Byte), Integer), CType(CType(123, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(568, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(32, 16)
        Me.Label9.TabIndex = 96
        Me.Label9.Text = "备份"
        '
        'PictureBox3
        '
        Me.PictureBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox3.Location = New System.Drawing.Point(536, 2)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(35, 35)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 95
        Me.PictureBox3.TabStop = False
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(62, Byte), Integer), CType(CType(123, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(640, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 16)
        Me.Label3.TabIndex = 94
        Me.Label3.Text = "升级"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(62, Byte), Integer), CType(CType(123, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(720, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 16)
        Me.Label4.TabIndex = 93
        Me.Label4.Text = "培训"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(62, Byte), Integer), CType(CType(123, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(480, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 16)
        Me.Label7.TabIndex = 92
        Me.Label7.Text = "价格设置"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(62, Byte), Integer), CType(CType(123, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(392, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(32, 16)
        Me.Label8.TabIndex = 91
        Me.Label8.Text = "费用"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(62, Byte), Integer), CType(CType(123, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(280, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 16)
        Me.Label6.TabIndex = 90
        Me.Label6.Text = "疾病资料"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(62, Byte), Integer), CType(CType(123, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(176, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 16)
        Me.Label1.TabIndex = 89
        Me.Label1.Text = "病例库"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(62, Byte), Integer), CType(CType(123, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(72, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 16)
        Me.Label2.TabIndex = 88
        Me.Label2.Text = "新建报告"
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox2.Location = New System.Drawing.Point(606, 2)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(35, 35)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 85
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox1.Location = New System.Drawing.Point(686, 2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(35, 35)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 83
        Me.PictureBox1.TabStop = False
        '
        'PicMuch
        '
        Me.PicMuch.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicMuch.Image = CType(resources.GetObject("PicMuch.Image"), System.Drawing.Image)
        Me.PicMuch.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PicMuch.Location = New System.Drawing.Point(360, 2)
        Me.PicMuch.Name = "PicMuch"
        Me.PicMuch.Size = New System.Drawing.Size(35, 35)
        Me.PicMuch.TabIndex = 77
        Me.PicMuch.TabStop = False
        '
        'PicXymemo
        '
        Me.PicXymemo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicXymemo.Image = CType(resources.GetObject("PicXymemo.Image"), System.Drawing.Image)
        Me.PicXymemo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PicXymemo.Location = New System.Drawing.Point(240, 1)
        Me.PicXymemo.Name = "PicXymemo"
        Me.PicXymemo.Size = New System.Drawing.Size(35, 35)
        Me.PicXymemo.TabIndex = 2
        Me.PicXymemo.TabStop = False
        '
        'PicSearch
        '
        Me.PicSearch.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicSearch.Image = CType(resources.GetObject("PicSearch.Image"), System.Drawing.Image)
        Me.PicSearch.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PicSearch.Location = New System.Drawing.Point(142, 2)
        Me.PicSearch.Name = "PicSearch"
        Me.PicSearch.Size = New System.Drawing.Size(34, 35)
        Me.PicSearch.TabIndex = 1
        Me.PicSearch.TabStop = False
        '
        'PicNew
        '
        Me.PicNew.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicNew.Image = CType(resources.GetObject("PicNew.Image"), System.Drawing.Image)
        Me.PicNew.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PicNew.Location = New System.Drawing.Point(40, 2)
        Me.PicNew.Name = "PicNew"
        Me.PicNew.Size = New System.Drawing.Size(35, 35)
        Me.PicNew.TabIndex = 0
        Me.PicNew.TabStop = False
        '
        'PicAstant
        '
        Me.PicAstant.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicAstant.Image = CType(resources.GetObject("PicAstant.Image"), System.Drawing.Image)
        Me.PicAstant.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PicAstant.Location = New System.Drawing.Point(448, 2)
        Me.PicAstant.Name = "PicAstant"
        Me.PicAstant.Size = New System.Drawing.Size(35, 35)
        Me.PicAstant.TabIndex = 76
        Me.PicAstant.TabStop = False
        '
        'PanMenu
        '
        Me.PanMenu.BackgroundImage = CType(resources.GetObject("PanMenu.BackgroundImage"), System.Drawing.Image)
        Me.PanMenu.Controls.Add(Me.LinkLabel1)
        Me.PanMenu.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanMenu.DockPadding.Left = 1
        Me.PanMenu.DockPadding.Right = 1
        Me.PanMenu.Location = New System.Drawing.Point(1, 34)
        Me.PanMenu.Name = "PanMenu"
        Me.PanMenu.Size = New System.Drawing.Size(798, 24)
        Me.PanMenu.TabIndex = 75
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabel1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LinkLabel1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LinkLabel1.Location = New System.Drawing.Point(33, 8)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(0, 17)
        Me.LinkLabel1.TabIndex = 6
        '
        'PanBK
        '
        Me.PanBK.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.PanBK.Controls.Add(Me.PanToolbar)
        Me.PanBK.Controls.Add(Me.PanMenu)
        Me.PanBK.Controls.Add(Me.PanTitle)
        Me.PanBK.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanBK.DockPadding.All = 1
        Me.PanBK.Location = New System.Drawing.Point(0, 0)
        Me.PanBK.Name = "PanBK"
        Me.PanBK.Size = New System.Drawing.Size(800, 97)
        Me.PanBK.TabIndex = 75
        '
        'PanTitle
        '
        Me.PanTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.PanTitle.Controls.Add(Me.PicWan)
        Me.PanTitle.Controls.Add(Me.PicWinExt)
        Me.PanTitle.Controls.Add(Me.PicWinMax)
        Me.PanTitle.Controls.Add(Me.PicWinMin)
        Me.PanTitle.Controls.Add(Me.Pic_title_left)
        Me.PanTitle.Controls.Add(Me.pic_title_r)
        Me.PanTitle.Cursor = System.Windows.Forms.Cursors.SizeAll
        Me.PanTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanTitle.Location = New System.Drawing.Point(1, 1)
        Me.PanTitle.Name = "PanTitle"
        Me.PanTitle.Size = New System.Drawing.Size(798, 33)
        Me.PanTitle.TabIndex = 74
        '
        'PicWan
        '
        Me.PicWan.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PicWan.BackColor = System.Drawing.SystemColors.Window
        Me.PicWan.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicWan.Image = CType(resources.GetObject("PicWan.Image"), System.Drawing.Image)
        Me.PicWan.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PicWan.Location = New System.Drawing.Point(470, 7)
        Me.PicWan.Name = "PicWan"
        Me.PicWan.Size = New System.Drawing.Size(176, 20)
        Me.PicWan.TabIndex = 5
        Me.PicWan.TabStop = False
        '
        'PicWinExt
        '
        Me.PicWinExt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PicWinExt.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.PicWinExt.BackgroundImage = CType(resources.GetObject("PicWinExt.BackgroundImage"), System.Drawing.Image)
        Me.PicWinExt.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicWinExt.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PicWinExt.Location = New System.Drawing.Point(760, 6)
        Me.PicWinExt.Name = "PicWinExt"
        Me.PicWinExt.Size = New System.Drawing.Size(23, 23)
        Me.PicWinExt.TabIndex = 3
        Me.PicWinExt.TabStop = False
        '
        'PicWinMax
        '
        Me.PicWinMax.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PicWinMax.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.PicWinMax.BackgroundImage = CType(resources.GetObject("PicWinMax.BackgroundImage"), System.Drawing.Image)
        Me.PicWinMax.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicWinMax.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PicWinMax.Location = New System.Drawing.Point(737, 6)
        Me.PicWinMax.Name = "PicWinMax"
        Me.PicWinMax.Size = New System.Drawing.Size(23, 23)
        Me.PicWinMax.TabIndex = 2
        Me.PicWinMax.TabStop = False
        '
        'PicWinMin
        '
        Me.PicWinMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PicWinMin.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.PicWinMin.BackgroundImage = CType(resources.GetObject("PicWinMin.BackgroundImage"), System.Drawing.Image)
        Me.PicWinMin.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicWinMin.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PicWinMin.Location = New System.Drawing.Point(714, 6)
        Me.PicWinMin.Name = "PicWinMin"
        Me.PicWinMin.Size = New System.Drawing.Size(23, 23)
        Me.PicWinMin.TabIndex = 1
        Me.PicWinMin.TabStop = False
        '
        'Pic_title_left
        '
        Me.Pic_title_left.BackColor = System.Drawing.SystemColors.Control
        Me.Pic_title_left.BackgroundImage = CType(resources.GetObject("Pic_title_left.BackgroundImage"), System.Drawing.Image)
        Me.Pic_title_left.Cursor = System.Windows.Forms.Cursors.SizeAll
        Me.Pic_title_left.Dock = System.Windows.Forms.DockStyle.Left
        Me.Pic_title_left.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Pic_title_left.Location = New System.Drawing.Point(0, 0)
        Me.Pic_title_left.Name = "Pic_title_left"
        Me.Pic_title_left.Size = New System.Drawing.Size(320, 33)
        Me.Pic_title_left.TabIndex = 7
        Me.Pic_title_left.TabStop = False
        '
        'pic_title_r
        '
        Me.pic_title_r.BackColor = System.Drawing.SystemColors.Control
        Me.pic_title_r.BackgroundImage = CType(resources.GetObject("pic_title_r.BackgroundImage"), System.Drawing.Image)
        Me.pic_title_r.Cursor = System.Windows.Forms.Cursors.SizeAll
        Me.pic_title_r.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pic_title_r.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pic_title_r.Location = New System.Drawing.Point(0, 0)
        Me.pic_title_r.Name = "pic_title_r"
        Me.pic_title_r.Size = New System.Drawing.Size(798, 33)
        Me.pic_title_r.TabIndex = 6
        Me.pic_title_r.TabStop = False
        '
        'picbmedge
        '
        Me.picbmedge.BackgroundImage = CType(resources.GetObject("picbmedge.BackgroundImage"), System.Drawing.Image)
        Me.picbmedge.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.picbmedge.Location = New System.Drawing.Point(42, 596)
        Me.picbmedge.Name = "picbmedge"
        Me.picbmedge.Size = New System.Drawing.Size(731, 4)
        Me.picbmedge.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picbmedge.TabIndex = 77
        Me.picbmedge.TabStop = False
        '
        'picbredge
        '
        Me.picbredge.Image = CType(resources.GetObject("picbredge.Image"), System.Drawing.Image)
        Me.picbredge.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.picbredge.Location = New System.Drawing.Point(773, 596)
        Me.picbredge.Name = "picbredge"
        Me.picbredge.Size = New System.Drawing.Size(27, 4)
        Me.picbredge.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picbredge.TabIndex = 78
        Me.picbredge.TabStop = False
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 5000
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackgroundImage = CType(resources.GetObject("Panel1.BackgroundImage"), System.Drawing.Image)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Location = New System.Drawing.Point(568, 536)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(228, 64)
        Me.Panel1.TabIndex = 80
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(40, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(180, 32)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "现在最新版本号为2.90616，建议您尽快升级为最新版本！"
        '
        'Timer2
        '
        Me.Timer2.Enabled = True
        Me.Timer2.Interval = 10000
        '
        'frmMainC
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.Controls.Add(Me.picbredge)
        Me.Controls.Add(Me.picbmedge)
        Me.Controls.Add(Me.picbledge)
        Me.Controls.Add(Me.picredge)
        Me.Controls.Add(Me.picledge)
        Me.Controls.Add(Me.PanBK)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Location = New System.Drawing.Point(-2, 0)
        Me.Name = "frmMainC"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "博安数字名医服务系统"
        Me.PanToolbar.ResumeLayout(False)
        Me.PanMenu.ResumeLayout(False)
        Me.PanBK.ResumeLayout(False)
        Me.PanTitle.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
