namespace ResolutionEdit
{
    partial class frmResolutionEdit
    {
        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.menuStrip1 = new System.Windows.Forms.MenuStrip();
            this.fileToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.loadToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.saveAsToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.exitToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.calculationModeToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.opt_GTF = new System.Windows.Forms.ToolStripMenuItem();
            this.opt_CVT = new System.Windows.Forms.ToolStripMenuItem();
            this.helpToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.helpToolStripMenuItem1 = new System.Windows.Forms.ToolStripMenuItem();
            this.aboutToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.panel1 = new System.Windows.Forms.Panel();
            this.label1 = new System.Windows.Forms.Label();
            this.combScaler_list = new System.Windows.Forms.ComboBox();
            this.btnWrite = new System.Windows.Forms.Button();
            this.resView = new System.Windows.Forms.DataGridView();
            this.tabControl1 = new System.Windows.Forms.TabControl();
            this.tabPage1 = new System.Windows.Forms.TabPage();
            this.labelHelp_create = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.txtH = new System.Windows.Forms.TextBox();
            this.label3 = new System.Windows.Forms.Label();
            this.txtV = new System.Windows.Forms.TextBox();
            this.label4 = new System.Windows.Forms.Label();
            this.txtF = new System.Windows.Forms.TextBox();
            this.chkInterlaced = new System.Windows.Forms.CheckBox();
            this.groupBox2 = new System.Windows.Forms.GroupBox();
            this.rad_4_3 = new System.Windows.Forms.RadioButton();
            this.rad_16_9 = new System.Windows.Forms.RadioButton();
            this.rad_Custom = new System.Windows.Forms.RadioButton();
            this.txt_aspa = new System.Windows.Forms.TextBox();
            this.label5 = new System.Windows.Forms.Label();
            this.txt_aspb = new System.Windows.Forms.TextBox();
            this.panel4 = new System.Windows.Forms.Panel();
            this.label6 = new System.Windows.Forms.Label();
            this.rad_None = new System.Windows.Forms.RadioButton();
            this.rad_h_sync = new System.Windows.Forms.RadioButton();
            this.rad_v_sync = new System.Windows.Forms.RadioButton();
            this.btnCalc = new System.Windows.Forms.Button();
            this.tabPage2 = new System.Windows.Forms.TabPage();
            this.labelHelp_adv = new System.Windows.Forms.Label();
            this.label7 = new System.Windows.Forms.Label();
            this.txt_title_2 = new System.Windows.Forms.TextBox();
            this.label8 = new System.Windows.Forms.Label();
            this.txtPixelclock = new System.Windows.Forms.TextBox();
            this.label9 = new System.Windows.Forms.Label();
            this.txt_hscanrate = new System.Windows.Forms.TextBox();
            this.label10 = new System.Windows.Forms.Label();
            this.txt_vrefresh = new System.Windows.Forms.TextBox();
            this.label11 = new System.Windows.Forms.Label();
            this.label12 = new System.Windows.Forms.Label();
            this.label13 = new System.Windows.Forms.Label();
            this.label19 = new System.Windows.Forms.Label();
            this.label20 = new System.Windows.Forms.Label();
            this.label21 = new System.Windows.Forms.Label();
            this.label14 = new System.Windows.Forms.Label();
            this.txt_hactivep = new System.Windows.Forms.TextBox();
            this.txt_hactiveu = new System.Windows.Forms.TextBox();
            this.label22 = new System.Windows.Forms.Label();
            this.txt_vactivel = new System.Windows.Forms.TextBox();
            this.txt_vactivem = new System.Windows.Forms.TextBox();
            this.label15 = new System.Windows.Forms.Label();
            this.txt_hfrontp = new System.Windows.Forms.TextBox();
            this.txt_hfrontu = new System.Windows.Forms.TextBox();
            this.label23 = new System.Windows.Forms.Label();
            this.txt_vfrontl = new System.Windows.Forms.TextBox();
            this.txt_vfrontm = new System.Windows.Forms.TextBox();
            this.label16 = new System.Windows.Forms.Label();
            this.txt_hsyncp = new System.Windows.Forms.TextBox();
            this.txt_hsyncu = new System.Windows.Forms.TextBox();
            this.label24 = new System.Windows.Forms.Label();
            this.txt_vsyncl = new System.Windows.Forms.TextBox();
            this.txt_vsyncm = new System.Windows.Forms.TextBox();
            this.label17 = new System.Windows.Forms.Label();
            this.txt_hbackp = new System.Windows.Forms.TextBox();
            this.txt_hbacku = new System.Windows.Forms.TextBox();
            this.label25 = new System.Windows.Forms.Label();
            this.txt_vbackl = new System.Windows.Forms.TextBox();
            this.txt_vbackm = new System.Windows.Forms.TextBox();
            this.label18 = new System.Windows.Forms.Label();
            this.txt_htotalp = new System.Windows.Forms.TextBox();
            this.txt_htotalu = new System.Windows.Forms.TextBox();
            this.label26 = new System.Windows.Forms.Label();
            this.txt_vtotall = new System.Windows.Forms.TextBox();
            this.txt_vtotalm = new System.Windows.Forms.TextBox();
            this.panel2 = new System.Windows.Forms.Panel();
            this.label27 = new System.Windows.Forms.Label();
            this.opt_dhpolp = new System.Windows.Forms.RadioButton();
            this.opt_dhpoln = new System.Windows.Forms.RadioButton();
            this.panel3 = new System.Windows.Forms.Panel();
            this.label28 = new System.Windows.Forms.Label();
            this.opt_dvpolp = new System.Windows.Forms.RadioButton();
            this.opt_dvpoln = new System.Windows.Forms.RadioButton();
            this.chk_Interlaced = new System.Windows.Forms.CheckBox();
            this.chk_flags_ccir = new System.Windows.Forms.CheckBox();
            this.chk_flags_rgb = new System.Windows.Forms.CheckBox();
            this.btnNew = new System.Windows.Forms.Button();
            this.btnUpdate = new System.Windows.Forms.Button();
            this.btnClear = new System.Windows.Forms.Button();
            this.btnWrite_2 = new System.Windows.Forms.Button();
            this.tabPage3 = new System.Windows.Forms.TabPage();
            this.labelHelp_s_val = new System.Windows.Forms.Label();
            this.label29 = new System.Windows.Forms.Label();
            this.txt_title = new System.Windows.Forms.TextBox();
            this.label30 = new System.Windows.Forms.Label();
            this.txt_interlaced = new System.Windows.Forms.TextBox();
            this.label31 = new System.Windows.Forms.Label();
            this.txt_hfreq = new System.Windows.Forms.TextBox();
            this.label32 = new System.Windows.Forms.Label();
            this.txt_clkline = new System.Windows.Forms.TextBox();
            this.label33 = new System.Windows.Forms.Label();
            this.txt_linefield = new System.Windows.Forms.TextBox();
            this.label34 = new System.Windows.Forms.Label();
            this.txt_pol = new System.Windows.Forms.TextBox();
            this.label35 = new System.Windows.Forms.Label();
            this.txt_hactive = new System.Windows.Forms.TextBox();
            this.label36 = new System.Windows.Forms.Label();
            this.txt_vactive = new System.Windows.Forms.TextBox();
            this.label37 = new System.Windows.Forms.Label();
            this.txt_hstart = new System.Windows.Forms.TextBox();
            this.label38 = new System.Windows.Forms.Label();
            this.txt_vstart = new System.Windows.Forms.TextBox();
            this.label39 = new System.Windows.Forms.Label();
            this.txt_hsync = new System.Windows.Forms.TextBox();
            this.label40 = new System.Windows.Forms.Label();
            this.txt_vsync = new System.Windows.Forms.TextBox();
            this.helpProvider1 = new System.Windows.Forms.HelpProvider();
            this.menuStrip1.SuspendLayout();
            this.panel1.SuspendLayout();
            this.tabControl1.SuspendLayout();
            this.tabPage1.SuspendLayout();
            this.groupBox2.SuspendLayout();
            this.panel4.SuspendLayout();
            this.tabPage2.SuspendLayout();
            this.panel2.SuspendLayout();
            this.panel3.SuspendLayout();
            this.tabPage3.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.resView)).BeginInit();
            this.SuspendLayout();
            // 
            // menuStrip1
            // 
            this.menuStrip1.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(64)))), ((int)(((byte)(64)))), ((int)(((byte)(64)))));
            this.menuStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.fileToolStripMenuItem,
            this.calculationModeToolStripMenuItem,
            this.helpToolStripMenuItem});
            this.menuStrip1.Location = new System.Drawing.Point(0, 0);
            this.menuStrip1.Name = "menuStrip1";
            this.menuStrip1.Size = new System.Drawing.Size(880, 24);
            this.menuStrip1.TabIndex = 109;
            this.menuStrip1.Text = "menuStrip1";
            // 
            // fileToolStripMenuItem
            // 
            this.fileToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.loadToolStripMenuItem,
            this.saveAsToolStripMenuItem,
            this.exitToolStripMenuItem});
            this.fileToolStripMenuItem.Name = "fileToolStripMenuItem";
            this.fileToolStripMenuItem.Size = new System.Drawing.Size(37, 20);
            this.fileToolStripMenuItem.Text = "&File";
            // 
            // loadToolStripMenuItem
            // 
            this.loadToolStripMenuItem.Name = "loadToolStripMenuItem";
            this.loadToolStripMenuItem.Size = new System.Drawing.Size(114, 22);
            this.loadToolStripMenuItem.Text = "&Load";
            this.loadToolStripMenuItem.Click += new System.EventHandler(this.loadToolStripMenuItem_Click);
            // 
            // saveAsToolStripMenuItem
            // 
            this.saveAsToolStripMenuItem.Name = "saveAsToolStripMenuItem";
            this.saveAsToolStripMenuItem.Size = new System.Drawing.Size(114, 22);
            this.saveAsToolStripMenuItem.Text = "Save &As";
            this.saveAsToolStripMenuItem.Click += new System.EventHandler(this.saveAsToolStripMenuItem_Click);
            // 
            // exitToolStripMenuItem
            // 
            this.exitToolStripMenuItem.Name = "exitToolStripMenuItem";
            this.exitToolStripMenuItem.Size = new System.Drawing.Size(114, 22);
            this.exitToolStripMenuItem.Text = "E&xit";
            this.exitToolStripMenuItem.Click += new System.EventHandler(this.exitToolStripMenuItem_Click);
            // 
            // calculationModeToolStripMenuItem
            // 
            this.calculationModeToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.opt_GTF,
            this.opt_CVT});
            this.calculationModeToolStripMenuItem.Name = "calculationModeToolStripMenuItem";
            this.calculationModeToolStripMenuItem.Size = new System.Drawing.Size(117, 20);
            this.calculationModeToolStripMenuItem.Text = "&Calculation Mode";
            // 
            // opt_GTF
            // 
            this.opt_GTF.CheckOnClick = true;
            this.opt_GTF.Name = "opt_GTF";
            this.opt_GTF.Size = new System.Drawing.Size(96, 22);
            this.opt_GTF.Text = "GTF";
            this.opt_GTF.CheckedChanged += new System.EventHandler(this.opt_GTF_CheckedChanged);
            // 
            // opt_CVT
            // 
            this.opt_CVT.Checked = true;
            this.opt_CVT.CheckOnClick = true;
            this.opt_CVT.CheckState = System.Windows.Forms.CheckState.Checked;
            this.opt_CVT.Name = "opt_CVT";
            this.opt_CVT.Size = new System.Drawing.Size(96, 22);
            this.opt_CVT.Text = "CVT";
            this.opt_CVT.CheckedChanged += new System.EventHandler(this.opt_CVT_CheckedChanged);
            this.opt_CVT.Click += new System.EventHandler(this.opt_CVT_Click);
            // 
            // helpToolStripMenuItem
            // 
            this.helpToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.helpToolStripMenuItem1,
            this.aboutToolStripMenuItem});
            this.helpToolStripMenuItem.Name = "helpToolStripMenuItem";
            this.helpToolStripMenuItem.Size = new System.Drawing.Size(44, 20);
            this.helpToolStripMenuItem.Text = "&Help";
            // 
            // helpToolStripMenuItem1
            // 
            this.helpToolStripMenuItem1.Name = "helpToolStripMenuItem1";
            this.helpToolStripMenuItem1.Size = new System.Drawing.Size(107, 22);
            this.helpToolStripMenuItem1.Text = "&Help";
            this.helpToolStripMenuItem1.Click += new System.EventHandler(this.helpToolStripMenuItem1_Click);
            // 
            // aboutToolStripMenuItem
            // 
            this.aboutToolStripMenuItem.Name = "aboutToolStripMenuItem";
            this.aboutToolStripMenuItem.Size = new System.Drawing.Size(107, 22);
            this.aboutToolStripMenuItem.Text = "&About";
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.label1);
            this.panel1.Controls.Add(this.combScaler_list);
            this.panel1.Controls.Add(this.btnWrite);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel1.Location = new System.Drawing.Point(0, 24);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(880, 40);
            this.panel1.TabIndex = 110;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(12, 13);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(37, 13);
            this.label1.TabIndex = 0;
            this.label1.Text = "Scaler";
            // 
            // combScaler_list
            // 
            this.combScaler_list.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.combScaler_list.FormattingEnabled = true;
            this.combScaler_list.Location = new System.Drawing.Point(70, 9);
            this.combScaler_list.Name = "combScaler_list";
            this.combScaler_list.Size = new System.Drawing.Size(300, 21);
            this.combScaler_list.TabIndex = 1;
            this.combScaler_list.SelectedIndexChanged += new System.EventHandler(this.combScaler_list_SelectedIndexChanged);
            // 
            // btnWrite
            // 
            this.btnWrite.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(64)))), ((int)(((byte)(64)))), ((int)(((byte)(64)))));
            this.btnWrite.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnWrite.Location = new System.Drawing.Point(390, 7);
            this.btnWrite.Name = "btnWrite";
            this.btnWrite.Size = new System.Drawing.Size(130, 25);
            this.btnWrite.TabIndex = 2;
            this.btnWrite.Text = "Write to Scaler";
            this.btnWrite.UseVisualStyleBackColor = false;
            this.btnWrite.Click += new System.EventHandler(this.btnWrite_Click);
            // 
            // resView
            // 
            this.resView.AllowUserToAddRows = false;
            this.resView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.resView.Dock = System.Windows.Forms.DockStyle.Fill;
            this.resView.Location = new System.Drawing.Point(0, 64);
            this.resView.Name = "resView";
            this.resView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.resView.Size = new System.Drawing.Size(880, 236);
            this.resView.TabIndex = 111;
            this.resView.CellStateChanged += new System.Windows.Forms.DataGridViewCellStateChangedEventHandler(this.resView_CellStateChanged);
            this.resView.RowStateChanged += new System.Windows.Forms.DataGridViewRowStateChangedEventHandler(this.resView_RowStateChanged);
            this.resView.KeyUp += new System.Windows.Forms.KeyEventHandler(this.resView_KeyUp);
            // 
            // tabControl1
            // 
            this.tabControl1.Controls.Add(this.tabPage1);
            this.tabControl1.Controls.Add(this.tabPage2);
            this.tabControl1.Controls.Add(this.tabPage3);
            this.tabControl1.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.tabControl1.Location = new System.Drawing.Point(0, 300);
            this.tabControl1.Name = "tabControl1";
            this.tabControl1.SelectedIndex = 0;
            this.tabControl1.Size = new System.Drawing.Size(880, 340);
            this.tabControl1.TabIndex = 112;
            // 
            // tabPage1
            // 
            this.tabPage1.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(34)))), ((int)(((byte)(34)))), ((int)(((byte)(34)))));
            this.tabPage1.Controls.Add(this.labelHelp_create);
            this.tabPage1.Controls.Add(this.label2);
            this.tabPage1.Controls.Add(this.txtH);
            this.tabPage1.Controls.Add(this.label3);
            this.tabPage1.Controls.Add(this.txtV);
            this.tabPage1.Controls.Add(this.label4);
            this.tabPage1.Controls.Add(this.txtF);
            this.tabPage1.Controls.Add(this.chkInterlaced);
            this.tabPage1.Controls.Add(this.groupBox2);
            this.tabPage1.Controls.Add(this.panel4);
            this.tabPage1.Controls.Add(this.btnCalc);
            this.tabPage1.Location = new System.Drawing.Point(4, 22);
            this.tabPage1.Name = "tabPage1";
            this.tabPage1.Padding = new System.Windows.Forms.Padding(3);
            this.tabPage1.Size = new System.Drawing.Size(872, 314);
            this.tabPage1.TabIndex = 0;
            this.tabPage1.Text = "Create";
            // 
            // labelHelp_create
            // 
            this.labelHelp_create.Location = new System.Drawing.Point(10, 6);
            this.labelHelp_create.Name = "labelHelp_create";
            this.labelHelp_create.Size = new System.Drawing.Size(840, 30);
            this.labelHelp_create.TabIndex = 3;
            this.labelHelp_create.Text = "";
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(10, 50);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(52, 13);
            this.label2.TabIndex = 4;
            this.label2.Text = "Width (H)";
            // 
            // txtH
            // 
            this.txtH.Location = new System.Drawing.Point(110, 47);
            this.txtH.Name = "txtH";
            this.txtH.Size = new System.Drawing.Size(80, 20);
            this.txtH.TabIndex = 5;
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(10, 76);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(55, 13);
            this.label3.TabIndex = 6;
            this.label3.Text = "Height (V)";
            // 
            // txtV
            // 
            this.txtV.Location = new System.Drawing.Point(110, 73);
            this.txtV.Name = "txtV";
            this.txtV.Size = new System.Drawing.Size(80, 20);
            this.txtV.TabIndex = 7;
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Location = new System.Drawing.Point(10, 102);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(66, 13);
            this.label4.TabIndex = 8;
            this.label4.Text = "Refresh (Hz)";
            // 
            // txtF
            // 
            this.txtF.Location = new System.Drawing.Point(110, 99);
            this.txtF.Name = "txtF";
            this.txtF.Size = new System.Drawing.Size(80, 20);
            this.txtF.TabIndex = 9;
            // 
            // chkInterlaced
            // 
            this.chkInterlaced.AutoSize = true;
            this.chkInterlaced.Location = new System.Drawing.Point(110, 128);
            this.chkInterlaced.Name = "chkInterlaced";
            this.chkInterlaced.Size = new System.Drawing.Size(73, 17);
            this.chkInterlaced.TabIndex = 10;
            this.chkInterlaced.Text = "Interlaced";
            // 
            // groupBox2
            // 
            this.groupBox2.Controls.Add(this.rad_4_3);
            this.groupBox2.Controls.Add(this.rad_16_9);
            this.groupBox2.Controls.Add(this.rad_Custom);
            this.groupBox2.Controls.Add(this.txt_aspa);
            this.groupBox2.Controls.Add(this.label5);
            this.groupBox2.Controls.Add(this.txt_aspb);
            this.groupBox2.Location = new System.Drawing.Point(220, 44);
            this.groupBox2.Name = "groupBox2";
            this.groupBox2.Size = new System.Drawing.Size(200, 100);
            this.groupBox2.TabIndex = 17;
            this.groupBox2.TabStop = false;
            this.groupBox2.Text = "Aspect ratio";
            // 
            // rad_4_3
            // 
            this.rad_4_3.AutoSize = true;
            this.rad_4_3.Location = new System.Drawing.Point(10, 20);
            this.rad_4_3.Name = "rad_4_3";
            this.rad_4_3.Size = new System.Drawing.Size(40, 17);
            this.rad_4_3.TabIndex = 11;
            this.rad_4_3.Text = "4:3";
            this.rad_4_3.CheckedChanged += new System.EventHandler(this.rad_4_3_CheckedChanged);
            // 
            // rad_16_9
            // 
            this.rad_16_9.AutoSize = true;
            this.rad_16_9.Location = new System.Drawing.Point(10, 44);
            this.rad_16_9.Name = "rad_16_9";
            this.rad_16_9.Size = new System.Drawing.Size(46, 17);
            this.rad_16_9.TabIndex = 12;
            this.rad_16_9.Text = "16:9";
            this.rad_16_9.CheckedChanged += new System.EventHandler(this.rad_16_9_CheckedChanged);
            // 
            // rad_Custom
            // 
            this.rad_Custom.AutoSize = true;
            this.rad_Custom.Location = new System.Drawing.Point(10, 68);
            this.rad_Custom.Name = "rad_Custom";
            this.rad_Custom.Size = new System.Drawing.Size(60, 17);
            this.rad_Custom.TabIndex = 13;
            this.rad_Custom.Text = "Custom";
            this.rad_Custom.CheckedChanged += new System.EventHandler(this.rad_Custom_CheckedChanged);
            // 
            // txt_aspa
            // 
            this.txt_aspa.Location = new System.Drawing.Point(80, 67);
            this.txt_aspa.Name = "txt_aspa";
            this.txt_aspa.Size = new System.Drawing.Size(40, 20);
            this.txt_aspa.TabIndex = 14;
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.Location = new System.Drawing.Point(122, 70);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(10, 13);
            this.label5.TabIndex = 15;
            this.label5.Text = ":";
            // 
            // txt_aspb
            // 
            this.txt_aspb.Location = new System.Drawing.Point(134, 67);
            this.txt_aspb.Name = "txt_aspb";
            this.txt_aspb.Size = new System.Drawing.Size(40, 20);
            this.txt_aspb.TabIndex = 16;
            // 
            // panel4
            // 
            this.panel4.Controls.Add(this.label6);
            this.panel4.Controls.Add(this.rad_None);
            this.panel4.Controls.Add(this.rad_h_sync);
            this.panel4.Controls.Add(this.rad_v_sync);
            this.panel4.Location = new System.Drawing.Point(450, 50);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(200, 90);
            this.panel4.TabIndex = 22;
            // 
            // label6
            // 
            this.label6.AutoSize = true;
            this.label6.Location = new System.Drawing.Point(0, 0);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(90, 13);
            this.label6.TabIndex = 18;
            this.label6.Text = "GTF sync polarity";
            // 
            // rad_None
            // 
            this.rad_None.AutoSize = true;
            this.rad_None.Checked = true;
            this.rad_None.Location = new System.Drawing.Point(0, 20);
            this.rad_None.Name = "rad_None";
            this.rad_None.Size = new System.Drawing.Size(92, 17);
            this.rad_None.TabIndex = 19;
            this.rad_None.TabStop = true;
            this.rad_None.Text = "Both negative";
            // 
            // rad_h_sync
            // 
            this.rad_h_sync.AutoSize = true;
            this.rad_h_sync.Location = new System.Drawing.Point(0, 44);
            this.rad_h_sync.Name = "rad_h_sync";
            this.rad_h_sync.Size = new System.Drawing.Size(100, 17);
            this.rad_h_sync.TabIndex = 20;
            this.rad_h_sync.Text = "Positive H sync";
            // 
            // rad_v_sync
            // 
            this.rad_v_sync.AutoSize = true;
            this.rad_v_sync.Location = new System.Drawing.Point(0, 68);
            this.rad_v_sync.Name = "rad_v_sync";
            this.rad_v_sync.Size = new System.Drawing.Size(99, 17);
            this.rad_v_sync.TabIndex = 21;
            this.rad_v_sync.Text = "Positive V sync";
            // 
            // btnCalc
            // 
            this.btnCalc.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(64)))), ((int)(((byte)(64)))), ((int)(((byte)(64)))));
            this.btnCalc.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnCalc.Location = new System.Drawing.Point(110, 160);
            this.btnCalc.Name = "btnCalc";
            this.btnCalc.Size = new System.Drawing.Size(100, 25);
            this.btnCalc.TabIndex = 23;
            this.btnCalc.Text = "Calculate";
            this.btnCalc.UseVisualStyleBackColor = false;
            this.btnCalc.Click += new System.EventHandler(this.btnCalc_Click);
            // 
            // tabPage2
            // 
            this.tabPage2.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(34)))), ((int)(((byte)(34)))), ((int)(((byte)(34)))));
            this.tabPage2.Controls.Add(this.labelHelp_adv);
            this.tabPage2.Controls.Add(this.label7);
            this.tabPage2.Controls.Add(this.txt_title_2);
            this.tabPage2.Controls.Add(this.label8);
            this.tabPage2.Controls.Add(this.txtPixelclock);
            this.tabPage2.Controls.Add(this.label9);
            this.tabPage2.Controls.Add(this.txt_hscanrate);
            this.tabPage2.Controls.Add(this.label10);
            this.tabPage2.Controls.Add(this.txt_vrefresh);
            this.tabPage2.Controls.Add(this.label11);
            this.tabPage2.Controls.Add(this.label12);
            this.tabPage2.Controls.Add(this.label13);
            this.tabPage2.Controls.Add(this.label19);
            this.tabPage2.Controls.Add(this.label20);
            this.tabPage2.Controls.Add(this.label21);
            this.tabPage2.Controls.Add(this.label14);
            this.tabPage2.Controls.Add(this.txt_hactivep);
            this.tabPage2.Controls.Add(this.txt_hactiveu);
            this.tabPage2.Controls.Add(this.label22);
            this.tabPage2.Controls.Add(this.txt_vactivel);
            this.tabPage2.Controls.Add(this.txt_vactivem);
            this.tabPage2.Controls.Add(this.label15);
            this.tabPage2.Controls.Add(this.txt_hfrontp);
            this.tabPage2.Controls.Add(this.txt_hfrontu);
            this.tabPage2.Controls.Add(this.label23);
            this.tabPage2.Controls.Add(this.txt_vfrontl);
            this.tabPage2.Controls.Add(this.txt_vfrontm);
            this.tabPage2.Controls.Add(this.label16);
            this.tabPage2.Controls.Add(this.txt_hsyncp);
            this.tabPage2.Controls.Add(this.txt_hsyncu);
            this.tabPage2.Controls.Add(this.label24);
            this.tabPage2.Controls.Add(this.txt_vsyncl);
            this.tabPage2.Controls.Add(this.txt_vsyncm);
            this.tabPage2.Controls.Add(this.label17);
            this.tabPage2.Controls.Add(this.txt_hbackp);
            this.tabPage2.Controls.Add(this.txt_hbacku);
            this.tabPage2.Controls.Add(this.label25);
            this.tabPage2.Controls.Add(this.txt_vbackl);
            this.tabPage2.Controls.Add(this.txt_vbackm);
            this.tabPage2.Controls.Add(this.label18);
            this.tabPage2.Controls.Add(this.txt_htotalp);
            this.tabPage2.Controls.Add(this.txt_htotalu);
            this.tabPage2.Controls.Add(this.label26);
            this.tabPage2.Controls.Add(this.txt_vtotall);
            this.tabPage2.Controls.Add(this.txt_vtotalm);
            this.tabPage2.Controls.Add(this.panel2);
            this.tabPage2.Controls.Add(this.panel3);
            this.tabPage2.Controls.Add(this.chk_Interlaced);
            this.tabPage2.Controls.Add(this.chk_flags_ccir);
            this.tabPage2.Controls.Add(this.chk_flags_rgb);
            this.tabPage2.Controls.Add(this.btnNew);
            this.tabPage2.Controls.Add(this.btnUpdate);
            this.tabPage2.Controls.Add(this.btnClear);
            this.tabPage2.Controls.Add(this.btnWrite_2);
            this.tabPage2.Location = new System.Drawing.Point(4, 22);
            this.tabPage2.Name = "tabPage2";
            this.tabPage2.Padding = new System.Windows.Forms.Padding(3);
            this.tabPage2.Size = new System.Drawing.Size(872, 314);
            this.tabPage2.TabIndex = 1;
            this.tabPage2.Text = "Detailed Timing";
            // 
            // labelHelp_adv
            // 
            this.labelHelp_adv.Location = new System.Drawing.Point(10, 6);
            this.labelHelp_adv.Name = "labelHelp_adv";
            this.labelHelp_adv.Size = new System.Drawing.Size(840, 30);
            this.labelHelp_adv.TabIndex = 24;
            this.labelHelp_adv.Text = "";
            // 
            // label7
            // 
            this.label7.AutoSize = true;
            this.label7.Location = new System.Drawing.Point(10, 42);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(27, 13);
            this.label7.TabIndex = 25;
            this.label7.Text = "Title";
            // 
            // txt_title_2
            // 
            this.txt_title_2.Location = new System.Drawing.Point(110, 39);
            this.txt_title_2.Name = "txt_title_2";
            this.txt_title_2.Size = new System.Drawing.Size(240, 20);
            this.txt_title_2.TabIndex = 26;
            // 
            // label8
            // 
            this.label8.AutoSize = true;
            this.label8.Location = new System.Drawing.Point(10, 68);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(89, 13);
            this.label8.TabIndex = 27;
            this.label8.Text = "Pixel clock (MHz)";
            // 
            // txtPixelclock
            // 
            this.txtPixelclock.Location = new System.Drawing.Point(110, 65);
            this.txtPixelclock.Name = "txtPixelclock";
            this.txtPixelclock.Size = new System.Drawing.Size(80, 20);
            this.txtPixelclock.TabIndex = 28;
            this.txtPixelclock.KeyUp += new System.Windows.Forms.KeyEventHandler(this.txtPixelclock_KeyUp);
            // 
            // label9
            // 
            this.label9.AutoSize = true;
            this.label9.Location = new System.Drawing.Point(200, 68);
            this.label9.Name = "label9";
            this.label9.Size = new System.Drawing.Size(77, 13);
            this.label9.TabIndex = 29;
            this.label9.Text = "Line rate (kHz)";
            // 
            // txt_hscanrate
            // 
            this.txt_hscanrate.Location = new System.Drawing.Point(290, 65);
            this.txt_hscanrate.Name = "txt_hscanrate";
            this.txt_hscanrate.Size = new System.Drawing.Size(80, 20);
            this.txt_hscanrate.TabIndex = 30;
            this.txt_hscanrate.KeyUp += new System.Windows.Forms.KeyEventHandler(this.txt_hscanrate_KeyUp);
            // 
            // label10
            // 
            this.label10.AutoSize = true;
            this.label10.Location = new System.Drawing.Point(390, 68);
            this.label10.Name = "label10";
            this.label10.Size = new System.Drawing.Size(66, 13);
            this.label10.TabIndex = 31;
            this.label10.Text = "Refresh (Hz)";
            // 
            // txt_vrefresh
            // 
            this.txt_vrefresh.Location = new System.Drawing.Point(480, 65);
            this.txt_vrefresh.Name = "txt_vrefresh";
            this.txt_vrefresh.Size = new System.Drawing.Size(80, 20);
            this.txt_vrefresh.TabIndex = 32;
            this.txt_vrefresh.KeyDown += new System.Windows.Forms.KeyEventHandler(this.txt_vrefresh_KeyDown);
            this.txt_vrefresh.KeyUp += new System.Windows.Forms.KeyEventHandler(this.txt_vrefresh_KeyUp);
            this.txt_vrefresh.Leave += new System.EventHandler(this.txt_vrefresh_Leave);
            // 
            // label11
            // 
            this.label11.AutoSize = true;
            this.label11.Location = new System.Drawing.Point(10, 96);
            this.label11.Name = "label11";
            this.label11.Size = new System.Drawing.Size(54, 13);
            this.label11.TabIndex = 33;
            this.label11.Text = "Horizontal";
            // 
            // label12
            // 
            this.label12.AutoSize = true;
            this.label12.Location = new System.Drawing.Point(110, 96);
            this.label12.Name = "label12";
            this.label12.Size = new System.Drawing.Size(34, 13);
            this.label12.TabIndex = 34;
            this.label12.Text = "Pixels";
            // 
            // label13
            // 
            this.label13.AutoSize = true;
            this.label13.Location = new System.Drawing.Point(200, 96);
            this.label13.Name = "label13";
            this.label13.Size = new System.Drawing.Size(17, 13);
            this.label13.TabIndex = 35;
            this.label13.Text = "\u00b5s";
            // 
            // label19
            // 
            this.label19.AutoSize = true;
            this.label19.Location = new System.Drawing.Point(300, 96);
            this.label19.Name = "label19";
            this.label19.Size = new System.Drawing.Size(42, 13);
            this.label19.TabIndex = 36;
            this.label19.Text = "Vertical";
            // 
            // label20
            // 
            this.label20.AutoSize = true;
            this.label20.Location = new System.Drawing.Point(400, 96);
            this.label20.Name = "label20";
            this.label20.Size = new System.Drawing.Size(32, 13);
            this.label20.TabIndex = 37;
            this.label20.Text = "Lines";
            // 
            // label21
            // 
            this.label21.AutoSize = true;
            this.label21.Location = new System.Drawing.Point(490, 96);
            this.label21.Name = "label21";
            this.label21.Size = new System.Drawing.Size(20, 13);
            this.label21.TabIndex = 38;
            this.label21.Text = "ms";
            // 
            // label14
            // 
            this.label14.AutoSize = true;
            this.label14.Location = new System.Drawing.Point(10, 119);
            this.label14.Name = "label14";
            this.label14.Size = new System.Drawing.Size(60, 13);
            this.label14.TabIndex = 39;
            this.label14.Text = "Active";
            // 
            // txt_hactivep
            // 
            this.txt_hactivep.Location = new System.Drawing.Point(110, 116);
            this.txt_hactivep.Name = "txt_hactivep";
            this.txt_hactivep.Size = new System.Drawing.Size(80, 20);
            this.txt_hactivep.TabIndex = 40;
            this.txt_hactivep.KeyUp += new System.Windows.Forms.KeyEventHandler(this.txt_hactivep_KeyUp);
            this.txt_hactivep.Leave += new System.EventHandler(this.txt_hactivep_Leave);
            // 
            // txt_hactiveu
            // 
            this.txt_hactiveu.Location = new System.Drawing.Point(200, 116);
            this.txt_hactiveu.Name = "txt_hactiveu";
            this.txt_hactiveu.Size = new System.Drawing.Size(80, 20);
            this.txt_hactiveu.TabIndex = 41;
            this.txt_hactiveu.KeyUp += new System.Windows.Forms.KeyEventHandler(this.txt_hactiveu_KeyUp);
            // 
            // label22
            // 
            this.label22.AutoSize = true;
            this.label22.Location = new System.Drawing.Point(300, 119);
            this.label22.Name = "label22";
            this.label22.Size = new System.Drawing.Size(60, 13);
            this.label22.TabIndex = 42;
            this.label22.Text = "Active";
            // 
            // txt_vactivel
            // 
            this.txt_vactivel.Location = new System.Drawing.Point(400, 116);
            this.txt_vactivel.Name = "txt_vactivel";
            this.txt_vactivel.Size = new System.Drawing.Size(80, 20);
            this.txt_vactivel.TabIndex = 43;
            this.txt_vactivel.KeyUp += new System.Windows.Forms.KeyEventHandler(this.txt_vactivel_KeyUp);
            // 
            // txt_vactivem
            // 
            this.txt_vactivem.Location = new System.Drawing.Point(490, 116);
            this.txt_vactivem.Name = "txt_vactivem";
            this.txt_vactivem.Size = new System.Drawing.Size(80, 20);
            this.txt_vactivem.TabIndex = 44;
            this.txt_vactivem.KeyUp += new System.Windows.Forms.KeyEventHandler(this.txt_vactivem_KeyUp);
            // 
            // label15
            // 
            this.label15.AutoSize = true;
            this.label15.Location = new System.Drawing.Point(10, 145);
            this.label15.Name = "label15";
            this.label15.Size = new System.Drawing.Size(60, 13);
            this.label15.TabIndex = 45;
            this.label15.Text = "Front porch";
            // 
            // txt_hfrontp
            // 
            this.txt_hfrontp.Location = new System.Drawing.Point(110, 142);
            this.txt_hfrontp.Name = "txt_hfrontp";
            this.txt_hfrontp.Size = new System.Drawing.Size(80, 20);
            this.txt_hfrontp.TabIndex = 46;
            this.txt_hfrontp.KeyUp += new System.Windows.Forms.KeyEventHandler(this.txt_hfrontp_KeyUp);
            // 
            // txt_hfrontu
            // 
            this.txt_hfrontu.Location = new System.Drawing.Point(200, 142);
            this.txt_hfrontu.Name = "txt_hfrontu";
            this.txt_hfrontu.Size = new System.Drawing.Size(80, 20);
            this.txt_hfrontu.TabIndex = 47;
            this.txt_hfrontu.KeyUp += new System.Windows.Forms.KeyEventHandler(this.txt_hfrontu_KeyUp);
            // 
            // label23
            // 
            this.label23.AutoSize = true;
            this.label23.Location = new System.Drawing.Point(300, 145);
            this.label23.Name = "label23";
            this.label23.Size = new System.Drawing.Size(60, 13);
            this.label23.TabIndex = 48;
            this.label23.Text = "Front porch";
            // 
            // txt_vfrontl
            // 
            this.txt_vfrontl.Location = new System.Drawing.Point(400, 142);
            this.txt_vfrontl.Name = "txt_vfrontl";
            this.txt_vfrontl.Size = new System.Drawing.Size(80, 20);
            this.txt_vfrontl.TabIndex = 49;
            this.txt_vfrontl.KeyUp += new System.Windows.Forms.KeyEventHandler(this.txt_vfrontl_KeyUp);
            // 
            // txt_vfrontm
            // 
            this.txt_vfrontm.Location = new System.Drawing.Point(490, 142);
            this.txt_vfrontm.Name = "txt_vfrontm";
            this.txt_vfrontm.Size = new System.Drawing.Size(80, 20);
            this.txt_vfrontm.TabIndex = 50;
            this.txt_vfrontm.KeyUp += new System.Windows.Forms.KeyEventHandler(this.txt_vfrontm_KeyUp);
            // 
            // label16
            // 
            this.label16.AutoSize = true;
            this.label16.Location = new System.Drawing.Point(10, 171);
            this.label16.Name = "label16";
            this.label16.Size = new System.Drawing.Size(60, 13);
            this.label16.TabIndex = 51;
            this.label16.Text = "Sync";
            // 
            // txt_hsyncp
            // 
            this.txt_hsyncp.Location = new System.Drawing.Point(110, 168);
            this.txt_hsyncp.Name = "txt_hsyncp";
            this.txt_hsyncp.Size = new System.Drawing.Size(80, 20);
            this.txt_hsyncp.TabIndex = 52;
            this.txt_hsyncp.KeyUp += new System.Windows.Forms.KeyEventHandler(this.txt_hsyncp_KeyUp);
            // 
            // txt_hsyncu
            // 
            this.txt_hsyncu.Location = new System.Drawing.Point(200, 168);
            this.txt_hsyncu.Name = "txt_hsyncu";
            this.txt_hsyncu.Size = new System.Drawing.Size(80, 20);
            this.txt_hsyncu.TabIndex = 53;
            this.txt_hsyncu.KeyUp += new System.Windows.Forms.KeyEventHandler(this.txt_hsyncu_KeyUp);
            // 
            // label24
            // 
            this.label24.AutoSize = true;
            this.label24.Location = new System.Drawing.Point(300, 171);
            this.label24.Name = "label24";
            this.label24.Size = new System.Drawing.Size(60, 13);
            this.label24.TabIndex = 54;
            this.label24.Text = "Sync";
            // 
            // txt_vsyncl
            // 
            this.txt_vsyncl.Location = new System.Drawing.Point(400, 168);
            this.txt_vsyncl.Name = "txt_vsyncl";
            this.txt_vsyncl.Size = new System.Drawing.Size(80, 20);
            this.txt_vsyncl.TabIndex = 55;
            this.txt_vsyncl.KeyUp += new System.Windows.Forms.KeyEventHandler(this.txt_vsyncl_KeyUp);
            // 
            // txt_vsyncm
            // 
            this.txt_vsyncm.Location = new System.Drawing.Point(490, 168);
            this.txt_vsyncm.Name = "txt_vsyncm";
            this.txt_vsyncm.Size = new System.Drawing.Size(80, 20);
            this.txt_vsyncm.TabIndex = 56;
            this.txt_vsyncm.KeyUp += new System.Windows.Forms.KeyEventHandler(this.txt_vsyncm_KeyUp);
            // 
            // label17
            // 
            this.label17.AutoSize = true;
            this.label17.Location = new System.Drawing.Point(10, 197);
            this.label17.Name = "label17";
            this.label17.Size = new System.Drawing.Size(60, 13);
            this.label17.TabIndex = 57;
            this.label17.Text = "Back porch";
            // 
            // txt_hbackp
            // 
            this.txt_hbackp.Location = new System.Drawing.Point(110, 194);
            this.txt_hbackp.Name = "txt_hbackp";
            this.txt_hbackp.Size = new System.Drawing.Size(80, 20);
            this.txt_hbackp.TabIndex = 58;
            this.txt_hbackp.KeyUp += new System.Windows.Forms.KeyEventHandler(this.txt_hbackp_KeyUp);
            // 
            // txt_hbacku
            // 
            this.txt_hbacku.Location = new System.Drawing.Point(200, 194);
            this.txt_hbacku.Name = "txt_hbacku";
            this.txt_hbacku.Size = new System.Drawing.Size(80, 20);
            this.txt_hbacku.TabIndex = 59;
            this.txt_hbacku.KeyUp += new System.Windows.Forms.KeyEventHandler(this.txt_hbacku_KeyUp);
            // 
            // label25
            // 
            this.label25.AutoSize = true;
            this.label25.Location = new System.Drawing.Point(300, 197);
            this.label25.Name = "label25";
            this.label25.Size = new System.Drawing.Size(60, 13);
            this.label25.TabIndex = 60;
            this.label25.Text = "Back porch";
            // 
            // txt_vbackl
            // 
            this.txt_vbackl.Location = new System.Drawing.Point(400, 194);
            this.txt_vbackl.Name = "txt_vbackl";
            this.txt_vbackl.Size = new System.Drawing.Size(80, 20);
            this.txt_vbackl.TabIndex = 61;
            this.txt_vbackl.KeyUp += new System.Windows.Forms.KeyEventHandler(this.txt_vbackl_KeyUp);
            // 
            // txt_vbackm
            // 
            this.txt_vbackm.Location = new System.Drawing.Point(490, 194);
            this.txt_vbackm.Name = "txt_vbackm";
            this.txt_vbackm.Size = new System.Drawing.Size(80, 20);
            this.txt_vbackm.TabIndex = 62;
            this.txt_vbackm.KeyUp += new System.Windows.Forms.KeyEventHandler(this.txt_vbackm_KeyUp);
            // 
            // label18
            // 
            this.label18.AutoSize = true;
            this.label18.Location = new System.Drawing.Point(10, 223);
            this.label18.Name = "label18";
            this.label18.Size = new System.Drawing.Size(60, 13);
            this.label18.TabIndex = 63;
            this.label18.Text = "Total";
            // 
            // txt_htotalp
            // 
            this.txt_htotalp.Location = new System.Drawing.Point(110, 220);
            this.txt_htotalp.Name = "txt_htotalp";
            this.txt_htotalp.Size = new System.Drawing.Size(80, 20);
            this.txt_htotalp.TabIndex = 64;
            this.txt_htotalp.KeyUp += new System.Windows.Forms.KeyEventHandler(this.txt_htotalp_KeyUp);
            this.txt_htotalp.TextChanged += new System.EventHandler(this.txt_htotalp_TextChanged);
            // 
            // txt_htotalu
            // 
            this.txt_htotalu.Location = new System.Drawing.Point(200, 220);
            this.txt_htotalu.Name = "txt_htotalu";
            this.txt_htotalu.Size = new System.Drawing.Size(80, 20);
            this.txt_htotalu.TabIndex = 65;
            this.txt_htotalu.KeyUp += new System.Windows.Forms.KeyEventHandler(this.txt_htotalu_KeyUp);
            // 
            // label26
            // 
            this.label26.AutoSize = true;
            this.label26.Location = new System.Drawing.Point(300, 223);
            this.label26.Name = "label26";
            this.label26.Size = new System.Drawing.Size(60, 13);
            this.label26.TabIndex = 66;
            this.label26.Text = "Total";
            // 
            // txt_vtotall
            // 
            this.txt_vtotall.Location = new System.Drawing.Point(400, 220);
            this.txt_vtotall.Name = "txt_vtotall";
            this.txt_vtotall.Size = new System.Drawing.Size(80, 20);
            this.txt_vtotall.TabIndex = 67;
            this.txt_vtotall.KeyUp += new System.Windows.Forms.KeyEventHandler(this.txt_vtotall_KeyUp);
            this.txt_vtotall.TextChanged += new System.EventHandler(this.txt_vtotall_TextChanged);
            // 
            // txt_vtotalm
            // 
            this.txt_vtotalm.Location = new System.Drawing.Point(490, 220);
            this.txt_vtotalm.Name = "txt_vtotalm";
            this.txt_vtotalm.Size = new System.Drawing.Size(80, 20);
            this.txt_vtotalm.TabIndex = 68;
            this.txt_vtotalm.KeyUp += new System.Windows.Forms.KeyEventHandler(this.txt_vtotalm_KeyUp);
            this.txt_vtotalm.TextChanged += new System.EventHandler(this.txt_vtotalm_TextChanged);
            // 
            // panel2
            // 
            this.panel2.Controls.Add(this.label27);
            this.panel2.Controls.Add(this.opt_dhpolp);
            this.panel2.Controls.Add(this.opt_dhpoln);
            this.panel2.Location = new System.Drawing.Point(10, 246);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(280, 24);
            this.panel2.TabIndex = 75;
            // 
            // label27
            // 
            this.label27.AutoSize = true;
            this.label27.Location = new System.Drawing.Point(0, 4);
            this.label27.Name = "label27";
            this.label27.Size = new System.Drawing.Size(54, 13);
            this.label27.TabIndex = 69;
            this.label27.Text = "H polarity";
            // 
            // opt_dhpolp
            // 
            this.opt_dhpolp.AutoSize = true;
            this.opt_dhpolp.Location = new System.Drawing.Point(100, 2);
            this.opt_dhpolp.Name = "opt_dhpolp";
            this.opt_dhpolp.Size = new System.Drawing.Size(31, 17);
            this.opt_dhpolp.TabIndex = 70;
            this.opt_dhpolp.Text = "+";
            this.opt_dhpolp.CheckedChanged += new System.EventHandler(this.opt_dhpolp_CheckedChanged);
            // 
            // opt_dhpoln
            // 
            this.opt_dhpoln.AutoSize = true;
            this.opt_dhpoln.Location = new System.Drawing.Point(190, 2);
            this.opt_dhpoln.Name = "opt_dhpoln";
            this.opt_dhpoln.Size = new System.Drawing.Size(28, 17);
            this.opt_dhpoln.TabIndex = 71;
            this.opt_dhpoln.Text = "-";
            this.opt_dhpoln.CheckedChanged += new System.EventHandler(this.opt_dhpoln_CheckedChanged);
            // 
            // panel3
            // 
            this.panel3.Controls.Add(this.label28);
            this.panel3.Controls.Add(this.opt_dvpolp);
            this.panel3.Controls.Add(this.opt_dvpoln);
            this.panel3.Location = new System.Drawing.Point(300, 246);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(280, 24);
            this.panel3.TabIndex = 76;
            // 
            // label28
            // 
            this.label28.AutoSize = true;
            this.label28.Location = new System.Drawing.Point(0, 4);
            this.label28.Name = "label28";
            this.label28.Size = new System.Drawing.Size(53, 13);
            this.label28.TabIndex = 72;
            this.label28.Text = "V polarity";
            // 
            // opt_dvpolp
            // 
            this.opt_dvpolp.AutoSize = true;
            this.opt_dvpolp.Location = new System.Drawing.Point(100, 2);
            this.opt_dvpolp.Name = "opt_dvpolp";
            this.opt_dvpolp.Size = new System.Drawing.Size(31, 17);
            this.opt_dvpolp.TabIndex = 73;
            this.opt_dvpolp.Text = "+";
            this.opt_dvpolp.CheckedChanged += new System.EventHandler(this.opt_dvpolp_CheckedChanged);
            // 
            // opt_dvpoln
            // 
            this.opt_dvpoln.AutoSize = true;
            this.opt_dvpoln.Location = new System.Drawing.Point(190, 2);
            this.opt_dvpoln.Name = "opt_dvpoln";
            this.opt_dvpoln.Size = new System.Drawing.Size(28, 17);
            this.opt_dvpoln.TabIndex = 74;
            this.opt_dvpoln.Text = "-";
            this.opt_dvpoln.CheckedChanged += new System.EventHandler(this.opt_dvpoln_CheckedChanged);
            // 
            // chk_Interlaced
            // 
            this.chk_Interlaced.AutoSize = true;
            this.chk_Interlaced.Location = new System.Drawing.Point(600, 116);
            this.chk_Interlaced.Name = "chk_Interlaced";
            this.chk_Interlaced.Size = new System.Drawing.Size(73, 17);
            this.chk_Interlaced.TabIndex = 77;
            this.chk_Interlaced.Text = "Interlaced";
            // 
            // chk_flags_ccir
            // 
            this.chk_flags_ccir.AutoSize = true;
            this.chk_flags_ccir.Location = new System.Drawing.Point(600, 142);
            this.chk_flags_ccir.Name = "chk_flags_ccir";
            this.chk_flags_ccir.Size = new System.Drawing.Size(50, 17);
            this.chk_flags_ccir.TabIndex = 78;
            this.chk_flags_ccir.Text = "CCIR";
            // 
            // chk_flags_rgb
            // 
            this.chk_flags_rgb.AutoSize = true;
            this.chk_flags_rgb.Location = new System.Drawing.Point(600, 168);
            this.chk_flags_rgb.Name = "chk_flags_rgb";
            this.chk_flags_rgb.Size = new System.Drawing.Size(49, 17);
            this.chk_flags_rgb.TabIndex = 79;
            this.chk_flags_rgb.Text = "RGB";
            // 
            // btnNew
            // 
            this.btnNew.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(64)))), ((int)(((byte)(64)))), ((int)(((byte)(64)))));
            this.btnNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnNew.Location = new System.Drawing.Point(110, 280);
            this.btnNew.Name = "btnNew";
            this.btnNew.Size = new System.Drawing.Size(80, 25);
            this.btnNew.TabIndex = 80;
            this.btnNew.Text = "New";
            this.btnNew.UseVisualStyleBackColor = false;
            this.btnNew.Click += new System.EventHandler(this.btnNew_Click);
            // 
            // btnUpdate
            // 
            this.btnUpdate.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(64)))), ((int)(((byte)(64)))), ((int)(((byte)(64)))));
            this.btnUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnUpdate.Location = new System.Drawing.Point(200, 280);
            this.btnUpdate.Name = "btnUpdate";
            this.btnUpdate.Size = new System.Drawing.Size(80, 25);
            this.btnUpdate.TabIndex = 81;
            this.btnUpdate.Text = "Update";
            this.btnUpdate.UseVisualStyleBackColor = false;
            this.btnUpdate.Click += new System.EventHandler(this.btnUpdate_Click);
            // 
            // btnClear
            // 
            this.btnClear.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(64)))), ((int)(((byte)(64)))), ((int)(((byte)(64)))));
            this.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnClear.Location = new System.Drawing.Point(290, 280);
            this.btnClear.Name = "btnClear";
            this.btnClear.Size = new System.Drawing.Size(80, 25);
            this.btnClear.TabIndex = 82;
            this.btnClear.Text = "Clear";
            this.btnClear.UseVisualStyleBackColor = false;
            this.btnClear.Click += new System.EventHandler(this.btnClear_Click);
            // 
            // btnWrite_2
            // 
            this.btnWrite_2.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(64)))), ((int)(((byte)(64)))), ((int)(((byte)(64)))));
            this.btnWrite_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnWrite_2.Location = new System.Drawing.Point(400, 280);
            this.btnWrite_2.Name = "btnWrite_2";
            this.btnWrite_2.Size = new System.Drawing.Size(130, 25);
            this.btnWrite_2.TabIndex = 83;
            this.btnWrite_2.Text = "Write to Scaler";
            this.btnWrite_2.UseVisualStyleBackColor = false;
            this.btnWrite_2.Click += new System.EventHandler(this.btnWrite_2_Click);
            // 
            // tabPage3
            // 
            this.tabPage3.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(34)))), ((int)(((byte)(34)))), ((int)(((byte)(34)))));
            this.tabPage3.Controls.Add(this.labelHelp_s_val);
            this.tabPage3.Controls.Add(this.label29);
            this.tabPage3.Controls.Add(this.txt_title);
            this.tabPage3.Controls.Add(this.label30);
            this.tabPage3.Controls.Add(this.txt_interlaced);
            this.tabPage3.Controls.Add(this.label31);
            this.tabPage3.Controls.Add(this.txt_hfreq);
            this.tabPage3.Controls.Add(this.label32);
            this.tabPage3.Controls.Add(this.txt_clkline);
            this.tabPage3.Controls.Add(this.label33);
            this.tabPage3.Controls.Add(this.txt_linefield);
            this.tabPage3.Controls.Add(this.label34);
            this.tabPage3.Controls.Add(this.txt_pol);
            this.tabPage3.Controls.Add(this.label35);
            this.tabPage3.Controls.Add(this.txt_hactive);
            this.tabPage3.Controls.Add(this.label36);
            this.tabPage3.Controls.Add(this.txt_vactive);
            this.tabPage3.Controls.Add(this.label37);
            this.tabPage3.Controls.Add(this.txt_hstart);
            this.tabPage3.Controls.Add(this.label38);
            this.tabPage3.Controls.Add(this.txt_vstart);
            this.tabPage3.Controls.Add(this.label39);
            this.tabPage3.Controls.Add(this.txt_hsync);
            this.tabPage3.Controls.Add(this.label40);
            this.tabPage3.Controls.Add(this.txt_vsync);
            this.tabPage3.Location = new System.Drawing.Point(4, 22);
            this.tabPage3.Name = "tabPage3";
            this.tabPage3.Padding = new System.Windows.Forms.Padding(3);
            this.tabPage3.Size = new System.Drawing.Size(872, 314);
            this.tabPage3.TabIndex = 2;
            this.tabPage3.Text = "Scaler Values";
            // 
            // labelHelp_s_val
            // 
            this.labelHelp_s_val.Location = new System.Drawing.Point(10, 6);
            this.labelHelp_s_val.Name = "labelHelp_s_val";
            this.labelHelp_s_val.Size = new System.Drawing.Size(840, 30);
            this.labelHelp_s_val.TabIndex = 84;
            this.labelHelp_s_val.Text = "";
            // 
            // label29
            // 
            this.label29.AutoSize = true;
            this.label29.Location = new System.Drawing.Point(10, 45);
            this.label29.Name = "label29";
            this.label29.Size = new System.Drawing.Size(80, 13);
            this.label29.TabIndex = 85;
            this.label29.Text = "Title";
            // 
            // txt_title
            // 
            this.txt_title.Location = new System.Drawing.Point(120, 42);
            this.txt_title.Name = "txt_title";
            this.txt_title.ReadOnly = true;
            this.txt_title.Size = new System.Drawing.Size(200, 20);
            this.txt_title.TabIndex = 86;
            // 
            // label30
            // 
            this.label30.AutoSize = true;
            this.label30.Location = new System.Drawing.Point(10, 71);
            this.label30.Name = "label30";
            this.label30.Size = new System.Drawing.Size(80, 13);
            this.label30.TabIndex = 87;
            this.label30.Text = "Interlaced";
            // 
            // txt_interlaced
            // 
            this.txt_interlaced.Location = new System.Drawing.Point(120, 68);
            this.txt_interlaced.Name = "txt_interlaced";
            this.txt_interlaced.ReadOnly = true;
            this.txt_interlaced.Size = new System.Drawing.Size(80, 20);
            this.txt_interlaced.TabIndex = 88;
            // 
            // label31
            // 
            this.label31.AutoSize = true;
            this.label31.Location = new System.Drawing.Point(10, 97);
            this.label31.Name = "label31";
            this.label31.Size = new System.Drawing.Size(80, 13);
            this.label31.TabIndex = 89;
            this.label31.Text = "H frequency";
            // 
            // txt_hfreq
            // 
            this.txt_hfreq.Location = new System.Drawing.Point(120, 94);
            this.txt_hfreq.Name = "txt_hfreq";
            this.txt_hfreq.ReadOnly = true;
            this.txt_hfreq.Size = new System.Drawing.Size(80, 20);
            this.txt_hfreq.TabIndex = 90;
            // 
            // label32
            // 
            this.label32.AutoSize = true;
            this.label32.Location = new System.Drawing.Point(10, 123);
            this.label32.Name = "label32";
            this.label32.Size = new System.Drawing.Size(80, 13);
            this.label32.TabIndex = 91;
            this.label32.Text = "Clocks per line";
            // 
            // txt_clkline
            // 
            this.txt_clkline.Location = new System.Drawing.Point(120, 120);
            this.txt_clkline.Name = "txt_clkline";
            this.txt_clkline.ReadOnly = true;
            this.txt_clkline.Size = new System.Drawing.Size(80, 20);
            this.txt_clkline.TabIndex = 92;
            // 
            // label33
            // 
            this.label33.AutoSize = true;
            this.label33.Location = new System.Drawing.Point(10, 149);
            this.label33.Name = "label33";
            this.label33.Size = new System.Drawing.Size(80, 13);
            this.label33.TabIndex = 93;
            this.label33.Text = "Lines per field";
            // 
            // txt_linefield
            // 
            this.txt_linefield.Location = new System.Drawing.Point(120, 146);
            this.txt_linefield.Name = "txt_linefield";
            this.txt_linefield.ReadOnly = true;
            this.txt_linefield.Size = new System.Drawing.Size(80, 20);
            this.txt_linefield.TabIndex = 94;
            // 
            // label34
            // 
            this.label34.AutoSize = true;
            this.label34.Location = new System.Drawing.Point(10, 175);
            this.label34.Name = "label34";
            this.label34.Size = new System.Drawing.Size(80, 13);
            this.label34.TabIndex = 95;
            this.label34.Text = "Polarity";
            // 
            // txt_pol
            // 
            this.txt_pol.Location = new System.Drawing.Point(120, 172);
            this.txt_pol.Name = "txt_pol";
            this.txt_pol.ReadOnly = true;
            this.txt_pol.Size = new System.Drawing.Size(80, 20);
            this.txt_pol.TabIndex = 96;
            // 
            // label35
            // 
            this.label35.AutoSize = true;
            this.label35.Location = new System.Drawing.Point(340, 45);
            this.label35.Name = "label35";
            this.label35.Size = new System.Drawing.Size(80, 13);
            this.label35.TabIndex = 97;
            this.label35.Text = "H active";
            // 
            // txt_hactive
            // 
            this.txt_hactive.Location = new System.Drawing.Point(450, 42);
            this.txt_hactive.Name = "txt_hactive";
            this.txt_hactive.ReadOnly = true;
            this.txt_hactive.Size = new System.Drawing.Size(80, 20);
            this.txt_hactive.TabIndex = 98;
            // 
            // label36
            // 
            this.label36.AutoSize = true;
            this.label36.Location = new System.Drawing.Point(340, 71);
            this.label36.Name = "label36";
            this.label36.Size = new System.Drawing.Size(80, 13);
            this.label36.TabIndex = 99;
            this.label36.Text = "V active";
            // 
            // txt_vactive
            // 
            this.txt_vactive.Location = new System.Drawing.Point(450, 68);
            this.txt_vactive.Name = "txt_vactive";
            this.txt_vactive.ReadOnly = true;
            this.txt_vactive.Size = new System.Drawing.Size(80, 20);
            this.txt_vactive.TabIndex = 100;
            // 
            // label37
            // 
            this.label37.AutoSize = true;
            this.label37.Location = new System.Drawing.Point(340, 97);
            this.label37.Name = "label37";
            this.label37.Size = new System.Drawing.Size(80, 13);
            this.label37.TabIndex = 101;
            this.label37.Text = "H start";
            // 
            // txt_hstart
            // 
            this.txt_hstart.Location = new System.Drawing.Point(450, 94);
            this.txt_hstart.Name = "txt_hstart";
            this.txt_hstart.ReadOnly = true;
            this.txt_hstart.Size = new System.Drawing.Size(80, 20);
            this.txt_hstart.TabIndex = 102;
            // 
            // label38
            // 
            this.label38.AutoSize = true;
            this.label38.Location = new System.Drawing.Point(340, 123);
            this.label38.Name = "label38";
            this.label38.Size = new System.Drawing.Size(80, 13);
            this.label38.TabIndex = 103;
            this.label38.Text = "V start";
            // 
            // txt_vstart
            // 
            this.txt_vstart.Location = new System.Drawing.Point(450, 120);
            this.txt_vstart.Name = "txt_vstart";
            this.txt_vstart.ReadOnly = true;
            this.txt_vstart.Size = new System.Drawing.Size(80, 20);
            this.txt_vstart.TabIndex = 104;
            // 
            // label39
            // 
            this.label39.AutoSize = true;
            this.label39.Location = new System.Drawing.Point(340, 149);
            this.label39.Name = "label39";
            this.label39.Size = new System.Drawing.Size(80, 13);
            this.label39.TabIndex = 105;
            this.label39.Text = "H sync";
            // 
            // txt_hsync
            // 
            this.txt_hsync.Location = new System.Drawing.Point(450, 146);
            this.txt_hsync.Name = "txt_hsync";
            this.txt_hsync.ReadOnly = true;
            this.txt_hsync.Size = new System.Drawing.Size(80, 20);
            this.txt_hsync.TabIndex = 106;
            // 
            // label40
            // 
            this.label40.AutoSize = true;
            this.label40.Location = new System.Drawing.Point(340, 175);
            this.label40.Name = "label40";
            this.label40.Size = new System.Drawing.Size(80, 13);
            this.label40.TabIndex = 107;
            this.label40.Text = "V sync";
            // 
            // txt_vsync
            // 
            this.txt_vsync.Location = new System.Drawing.Point(450, 172);
            this.txt_vsync.Name = "txt_vsync";
            this.txt_vsync.ReadOnly = true;
            this.txt_vsync.Size = new System.Drawing.Size(80, 20);
            this.txt_vsync.TabIndex = 108;
            // 
            // frmResolutionEdit
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(34)))), ((int)(((byte)(34)))), ((int)(((byte)(34)))));
            this.ClientSize = new System.Drawing.Size(880, 640);
            this.Controls.Add(this.resView);
            this.Controls.Add(this.tabControl1);
            this.Controls.Add(this.panel1);
            this.Controls.Add(this.menuStrip1);
            this.ForeColor = System.Drawing.Color.White;
            this.MainMenuStrip = this.menuStrip1;
            this.Name = "frmResolutionEdit";
            this.Text = "Resolution Edit";
            this.Load += new System.EventHandler(this.frmResolutionEdit_Load);
            this.menuStrip1.ResumeLayout(false);
            this.menuStrip1.PerformLayout();
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            this.tabControl1.ResumeLayout(false);
            this.tabPage1.ResumeLayout(false);
            this.tabPage1.PerformLayout();
            this.groupBox2.ResumeLayout(false);
            this.groupBox2.PerformLayout();
            this.panel4.ResumeLayout(false);
            this.panel4.PerformLayout();
            this.tabPage2.ResumeLayout(false);
            this.tabPage2.PerformLayout();
            this.panel2.ResumeLayout(false);
            this.panel2.PerformLayout();
            this.panel3.ResumeLayout(false);
            this.panel3.PerformLayout();
            this.tabPage3.ResumeLayout(false);
            this.tabPage3.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.resView)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion
    }
}
