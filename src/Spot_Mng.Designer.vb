Partial Class Spot_Mng
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Spot_Mng))
        Me.sfDialog = New System.Windows.Forms.SaveFileDialog
        Me.ofDialog = New System.Windows.Forms.OpenFileDialog
        Me.img_UpDown = New System.Windows.Forms.ImageList(Me.components)
        Me.fldrBrwsDialog = New System.Windows.Forms.FolderBrowserDialog
        Me.btn_Help = New System.Windows.Forms.Button
        Me.tbc_Version = New System.Windows.Forms.TabPage
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.lbl_VerCont = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lbl_VerTitle = New System.Windows.Forms.Label
        Me.tbc_UnusedPic = New System.Windows.Forms.TabPage
        Me.lbl_chkPath = New System.Windows.Forms.Label
        Me.btn_selPath = New System.Windows.Forms.Button
        Me.lbl_shwPath = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lsb_UnusedPics = New System.Windows.Forms.ListBox
        Me.btnCheck = New System.Windows.Forms.Button
        Me.pcb_ViewPic = New System.Windows.Forms.PictureBox
        Me.tbc_SavePic = New System.Windows.Forms.TabPage
        Me.lbl_shwNowPath = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.trv_ToPicMng = New System.Windows.Forms.TreeView
        Me.img_Fldr = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.trv_FrmPicMng = New System.Windows.Forms.TreeView
        Me.lsb_PicFile = New System.Windows.Forms.ListBox
        Me.btnSaveFile = New System.Windows.Forms.Button
        Me.btnSaveDir = New System.Windows.Forms.Button
        Me.btnDelPic = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.btn_SelAllPic = New System.Windows.Forms.Button
        Me.btnReload2 = New System.Windows.Forms.Button
        Me.tbc_Main = New System.Windows.Forms.TabPage
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.btnDirIn = New System.Windows.Forms.Button
        Me.btnReload = New System.Windows.Forms.Button
        Me.btnDirOut = New System.Windows.Forms.Button
        Me.trv_FileMng = New System.Windows.Forms.TreeView
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.btn_UpDown = New System.Windows.Forms.Button
        Me.lsb_spotName = New System.Windows.Forms.ListBox
        Me.btn_SelAllName = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnDelName = New System.Windows.Forms.Button
        Me.btnNameOut = New System.Windows.Forms.Button
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.lsb_spotClass = New System.Windows.Forms.ListBox
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.btnDelClass = New System.Windows.Forms.Button
        Me.btnAddClass = New System.Windows.Forms.Button
        Me.btnClassIn = New System.Windows.Forms.Button
        Me.btnClassOut = New System.Windows.Forms.Button
        Me.btn_SelAllClass = New System.Windows.Forms.Button
        Me.pnl_spotDetails = New System.Windows.Forms.Panel
        Me.btn_ClrPos = New System.Windows.Forms.Button
        Me.btn_LoadMap = New System.Windows.Forms.Button
        Me.lbl_IfChosen = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.btnAddSpot = New System.Windows.Forms.Button
        Me.btnBrwsPic = New System.Windows.Forms.Button
        Me.pcb_BrwsPic = New System.Windows.Forms.PictureBox
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.nud_5 = New System.Windows.Forms.NumericUpDown
        Me.nud_4 = New System.Windows.Forms.NumericUpDown
        Me.lbl_4 = New System.Windows.Forms.Label
        Me.nud_6 = New System.Windows.Forms.NumericUpDown
        Me.lbl_5 = New System.Windows.Forms.Label
        Me.lbl_6 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.nud_2 = New System.Windows.Forms.NumericUpDown
        Me.nud_1 = New System.Windows.Forms.NumericUpDown
        Me.lbl_1 = New System.Windows.Forms.Label
        Me.nud_3 = New System.Windows.Forms.NumericUpDown
        Me.lbl_2 = New System.Windows.Forms.Label
        Me.lbl_3 = New System.Windows.Forms.Label
        Me.cbo_City = New System.Windows.Forms.ComboBox
        Me.cbo_County = New System.Windows.Forms.ComboBox
        Me.cbo_AreaCode = New System.Windows.Forms.ComboBox
        Me.rct_Info = New System.Windows.Forms.RichTextBox
        Me.txt_Tel = New System.Windows.Forms.TextBox
        Me.txt_Address = New System.Windows.Forms.TextBox
        Me.txt_Building = New System.Windows.Forms.TextBox
        Me.txt_ClassName = New System.Windows.Forms.TextBox
        Me.txt_PhotoName = New System.Windows.Forms.TextBox
        Me.lbl_Latitude = New System.Windows.Forms.Label
        Me.lbl_Longitude = New System.Windows.Forms.Label
        Me.lbl_Info = New System.Windows.Forms.Label
        Me.lbl_Tel = New System.Windows.Forms.Label
        Me.lbl_Address = New System.Windows.Forms.Label
        Me.lbl_Building = New System.Windows.Forms.Label
        Me.lbl_ClassName = New System.Windows.Forms.Label
        Me.lbl_PhotoName = New System.Windows.Forms.Label
        Me.lbl_Name = New System.Windows.Forms.Label
        Me.tbc_EditSpot = New System.Windows.Forms.TabControl
        Me.tbc_UnCompress = New System.Windows.Forms.TabPage
        Me.Label10 = New System.Windows.Forms.Label
        Me.lbl_statusMsg = New System.Windows.Forms.Label
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.lbl_SDFileCnt = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.lbl_SDInfo = New System.Windows.Forms.Label
        Me.lbl_SDPath = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.btn_SendToSD = New System.Windows.Forms.Button
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.txt_Loc = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.btn_FindFile = New System.Windows.Forms.Button
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.lbl_Correct = New System.Windows.Forms.Label
        Me.lbl_FileCnt = New System.Windows.Forms.Label
        Me.lbl_desPath = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.btn_deComprs = New System.Windows.Forms.Button
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.BackgroundWorker2 = New System.ComponentModel.BackgroundWorker
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.BGWorker_R2_deComprs = New System.ComponentModel.BackgroundWorker
        Me.BGWorker_R2_SendToSD = New System.ComponentModel.BackgroundWorker
        Me.tbc_Version.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.tbc_UnusedPic.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.pcb_ViewPic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbc_SavePic.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tbc_Main.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.pnl_spotDetails.SuspendLayout()
        Me.Panel7.SuspendLayout()
        CType(Me.pcb_BrwsPic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        CType(Me.nud_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nud_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nud_6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.nud_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nud_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nud_3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbc_EditSpot.SuspendLayout()
        Me.tbc_UnCompress.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.SuspendLayout()
        '
        'ofDialog
        '
        Me.ofDialog.Multiselect = True
        '
        'img_UpDown
        '
        Me.img_UpDown.ImageStream = CType(resources.GetObject("img_UpDown.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.img_UpDown.TransparentColor = System.Drawing.Color.Transparent
        Me.img_UpDown.Images.SetKeyName(0, "up.bmp")
        Me.img_UpDown.Images.SetKeyName(1, "down.bmp")
        '
        'btn_Help
        '
        Me.btn_Help.Location = New System.Drawing.Point(860, 7)
        Me.btn_Help.Name = "btn_Help"
        Me.btn_Help.Size = New System.Drawing.Size(66, 23)
        Me.btn_Help.TabIndex = 67
        Me.btn_Help.Text = "Help"
        Me.btn_Help.UseVisualStyleBackColor = True
        '
        'tbc_Version
        '
        Me.tbc_Version.Controls.Add(Me.Panel6)
        Me.tbc_Version.Location = New System.Drawing.Point(4, 25)
        Me.tbc_Version.Name = "tbc_Version"
        Me.tbc_Version.Padding = New System.Windows.Forms.Padding(3)
        Me.tbc_Version.Size = New System.Drawing.Size(920, 524)
        Me.tbc_Version.TabIndex = 3
        Me.tbc_Version.Text = "版本"
        Me.tbc_Version.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Controls.Add(Me.lbl_VerCont)
        Me.Panel6.Controls.Add(Me.Label7)
        Me.Panel6.Controls.Add(Me.lbl_VerTitle)
        Me.Panel6.Location = New System.Drawing.Point(114, 75)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(683, 361)
        Me.Panel6.TabIndex = 2
        '
        'lbl_VerCont
        '
        Me.lbl_VerCont.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_VerCont.Location = New System.Drawing.Point(85, 89)
        Me.lbl_VerCont.Name = "lbl_VerCont"
        Me.lbl_VerCont.Size = New System.Drawing.Size(511, 212)
        Me.lbl_VerCont.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(32, 312)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(625, 19)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "< 範例公司 版權所有 >"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_VerTitle
        '
        Me.lbl_VerTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lbl_VerTitle.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_VerTitle.Location = New System.Drawing.Point(25, 21)
        Me.lbl_VerTitle.Name = "lbl_VerTitle"
        Me.lbl_VerTitle.Size = New System.Drawing.Size(632, 56)
        Me.lbl_VerTitle.TabIndex = 0
        Me.lbl_VerTitle.Text = "MySpot 版本資訊"
        Me.lbl_VerTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tbc_UnusedPic
        '
        Me.tbc_UnusedPic.Controls.Add(Me.lbl_chkPath)
        Me.tbc_UnusedPic.Controls.Add(Me.btn_selPath)
        Me.tbc_UnusedPic.Controls.Add(Me.lbl_shwPath)
        Me.tbc_UnusedPic.Controls.Add(Me.GroupBox3)
        Me.tbc_UnusedPic.Controls.Add(Me.pcb_ViewPic)
        Me.tbc_UnusedPic.Location = New System.Drawing.Point(4, 25)
        Me.tbc_UnusedPic.Name = "tbc_UnusedPic"
        Me.tbc_UnusedPic.Padding = New System.Windows.Forms.Padding(3)
        Me.tbc_UnusedPic.Size = New System.Drawing.Size(920, 524)
        Me.tbc_UnusedPic.TabIndex = 2
        Me.tbc_UnusedPic.Text = "圖檔狀況"
        Me.tbc_UnusedPic.UseVisualStyleBackColor = True
        '
        'lbl_chkPath
        '
        Me.lbl_chkPath.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lbl_chkPath.Location = New System.Drawing.Point(142, 22)
        Me.lbl_chkPath.Name = "lbl_chkPath"
        Me.lbl_chkPath.Size = New System.Drawing.Size(768, 22)
        Me.lbl_chkPath.TabIndex = 67
        '
        'btn_selPath
        '
        Me.btn_selPath.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btn_selPath.Location = New System.Drawing.Point(26, 15)
        Me.btn_selPath.Name = "btn_selPath"
        Me.btn_selPath.Size = New System.Drawing.Size(113, 30)
        Me.btn_selPath.TabIndex = 66
        Me.btn_selPath.Text = "我的資料夾"
        Me.btn_selPath.UseVisualStyleBackColor = True
        '
        'lbl_shwPath
        '
        Me.lbl_shwPath.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_shwPath.Location = New System.Drawing.Point(332, 11)
        Me.lbl_shwPath.Name = "lbl_shwPath"
        Me.lbl_shwPath.Size = New System.Drawing.Size(0, 17)
        Me.lbl_shwPath.TabIndex = 66
        Me.lbl_shwPath.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.lsb_UnusedPics)
        Me.GroupBox3.Controls.Add(Me.btnCheck)
        Me.GroupBox3.Location = New System.Drawing.Point(20, 59)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(303, 446)
        Me.GroupBox3.TabIndex = 65
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "我的專屬圖檔"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 60)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(0, 17)
        Me.Label1.TabIndex = 65
        '
        'lsb_UnusedPics
        '
        Me.lsb_UnusedPics.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lsb_UnusedPics.FormattingEnabled = True
        Me.lsb_UnusedPics.ItemHeight = 17
        Me.lsb_UnusedPics.Location = New System.Drawing.Point(6, 63)
        Me.lsb_UnusedPics.Name = "lsb_UnusedPics"
        Me.lsb_UnusedPics.ScrollAlwaysVisible = True
        Me.lsb_UnusedPics.Size = New System.Drawing.Size(291, 361)
        Me.lsb_UnusedPics.Sorted = True
        Me.lsb_UnusedPics.TabIndex = 64
        '
        'btnCheck
        '
        Me.btnCheck.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnCheck.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btnCheck.Location = New System.Drawing.Point(6, 27)
        Me.btnCheck.Name = "btnCheck"
        Me.btnCheck.Size = New System.Drawing.Size(113, 30)
        Me.btnCheck.TabIndex = 61
        Me.btnCheck.Text = "查詢使用狀況"
        Me.btnCheck.UseVisualStyleBackColor = False
        '
        'pcb_ViewPic
        '
        Me.pcb_ViewPic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pcb_ViewPic.Location = New System.Drawing.Point(329, 59)
        Me.pcb_ViewPic.Name = "pcb_ViewPic"
        Me.pcb_ViewPic.Size = New System.Drawing.Size(585, 446)
        Me.pcb_ViewPic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pcb_ViewPic.TabIndex = 63
        Me.pcb_ViewPic.TabStop = False
        '
        'tbc_SavePic
        '
        Me.tbc_SavePic.Controls.Add(Me.lbl_shwNowPath)
        Me.tbc_SavePic.Controls.Add(Me.Label5)
        Me.tbc_SavePic.Controls.Add(Me.GroupBox2)
        Me.tbc_SavePic.Controls.Add(Me.GroupBox1)
        Me.tbc_SavePic.Controls.Add(Me.btnReload2)
        Me.tbc_SavePic.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbc_SavePic.Location = New System.Drawing.Point(4, 25)
        Me.tbc_SavePic.Name = "tbc_SavePic"
        Me.tbc_SavePic.Padding = New System.Windows.Forms.Padding(3)
        Me.tbc_SavePic.Size = New System.Drawing.Size(920, 524)
        Me.tbc_SavePic.TabIndex = 1
        Me.tbc_SavePic.Text = "圖檔管理"
        Me.tbc_SavePic.UseVisualStyleBackColor = True
        '
        'lbl_shwNowPath
        '
        Me.lbl_shwNowPath.AutoSize = True
        Me.lbl_shwNowPath.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_shwNowPath.Location = New System.Drawing.Point(134, 23)
        Me.lbl_shwNowPath.Name = "lbl_shwNowPath"
        Me.lbl_shwNowPath.Size = New System.Drawing.Size(0, 17)
        Me.lbl_shwNowPath.TabIndex = 89
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(37, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(104, 17)
        Me.Label5.TabIndex = 88
        Me.Label5.Text = "目前的位置："
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.trv_ToPicMng)
        Me.GroupBox2.Location = New System.Drawing.Point(572, 50)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(317, 454)
        Me.GroupBox2.TabIndex = 87
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "目的路徑顯示區"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(11, 30)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(83, 23)
        Me.Label4.TabIndex = 94
        Me.Label4.Text = "我的電腦"
        '
        'trv_ToPicMng
        '
        Me.trv_ToPicMng.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.trv_ToPicMng.HideSelection = False
        Me.trv_ToPicMng.HotTracking = True
        Me.trv_ToPicMng.ImageIndex = 0
        Me.trv_ToPicMng.ImageList = Me.img_Fldr
        Me.trv_ToPicMng.Location = New System.Drawing.Point(11, 56)
        Me.trv_ToPicMng.Name = "trv_ToPicMng"
        Me.trv_ToPicMng.SelectedImageIndex = 0
        Me.trv_ToPicMng.Size = New System.Drawing.Size(300, 366)
        Me.trv_ToPicMng.TabIndex = 77
        '
        'img_Fldr
        '
        Me.img_Fldr.ImageStream = CType(resources.GetObject("img_Fldr.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.img_Fldr.TransparentColor = System.Drawing.Color.Transparent
        Me.img_Fldr.Images.SetKeyName(0, "drive.gif")
        Me.img_Fldr.Images.SetKeyName(1, "CLSDFOLD.BMP")
        Me.img_Fldr.Images.SetKeyName(2, "OPENFOLD.BMP")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.trv_FrmPicMng)
        Me.GroupBox1.Controls.Add(Me.lsb_PicFile)
        Me.GroupBox1.Controls.Add(Me.btnSaveFile)
        Me.GroupBox1.Controls.Add(Me.btnSaveDir)
        Me.GroupBox1.Controls.Add(Me.btnDelPic)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.btn_SelAllPic)
        Me.GroupBox1.Location = New System.Drawing.Point(28, 50)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(511, 454)
        Me.GroupBox1.TabIndex = 87
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "來源路徑顯示區"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(18, 30)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(83, 23)
        Me.Label3.TabIndex = 93
        Me.Label3.Text = "我的電腦"
        '
        'trv_FrmPicMng
        '
        Me.trv_FrmPicMng.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.trv_FrmPicMng.HideSelection = False
        Me.trv_FrmPicMng.HotTracking = True
        Me.trv_FrmPicMng.ImageIndex = 0
        Me.trv_FrmPicMng.ImageList = Me.img_Fldr
        Me.trv_FrmPicMng.Location = New System.Drawing.Point(18, 82)
        Me.trv_FrmPicMng.Name = "trv_FrmPicMng"
        Me.trv_FrmPicMng.SelectedImageIndex = 0
        Me.trv_FrmPicMng.Size = New System.Drawing.Size(300, 340)
        Me.trv_FrmPicMng.TabIndex = 77
        '
        'lsb_PicFile
        '
        Me.lsb_PicFile.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lsb_PicFile.FormattingEnabled = True
        Me.lsb_PicFile.ItemHeight = 16
        Me.lsb_PicFile.Location = New System.Drawing.Point(324, 82)
        Me.lsb_PicFile.Name = "lsb_PicFile"
        Me.lsb_PicFile.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lsb_PicFile.Size = New System.Drawing.Size(179, 340)
        Me.lsb_PicFile.Sorted = True
        Me.lsb_PicFile.TabIndex = 85
        '
        'btnSaveFile
        '
        Me.btnSaveFile.BackColor = System.Drawing.Color.White
        Me.btnSaveFile.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnSaveFile.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveFile.Location = New System.Drawing.Point(324, 56)
        Me.btnSaveFile.Name = "btnSaveFile"
        Me.btnSaveFile.Size = New System.Drawing.Size(83, 25)
        Me.btnSaveFile.TabIndex = 91
        Me.btnSaveFile.Text = "匯出檔案"
        Me.btnSaveFile.UseVisualStyleBackColor = False
        '
        'btnSaveDir
        '
        Me.btnSaveDir.BackColor = System.Drawing.Color.White
        Me.btnSaveDir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnSaveDir.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveDir.Location = New System.Drawing.Point(18, 56)
        Me.btnSaveDir.Name = "btnSaveDir"
        Me.btnSaveDir.Size = New System.Drawing.Size(84, 25)
        Me.btnSaveDir.TabIndex = 92
        Me.btnSaveDir.Text = "匯出目錄"
        Me.btnSaveDir.UseVisualStyleBackColor = False
        '
        'btnDelPic
        '
        Me.btnDelPic.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btnDelPic.Location = New System.Drawing.Point(409, 56)
        Me.btnDelPic.Name = "btnDelPic"
        Me.btnDelPic.Size = New System.Drawing.Size(94, 25)
        Me.btnDelPic.TabIndex = 85
        Me.btnDelPic.Text = "刪除檔案"
        Me.btnDelPic.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(324, 30)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(83, 23)
        Me.Label2.TabIndex = 81
        Me.Label2.Text = "圖檔列表"
        '
        'btn_SelAllPic
        '
        Me.btn_SelAllPic.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btn_SelAllPic.Location = New System.Drawing.Point(409, 30)
        Me.btn_SelAllPic.Name = "btn_SelAllPic"
        Me.btn_SelAllPic.Size = New System.Drawing.Size(94, 25)
        Me.btn_SelAllPic.TabIndex = 84
        Me.btn_SelAllPic.Text = "全選"
        Me.btn_SelAllPic.UseVisualStyleBackColor = True
        '
        'btnReload2
        '
        Me.btnReload2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnReload2.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btnReload2.Location = New System.Drawing.Point(841, 18)
        Me.btnReload2.Name = "btnReload2"
        Me.btnReload2.Size = New System.Drawing.Size(48, 30)
        Me.btnReload2.TabIndex = 60
        Me.btnReload2.Text = "重載"
        Me.btnReload2.UseVisualStyleBackColor = False
        '
        'tbc_Main
        '
        Me.tbc_Main.Controls.Add(Me.Panel9)
        Me.tbc_Main.Location = New System.Drawing.Point(4, 25)
        Me.tbc_Main.Name = "tbc_Main"
        Me.tbc_Main.Padding = New System.Windows.Forms.Padding(3)
        Me.tbc_Main.Size = New System.Drawing.Size(920, 524)
        Me.tbc_Main.TabIndex = 0
        Me.tbc_Main.Text = "景點編輯"
        Me.tbc_Main.UseVisualStyleBackColor = True
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.GroupBox6)
        Me.Panel9.Controls.Add(Me.GroupBox5)
        Me.Panel9.Controls.Add(Me.GroupBox4)
        Me.Panel9.Controls.Add(Me.pnl_spotDetails)
        Me.Panel9.Controls.Add(Me.lbl_Name)
        Me.Panel9.Location = New System.Drawing.Point(0, 0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(914, 516)
        Me.Panel9.TabIndex = 65
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Panel8)
        Me.GroupBox6.Controls.Add(Me.trv_FileMng)
        Me.GroupBox6.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(11, 7)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(220, 502)
        Me.GroupBox6.TabIndex = 66
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "我的電腦"
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.btnDirIn)
        Me.Panel8.Controls.Add(Me.btnReload)
        Me.Panel8.Controls.Add(Me.btnDirOut)
        Me.Panel8.Location = New System.Drawing.Point(4, 17)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(210, 26)
        Me.Panel8.TabIndex = 61
        '
        'btnDirIn
        '
        Me.btnDirIn.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btnDirIn.Location = New System.Drawing.Point(0, 3)
        Me.btnDirIn.Name = "btnDirIn"
        Me.btnDirIn.Size = New System.Drawing.Size(80, 23)
        Me.btnDirIn.TabIndex = 0
        Me.btnDirIn.Text = "目錄匯入"
        Me.btnDirIn.UseVisualStyleBackColor = True
        '
        'btnReload
        '
        Me.btnReload.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btnReload.Location = New System.Drawing.Point(161, 3)
        Me.btnReload.Name = "btnReload"
        Me.btnReload.Size = New System.Drawing.Size(48, 23)
        Me.btnReload.TabIndex = 2
        Me.btnReload.Text = "重載"
        Me.btnReload.UseVisualStyleBackColor = True
        '
        'btnDirOut
        '
        Me.btnDirOut.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btnDirOut.Location = New System.Drawing.Point(79, 3)
        Me.btnDirOut.Name = "btnDirOut"
        Me.btnDirOut.Size = New System.Drawing.Size(83, 23)
        Me.btnDirOut.TabIndex = 1
        Me.btnDirOut.Text = "目錄匯出"
        Me.btnDirOut.UseVisualStyleBackColor = True
        '
        'trv_FileMng
        '
        Me.trv_FileMng.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.trv_FileMng.HideSelection = False
        Me.trv_FileMng.HotTracking = True
        Me.trv_FileMng.ImageIndex = 0
        Me.trv_FileMng.ImageList = Me.img_Fldr
        Me.trv_FileMng.Location = New System.Drawing.Point(4, 44)
        Me.trv_FileMng.Name = "trv_FileMng"
        Me.trv_FileMng.SelectedImageIndex = 0
        Me.trv_FileMng.Size = New System.Drawing.Size(210, 446)
        Me.trv_FileMng.TabIndex = 0
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.btn_UpDown)
        Me.GroupBox5.Controls.Add(Me.lsb_spotName)
        Me.GroupBox5.Controls.Add(Me.btn_SelAllName)
        Me.GroupBox5.Controls.Add(Me.Panel1)
        Me.GroupBox5.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(237, 173)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(191, 336)
        Me.GroupBox5.TabIndex = 65
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "景點名稱"
        '
        'btn_UpDown
        '
        Me.btn_UpDown.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btn_UpDown.ImageList = Me.img_UpDown
        Me.btn_UpDown.Location = New System.Drawing.Point(93, 19)
        Me.btn_UpDown.Name = "btn_UpDown"
        Me.btn_UpDown.Size = New System.Drawing.Size(87, 23)
        Me.btn_UpDown.TabIndex = 1
        Me.btn_UpDown.UseVisualStyleBackColor = True
        '
        'lsb_spotName
        '
        Me.lsb_spotName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lsb_spotName.FormattingEnabled = True
        Me.lsb_spotName.ItemHeight = 16
        Me.lsb_spotName.Items.AddRange(New Object() {""})
        Me.lsb_spotName.Location = New System.Drawing.Point(5, 73)
        Me.lsb_spotName.Name = "lsb_spotName"
        Me.lsb_spotName.ScrollAlwaysVisible = True
        Me.lsb_spotName.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lsb_spotName.Size = New System.Drawing.Size(181, 244)
        Me.lsb_spotName.Sorted = True
        Me.lsb_spotName.TabIndex = 2
        '
        'btn_SelAllName
        '
        Me.btn_SelAllName.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btn_SelAllName.Location = New System.Drawing.Point(5, 19)
        Me.btn_SelAllName.Name = "btn_SelAllName"
        Me.btn_SelAllName.Size = New System.Drawing.Size(89, 23)
        Me.btn_SelAllName.TabIndex = 0
        Me.btn_SelAllName.Text = "全選"
        Me.btn_SelAllName.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnDelName)
        Me.Panel1.Controls.Add(Me.btnNameOut)
        Me.Panel1.Location = New System.Drawing.Point(5, 42)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(179, 26)
        Me.Panel1.TabIndex = 58
        '
        'btnDelName
        '
        Me.btnDelName.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btnDelName.Location = New System.Drawing.Point(44, 3)
        Me.btnDelName.Name = "btnDelName"
        Me.btnDelName.Size = New System.Drawing.Size(45, 23)
        Me.btnDelName.TabIndex = 1
        Me.btnDelName.Text = "刪除"
        Me.btnDelName.UseVisualStyleBackColor = True
        '
        'btnNameOut
        '
        Me.btnNameOut.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btnNameOut.Location = New System.Drawing.Point(0, 3)
        Me.btnNameOut.Name = "btnNameOut"
        Me.btnNameOut.Size = New System.Drawing.Size(45, 23)
        Me.btnNameOut.TabIndex = 0
        Me.btnNameOut.Text = "匯出"
        Me.btnNameOut.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lsb_spotClass)
        Me.GroupBox4.Controls.Add(Me.Panel5)
        Me.GroupBox4.Controls.Add(Me.btn_SelAllClass)
        Me.GroupBox4.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(237, 7)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(191, 160)
        Me.GroupBox4.TabIndex = 64
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "景點類別"
        '
        'lsb_spotClass
        '
        Me.lsb_spotClass.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lsb_spotClass.FormattingEnabled = True
        Me.lsb_spotClass.ItemHeight = 16
        Me.lsb_spotClass.Location = New System.Drawing.Point(6, 67)
        Me.lsb_spotClass.Name = "lsb_spotClass"
        Me.lsb_spotClass.ScrollAlwaysVisible = True
        Me.lsb_spotClass.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lsb_spotClass.Size = New System.Drawing.Size(178, 84)
        Me.lsb_spotClass.Sorted = True
        Me.lsb_spotClass.TabIndex = 1
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.btnDelClass)
        Me.Panel5.Controls.Add(Me.btnAddClass)
        Me.Panel5.Controls.Add(Me.btnClassIn)
        Me.Panel5.Controls.Add(Me.btnClassOut)
        Me.Panel5.Location = New System.Drawing.Point(5, 39)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(179, 26)
        Me.Panel5.TabIndex = 52
        '
        'btnDelClass
        '
        Me.btnDelClass.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btnDelClass.Location = New System.Drawing.Point(132, 3)
        Me.btnDelClass.Name = "btnDelClass"
        Me.btnDelClass.Size = New System.Drawing.Size(45, 23)
        Me.btnDelClass.TabIndex = 3
        Me.btnDelClass.Text = "刪除"
        Me.btnDelClass.UseVisualStyleBackColor = True
        '
        'btnAddClass
        '
        Me.btnAddClass.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btnAddClass.Location = New System.Drawing.Point(88, 3)
        Me.btnAddClass.Name = "btnAddClass"
        Me.btnAddClass.Size = New System.Drawing.Size(45, 23)
        Me.btnAddClass.TabIndex = 2
        Me.btnAddClass.Text = "新增"
        Me.btnAddClass.UseVisualStyleBackColor = True
        '
        'btnClassIn
        '
        Me.btnClassIn.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btnClassIn.Location = New System.Drawing.Point(0, 3)
        Me.btnClassIn.Name = "btnClassIn"
        Me.btnClassIn.Size = New System.Drawing.Size(45, 23)
        Me.btnClassIn.TabIndex = 0
        Me.btnClassIn.Text = "匯入"
        Me.btnClassIn.UseVisualStyleBackColor = True
        '
        'btnClassOut
        '
        Me.btnClassOut.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btnClassOut.Location = New System.Drawing.Point(44, 3)
        Me.btnClassOut.Name = "btnClassOut"
        Me.btnClassOut.Size = New System.Drawing.Size(45, 23)
        Me.btnClassOut.TabIndex = 1
        Me.btnClassOut.Text = "匯出"
        Me.btnClassOut.UseVisualStyleBackColor = True
        '
        'btn_SelAllClass
        '
        Me.btn_SelAllClass.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btn_SelAllClass.Location = New System.Drawing.Point(5, 17)
        Me.btn_SelAllClass.Name = "btn_SelAllClass"
        Me.btn_SelAllClass.Size = New System.Drawing.Size(89, 23)
        Me.btn_SelAllClass.TabIndex = 0
        Me.btn_SelAllClass.Text = "全選"
        Me.btn_SelAllClass.UseVisualStyleBackColor = True
        '
        'pnl_spotDetails
        '
        Me.pnl_spotDetails.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.pnl_spotDetails.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnl_spotDetails.Controls.Add(Me.btn_ClrPos)
        Me.pnl_spotDetails.Controls.Add(Me.btn_LoadMap)
        Me.pnl_spotDetails.Controls.Add(Me.lbl_IfChosen)
        Me.pnl_spotDetails.Controls.Add(Me.Label6)
        Me.pnl_spotDetails.Controls.Add(Me.Panel7)
        Me.pnl_spotDetails.Controls.Add(Me.btnBrwsPic)
        Me.pnl_spotDetails.Controls.Add(Me.pcb_BrwsPic)
        Me.pnl_spotDetails.Controls.Add(Me.Panel4)
        Me.pnl_spotDetails.Controls.Add(Me.Panel2)
        Me.pnl_spotDetails.Controls.Add(Me.Panel3)
        Me.pnl_spotDetails.Controls.Add(Me.cbo_City)
        Me.pnl_spotDetails.Controls.Add(Me.cbo_County)
        Me.pnl_spotDetails.Controls.Add(Me.cbo_AreaCode)
        Me.pnl_spotDetails.Controls.Add(Me.rct_Info)
        Me.pnl_spotDetails.Controls.Add(Me.txt_Tel)
        Me.pnl_spotDetails.Controls.Add(Me.txt_Address)
        Me.pnl_spotDetails.Controls.Add(Me.txt_Building)
        Me.pnl_spotDetails.Controls.Add(Me.txt_ClassName)
        Me.pnl_spotDetails.Controls.Add(Me.txt_PhotoName)
        Me.pnl_spotDetails.Controls.Add(Me.lbl_Latitude)
        Me.pnl_spotDetails.Controls.Add(Me.lbl_Longitude)
        Me.pnl_spotDetails.Controls.Add(Me.lbl_Info)
        Me.pnl_spotDetails.Controls.Add(Me.lbl_Tel)
        Me.pnl_spotDetails.Controls.Add(Me.lbl_Address)
        Me.pnl_spotDetails.Controls.Add(Me.lbl_Building)
        Me.pnl_spotDetails.Controls.Add(Me.lbl_ClassName)
        Me.pnl_spotDetails.Controls.Add(Me.lbl_PhotoName)
        Me.pnl_spotDetails.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.pnl_spotDetails.Location = New System.Drawing.Point(434, 45)
        Me.pnl_spotDetails.Name = "pnl_spotDetails"
        Me.pnl_spotDetails.Size = New System.Drawing.Size(477, 464)
        Me.pnl_spotDetails.TabIndex = 3
        '
        'btn_ClrPos
        '
        Me.btn_ClrPos.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btn_ClrPos.Font = New System.Drawing.Font("新細明體", 11.25!)
        Me.btn_ClrPos.Location = New System.Drawing.Point(388, 357)
        Me.btn_ClrPos.Name = "btn_ClrPos"
        Me.btn_ClrPos.Size = New System.Drawing.Size(79, 26)
        Me.btn_ClrPos.TabIndex = 70
        Me.btn_ClrPos.Text = "清除坐標"
        Me.btn_ClrPos.UseVisualStyleBackColor = False
        Me.btn_ClrPos.Visible = False
        '
        'btn_LoadMap
        '
        Me.btn_LoadMap.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btn_LoadMap.Font = New System.Drawing.Font("新細明體", 11.25!)
        Me.btn_LoadMap.Location = New System.Drawing.Point(324, 357)
        Me.btn_LoadMap.Name = "btn_LoadMap"
        Me.btn_LoadMap.Size = New System.Drawing.Size(60, 26)
        Me.btn_LoadMap.TabIndex = 68
        Me.btn_LoadMap.Text = "從地圖"
        Me.btn_LoadMap.UseVisualStyleBackColor = False
        Me.btn_LoadMap.Visible = False
        '
        'lbl_IfChosen
        '
        Me.lbl_IfChosen.AutoSize = True
        Me.lbl_IfChosen.Font = New System.Drawing.Font("新細明體", 11.25!)
        Me.lbl_IfChosen.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lbl_IfChosen.Location = New System.Drawing.Point(236, 360)
        Me.lbl_IfChosen.Name = "lbl_IfChosen"
        Me.lbl_IfChosen.Size = New System.Drawing.Size(82, 15)
        Me.lbl_IfChosen.TabIndex = 69
        Me.lbl_IfChosen.Text = "坐標未選定"
        Me.lbl_IfChosen.Visible = False
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label6.Location = New System.Drawing.Point(7, 360)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(386, 15)
        Me.Label6.TabIndex = 49
        Me.Label6.Text = "7. 景點座標：(使用WGS-84座標系)"
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.btnAddSpot)
        Me.Panel7.Location = New System.Drawing.Point(10, 7)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(250, 26)
        Me.Panel7.TabIndex = 47
        '
        'btnAddSpot
        '
        Me.btnAddSpot.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnAddSpot.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btnAddSpot.Location = New System.Drawing.Point(0, 0)
        Me.btnAddSpot.Name = "btnAddSpot"
        Me.btnAddSpot.Size = New System.Drawing.Size(99, 26)
        Me.btnAddSpot.TabIndex = 0
        Me.btnAddSpot.Text = "我要新增"
        Me.btnAddSpot.UseVisualStyleBackColor = False
        '
        'btnBrwsPic
        '
        Me.btnBrwsPic.Font = New System.Drawing.Font("新細明體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btnBrwsPic.Location = New System.Drawing.Point(237, 99)
        Me.btnBrwsPic.Name = "btnBrwsPic"
        Me.btnBrwsPic.Size = New System.Drawing.Size(25, 22)
        Me.btnBrwsPic.TabIndex = 2
        Me.btnBrwsPic.Text = "..."
        Me.btnBrwsPic.UseVisualStyleBackColor = True
        '
        'pcb_BrwsPic
        '
        Me.pcb_BrwsPic.BackColor = System.Drawing.SystemColors.Control
        Me.pcb_BrwsPic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pcb_BrwsPic.Location = New System.Drawing.Point(266, 4)
        Me.pcb_BrwsPic.Name = "pcb_BrwsPic"
        Me.pcb_BrwsPic.Size = New System.Drawing.Size(201, 177)
        Me.pcb_BrwsPic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pcb_BrwsPic.TabIndex = 47
        Me.pcb_BrwsPic.TabStop = False
        Me.pcb_BrwsPic.WaitOnLoad = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.nud_5)
        Me.Panel4.Controls.Add(Me.nud_4)
        Me.Panel4.Controls.Add(Me.lbl_4)
        Me.Panel4.Controls.Add(Me.nud_6)
        Me.Panel4.Controls.Add(Me.lbl_5)
        Me.Panel4.Controls.Add(Me.lbl_6)
        Me.Panel4.Font = New System.Drawing.Font("新細明體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Panel4.Location = New System.Drawing.Point(107, 425)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(291, 30)
        Me.Panel4.TabIndex = 45
        '
        'nud_5
        '
        Me.nud_5.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.nud_5.Location = New System.Drawing.Point(92, 3)
        Me.nud_5.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.nud_5.Name = "nud_5"
        Me.nud_5.Size = New System.Drawing.Size(60, 25)
        Me.nud_5.TabIndex = 1
        '
        'nud_4
        '
        Me.nud_4.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.nud_4.Location = New System.Drawing.Point(3, 2)
        Me.nud_4.Maximum = New Decimal(New Integer() {26, 0, 0, 0})
        Me.nud_4.Minimum = New Decimal(New Integer() {21, 0, 0, 0})
        Me.nud_4.Name = "nud_4"
        Me.nud_4.Size = New System.Drawing.Size(60, 25)
        Me.nud_4.TabIndex = 0
        Me.nud_4.Value = New Decimal(New Integer() {21, 0, 0, 0})
        '
        'lbl_4
        '
        Me.lbl_4.AutoSize = True
        Me.lbl_4.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lbl_4.Location = New System.Drawing.Point(66, 7)
        Me.lbl_4.Name = "lbl_4"
        Me.lbl_4.Size = New System.Drawing.Size(22, 15)
        Me.lbl_4.TabIndex = 26
        Me.lbl_4.Text = "度"
        '
        'nud_6
        '
        Me.nud_6.DecimalPlaces = 2
        Me.nud_6.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.nud_6.Location = New System.Drawing.Point(180, 2)
        Me.nud_6.Maximum = New Decimal(New Integer() {5999, 0, 0, 131072})
        Me.nud_6.Name = "nud_6"
        Me.nud_6.Size = New System.Drawing.Size(60, 25)
        Me.nud_6.TabIndex = 2
        '
        'lbl_5
        '
        Me.lbl_5.AutoSize = True
        Me.lbl_5.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lbl_5.Location = New System.Drawing.Point(153, 7)
        Me.lbl_5.Name = "lbl_5"
        Me.lbl_5.Size = New System.Drawing.Size(22, 15)
        Me.lbl_5.TabIndex = 32
        Me.lbl_5.Text = "分"
        '
        'lbl_6
        '
        Me.lbl_6.AutoSize = True
        Me.lbl_6.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lbl_6.Location = New System.Drawing.Point(243, 5)
        Me.lbl_6.Name = "lbl_6"
        Me.lbl_6.Size = New System.Drawing.Size(22, 15)
        Me.lbl_6.TabIndex = 5
        Me.lbl_6.Text = "秒"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnSave)
        Me.Panel2.Controls.Add(Me.btnClear)
        Me.Panel2.Controls.Add(Me.btnDelete)
        Me.Panel2.Location = New System.Drawing.Point(10, 37)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(250, 26)
        Me.Panel2.TabIndex = 46
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSave.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btnSave.Location = New System.Drawing.Point(199, -1)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(50, 26)
        Me.btnSave.TabIndex = 2
        Me.btnSave.Text = "儲存"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnClear.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btnClear.Location = New System.Drawing.Point(49, -1)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(50, 26)
        Me.btnClear.TabIndex = 1
        Me.btnClear.Text = "清除"
        Me.btnClear.UseVisualStyleBackColor = False
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnDelete.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btnDelete.Location = New System.Drawing.Point(0, -1)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(50, 26)
        Me.btnDelete.TabIndex = 0
        Me.btnDelete.Text = "刪除"
        Me.btnDelete.UseVisualStyleBackColor = False
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.nud_2)
        Me.Panel3.Controls.Add(Me.nud_1)
        Me.Panel3.Controls.Add(Me.lbl_1)
        Me.Panel3.Controls.Add(Me.nud_3)
        Me.Panel3.Controls.Add(Me.lbl_2)
        Me.Panel3.Controls.Add(Me.lbl_3)
        Me.Panel3.Font = New System.Drawing.Font("新細明體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Panel3.Location = New System.Drawing.Point(107, 389)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(291, 30)
        Me.Panel3.TabIndex = 44
        '
        'nud_2
        '
        Me.nud_2.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.nud_2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.nud_2.Location = New System.Drawing.Point(93, 2)
        Me.nud_2.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.nud_2.Name = "nud_2"
        Me.nud_2.Size = New System.Drawing.Size(60, 25)
        Me.nud_2.TabIndex = 1
        '
        'nud_1
        '
        Me.nud_1.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.nud_1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nud_1.Location = New System.Drawing.Point(3, 2)
        Me.nud_1.Maximum = New Decimal(New Integer() {125, 0, 0, 0})
        Me.nud_1.Minimum = New Decimal(New Integer() {118, 0, 0, 0})
        Me.nud_1.Name = "nud_1"
        Me.nud_1.Size = New System.Drawing.Size(60, 25)
        Me.nud_1.TabIndex = 0
        Me.nud_1.Value = New Decimal(New Integer() {118, 0, 0, 0})
        '
        'lbl_1
        '
        Me.lbl_1.AutoSize = True
        Me.lbl_1.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lbl_1.Location = New System.Drawing.Point(66, 7)
        Me.lbl_1.Name = "lbl_1"
        Me.lbl_1.Size = New System.Drawing.Size(22, 15)
        Me.lbl_1.TabIndex = 26
        Me.lbl_1.Text = "度"
        '
        'nud_3
        '
        Me.nud_3.DecimalPlaces = 2
        Me.nud_3.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.nud_3.Location = New System.Drawing.Point(182, 2)
        Me.nud_3.Maximum = New Decimal(New Integer() {5999, 0, 0, 131072})
        Me.nud_3.Name = "nud_3"
        Me.nud_3.Size = New System.Drawing.Size(60, 25)
        Me.nud_3.TabIndex = 2
        '
        'lbl_2
        '
        Me.lbl_2.AutoSize = True
        Me.lbl_2.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lbl_2.Location = New System.Drawing.Point(155, 7)
        Me.lbl_2.Name = "lbl_2"
        Me.lbl_2.Size = New System.Drawing.Size(22, 15)
        Me.lbl_2.TabIndex = 32
        Me.lbl_2.Text = "分"
        '
        'lbl_3
        '
        Me.lbl_3.AutoSize = True
        Me.lbl_3.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lbl_3.Location = New System.Drawing.Point(245, 7)
        Me.lbl_3.Name = "lbl_3"
        Me.lbl_3.Size = New System.Drawing.Size(22, 15)
        Me.lbl_3.TabIndex = 33
        Me.lbl_3.Text = "秒"
        '
        'cbo_City
        '
        Me.cbo_City.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_City.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cbo_City.FormattingEnabled = True
        Me.cbo_City.Items.AddRange(New Object() {"------"})
        Me.cbo_City.Location = New System.Drawing.Point(147, 186)
        Me.cbo_City.Name = "cbo_City"
        Me.cbo_City.Size = New System.Drawing.Size(71, 23)
        Me.cbo_City.Sorted = True
        Me.cbo_City.TabIndex = 7
        '
        'cbo_County
        '
        Me.cbo_County.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_County.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cbo_County.FormattingEnabled = True
        Me.cbo_County.ImeMode = System.Windows.Forms.ImeMode.On
        Me.cbo_County.Items.AddRange(New Object() {"------"})
        Me.cbo_County.Location = New System.Drawing.Point(76, 186)
        Me.cbo_County.Name = "cbo_County"
        Me.cbo_County.Size = New System.Drawing.Size(70, 23)
        Me.cbo_County.Sorted = True
        Me.cbo_County.TabIndex = 6
        '
        'cbo_AreaCode
        '
        Me.cbo_AreaCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_AreaCode.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cbo_AreaCode.FormattingEnabled = True
        Me.cbo_AreaCode.Items.AddRange(New Object() {"---"})
        Me.cbo_AreaCode.Location = New System.Drawing.Point(76, 156)
        Me.cbo_AreaCode.Name = "cbo_AreaCode"
        Me.cbo_AreaCode.Size = New System.Drawing.Size(54, 23)
        Me.cbo_AreaCode.Sorted = True
        Me.cbo_AreaCode.TabIndex = 4
        '
        'rct_Info
        '
        Me.rct_Info.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.rct_Info.Location = New System.Drawing.Point(102, 215)
        Me.rct_Info.MaxLength = 0
        Me.rct_Info.Name = "rct_Info"
        Me.rct_Info.Size = New System.Drawing.Size(365, 139)
        Me.rct_Info.TabIndex = 9
        Me.rct_Info.Text = vbLf & vbLf & vbLf & vbLf & vbLf & vbLf & vbLf & vbLf & vbLf
        '
        'txt_Tel
        '
        Me.txt_Tel.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txt_Tel.Location = New System.Drawing.Point(131, 156)
        Me.txt_Tel.MaxLength = 10
        Me.txt_Tel.Name = "txt_Tel"
        Me.txt_Tel.Size = New System.Drawing.Size(130, 25)
        Me.txt_Tel.TabIndex = 5
        '
        'txt_Address
        '
        Me.txt_Address.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txt_Address.Location = New System.Drawing.Point(219, 186)
        Me.txt_Address.MaxLength = 40
        Me.txt_Address.Name = "txt_Address"
        Me.txt_Address.Size = New System.Drawing.Size(248, 25)
        Me.txt_Address.TabIndex = 8
        '
        'txt_Building
        '
        Me.txt_Building.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txt_Building.Location = New System.Drawing.Point(112, 71)
        Me.txt_Building.MaxLength = 20
        Me.txt_Building.Name = "txt_Building"
        Me.txt_Building.Size = New System.Drawing.Size(149, 25)
        Me.txt_Building.TabIndex = 0
        '
        'txt_ClassName
        '
        Me.txt_ClassName.Enabled = False
        Me.txt_ClassName.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txt_ClassName.Location = New System.Drawing.Point(112, 128)
        Me.txt_ClassName.MaxLength = 20
        Me.txt_ClassName.Name = "txt_ClassName"
        Me.txt_ClassName.Size = New System.Drawing.Size(149, 25)
        Me.txt_ClassName.TabIndex = 3
        '
        'txt_PhotoName
        '
        Me.txt_PhotoName.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txt_PhotoName.Location = New System.Drawing.Point(112, 99)
        Me.txt_PhotoName.MaxLength = 20
        Me.txt_PhotoName.Name = "txt_PhotoName"
        Me.txt_PhotoName.Size = New System.Drawing.Size(124, 25)
        Me.txt_PhotoName.TabIndex = 1
        '
        'lbl_Latitude
        '
        Me.lbl_Latitude.AutoSize = True
        Me.lbl_Latitude.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lbl_Latitude.Location = New System.Drawing.Point(22, 429)
        Me.lbl_Latitude.Name = "lbl_Latitude"
        Me.lbl_Latitude.Size = New System.Drawing.Size(82, 15)
        Me.lbl_Latitude.TabIndex = 16
        Me.lbl_Latitude.Text = "緯度座標："
        '
        'lbl_Longitude
        '
        Me.lbl_Longitude.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lbl_Longitude.Location = New System.Drawing.Point(22, 396)
        Me.lbl_Longitude.Name = "lbl_Longitude"
        Me.lbl_Longitude.Size = New System.Drawing.Size(82, 15)
        Me.lbl_Longitude.TabIndex = 15
        Me.lbl_Longitude.Text = "經度座標："
        '
        'lbl_Info
        '
        Me.lbl_Info.AutoSize = True
        Me.lbl_Info.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lbl_Info.Location = New System.Drawing.Point(7, 216)
        Me.lbl_Info.Name = "lbl_Info"
        Me.lbl_Info.Size = New System.Drawing.Size(97, 15)
        Me.lbl_Info.TabIndex = 14
        Me.lbl_Info.Text = "6. 資訊內容："
        '
        'lbl_Tel
        '
        Me.lbl_Tel.AutoSize = True
        Me.lbl_Tel.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lbl_Tel.Location = New System.Drawing.Point(7, 159)
        Me.lbl_Tel.Name = "lbl_Tel"
        Me.lbl_Tel.Size = New System.Drawing.Size(67, 15)
        Me.lbl_Tel.TabIndex = 13
        Me.lbl_Tel.Text = "4. 電話："
        '
        'lbl_Address
        '
        Me.lbl_Address.AutoSize = True
        Me.lbl_Address.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lbl_Address.Location = New System.Drawing.Point(7, 188)
        Me.lbl_Address.Name = "lbl_Address"
        Me.lbl_Address.Size = New System.Drawing.Size(67, 15)
        Me.lbl_Address.TabIndex = 12
        Me.lbl_Address.Text = "5. 地址："
        '
        'lbl_Building
        '
        Me.lbl_Building.AutoSize = True
        Me.lbl_Building.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lbl_Building.Location = New System.Drawing.Point(6, 77)
        Me.lbl_Building.Name = "lbl_Building"
        Me.lbl_Building.Size = New System.Drawing.Size(97, 15)
        Me.lbl_Building.TabIndex = 0
        Me.lbl_Building.Text = "1. 景點名稱："
        '
        'lbl_ClassName
        '
        Me.lbl_ClassName.AutoSize = True
        Me.lbl_ClassName.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lbl_ClassName.Location = New System.Drawing.Point(6, 133)
        Me.lbl_ClassName.Name = "lbl_ClassName"
        Me.lbl_ClassName.Size = New System.Drawing.Size(97, 15)
        Me.lbl_ClassName.TabIndex = 2
        Me.lbl_ClassName.Text = "3. 分類名稱："
        '
        'lbl_PhotoName
        '
        Me.lbl_PhotoName.AutoSize = True
        Me.lbl_PhotoName.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lbl_PhotoName.Location = New System.Drawing.Point(6, 104)
        Me.lbl_PhotoName.Name = "lbl_PhotoName"
        Me.lbl_PhotoName.Size = New System.Drawing.Size(97, 15)
        Me.lbl_PhotoName.TabIndex = 1
        Me.lbl_PhotoName.Text = "2. 圖檔名稱："
        '
        'lbl_Name
        '
        Me.lbl_Name.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_Name.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Name.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Name.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.lbl_Name.Location = New System.Drawing.Point(434, 14)
        Me.lbl_Name.Name = "lbl_Name"
        Me.lbl_Name.Size = New System.Drawing.Size(117, 25)
        Me.lbl_Name.TabIndex = 47
        Me.lbl_Name.Text = "私房景點內容"
        '
        'tbc_EditSpot
        '
        Me.tbc_EditSpot.Controls.Add(Me.tbc_Main)
        Me.tbc_EditSpot.Controls.Add(Me.tbc_SavePic)
        Me.tbc_EditSpot.Controls.Add(Me.tbc_UnusedPic)
        Me.tbc_EditSpot.Controls.Add(Me.tbc_UnCompress)
        Me.tbc_EditSpot.Controls.Add(Me.tbc_Version)
        Me.tbc_EditSpot.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.tbc_EditSpot.Location = New System.Drawing.Point(12, 13)
        Me.tbc_EditSpot.Name = "tbc_EditSpot"
        Me.tbc_EditSpot.SelectedIndex = 0
        Me.tbc_EditSpot.Size = New System.Drawing.Size(928, 553)
        Me.tbc_EditSpot.TabIndex = 0
        '
        'tbc_UnCompress
        '
        Me.tbc_UnCompress.Controls.Add(Me.Label10)
        Me.tbc_UnCompress.Controls.Add(Me.lbl_statusMsg)
        Me.tbc_UnCompress.Controls.Add(Me.LinkLabel1)
        Me.tbc_UnCompress.Controls.Add(Me.ProgressBar1)
        Me.tbc_UnCompress.Controls.Add(Me.Label15)
        Me.tbc_UnCompress.Controls.Add(Me.Label14)
        Me.tbc_UnCompress.Controls.Add(Me.GroupBox9)
        Me.tbc_UnCompress.Controls.Add(Me.btn_SendToSD)
        Me.tbc_UnCompress.Controls.Add(Me.GroupBox8)
        Me.tbc_UnCompress.Controls.Add(Me.GroupBox7)
        Me.tbc_UnCompress.Controls.Add(Me.btn_deComprs)
        Me.tbc_UnCompress.Location = New System.Drawing.Point(4, 25)
        Me.tbc_UnCompress.Name = "tbc_UnCompress"
        Me.tbc_UnCompress.Padding = New System.Windows.Forms.Padding(3)
        Me.tbc_UnCompress.Size = New System.Drawing.Size(920, 524)
        Me.tbc_UnCompress.TabIndex = 4
        Me.tbc_UnCompress.Text = "我要解壓縮"
        Me.tbc_UnCompress.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Label10.Location = New System.Drawing.Point(68, 459)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(120, 16)
        Me.Label10.TabIndex = 113
        Me.Label10.Text = "版本下載網址："
        '
        'lbl_statusMsg
        '
        Me.lbl_statusMsg.AutoSize = True
        Me.lbl_statusMsg.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lbl_statusMsg.Location = New System.Drawing.Point(514, 459)
        Me.lbl_statusMsg.Name = "lbl_statusMsg"
        Me.lbl_statusMsg.Size = New System.Drawing.Size(67, 15)
        Me.lbl_statusMsg.TabIndex = 112
        Me.lbl_statusMsg.Text = "狀態訊息"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.LinkArea = New System.Windows.Forms.LinkArea(7, 36)
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Location = New System.Drawing.Point(187, 458)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(236, 30)
        Me.LinkLabel1.TabIndex = 111
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "http://www.spotvendor.example/service"
        Me.LinkLabel1.UseCompatibleTextRendering = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(514, 483)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(357, 23)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.ProgressBar1.TabIndex = 110
        Me.ProgressBar1.Visible = False
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(40, 107)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(831, 25)
        Me.Label15.TabIndex = 110
        Me.Label15.Text = resources.GetString("Label15.Text")
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Red
        Me.Label14.Location = New System.Drawing.Point(46, 19)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(247, 15)
        Me.Label14.TabIndex = 96
        Me.Label14.Text = "＊解壓縮對象：衛星導航之更新版本"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.lbl_SDFileCnt)
        Me.GroupBox9.Controls.Add(Me.Label22)
        Me.GroupBox9.Controls.Add(Me.lbl_SDInfo)
        Me.GroupBox9.Controls.Add(Me.lbl_SDPath)
        Me.GroupBox9.Controls.Add(Me.Label13)
        Me.GroupBox9.Controls.Add(Me.Label26)
        Me.GroupBox9.Location = New System.Drawing.Point(40, 319)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(831, 130)
        Me.GroupBox9.TabIndex = 109
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "傳送完成資訊"
        '
        'lbl_SDFileCnt
        '
        Me.lbl_SDFileCnt.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lbl_SDFileCnt.Location = New System.Drawing.Point(116, 64)
        Me.lbl_SDFileCnt.Name = "lbl_SDFileCnt"
        Me.lbl_SDFileCnt.Size = New System.Drawing.Size(198, 15)
        Me.lbl_SDFileCnt.TabIndex = 109
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label22.Location = New System.Drawing.Point(28, 66)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(82, 15)
        Me.Label22.TabIndex = 108
        Me.Label22.Text = "檔案數量："
        '
        'lbl_SDInfo
        '
        Me.lbl_SDInfo.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lbl_SDInfo.Location = New System.Drawing.Point(146, 89)
        Me.lbl_SDInfo.Name = "lbl_SDInfo"
        Me.lbl_SDInfo.Size = New System.Drawing.Size(679, 15)
        Me.lbl_SDInfo.TabIndex = 107
        '
        'lbl_SDPath
        '
        Me.lbl_SDPath.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lbl_SDPath.Location = New System.Drawing.Point(116, 38)
        Me.lbl_SDPath.Name = "lbl_SDPath"
        Me.lbl_SDPath.Size = New System.Drawing.Size(710, 15)
        Me.lbl_SDPath.TabIndex = 104
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label13.Location = New System.Drawing.Point(28, 89)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(112, 15)
        Me.Label13.TabIndex = 100
        Me.Label13.Text = "傳送過程資訊："
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label26.Location = New System.Drawing.Point(28, 38)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(85, 15)
        Me.Label26.TabIndex = 96
        Me.Label26.Text = "SD卡路徑："
        '
        'btn_SendToSD
        '
        Me.btn_SendToSD.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btn_SendToSD.Location = New System.Drawing.Point(770, 291)
        Me.btn_SendToSD.Name = "btn_SendToSD"
        Me.btn_SendToSD.Size = New System.Drawing.Size(101, 27)
        Me.btn_SendToSD.TabIndex = 109
        Me.btn_SendToSD.Text = "傳送至SD卡"
        Me.btn_SendToSD.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.txt_Loc)
        Me.GroupBox8.Controls.Add(Me.Label8)
        Me.GroupBox8.Controls.Add(Me.btn_FindFile)
        Me.GroupBox8.Location = New System.Drawing.Point(40, 55)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(831, 50)
        Me.GroupBox8.TabIndex = 108
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "路徑選取"
        '
        'txt_Loc
        '
        Me.txt_Loc.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txt_Loc.Location = New System.Drawing.Point(103, 18)
        Me.txt_Loc.Name = "txt_Loc"
        Me.txt_Loc.Size = New System.Drawing.Size(691, 25)
        Me.txt_Loc.TabIndex = 95
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(6, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(104, 17)
        Me.Label8.TabIndex = 92
        Me.Label8.Text = "自解檔位置："
        '
        'btn_FindFile
        '
        Me.btn_FindFile.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btn_FindFile.Location = New System.Drawing.Point(798, 18)
        Me.btn_FindFile.Name = "btn_FindFile"
        Me.btn_FindFile.Size = New System.Drawing.Size(27, 25)
        Me.btn_FindFile.TabIndex = 94
        Me.btn_FindFile.Text = "..."
        Me.btn_FindFile.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.lbl_Correct)
        Me.GroupBox7.Controls.Add(Me.lbl_FileCnt)
        Me.GroupBox7.Controls.Add(Me.lbl_desPath)
        Me.GroupBox7.Controls.Add(Me.Label12)
        Me.GroupBox7.Controls.Add(Me.Label9)
        Me.GroupBox7.Controls.Add(Me.Label11)
        Me.GroupBox7.Location = New System.Drawing.Point(40, 145)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(831, 130)
        Me.GroupBox7.TabIndex = 108
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "解壓縮完成資訊"
        '
        'lbl_Correct
        '
        Me.lbl_Correct.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lbl_Correct.Location = New System.Drawing.Point(146, 92)
        Me.lbl_Correct.Name = "lbl_Correct"
        Me.lbl_Correct.Size = New System.Drawing.Size(679, 15)
        Me.lbl_Correct.TabIndex = 103
        '
        'lbl_FileCnt
        '
        Me.lbl_FileCnt.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lbl_FileCnt.Location = New System.Drawing.Point(116, 66)
        Me.lbl_FileCnt.Name = "lbl_FileCnt"
        Me.lbl_FileCnt.Size = New System.Drawing.Size(198, 15)
        Me.lbl_FileCnt.TabIndex = 102
        '
        'lbl_desPath
        '
        Me.lbl_desPath.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lbl_desPath.Location = New System.Drawing.Point(116, 38)
        Me.lbl_desPath.Name = "lbl_desPath"
        Me.lbl_desPath.Size = New System.Drawing.Size(710, 15)
        Me.lbl_desPath.TabIndex = 100
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label12.Location = New System.Drawing.Point(28, 92)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(112, 15)
        Me.Label12.TabIndex = 99
        Me.Label12.Text = "資料是否正確："
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label9.Location = New System.Drawing.Point(28, 38)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(82, 15)
        Me.Label9.TabIndex = 96
        Me.Label9.Text = "目的路徑："
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label11.Location = New System.Drawing.Point(28, 66)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(82, 15)
        Me.Label11.TabIndex = 98
        Me.Label11.Text = "檔案數量："
        '
        'btn_deComprs
        '
        Me.btn_deComprs.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btn_deComprs.Location = New System.Drawing.Point(789, 28)
        Me.btn_deComprs.Name = "btn_deComprs"
        Me.btn_deComprs.Size = New System.Drawing.Size(76, 28)
        Me.btn_deComprs.TabIndex = 95
        Me.btn_deComprs.Text = "解壓縮"
        Me.btn_deComprs.UseVisualStyleBackColor = True
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'BackgroundWorker2
        '
        Me.BackgroundWorker2.WorkerReportsProgress = True
        Me.BackgroundWorker2.WorkerSupportsCancellation = True
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "MySpot"
        '
        'BGWorker_R2_deComprs
        '
        Me.BGWorker_R2_deComprs.WorkerReportsProgress = True
        Me.BGWorker_R2_deComprs.WorkerSupportsCancellation = True
        '
        'BGWorker_R2_SendToSD
        '
        Me.BGWorker_R2_SendToSD.WorkerReportsProgress = True
        Me.BGWorker_R2_SendToSD.WorkerSupportsCancellation = True
        '
        'Spot_Mng
        '
        Me.AccessibleRole = System.Windows.Forms.AccessibleRole.Indicator
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(952, 577)
        Me.Controls.Add(Me.btn_Help)
        Me.Controls.Add(Me.tbc_EditSpot)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(960, 611)
        Me.Name = "Spot_Mng"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "私房景點管理介面"
        Me.tbc_Version.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.tbc_UnusedPic.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.pcb_ViewPic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbc_SavePic.ResumeLayout(False)
        Me.tbc_SavePic.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.tbc_Main.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.pnl_spotDetails.ResumeLayout(False)
        Me.pnl_spotDetails.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        CType(Me.pcb_BrwsPic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.nud_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nud_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nud_6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.nud_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nud_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nud_3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbc_EditSpot.ResumeLayout(False)
        Me.tbc_UnCompress.ResumeLayout(False)
        Me.tbc_UnCompress.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BGWorker_R2_SendToSD As System.ComponentModel.BackgroundWorker
    Friend WithEvents BGWorker_R2_deComprs As System.ComponentModel.BackgroundWorker
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents BackgroundWorker2 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents btn_ClrPos As System.Windows.Forms.Button
    Friend WithEvents btn_LoadMap As System.Windows.Forms.Button
    Friend WithEvents btn_selPath As System.Windows.Forms.Button
    Friend WithEvents lbl_Correct As System.Windows.Forms.Label
    Friend WithEvents lbl_FileCnt As System.Windows.Forms.Label
    Friend WithEvents lbl_IfChosen As System.Windows.Forms.Label
    Friend WithEvents lbl_SDFileCnt As System.Windows.Forms.Label
    Friend WithEvents lbl_SDInfo As System.Windows.Forms.Label
    Friend WithEvents lbl_SDPath As System.Windows.Forms.Label
    Friend WithEvents lbl_desPath As System.Windows.Forms.Label
    Friend WithEvents lbl_statusMsg As System.Windows.Forms.Label
End Class
