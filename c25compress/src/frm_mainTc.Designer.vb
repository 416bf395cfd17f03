Partial Class frm_mainTc
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'This call is required by the Windows Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_mainTc))
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage_testcard = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chktofile = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtTCscaledPerc_value = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtscalewidth_value = New System.Windows.Forms.Label
        Me.txtscaledwidth = New System.Windows.Forms.Label
        Me.txtscaledheight = New System.Windows.Forms.Label
        Me.txtscaleheight_value = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lbl_tc_width = New System.Windows.Forms.Label
        Me.lbl_tc_height = New System.Windows.Forms.Label
        Me.cmdAbortTestcard = New System.Windows.Forms.Button
        Me.btn_program_tc = New System.Windows.Forms.Button
        Me.btn_load_tc = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txttcname = New System.Windows.Forms.TextBox
        Me.numtcnumber = New System.Windows.Forms.NumericUpDown
        Me.lbl_tc_status = New System.Windows.Forms.Label
        Me.progress_testcard = New System.Windows.Forms.ProgressBar
        Me.chk_autofit = New System.Windows.Forms.CheckBox
        Me.pic_testcard = New System.Windows.Forms.PictureBox
        Me.TabPage_logo = New System.Windows.Forms.TabPage
        Me.Label18 = New System.Windows.Forms.Label
        Me.PicKeyColor2 = New System.Windows.Forms.PictureBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.PicKeyColor = New System.Windows.Forms.PictureBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.btn_Program_logo = New System.Windows.Forms.Button
        Me.btn_Load_logo = New System.Windows.Forms.Button
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.txtlogoSPerc = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtlogoSwidth = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtlogoSHeight = New System.Windows.Forms.Label
        Me.txtlogowidth = New System.Windows.Forms.Label
        Me.txtlogoheight = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.progress_logo = New System.Windows.Forms.ProgressBar
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.numlogoscale = New System.Windows.Forms.NumericUpDown
        Me.txtlogoname = New System.Windows.Forms.TextBox
        Me.numlogonumber = New System.Windows.Forms.NumericUpDown
        Me.lbl_preview = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.pic = New System.Windows.Forms.PictureBox
        Me.chkkeyer = New System.Windows.Forms.CheckBox
        Me.lblsoft = New System.Windows.Forms.Label
        Me.lblstatus = New System.Windows.Forms.Label
        Me.chkBackground = New System.Windows.Forms.CheckBox
        Me.chkenhance = New System.Windows.Forms.CheckBox
        Me.chkunalias = New System.Windows.Forms.CheckBox
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.PictureBox = New System.Windows.Forms.PictureBox
        Me.bttn_preview = New System.Windows.Forms.Button
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.Menufile = New System.Windows.Forms.MenuItem
        Me.mnu_exit = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.combScaler_list = New System.Windows.Forms.ComboBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.labelHelp_store = New System.Windows.Forms.Label
        Me.TabControl1.SuspendLayout()
        Me.TabPage_testcard.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.numtcnumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic_testcard, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_logo.SuspendLayout()
        CType(Me.PicKeyColor2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicKeyColor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.numlogoscale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numlogonumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage_testcard)
        Me.TabControl1.Controls.Add(Me.TabPage_logo)
        Me.TabControl1.Location = New System.Drawing.Point(12, 116)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(632, 539)
        Me.TabControl1.TabIndex = 24
        '
        'TabPage_testcard
        '
        Me.TabPage_testcard.BackColor = System.Drawing.Color.Transparent
        Me.TabPage_testcard.Controls.Add(Me.GroupBox2)
        Me.TabPage_testcard.Controls.Add(Me.pic_testcard)
        Me.TabPage_testcard.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_testcard.Name = "TabPage_testcard"
        Me.TabPage_testcard.Size = New System.Drawing.Size(624, 513)
        Me.TabPage_testcard.TabIndex = 1
        Me.TabPage_testcard.Text = "SIS(Testcard)"
        Me.TabPage_testcard.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.GroupBox2.Controls.Add(Me.chktofile)
        Me.GroupBox2.Controls.Add(Me.GroupBox1)
        Me.GroupBox2.Controls.Add(Me.cmdAbortTestcard)
        Me.GroupBox2.Controls.Add(Me.btn_program_tc)
        Me.GroupBox2.Controls.Add(Me.btn_load_tc)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.txttcname)
        Me.GroupBox2.Controls.Add(Me.numtcnumber)
        Me.GroupBox2.Controls.Add(Me.lbl_tc_status)
        Me.GroupBox2.Controls.Add(Me.progress_testcard)
        Me.GroupBox2.Controls.Add(Me.chk_autofit)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox2.Location = New System.Drawing.Point(3, 295)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(618, 218)
        Me.GroupBox2.TabIndex = 63
        Me.GroupBox2.TabStop = False
        '
        'chktofile
        '
        Me.chktofile.AutoSize = True
        Me.chktofile.Location = New System.Drawing.Point(293, 126)
        Me.chktofile.Name = "chktofile"
        Me.chktofile.Size = New System.Drawing.Size(79, 17)
        Me.chktofile.TabIndex = 62
        Me.chktofile.Text = "Write to file"
        Me.chktofile.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtTCscaledPerc_value)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.txtscalewidth_value)
        Me.GroupBox1.Controls.Add(Me.txtscaledwidth)
        Me.GroupBox1.Controls.Add(Me.txtscaledheight)
        Me.GroupBox1.Controls.Add(Me.txtscaleheight_value)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.lbl_tc_width)
        Me.GroupBox1.Controls.Add(Me.lbl_tc_height)
        Me.GroupBox1.Location = New System.Drawing.Point(293, 19)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(290, 91)
        Me.GroupBox1.TabIndex = 61
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Image Information"
        '
        'txtTCscaledPerc_value
        '
        Me.txtTCscaledPerc_value.AutoSize = True
        Me.txtTCscaledPerc_value.Location = New System.Drawing.Point(147, 68)
        Me.txtTCscaledPerc_value.Name = "txtTCscaledPerc_value"
        Me.txtTCscaledPerc_value.Size = New System.Drawing.Size(13, 13)
        Me.txtTCscaledPerc_value.TabIndex = 48
        Me.txtTCscaledPerc_value.Text = "0"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(73, 68)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(51, 13)
        Me.Label13.TabIndex = 47
        Me.Label13.Text = "Scaled %"
        '
        'txtscalewidth_value
        '
        Me.txtscalewidth_value.AutoSize = True
        Me.txtscalewidth_value.Location = New System.Drawing.Point(111, 44)
        Me.txtscalewidth_value.Name = "txtscalewidth_value"
        Me.txtscalewidth_value.Size = New System.Drawing.Size(13, 13)
        Me.txtscalewidth_value.TabIndex = 44
        Me.txtscalewidth_value.Text = "0"
        '
        'txtscaledwidth
        '
        Me.txtscaledwidth.AutoSize = True
        Me.txtscaledwidth.Location = New System.Drawing.Point(15, 44)
        Me.txtscaledwidth.Name = "txtscaledwidth"
        Me.txtscaledwidth.Size = New System.Drawing.Size(71, 13)
        Me.txtscaledwidth.TabIndex = 45
        Me.txtscaledwidth.Text = "Scaled Width"
        '
        'txtscaledheight
        '
        Me.txtscaledheight.AutoSize = True
        Me.txtscaledheight.Location = New System.Drawing.Point(147, 44)
        Me.txtscaledheight.Name = "txtscaledheight"
        Me.txtscaledheight.Size = New System.Drawing.Size(74, 13)
        Me.txtscaledheight.TabIndex = 46
        Me.txtscaledheight.Text = "Scaled Height"
        '
        'txtscaleheight_value
        '
        Me.txtscaleheight_value.AutoSize = True
        Me.txtscaleheight_value.Location = New System.Drawing.Point(243, 44)
        Me.txtscaleheight_value.Name = "txtscaleheight_value"
        Me.txtscaleheight_value.Size = New System.Drawing.Size(13, 13)
        Me.txtscaleheight_value.TabIndex = 43
        Me.txtscaleheight_value.Text = "0"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(15, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 13)
        Me.Label5.TabIndex = 49
        Me.Label5.Text = "Original width"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(147, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(74, 13)
        Me.Label4.TabIndex = 48
        Me.Label4.Text = "Original height"
        '
        'lbl_tc_width
        '
        Me.lbl_tc_width.AutoSize = True
        Me.lbl_tc_width.Location = New System.Drawing.Point(111, 16)
        Me.lbl_tc_width.Name = "lbl_tc_width"
        Me.lbl_tc_width.Size = New System.Drawing.Size(13, 13)
        Me.lbl_tc_width.TabIndex = 6
        Me.lbl_tc_width.Text = "0"
        '
        'lbl_tc_height
        '
        Me.lbl_tc_height.AutoSize = True
        Me.lbl_tc_height.Location = New System.Drawing.Point(243, 16)
        Me.lbl_tc_height.Name = "lbl_tc_height"
        Me.lbl_tc_height.Size = New System.Drawing.Size(13, 13)
        Me.lbl_tc_height.TabIndex = 5
        Me.lbl_tc_height.Text = "0"
        '
        'cmdAbortTestcard
        '
        Me.cmdAbortTestcard.Enabled = False
        Me.cmdAbortTestcard.Location = New System.Drawing.Point(486, 163)
        Me.cmdAbortTestcard.Name = "cmdAbortTestcard"
        Me.cmdAbortTestcard.Size = New System.Drawing.Size(80, 32)
        Me.cmdAbortTestcard.TabIndex = 60
        Me.cmdAbortTestcard.Text = "&Abort"
        '
        'btn_program_tc
        '
        Me.btn_program_tc.Location = New System.Drawing.Point(15, 163)
        Me.btn_program_tc.Name = "btn_program_tc"
        Me.btn_program_tc.Size = New System.Drawing.Size(80, 32)
        Me.btn_program_tc.TabIndex = 58
        Me.btn_program_tc.Text = "&Program"
        '
        'btn_load_tc
        '
        Me.btn_load_tc.Location = New System.Drawing.Point(15, 19)
        Me.btn_load_tc.Name = "btn_load_tc"
        Me.btn_load_tc.Size = New System.Drawing.Size(80, 32)
        Me.btn_load_tc.TabIndex = 57
        Me.btn_load_tc.Text = "&Load image"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(12, 90)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(72, 24)
        Me.Label9.TabIndex = 53
        Me.Label9.Text = "SIS Number :"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(12, 60)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(72, 17)
        Me.Label10.TabIndex = 52
        Me.Label10.Text = "SIS Name :"
        '
        'txttcname
        '
        Me.txttcname.Location = New System.Drawing.Point(96, 57)
        Me.txttcname.MaxLength = 24
        Me.txttcname.Name = "txttcname"
        Me.txttcname.Size = New System.Drawing.Size(160, 20)
        Me.txttcname.TabIndex = 51
        '
        'numtcnumber
        '
        Me.numtcnumber.Location = New System.Drawing.Point(96, 88)
        Me.numtcnumber.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.numtcnumber.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numtcnumber.Name = "numtcnumber"
        Me.numtcnumber.Size = New System.Drawing.Size(48, 20)
        Me.numtcnumber.TabIndex = 50
        Me.numtcnumber.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lbl_tc_status
        '
        Me.lbl_tc_status.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_tc_status.Location = New System.Drawing.Point(134, 160)
        Me.lbl_tc_status.Name = "lbl_tc_status"
        Me.lbl_tc_status.Size = New System.Drawing.Size(336, 16)
        Me.lbl_tc_status.TabIndex = 40
        Me.lbl_tc_status.Text = "Ready"
        '
        'progress_testcard
        '
        Me.progress_testcard.Location = New System.Drawing.Point(137, 179)
        Me.progress_testcard.Name = "progress_testcard"
        Me.progress_testcard.Size = New System.Drawing.Size(321, 16)
        Me.progress_testcard.TabIndex = 9
        '
        'chk_autofit
        '
        Me.chk_autofit.Checked = True
        Me.chk_autofit.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_autofit.Location = New System.Drawing.Point(15, 114)
        Me.chk_autofit.Name = "chk_autofit"
        Me.chk_autofit.Size = New System.Drawing.Size(248, 40)
        Me.chk_autofit.TabIndex = 8
        Me.chk_autofit.Text = "Reduce image size to fit memory as necessary"
        '
        'pic_testcard
        '
        Me.pic_testcard.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.pic_testcard.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pic_testcard.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pic_testcard.Location = New System.Drawing.Point(0, 3)
        Me.pic_testcard.Name = "pic_testcard"
        Me.pic_testcard.Size = New System.Drawing.Size(621, 286)
        Me.pic_testcard.TabIndex = 4
        Me.pic_testcard.TabStop = False
        '
        'TabPage_logo
        '
        Me.TabPage_logo.Controls.Add(Me.Label18)
        Me.TabPage_logo.Controls.Add(Me.PicKeyColor2)
        Me.TabPage_logo.Controls.Add(Me.Label16)
        Me.TabPage_logo.Controls.Add(Me.PicKeyColor)
        Me.TabPage_logo.Controls.Add(Me.Button1)
        Me.TabPage_logo.Controls.Add(Me.btn_Program_logo)
        Me.TabPage_logo.Controls.Add(Me.btn_Load_logo)
        Me.TabPage_logo.Controls.Add(Me.Label11)
        Me.TabPage_logo.Controls.Add(Me.Label12)
        Me.TabPage_logo.Controls.Add(Me.Panel1)
        Me.TabPage_logo.Controls.Add(Me.txtlogowidth)
        Me.TabPage_logo.Controls.Add(Me.txtlogoheight)
        Me.TabPage_logo.Controls.Add(Me.Label8)
        Me.TabPage_logo.Controls.Add(Me.progress_logo)
        Me.TabPage_logo.Controls.Add(Me.Label7)
        Me.TabPage_logo.Controls.Add(Me.Label6)
        Me.TabPage_logo.Controls.Add(Me.numlogoscale)
        Me.TabPage_logo.Controls.Add(Me.txtlogoname)
        Me.TabPage_logo.Controls.Add(Me.numlogonumber)
        Me.TabPage_logo.Controls.Add(Me.lbl_preview)
        Me.TabPage_logo.Controls.Add(Me.Label1)
        Me.TabPage_logo.Controls.Add(Me.pic)
        Me.TabPage_logo.Controls.Add(Me.chkkeyer)
        Me.TabPage_logo.Controls.Add(Me.lblsoft)
        Me.TabPage_logo.Controls.Add(Me.lblstatus)
        Me.TabPage_logo.Controls.Add(Me.chkBackground)
        Me.TabPage_logo.Controls.Add(Me.chkenhance)
        Me.TabPage_logo.Controls.Add(Me.chkunalias)
        Me.TabPage_logo.Controls.Add(Me.NumericUpDown1)
        Me.TabPage_logo.Controls.Add(Me.Label2)
        Me.TabPage_logo.Controls.Add(Me.PictureBox)
        Me.TabPage_logo.Controls.Add(Me.bttn_preview)
        Me.TabPage_logo.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_logo.Name = "TabPage_logo"
        Me.TabPage_logo.Size = New System.Drawing.Size(624, 513)
        Me.TabPage_logo.TabIndex = 0
        Me.TabPage_logo.Text = "Logo"
        Me.TabPage_logo.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Location = New System.Drawing.Point(280, 380)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(61, 13)
        Me.Label18.TabIndex = 61
        Me.Label18.Text = "Key Color 2"
        '
        'PicKeyColor2
        '
        Me.PicKeyColor2.BackColor = System.Drawing.Color.Black
        Me.PicKeyColor2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicKeyColor2.Location = New System.Drawing.Point(376, 380)
        Me.PicKeyColor2.Name = "PicKeyColor2"
        Me.PicKeyColor2.Size = New System.Drawing.Size(48, 16)
        Me.PicKeyColor2.TabIndex = 60
        Me.PicKeyColor2.TabStop = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Location = New System.Drawing.Point(280, 364)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(55, 13)
        Me.Label16.TabIndex = 59
        Me.Label16.Text = "Key Color "
        '
        'PicKeyColor
        '
        Me.PicKeyColor.BackColor = System.Drawing.Color.Black
        Me.PicKeyColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicKeyColor.Location = New System.Drawing.Point(376, 364)
        Me.PicKeyColor.Name = "PicKeyColor"
        Me.PicKeyColor.Size = New System.Drawing.Size(48, 16)
        Me.PicKeyColor.TabIndex = 58
        Me.PicKeyColor.TabStop = False
        '
        'Button1
        '
        Me.Button1.Enabled = False
        Me.Button1.Location = New System.Drawing.Point(0, 345)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(432, 4)
        Me.Button1.TabIndex = 57
        '
        'btn_Program_logo
        '
        Me.btn_Program_logo.Location = New System.Drawing.Point(336, 481)
        Me.btn_Program_logo.Name = "btn_Program_logo"
        Me.btn_Program_logo.Size = New System.Drawing.Size(80, 32)
        Me.btn_Program_logo.TabIndex = 56
        Me.btn_Program_logo.Text = "&Program"
        '
        'btn_Load_logo
        '
        Me.btn_Load_logo.Location = New System.Drawing.Point(248, 481)
        Me.btn_Load_logo.Name = "btn_Load_logo"
        Me.btn_Load_logo.Size = New System.Drawing.Size(80, 32)
        Me.btn_Load_logo.TabIndex = 55
        Me.btn_Load_logo.Text = "&Load image"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(280, 396)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(70, 13)
        Me.Label11.TabIndex = 54
        Me.Label11.Text = "Original width"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(280, 412)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(74, 13)
        Me.Label12.TabIndex = 53
        Me.Label12.Text = "Original height"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.txtlogoSPerc)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.txtlogoSwidth)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.txtlogoSHeight)
        Me.Panel1.Location = New System.Drawing.Point(280, 428)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(144, 48)
        Me.Panel1.TabIndex = 52
        '
        'txtlogoSPerc
        '
        Me.txtlogoSPerc.AutoSize = True
        Me.txtlogoSPerc.Location = New System.Drawing.Point(96, 32)
        Me.txtlogoSPerc.Name = "txtlogoSPerc"
        Me.txtlogoSPerc.Size = New System.Drawing.Size(13, 13)
        Me.txtlogoSPerc.TabIndex = 50
        Me.txtlogoSPerc.Text = "0"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(0, 32)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(51, 13)
        Me.Label17.TabIndex = 49
        Me.Label17.Text = "Scaled %"
        '
        'txtlogoSwidth
        '
        Me.txtlogoSwidth.AutoSize = True
        Me.txtlogoSwidth.Location = New System.Drawing.Point(96, 16)
        Me.txtlogoSwidth.Name = "txtlogoSwidth"
        Me.txtlogoSwidth.Size = New System.Drawing.Size(13, 13)
        Me.txtlogoSwidth.TabIndex = 44
        Me.txtlogoSwidth.Text = "0"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(0, 16)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(74, 13)
        Me.Label14.TabIndex = 46
        Me.Label14.Text = "Scaled Height"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(0, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(71, 13)
        Me.Label15.TabIndex = 45
        Me.Label15.Text = "Scaled Width"
        '
        'txtlogoSHeight
        '
        Me.txtlogoSHeight.AutoSize = True
        Me.txtlogoSHeight.Location = New System.Drawing.Point(96, 0)
        Me.txtlogoSHeight.Name = "txtlogoSHeight"
        Me.txtlogoSHeight.Size = New System.Drawing.Size(13, 13)
        Me.txtlogoSHeight.TabIndex = 43
        Me.txtlogoSHeight.Text = "0"
        '
        'txtlogowidth
        '
        Me.txtlogowidth.AutoSize = True
        Me.txtlogowidth.BackColor = System.Drawing.Color.Transparent
        Me.txtlogowidth.Location = New System.Drawing.Point(376, 412)
        Me.txtlogowidth.Name = "txtlogowidth"
        Me.txtlogowidth.Size = New System.Drawing.Size(13, 13)
        Me.txtlogowidth.TabIndex = 51
        Me.txtlogowidth.Text = "0"
        '
        'txtlogoheight
        '
        Me.txtlogoheight.AutoSize = True
        Me.txtlogoheight.BackColor = System.Drawing.Color.Transparent
        Me.txtlogoheight.Location = New System.Drawing.Point(376, 396)
        Me.txtlogoheight.Name = "txtlogoheight"
        Me.txtlogoheight.Size = New System.Drawing.Size(13, 13)
        Me.txtlogoheight.TabIndex = 50
        Me.txtlogoheight.Text = "0"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(8, 426)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 16)
        Me.Label8.TabIndex = 46
        Me.Label8.Text = "Logo shrink :"
        '
        'progress_logo
        '
        Me.progress_logo.Location = New System.Drawing.Point(117, 352)
        Me.progress_logo.Name = "progress_logo"
        Me.progress_logo.Size = New System.Drawing.Size(160, 16)
        Me.progress_logo.TabIndex = 45
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(8, 402)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 16)
        Me.Label7.TabIndex = 44
        Me.Label7.Text = "Logo number :"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(8, 378)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 16)
        Me.Label6.TabIndex = 43
        Me.Label6.Text = "Logo name :"
        '
        'numlogoscale
        '
        Me.numlogoscale.Location = New System.Drawing.Point(88, 424)
        Me.numlogoscale.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numlogoscale.Name = "numlogoscale"
        Me.numlogoscale.Size = New System.Drawing.Size(64, 20)
        Me.numlogoscale.TabIndex = 42
        Me.numlogoscale.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'txtlogoname
        '
        Me.txtlogoname.Location = New System.Drawing.Point(88, 376)
        Me.txtlogoname.MaxLength = 24
        Me.txtlogoname.Name = "txtlogoname"
        Me.txtlogoname.Size = New System.Drawing.Size(152, 20)
        Me.txtlogoname.TabIndex = 41
        '
        'numlogonumber
        '
        Me.numlogonumber.Location = New System.Drawing.Point(88, 400)
        Me.numlogonumber.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.numlogonumber.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numlogonumber.Name = "numlogonumber"
        Me.numlogonumber.Size = New System.Drawing.Size(64, 20)
        Me.numlogonumber.TabIndex = 40
        Me.numlogonumber.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lbl_preview
        '
        Me.lbl_preview.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_preview.Location = New System.Drawing.Point(444, 8)
        Me.lbl_preview.Name = "lbl_preview"
        Me.lbl_preview.Size = New System.Drawing.Size(240, 16)
        Me.lbl_preview.TabIndex = 39
        Me.lbl_preview.Text = "Decoded image (5bit RGB 3bit A)"
        Me.lbl_preview.Visible = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(240, 16)
        Me.Label1.TabIndex = 38
        Me.Label1.Text = "Source logo"
        '
        'pic
        '
        Me.pic.BackColor = System.Drawing.Color.Transparent
        Me.pic.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pic.Location = New System.Drawing.Point(432, 24)
        Me.pic.Name = "pic"
        Me.pic.Size = New System.Drawing.Size(189, 325)
        Me.pic.TabIndex = 36
        Me.pic.TabStop = False
        Me.pic.Visible = False
        '
        'chkkeyer
        '
        Me.chkkeyer.BackColor = System.Drawing.Color.Transparent
        Me.chkkeyer.Location = New System.Drawing.Point(8, 448)
        Me.chkkeyer.Name = "chkkeyer"
        Me.chkkeyer.Size = New System.Drawing.Size(56, 16)
        Me.chkkeyer.TabIndex = 35
        Me.chkkeyer.Text = "Keyer"
        Me.chkkeyer.UseVisualStyleBackColor = False
        '
        'lblsoft
        '
        Me.lblsoft.BackColor = System.Drawing.Color.Transparent
        Me.lblsoft.Location = New System.Drawing.Point(8, 466)
        Me.lblsoft.Name = "lblsoft"
        Me.lblsoft.Size = New System.Drawing.Size(56, 16)
        Me.lblsoft.TabIndex = 34
        Me.lblsoft.Text = "Softness :"
        Me.lblsoft.Visible = False
        '
        'lblstatus
        '
        Me.lblstatus.AutoSize = True
        Me.lblstatus.BackColor = System.Drawing.Color.Transparent
        Me.lblstatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblstatus.Location = New System.Drawing.Point(8, 352)
        Me.lblstatus.Name = "lblstatus"
        Me.lblstatus.Size = New System.Drawing.Size(51, 13)
        Me.lblstatus.TabIndex = 33
        Me.lblstatus.Text = "Status :"
        '
        'chkBackground
        '
        Me.chkBackground.BackColor = System.Drawing.Color.Transparent
        Me.chkBackground.Location = New System.Drawing.Point(88, 448)
        Me.chkBackground.Name = "chkBackground"
        Me.chkBackground.Size = New System.Drawing.Size(160, 16)
        Me.chkBackground.TabIndex = 32
        Me.chkBackground.Text = "Invert preview background"
        Me.chkBackground.UseVisualStyleBackColor = False
        Me.chkBackground.Visible = False
        '
        'chkenhance
        '
        Me.chkenhance.BackColor = System.Drawing.Color.Transparent
        Me.chkenhance.Location = New System.Drawing.Point(8, 490)
        Me.chkenhance.Name = "chkenhance"
        Me.chkenhance.Size = New System.Drawing.Size(120, 16)
        Me.chkenhance.TabIndex = 31
        Me.chkenhance.Text = "Edge filter"
        Me.chkenhance.UseVisualStyleBackColor = False
        Me.chkenhance.Visible = False
        '
        'chkunalias
        '
        Me.chkunalias.BackColor = System.Drawing.Color.Transparent
        Me.chkunalias.Location = New System.Drawing.Point(80, 536)
        Me.chkunalias.Name = "chkunalias"
        Me.chkunalias.Size = New System.Drawing.Size(80, 16)
        Me.chkunalias.TabIndex = 30
        Me.chkunalias.Text = "Un Alias"
        Me.chkunalias.UseVisualStyleBackColor = False
        Me.chkunalias.Visible = False
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(88, 464)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {254, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(48, 20)
        Me.NumericUpDown1.TabIndex = 28
        Me.NumericUpDown1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown1.Visible = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(64, 352)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(352, 16)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "Ready"
        '
        'PictureBox
        '
        Me.PictureBox.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox.Location = New System.Drawing.Point(8, 24)
        Me.PictureBox.Name = "PictureBox"
        Me.PictureBox.Size = New System.Drawing.Size(416, 315)
        Me.PictureBox.TabIndex = 26
        Me.PictureBox.TabStop = False
        '
        'bttn_preview
        '
        Me.bttn_preview.Location = New System.Drawing.Point(160, 481)
        Me.bttn_preview.Name = "bttn_preview"
        Me.bttn_preview.Size = New System.Drawing.Size(80, 32)
        Me.bttn_preview.TabIndex = 24
        Me.bttn_preview.Text = "Preview &key effects"
        Me.bttn_preview.Visible = False
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menufile, Me.MenuItem1})
        '
        'Menufile
        '
        Me.Menufile.Index = 0
        Me.Menufile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnu_exit})
        Me.Menufile.Text = "&File"
        '
        'mnu_exit
        '
        Me.mnu_exit.Index = 0
        Me.mnu_exit.Text = "&Exit"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 1
        Me.MenuItem1.Text = "&Help"
        '
        'combScaler_list
        '
        Me.combScaler_list.FormattingEnabled = True
        Me.combScaler_list.Location = New System.Drawing.Point(12, 89)
        Me.combScaler_list.Name = "combScaler_list"
        Me.combScaler_list.Size = New System.Drawing.Size(492, 21)
        Me.combScaler_list.TabIndex = 25
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(12, 73)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(37, 13)
        Me.Label19.TabIndex = 26
        Me.Label19.Text = "Scaler"
        '
        'labelHelp_store
        '
        Me.labelHelp_store.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.labelHelp_store.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labelHelp_store.Dock = System.Windows.Forms.DockStyle.Top
        Me.labelHelp_store.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelHelp_store.ForeColor = System.Drawing.Color.Black
        Me.labelHelp_store.Location = New System.Drawing.Point(0, 0)
        Me.labelHelp_store.Name = "labelHelp_store"
        Me.labelHelp_store.Size = New System.Drawing.Size(656, 64)
        Me.labelHelp_store.TabIndex = 55
        Me.labelHelp_store.Text = "Select either the SIS (Testcard) or Logo tab to load an image into the unit.  Ima" & _
            "ges will automatically be re-sized to fit into the availiable memory of the unit." & _
            ""
        '
        'frm_mainTc
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(656, 663)
        Me.Controls.Add(Me.labelHelp_store)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.combScaler_list)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.Name = "frm_mainTc"
        Me.Text = "Still Image Store"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage_testcard.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.numtcnumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_testcard, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_logo.ResumeLayout(False)
        Me.TabPage_logo.PerformLayout()
        CType(Me.PicKeyColor2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicKeyColor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.numlogoscale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numlogonumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents combScaler_list As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtTCscaledPerc_value As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtscalewidth_value As System.Windows.Forms.Label
    Friend WithEvents txtscaledwidth As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chktofile As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Private WithEvents labelHelp_store As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pic As System.Windows.Forms.PictureBox
    Friend WithEvents chkkeyer As System.Windows.Forms.CheckBox
    Friend WithEvents lblsoft As System.Windows.Forms.Label
    Friend WithEvents lblstatus As System.Windows.Forms.Label
    Friend WithEvents chkBackground As System.Windows.Forms.CheckBox
    Friend WithEvents chkenhance As System.Windows.Forms.CheckBox
    Friend WithEvents chkunalias As System.Windows.Forms.CheckBox
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_preview As System.Windows.Forms.Label
    Friend WithEvents pic_testcard As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_tc_height As System.Windows.Forms.Label
    Friend WithEvents lbl_tc_width As System.Windows.Forms.Label
    Friend WithEvents chk_autofit As System.Windows.Forms.CheckBox
    Friend WithEvents progress_testcard As System.Windows.Forms.ProgressBar
    Friend WithEvents lbl_tc_status As System.Windows.Forms.Label
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents numlogoscale As System.Windows.Forms.NumericUpDown
    Friend WithEvents TabPage_logo As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_testcard As System.Windows.Forms.TabPage
    Friend WithEvents mnu_exit As System.Windows.Forms.MenuItem
    Friend WithEvents txtscaledheight As System.Windows.Forms.Label
    Friend WithEvents txtscaleheight_value As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents bttn_preview As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtlogoname As System.Windows.Forms.TextBox
    Friend WithEvents numlogonumber As System.Windows.Forms.NumericUpDown
    Friend WithEvents txttcname As System.Windows.Forms.TextBox
    Friend WithEvents numtcnumber As System.Windows.Forms.NumericUpDown
    Friend WithEvents progress_logo As System.Windows.Forms.ProgressBar
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtlogoSwidth As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtlogoSHeight As System.Windows.Forms.Label
    Friend WithEvents txtlogowidth As System.Windows.Forms.Label
    Friend WithEvents txtlogoheight As System.Windows.Forms.Label
    Friend WithEvents Menufile As System.Windows.Forms.MenuItem
    Friend WithEvents txtlogoSPerc As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents btn_Load_logo As System.Windows.Forms.Button
    Friend WithEvents btn_Program_logo As System.Windows.Forms.Button
    Friend WithEvents btn_program_tc As System.Windows.Forms.Button
    Friend WithEvents btn_load_tc As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents PicKeyColor As System.Windows.Forms.PictureBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents PicKeyColor2 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdAbortTestcard As System.Windows.Forms.Button
End Class
