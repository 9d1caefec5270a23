Partial Class frmSelInfo
    Inherits GartaTia.FormTemplate

    Protected Overloads Overrides Sub Dispose( _
    ByVal disposing As Boolean)
        If disposing Then
            ' Dispose managed resources.
            If Not (components Is Nothing) Then
                components.Dispose()
                If Not thrd Is Nothing Then thrd.Abort()
            End If
        End If

        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents txtnextz As System.Windows.Forms.TextBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents PicWait As System.Windows.Forms.PictureBox
    Friend WithEvents txtBirthday As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtAddr As System.Windows.Forms.TextBox
    Friend WithEvents labPersonInfo As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents labTel As System.Windows.Forms.Label
    Friend WithEvents labAddr As System.Windows.Forms.Label
    Friend WithEvents labOld As System.Windows.Forms.Label
    Friend WithEvents combSex As System.Windows.Forms.ComboBox
    Friend WithEvents labSex As System.Windows.Forms.Label
    Friend WithEvents labName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents labZhenInfo As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents labDate As System.Windows.Forms.Label
    Friend WithEvents labNo As System.Windows.Forms.Label
    Friend WithEvents cmdSubmit As System.Windows.Forms.Button
    Friend WithEvents txtbornin As System.Windows.Forms.TextBox
    Friend WithEvents txtPostcode As System.Windows.Forms.TextBox
    Friend WithEvents cmdSelectModel As System.Windows.Forms.Button
    Friend WithEvents NumUpD As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtBinglID As System.Windows.Forms.Label
    Friend WithEvents txtDate As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents chkpwjj As System.Windows.Forms.CheckBox
    Friend WithEvents labtime1 As System.Windows.Forms.Label
    Friend WithEvents txtWet As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents NumSum As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents txtmainz As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents PanStandard As System.Windows.Forms.Panel
    Friend WithEvents PanWestMedicine As System.Windows.Forms.Panel
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents TrackBar2 As System.Windows.Forms.TrackBar
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtTel As System.Windows.Forms.TextBox
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmdDiagnosis As System.Windows.Forms.Button
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents btnRestrict As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend Shared WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Private components As System.ComponentModel.IContainer
#Region " Windows 窗体设计器生成的代码 "

    '注意：以下过程是 Windows 窗体设计器所必需的   
    'Windows 窗体设计器可以用来修改此过程。   
    '不要用代码编辑器来修改它。     
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSelInfo))
        Me.cmdSubmit = New System.Windows.Forms.Button
        Me.txtBirthday = New System.Windows.Forms.DateTimePicker
        Me.txtAddr = New System.Windows.Forms.TextBox
        Me.labPersonInfo = New System.Windows.Forms.Label
        Me.labTel = New System.Windows.Forms.Label
        Me.labAddr = New System.Windows.Forms.Label
        Me.labOld = New System.Windows.Forms.Label
        Me.combSex = New System.Windows.Forms.ComboBox
        Me.labSex = New System.Windows.Forms.Label
        Me.labName = New System.Windows.Forms.Label
        Me.txtTel = New System.Windows.Forms.TextBox
        Me.txtName = New System.Windows.Forms.TextBox
        Me.labZhenInfo = New System.Windows.Forms.Label
        Me.labDate = New System.Windows.Forms.Label
        Me.labNo = New System.Windows.Forms.Label
        Me.txtbornin = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtPostcode = New System.Windows.Forms.TextBox
        Me.cmdSelectModel = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.NumUpD = New System.Windows.Forms.NumericUpDown
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtBinglID = New System.Windows.Forms.Label
        Me.txtDate = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.chkpwjj = New System.Windows.Forms.CheckBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.PicWait = New System.Windows.Forms.PictureBox
        Me.labtime1 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.txtWet = New System.Windows.Forms.NumericUpDown
        Me.Label13 = New System.Windows.Forms.Label
        Me.NumSum = New System.Windows.Forms.NumericUpDown
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.cmdSave = New System.Windows.Forms.Button
        Me.txtmainz = New System.Windows.Forms.TextBox
        Me.txtnextz = New System.Windows.Forms.TextBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.PanStandard = New System.Windows.Forms.Panel
        Me.PanWestMedicine = New System.Windows.Forms.Panel
        Me.btnRestrict = New System.Windows.Forms.Button
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Label25 = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.TrackBar2 = New System.Windows.Forms.TrackBar
        Me.TrackBar1 = New System.Windows.Forms.TrackBar
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.cmdDiagnosis = New System.Windows.Forms.Button
        CType(Me.NumUpD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.txtWet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumSum, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanStandard.SuspendLayout()
        Me.PanWestMedicine.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.TrackBar2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdSubmit
        '
        Me.cmdSubmit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSubmit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSubmit.Enabled = False
        Me.cmdSubmit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSubmit.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdSubmit.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdSubmit.Location = New System.Drawing.Point(616, 456)
        Me.cmdSubmit.Name = "cmdSubmit"
        Me.cmdSubmit.Size = New System.Drawing.Size(80, 24)
        Me.cmdSubmit.TabIndex = 66
        Me.cmdSubmit.Text = "生成报告"
        '
        'txtBirthday
        '
        Me.txtBirthday.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtBirthday.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtBirthday.Location = New System.Drawing.Point(152, 190)
        Me.txtBirthday.MaxDate = Date.Today
        Me.txtBirthday.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.txtBirthday.Name = "txtBirthday"
        Me.txtBirthday.Size = New System.Drawing.Size(120, 21)
        Me.txtBirthday.TabIndex = 4
        Me.txtBirthday.Value = New Date(1960, 1, 1, 0, 0, 0, 0)
        '
        'txtAddr
        '
        Me.txtAddr.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtAddr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAddr.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtAddr.Location = New System.Drawing.Point(152, 222)
        Me.txtAddr.MaxLength = 300
        Me.txtAddr.Name = "txtAddr"
        Me.txtAddr.Size = New System.Drawing.Size(240, 21)
        Me.txtAddr.TabIndex = 6
        Me.txtAddr.Text = ""
        '
        'labPersonInfo
        '
        Me.labPersonInfo.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.labPersonInfo.BackColor = System.Drawing.Color.Transparent
        Me.labPersonInfo.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labPersonInfo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.labPersonInfo.Location = New System.Drawing.Point(40, 126)
        Me.labPersonInfo.Name = "labPersonInfo"
        Me.labPersonInfo.Size = New System.Drawing.Size(168, 24)
        Me.labPersonInfo.TabIndex = 63
        Me.labPersonInfo.Text = "第一步: 请填写患者信息"
        Me.labPersonInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labTel
        '
        Me.labTel.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.labTel.BackColor = System.Drawing.Color.Transparent
        Me.labTel.Font = New System.Drawing.Font("宋体", 10.5!)
        Me.labTel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.labTel.Location = New System.Drawing.Point(536, 226)
        Me.labTel.Name = "labTel"
        Me.labTel.Size = New System.Drawing.Size(40, 16)
        Me.labTel.TabIndex = 62
        Me.labTel.Text = "电话"
        '
        'labAddr
        '
        Me.labAddr.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.labAddr.BackColor = System.Drawing.Color.Transparent
        Me.labAddr.Font = New System.Drawing.Font("宋体", 10.5!)
        Me.labAddr.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.labAddr.Location = New System.Drawing.Point(80, 226)
        Me.labAddr.Name = "labAddr"
        Me.labAddr.Size = New System.Drawing.Size(64, 16)
        Me.labAddr.TabIndex = 61
        Me.labAddr.Text = "住    址"
        '
        'labOld
        '
        Me.labOld.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.labOld.BackColor = System.Drawing.Color.Transparent
        Me.labOld.Font = New System.Drawing.Font("宋体", 10.5!)
        Me.labOld.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.labOld.Location = New System.Drawing.Point(80, 193)
        Me.labOld.Name = "labOld"
        Me.labOld.Size = New System.Drawing.Size(64, 16)
        Me.labOld.TabIndex = 60
        Me.labOld.Text = "出生日期"
        '
        'combSex
        '
        Me.combSex.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.combSex.DropDownWidth = 20
        Me.combSex.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.combSex.ItemHeight = 12
        Me.combSex.Items.AddRange(New Object() {"男", "女"})
        Me.combSex.Location = New System.Drawing.Point(360, 155)
        Me.combSex.MaxDropDownItems = 2
        Me.combSex.MaxLength = 1
        Me.combSex.Name = "combSex"
        Me.combSex.Size = New System.Drawing.Size(40, 20)
        Me.combSex.TabIndex = 2
        Me.combSex.Text = "男"
        '
        'labSex
        '
        Me.labSex.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.labSex.BackColor = System.Drawing.Color.Transparent
        Me.labSex.Font = New System.Drawing.Font("宋体", 10.5!)
        Me.labSex.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.labSex.Location = New System.Drawing.Point(300, 159)
        Me.labSex.Name = "labSex"
        Me.labSex.Size = New System.Drawing.Size(51, 16)
        Me.labSex.TabIndex = 59
        Me.labSex.Text = "性  别"
        '
        'labName
        '
        Me.labName.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.labName.BackColor = System.Drawing.Color.Transparent
        Me.labName.Font = New System.Drawing.Font("宋体", 10.5!)
        Me.labName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.labName.Location = New System.Drawing.Point(80, 159)
        Me.labName.Name = "labName"
        Me.labName.Size = New System.Drawing.Size(64, 16)
        Me.labName.TabIndex = 58
        Me.labName.Text = "姓    名"
        '
        'txtTel
        '
        Me.txtTel.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtTel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTel.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtTel.Location = New System.Drawing.Point(576, 222)
        Me.txtTel.MaxLength = 30
        Me.txtTel.Name = "txtTel"
        Me.txtTel.Size = New System.Drawing.Size(88, 21)
        Me.txtTel.TabIndex = 8
        Me.txtTel.Text = ""
        '
        'txtName
        '
        Me.txtName.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtName.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtName.Location = New System.Drawing.Point(152, 155)
        Me.txtName.MaxLength = 30
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(88, 21)
        Me.txtName.TabIndex = 1
        Me.txtName.Text = ""
        '
        'labZhenInfo
        '
        Me.labZhenInfo.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.labZhenInfo.BackColor = System.Drawing.Color.Transparent
        Me.labZhenInfo.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labZhenInfo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.labZhenInfo.Location = New System.Drawing.Point(40, 256)
        Me.labZhenInfo.Name = "labZhenInfo"
        Me.labZhenInfo.Size = New System.Drawing.Size(64, 24)
        Me.labZhenInfo.TabIndex = 53
        Me.labZhenInfo.Text = "第二步: "
        Me.labZhenInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labDate
        '
        Me.labDate.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.labDate.BackColor = System.Drawing.Color.Transparent
        Me.labDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labDate.Font = New System.Drawing.Font("宋体", 10.5!)
        Me.labDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.labDate.Location = New System.Drawing.Point(368, 88)
        Me.labDate.Name = "labDate"
        Me.labDate.Size = New System.Drawing.Size(80, 16)
        Me.labDate.TabIndex = 49
        Me.labDate.Text = "咨询日期："
        '
        'labNo
        '
        Me.labNo.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.labNo.BackColor = System.Drawing.Color.Transparent
        Me.labNo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labNo.Font = New System.Drawing.Font("宋体", 10.5!)
        Me.labNo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.labNo.Location = New System.Drawing.Point(64, 88)
        Me.labNo.Name = "labNo"
        Me.labNo.Size = New System.Drawing.Size(83, 16)
        Me.labNo.TabIndex = 48
        Me.labNo.Text = "咨询编号："
        '
        'txtbornin
        '
        Me.txtbornin.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtbornin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtbornin.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtbornin.Location = New System.Drawing.Point(360, 190)
        Me.txtbornin.MaxLength = 300
        Me.txtbornin.Name = "txtbornin"
        Me.txtbornin.Size = New System.Drawing.Size(304, 21)
        Me.txtbornin.TabIndex = 5
        Me.txtbornin.Text = ""
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("宋体", 10.5!)
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(300, 193)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 16)
        Me.Label1.TabIndex = 69
        Me.Label1.Text = "出生地"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("宋体", 10.5!)
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(400, 226)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 16)
        Me.Label2.TabIndex = 72
        Me.Label2.Text = "邮编"
        '
        'txtPostcode
        '
        Me.txtPostcode.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtPostcode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPostcode.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtPostcode.Location = New System.Drawing.Point(440, 222)
        Me.txtPostcode.MaxLength = 15
        Me.txtPostcode.Name = "txtPostcode"
        Me.txtPostcode.Size = New System.Drawing.Size(88, 21)
        Me.txtPostcode.TabIndex = 7
        Me.txtPostcode.Text = ""
        '
        'cmdSelectModel
        '
        Me.cmdSelectModel.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdSelectModel.BackColor = System.Drawing.Color.SandyBrown
        Me.cmdSelectModel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdSelectModel.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdSelectModel.ForeColor = System.Drawing.Color.Black
        Me.cmdSelectModel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSelectModel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdSelectModel.Location = New System.Drawing.Point(112, 256)
        Me.cmdSelectModel.Name = "cmdSelectModel"
        Me.cmdSelectModel.Size = New System.Drawing.Size(152, 24)
        Me.cmdSelectModel.TabIndex = 9
        Me.cmdSelectModel.Text = "点击此处采集疾病信息"
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(4, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(176, 24)
        Me.Label4.TabIndex = 75
        Me.Label4.Text = "第四步: 请选择数字名医"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(12, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(196, 19)
        Me.Label5.TabIndex = 77
        Me.Label5.Text = "第三步: 请选择处方  药味数："
        '
        'NumUpD
        '
        Me.NumUpD.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.NumUpD.Font = New System.Drawing.Font("宋体", 10.5!)
        Me.NumUpD.Location = New System.Drawing.Point(220, 0)
        Me.NumUpD.Maximum = New Decimal(New Integer() {25, 0, 0, 0})
        Me.NumUpD.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumUpD.Name = "NumUpD"
        Me.NumUpD.Size = New System.Drawing.Size(40, 23)
        Me.NumUpD.TabIndex = 10
        Me.NumUpD.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(40, 102)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(632, 8)
        Me.Label6.TabIndex = 80
        Me.Label6.Text = "  ============================================================================================================="
        '
        'txtBinglID
        '
        Me.txtBinglID.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtBinglID.BackColor = System.Drawing.Color.Transparent
        Me.txtBinglID.Font = New System.Drawing.Font("宋体", 10.5!)
        Me.txtBinglID.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtBinglID.Location = New System.Drawing.Point(136, 88)
        Me.txtBinglID.Name = "txtBinglID"
        Me.txtBinglID.Size = New System.Drawing.Size(208, 16)
        Me.txtBinglID.TabIndex = 81
        '
        'txtDate
        '
        Me.txtDate.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtDate.BackColor = System.Drawing.Color.Transparent
        Me.txtDate.Font = New System.Drawing.Font("宋体", 10.5!)
        Me.txtDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtDate.Location = New System.Drawing.Point(440, 88)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(200, 16)
        Me.txtDate.TabIndex = 82
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("宋体", 10.5!)
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(452, 159)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(39, 16)
        Me.Label7.TabIndex = 84
        Me.Label7.Text = "体重"
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("宋体", 10.5!)
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(544, 155)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(24, 16)
        Me.Label8.TabIndex = 85
        Me.Label8.Text = "kg"
        '
        'chkpwjj
        '
        Me.chkpwjj.Checked = True
        Me.chkpwjj.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkpwjj.Font = New System.Drawing.Font("宋体", 10.5!)
        Me.chkpwjj.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkpwjj.Location = New System.Drawing.Point(432, 8)
        Me.chkpwjj.Name = "chkpwjj"
        Me.chkpwjj.Size = New System.Drawing.Size(128, 24)
        Me.chkpwjj.TabIndex = 87
        Me.chkpwjj.Text = "考虑配伍禁忌"
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("宋体", 10.5!)
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(268, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(24, 19)
        Me.Label9.TabIndex = 88
        Me.Label9.Text = "味"
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(35, 35)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.White
        '
        'Panel1
        '
        Me.Panel1.BackgroundImage = CType(resources.GetObject("Panel1.BackgroundImage"), System.Drawing.Image)
        Me.Panel1.Controls.Add(Me.PicWait)
        Me.Panel1.Controls.Add(Me.labtime1)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Location = New System.Drawing.Point(135, 248)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(429, 82)
        Me.Panel1.TabIndex = 91
        Me.Panel1.Visible = False
        '
        'PicWait
        '
        Me.PicWait.Image = CType(resources.GetObject("PicWait.Image"), System.Drawing.Image)
        Me.PicWait.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PicWait.Location = New System.Drawing.Point(16, 16)
        Me.PicWait.Name = "PicWait"
        Me.PicWait.Size = New System.Drawing.Size(40, 40)
        Me.PicWait.TabIndex = 100
        Me.PicWait.TabStop = False
        '
        'labtime1
        '
        Me.labtime1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.labtime1.BackColor = System.Drawing.Color.Transparent
        Me.labtime1.Font = New System.Drawing.Font("宋体", 10.5!)
        Me.labtime1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.labtime1.Location = New System.Drawing.Point(184, 58)
        Me.labtime1.Name = "labtime1"
        Me.labtime1.Size = New System.Drawing.Size(72, 16)
        Me.labtime1.TabIndex = 92
        Me.labtime1.Text = "0秒"
        Me.labtime1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(128, 58)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(48, 16)
        Me.Label12.TabIndex = 99
        Me.Label12.Text = "用时："
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold)
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(72, 10)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(320, 64)
        Me.Label10.TabIndex = 92
        Me.Label10.Text = "【示例数据中心】 正在处理中......"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.Button1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button1.Location = New System.Drawing.Point(400, 8)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(20, 20)
        Me.Button1.TabIndex = 98
        Me.Button1.Text = "Ｘ"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'RadioButton2
        '
        Me.RadioButton2.Font = New System.Drawing.Font("宋体", 10.5!)
        Me.RadioButton2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RadioButton2.Location = New System.Drawing.Point(176, 56)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(83, 24)
        Me.RadioButton2.TabIndex = 97
        Me.RadioButton2.Text = "古代名医"
        '
        'RadioButton1
        '
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Font = New System.Drawing.Font("宋体", 10.5!)
        Me.RadioButton1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RadioButton1.Location = New System.Drawing.Point(72, 56)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(83, 24)
        Me.RadioButton1.TabIndex = 96
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "会诊中心"
        '
        'txtWet
        '
        Me.txtWet.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtWet.Font = New System.Drawing.Font("宋体", 10.5!)
        Me.txtWet.Location = New System.Drawing.Point(496, 155)
        Me.txtWet.Maximum = New Decimal(New Integer() {150, 0, 0, 0})
        Me.txtWet.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtWet.Name = "txtWet"
        Me.txtWet.Size = New System.Drawing.Size(40, 23)
        Me.txtWet.TabIndex = 3
        Me.txtWet.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("宋体", 15.75!, System.Drawing.FontStyle.Bold)
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(236, 48)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(240, 24)
        Me.Label13.TabIndex = 100
        Me.Label13.Text = "示例名医咨询报告"
        '
        'NumSum
        '
        Me.NumSum.Location = New System.Drawing.Point(336, 0)
        Me.NumSum.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.NumSum.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumSum.Name = "NumSum"
        Me.NumSum.Size = New System.Drawing.Size(40, 23)
        Me.NumSum.TabIndex = 11
        Me.NumSum.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.On
        Me.Label14.Location = New System.Drawing.Point(296, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(40, 23)
        Me.Label14.TabIndex = 102
        Me.Label14.Text = "剂数"
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("宋体", 10.5!)
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.On
        Me.Label15.Location = New System.Drawing.Point(384, 8)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(32, 12)
        Me.Label15.TabIndex = 103
        Me.Label15.Text = "剂"
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Underline)
        Me.Label16.ForeColor = System.Drawing.Color.SaddleBrown
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.On
        Me.Label16.Location = New System.Drawing.Point(272, 64)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(216, 16)
        Me.Label16.TabIndex = 104
        Me.Label16.Text = "提示：请确认临床表现设置后再""提交"""
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSave.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdSave.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdSave.Location = New System.Drawing.Point(536, 456)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(80, 24)
        Me.cmdSave.TabIndex = 106
        Me.cmdSave.Text = "暂存"
        '
        'txtmainz
        '
        Me.txtmainz.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtmainz.Location = New System.Drawing.Point(40, 436)
        Me.txtmainz.Name = "txtmainz"
        Me.txtmainz.Size = New System.Drawing.Size(160, 23)
        Me.txtmainz.TabIndex = 108
        Me.txtmainz.Text = ""
        Me.txtmainz.Visible = False
        '
        'txtnextz
        '
        Me.txtnextz.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtnextz.Location = New System.Drawing.Point(208, 436)
        Me.txtnextz.Name = "txtnextz"
        Me.txtnextz.Size = New System.Drawing.Size(144, 23)
        Me.txtnextz.TabIndex = 109
        Me.txtnextz.Text = ""
        Me.txtnextz.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.AcceptsReturn = True
        Me.TextBox1.AcceptsTab = True
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox1.Location = New System.Drawing.Point(80, 288)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox1.Size = New System.Drawing.Size(584, 64)
        Me.TextBox1.TabIndex = 110
        Me.TextBox1.Text = ""
        '
        'PanStandard
        '
        Me.PanStandard.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PanStandard.Controls.Add(Me.RadioButton1)
        Me.PanStandard.Controls.Add(Me.Label9)
        Me.PanStandard.Controls.Add(Me.NumSum)
        Me.PanStandard.Controls.Add(Me.Label14)
        Me.PanStandard.Controls.Add(Me.Label15)
        Me.PanStandard.Controls.Add(Me.Label16)
        Me.PanStandard.Controls.Add(Me.Label4)
        Me.PanStandard.Controls.Add(Me.Label5)
        Me.PanStandard.Controls.Add(Me.NumUpD)
        Me.PanStandard.Controls.Add(Me.chkpwjj)
        Me.PanStandard.Controls.Add(Me.RadioButton2)
        Me.PanStandard.Location = New System.Drawing.Point(32, 360)
        Me.PanStandard.Name = "PanStandard"
        Me.PanStandard.Size = New System.Drawing.Size(648, 88)
        Me.PanStandard.TabIndex = 111
        '
        'PanWestMedicine
        '
        Me.PanWestMedicine.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PanWestMedicine.Controls.Add(Me.btnRestrict)
        Me.PanWestMedicine.Controls.Add(Me.Panel4)
        Me.PanWestMedicine.Controls.Add(Me.Label23)
        Me.PanWestMedicine.Controls.Add(Me.Label22)
        Me.PanWestMedicine.Controls.Add(Me.Label21)
        Me.PanWestMedicine.Controls.Add(Me.Label20)
        Me.PanWestMedicine.Controls.Add(Me.Label19)
        Me.PanWestMedicine.Controls.Add(Me.Label17)
        Me.PanWestMedicine.Controls.Add(Me.TrackBar2)
        Me.PanWestMedicine.Controls.Add(Me.TrackBar1)
        Me.PanWestMedicine.Controls.Add(Me.Label3)
        Me.PanWestMedicine.Controls.Add(Me.Label18)
        Me.PanWestMedicine.Controls.Add(Me.cmdDiagnosis)
        Me.PanWestMedicine.Location = New System.Drawing.Point(32, 448)
        Me.PanWestMedicine.Name = "PanWestMedicine"
        Me.PanWestMedicine.Size = New System.Drawing.Size(648, 120)
        Me.PanWestMedicine.TabIndex = 112
        '
        'btnRestrict
        '
        Me.btnRestrict.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRestrict.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnRestrict.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnRestrict.Location = New System.Drawing.Point(80, 88)
        Me.btnRestrict.Name = "btnRestrict"
        Me.btnRestrict.Size = New System.Drawing.Size(112, 24)
        Me.btnRestrict.TabIndex = 125
        Me.btnRestrict.Text = "处方约束"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.SystemColors.Control
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel4.Controls.Add(Me.Label25)
        Me.Panel4.Controls.Add(Me.Button2)
        Me.Panel4.Location = New System.Drawing.Point(136, 400)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(144, 24)
        Me.Panel4.TabIndex = 124
        Me.Panel4.Visible = False
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(8, 5)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(56, 16)
        Me.Label25.TabIndex = 1
        Me.Label25.Text = "可多选"
        '
        'Button2
        '
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button2.Location = New System.Drawing.Point(100, 1)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(40, 22)
        Me.Button2.TabIndex = 0
        Me.Button2.Text = "关闭"
        '
        'Label23
        '
        Me.Label23.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label23.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label23.Location = New System.Drawing.Point(16, 96)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(56, 19)
        Me.Label23.TabIndex = 116
        Me.Label23.Text = "第五步:"
        '
        'Label22
        '
        Me.Label22.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label22.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label22.Location = New System.Drawing.Point(200, 8)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(456, 11)
        Me.Label22.TabIndex = 115
        Me.Label22.Text = "(通过分析鉴别诊断报告，可重新调整第二步采集的信息，然后生成最终处方报告)"
        '
        'Label21
        '
        Me.Label21.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label21.Location = New System.Drawing.Point(16, 8)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(64, 19)
        Me.Label21.TabIndex = 114
        Me.Label21.Text = "第三步:"
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label20.ImeMode = System.Windows.Forms.ImeMode.On
        Me.Label20.Location = New System.Drawing.Point(40, 64)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(96, 16)
        Me.Label20.TabIndex = 83
        Me.Label20.Text = "当前安全级别："
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Red
        Me.Label19.ImeMode = System.Windows.Forms.ImeMode.On
        Me.Label19.Location = New System.Drawing.Point(136, 64)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(496, 16)
        Me.Label19.TabIndex = 82
        Me.Label19.Text = "已排除禁忌证、慎用证、禁忌药、慎用药"
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.On
        Me.Label17.Location = New System.Drawing.Point(208, 40)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(96, 23)
        Me.Label17.TabIndex = 81
        Me.Label17.Text = "禁忌证慎用证"
        '
        'TrackBar2
        '
        Me.TrackBar2.ImeMode = System.Windows.Forms.ImeMode.On
        Me.TrackBar2.Location = New System.Drawing.Point(496, 32)
        Me.TrackBar2.Maximum = 2
        Me.TrackBar2.Name = "TrackBar2"
        Me.TrackBar2.Size = New System.Drawing.Size(96, 45)
        Me.TrackBar2.TabIndex = 80
        Me.TrackBar2.Value = 2
        '
        'TrackBar1
        '
        Me.TrackBar1.ImeMode = System.Windows.Forms.ImeMode.On
        Me.TrackBar1.Location = New System.Drawing.Point(288, 32)
        Me.TrackBar1.Maximum = 2
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(96, 45)
        Me.TrackBar1.TabIndex = 79
        Me.TrackBar1.Value = 2
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(16, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(176, 19)
        Me.Label3.TabIndex = 78
        Me.Label3.Text = "第四步: 请选择安全级别"
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.On
        Me.Label18.Location = New System.Drawing.Point(416, 40)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(80, 23)
        Me.Label18.TabIndex = 81
        Me.Label18.Text = "禁忌药慎用药"
        '
        'cmdDiagnosis
        '
        Me.cmdDiagnosis.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDiagnosis.Enabled = False
        Me.cmdDiagnosis.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdDiagnosis.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdDiagnosis.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdDiagnosis.Location = New System.Drawing.Point(80, 4)
        Me.cmdDiagnosis.Name = "cmdDiagnosis"
        Me.cmdDiagnosis.Size = New System.Drawing.Size(104, 24)
        Me.cmdDiagnosis.TabIndex = 113
        Me.cmdDiagnosis.Text = "生成鉴别诊断报告"
        '
        'frmSelInfo
        '
        Me.AutoScale = False
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 16)
        Me.ClientSize = New System.Drawing.Size(712, 492)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.txtnextz)
        Me.Controls.Add(Me.txtmainz)
        Me.Controls.Add(Me.cmdSubmit)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.PanWestMedicine)
        Me.Controls.Add(Me.PanStandard)
        Me.Controls.Add(Me.txtDate)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txtWet)
        Me.Controls.Add(Me.txtTel)
        Me.Controls.Add(Me.txtPostcode)
        Me.Controls.Add(Me.txtbornin)
        Me.Controls.Add(Me.txtAddr)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtBinglID)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cmdSelectModel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtBirthday)
        Me.Controls.Add(Me.labPersonInfo)
        Me.Controls.Add(Me.labTel)
        Me.Controls.Add(Me.labAddr)
        Me.Controls.Add(Me.labOld)
        Me.Controls.Add(Me.combSex)
        Me.Controls.Add(Me.labSex)
        Me.Controls.Add(Me.labName)
        Me.Controls.Add(Me.labZhenInfo)
        Me.Controls.Add(Me.labDate)
        Me.Controls.Add(Me.labNo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox1)
        Me.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = System.Windows.Forms.ImeMode.On
        Me.Name = "frmSelInfo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ""
        Me.Controls.SetChildIndex(Me.TextBox1, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.labNo, 0)
        Me.Controls.SetChildIndex(Me.labDate, 0)
        Me.Controls.SetChildIndex(Me.labZhenInfo, 0)
        Me.Controls.SetChildIndex(Me.labName, 0)
        Me.Controls.SetChildIndex(Me.labSex, 0)
        Me.Controls.SetChildIndex(Me.combSex, 0)
        Me.Controls.SetChildIndex(Me.labOld, 0)
        Me.Controls.SetChildIndex(Me.labAddr, 0)
        Me.Controls.SetChildIndex(Me.labTel, 0)
        Me.Controls.SetChildIndex(Me.labPersonInfo, 0)
        Me.Controls.SetChildIndex(Me.txtBirthday, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.cmdSelectModel, 0)
        Me.Controls.SetChildIndex(Me.Label6, 0)
        Me.Controls.SetChildIndex(Me.txtBinglID, 0)
        Me.Controls.SetChildIndex(Me.Label7, 0)
        Me.Controls.SetChildIndex(Me.Label8, 0)
        Me.Controls.SetChildIndex(Me.txtName, 0)
        Me.Controls.SetChildIndex(Me.txtAddr, 0)
        Me.Controls.SetChildIndex(Me.txtbornin, 0)
        Me.Controls.SetChildIndex(Me.txtPostcode, 0)
        Me.Controls.SetChildIndex(Me.txtTel, 0)
        Me.Controls.SetChildIndex(Me.txtWet, 0)
        Me.Controls.SetChildIndex(Me.Label13, 0)
        Me.Controls.SetChildIndex(Me.txtDate, 0)
        Me.Controls.SetChildIndex(Me.PanStandard, 0)
        Me.Controls.SetChildIndex(Me.PanWestMedicine, 0)
        Me.Controls.SetChildIndex(Me.cmdSave, 0)
        Me.Controls.SetChildIndex(Me.cmdSubmit, 0)
        Me.Controls.SetChildIndex(Me.txtmainz, 0)
        Me.Controls.SetChildIndex(Me.txtnextz, 0)
        Me.Controls.SetChildIndex(Me.Panel1, 0)
        CType(Me.NumUpD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.txtWet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumSum, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanStandard.ResumeLayout(False)
        Me.PanWestMedicine.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        CType(Me.TrackBar2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
