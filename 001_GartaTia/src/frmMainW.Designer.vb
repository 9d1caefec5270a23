Partial Class frmMainW
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        cfsv = Nothing
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer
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
    Friend WithEvents PicMidTle As System.Windows.Forms.PictureBox
    Friend WithEvents PanTitle As System.Windows.Forms.Panel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents LinkLabel1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Timer2 As System.Windows.Forms.Timer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMainW))
        Me.picbledge = New System.Windows.Forms.PictureBox()
        Me.picledge = New System.Windows.Forms.PictureBox()
        Me.picredge = New System.Windows.Forms.PictureBox()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.PanToolbar = New System.Windows.Forms.Panel()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PicMuch = New System.Windows.Forms.PictureBox()
        Me.PicXymemo = New System.Windows.Forms.PictureBox()
        Me.PicSearch = New System.Windows.Forms.PictureBox()
        Me.PicNew = New System.Windows.Forms.PictureBox()
        Me.PicAstant = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.PanMenu = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.Label()
        Me.PanBK = New System.Windows.Forms.Panel()
        Me.PanTitle = New System.Windows.Forms.Panel()
        Me.PicWan = New System.Windows.Forms.PictureBox()
        Me.PicWinExt = New System.Windows.Forms.PictureBox()
        Me.PicWinMax = New System.Windows.Forms.PictureBox()
        Me.PicWinMin = New System.Windows.Forms.PictureBox()
        Me.PicMidTle = New System.Windows.Forms.PictureBox()
        Me.picbmedge = New System.Windows.Forms.PictureBox()
        Me.picbredge = New System.Windows.Forms.PictureBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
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
        Me.picbledge.BackgroundImage = CType(resources.GetObject("picbledge.BackgroundImage"), System.Drawing.Image)
        Me.picbledge.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.picbledge.Location = New System.Drawing.Point(0, 593)
        Me.picbledge.Name = "picbledge"
        Me.picbledge.Size = New System.Drawing.Size(134, 7)
        Me.picbledge.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picbledge.TabIndex = 66
        Me.picbledge.TabStop = False
        '
        'picledge
        '
        Me.picledge.BackgroundImage = CType(resources.GetObject("picledge.BackgroundImage"), System.Drawing.Image)
        Me.picledge.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.picledge.Location = New System.Drawing.Point(0, 99)
        Me.picledge.Name = "picledge"
        Me.picledge.Size = New System.Drawing.Size(7, 500)
        Me.picledge.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picledge.TabIndex = 65
        Me.picledge.TabStop = False
        '
        'picredge
        '
        Me.picredge.BackgroundImage = CType(resources.GetObject("picredge.BackgroundImage"), System.Drawing.Image)
        Me.picredge.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.picredge.Location = New System.Drawing.Point(794, 99)
        Me.picredge.Name = "picredge"
        Me.picredge.Size = New System.Drawing.Size(6, 500)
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
        Me.ImageList2.ImageSize = New System.Drawing.Size(19, 19)
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Red
        '
        'PanToolbar
        '
        Me.PanToolbar.BackColor = System.Drawing.SystemColors.Window
        Me.PanToolbar.BackgroundImage = CType(resources.GetObject("PanToolbar.BackgroundImage"), System.Drawing.Image)
        Me.PanToolbar.Controls.Add(Me.PictureBox3)
        Me.PanToolbar.Controls.Add(Me.Label9)
        Me.PanToolbar.Controls.Add(Me.Label2)
        Me.PanToolbar.Controls.Add(Me.PictureBox1)
        Me.PanToolbar.Controls.Add(Me.PicMuch)
        Me.PanToolbar.Controls.Add(Me.PicXymemo)
        Me.PanToolbar.Controls.Add(Me.PicSearch)
        Me.PanToolbar.Controls.Add(Me.PicNew)
        Me.PanToolbar.Controls.Add(Me.PicAstant)
        Me.PanToolbar.Controls.Add(Me.Label5)
        Me.PanToolbar.Controls.Add(Me.Label6)
        Me.PanToolbar.Controls.Add(Me.Label4)
        Me.PanToolbar.Controls.Add(Me.Label7)
        Me.PanToolbar.Controls.Add(Me.Label8)
        Me.PanToolbar.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanToolbar.Location = New System.Drawing.Point(0, 61)
        Me.PanToolbar.Name = "PanToolbar"
        Me.PanToolbar.Size = New System.Drawing.Size(640, 37)
        Me.PanToolbar.TabIndex = 76
        '
        'PictureBox3
        '
        Me.PictureBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox3.Location = New System.Drawing.Point(504, 0)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(35, 35)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 88
        Me.PictureBox3.TabStop = False
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(536, 17)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(32, 16)
        Me.Label9.TabIndex = 89
        Me.Label9.Text = "备份"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(40, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 16)
        Me.Label2.TabIndex = 87
        Me.Label2.Text = "新建报告"
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox1.Location = New System.Drawing.Point(568, 0)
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
        Me.PicMuch.Location = New System.Drawing.Point(272, 0)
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
        Me.PicXymemo.Location = New System.Drawing.Point(184, 0)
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
        Me.PicSearch.Location = New System.Drawing.Point(104, 0)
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
        Me.PicNew.Location = New System.Drawing.Point(8, 0)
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
        Me.PicAstant.Location = New System.Drawing.Point(344, 0)
        Me.PicAstant.Name = "PicAstant"
        Me.PicAstant.Size = New System.Drawing.Size(35, 35)
        Me.PicAstant.TabIndex = 76
        Me.PicAstant.TabStop = False
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(136, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 16)
        Me.Label5.TabIndex = 87
        Me.Label5.Text = "病例库"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(216, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 16)
        Me.Label6.TabIndex = 87
        Me.Label6.Text = "疾病资料"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(600, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(32, 16)
        Me.Label4.TabIndex = 87
        Me.Label4.Text = "培训"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(376, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 16)
        Me.Label7.TabIndex = 87
        Me.Label7.Text = "价格设置"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(304, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(32, 16)
        Me.Label8.TabIndex = 87
        Me.Label8.Text = "费用"
        '
        'PanMenu
        '
        Me.PanMenu.BackColor = System.Drawing.SystemColors.Window
        Me.PanMenu.BackgroundImage = CType(resources.GetObject("PanMenu.BackgroundImage"), System.Drawing.Image)
        Me.PanMenu.Controls.Add(Me.Label3)
        Me.PanMenu.Controls.Add(Me.LinkLabel1)
        Me.PanMenu.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanMenu.Location = New System.Drawing.Point(0, 34)
        Me.PanMenu.Name = "PanMenu"
        Me.PanMenu.Size = New System.Drawing.Size(640, 27)
        Me.PanMenu.TabIndex = 75
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(8, 24)
        Me.Label3.TabIndex = 7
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
        Me.PanBK.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.PanBK.Controls.Add(Me.PanToolbar)
        Me.PanBK.Controls.Add(Me.PanMenu)
        Me.PanBK.Controls.Add(Me.PanTitle)
        Me.PanBK.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanBK.Location = New System.Drawing.Point(0, 0)
        Me.PanBK.Name = "PanBK"
        Me.PanBK.Size = New System.Drawing.Size(640, 98)
        Me.PanBK.TabIndex = 75
        '
        'PanTitle
        '
        Me.PanTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.PanTitle.BackgroundImage = CType(resources.GetObject("PanTitle.BackgroundImage"), System.Drawing.Image)
        Me.PanTitle.Controls.Add(Me.PicWan)
        Me.PanTitle.Controls.Add(Me.PicWinExt)
        Me.PanTitle.Controls.Add(Me.PicWinMax)
        Me.PanTitle.Controls.Add(Me.PicWinMin)
        Me.PanTitle.Controls.Add(Me.PicMidTle)
        Me.PanTitle.Cursor = System.Windows.Forms.Cursors.SizeAll
        Me.PanTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanTitle.Location = New System.Drawing.Point(0, 0)
        Me.PanTitle.Name = "PanTitle"
        Me.PanTitle.Size = New System.Drawing.Size(640, 34)
        Me.PanTitle.TabIndex = 74
        '
        'PicWan
        '
        Me.PicWan.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PicWan.BackColor = System.Drawing.SystemColors.Window
        Me.PicWan.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicWan.Image = CType(resources.GetObject("PicWan.Image"), System.Drawing.Image)
        Me.PicWan.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PicWan.Location = New System.Drawing.Point(336, 8)
        Me.PicWan.Name = "PicWan"
        Me.PicWan.Size = New System.Drawing.Size(168, 20)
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
        Me.PicWinExt.Location = New System.Drawing.Point(608, 10)
        Me.PicWinExt.Name = "PicWinExt"
        Me.PicWinExt.Size = New System.Drawing.Size(19, 19)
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
        Me.PicWinMax.Location = New System.Drawing.Point(584, 10)
        Me.PicWinMax.Name = "PicWinMax"
        Me.PicWinMax.Size = New System.Drawing.Size(19, 19)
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
        Me.PicWinMin.Location = New System.Drawing.Point(560, 10)
        Me.PicWinMin.Name = "PicWinMin"
        Me.PicWinMin.Size = New System.Drawing.Size(19, 19)
        Me.PicWinMin.TabIndex = 1
        Me.PicWinMin.TabStop = False
        '
        'PicMidTle
        '
        Me.PicMidTle.BackColor = System.Drawing.SystemColors.Window
        Me.PicMidTle.BackgroundImage = CType(resources.GetObject("PicMidTle.BackgroundImage"), System.Drawing.Image)
        Me.PicMidTle.Cursor = System.Windows.Forms.Cursors.SizeAll
        Me.PicMidTle.Dock = System.Windows.Forms.DockStyle.Right
        Me.PicMidTle.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PicMidTle.Location = New System.Drawing.Point(520, 0)
        Me.PicMidTle.Name = "PicMidTle"
        Me.PicMidTle.Size = New System.Drawing.Size(120, 34)
        Me.PicMidTle.TabIndex = 4
        Me.PicMidTle.TabStop = False
        '
        'picbmedge
        '
        Me.picbmedge.BackgroundImage = CType(resources.GetObject("picbmedge.BackgroundImage"), System.Drawing.Image)
        Me.picbmedge.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.picbmedge.Location = New System.Drawing.Point(133, 593)
        Me.picbmedge.Name = "picbmedge"
        Me.picbmedge.Size = New System.Drawing.Size(417, 7)
        Me.picbmedge.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picbmedge.TabIndex = 77
        Me.picbmedge.TabStop = False
        '
        'picbredge
        '
        Me.picbredge.BackgroundImage = CType(resources.GetObject("picbredge.BackgroundImage"), System.Drawing.Image)
        Me.picbredge.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.picbredge.Location = New System.Drawing.Point(548, 593)
        Me.picbredge.Name = "picbredge"
        Me.picbredge.Size = New System.Drawing.Size(252, 7)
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
        Me.Panel1.Controls.Add(Me.LinkLabel2)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Location = New System.Drawing.Point(416, 336)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(228, 104)
        Me.Panel1.TabIndex = 81
        '
        'LinkLabel2
        '
        Me.LinkLabel2.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel2.Location = New System.Drawing.Point(152, 72)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(64, 16)
        Me.LinkLabel2.TabIndex = 2
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "下次提醒"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Button1.Location = New System.Drawing.Point(80, 64)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(64, 22)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "马上升级"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(40, 24)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(180, 32)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "现在最新版本号为2.90616，建议您尽快升级为最新版本！"
        '
        'Timer2
        '
        '
        'frmMainW
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(640, 480)
        Me.Controls.Add(Me.picbredge)
        Me.Controls.Add(Me.picbmedge)
        Me.Controls.Add(Me.picbledge)
        Me.Controls.Add(Me.picredge)
        Me.Controls.Add(Me.picledge)
        Me.Controls.Add(Me.PanBK)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.HelpButton = True
        Me.IsMdiContainer = True
        Me.Location = New System.Drawing.Point(-2, 0)
        Me.Name = "frmMainW"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "慈方数字名医服务系统"
        Me.PanToolbar.ResumeLayout(False)
        Me.PanMenu.ResumeLayout(False)
        Me.PanBK.ResumeLayout(False)
        Me.PanTitle.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
