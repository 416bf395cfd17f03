namespace MultiView
{
    partial class MultiView
    {
        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.menuStrip1 = new System.Windows.Forms.MenuStrip();
            this.fileToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.loadToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.saveAsToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.exitToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.helpToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.helpToolStripMenuItem1 = new System.Windows.Forms.ToolStripMenuItem();
            this.helpProvider1 = new System.Windows.Forms.HelpProvider();
            this.timer1 = new System.Windows.Forms.Timer(this.components);
            this.InputRes_timer = new System.Windows.Forms.Timer(this.components);
            this.ctlMultiViewer = new System.Windows.Forms.TabControl();
            this.tabOutput = new System.Windows.Forms.TabPage();
            this.tabAdjust = new System.Windows.Forms.TabPage();
            this.tabAssign = new System.Windows.Forms.TabPage();
            this.tablePnl_Assign = new System.Windows.Forms.TableLayoutPanel();
            this.panelTitle = new System.Windows.Forms.Panel();
            this.pictureBox1 = new System.Windows.Forms.PictureBox();
            this.label1 = new System.Windows.Forms.Label();
            this.labelHelp1 = new System.Windows.Forms.Label();
            this.pnl_assign = new System.Windows.Forms.FlowLayoutPanel();
            this.btnNext = new System.Windows.Forms.Button();
            this.tableL_Pnl_Adjust = new System.Windows.Forms.TableLayoutPanel();
            this.panel4 = new System.Windows.Forms.Panel();
            this.pictureBox2 = new System.Windows.Forms.PictureBox();
            this.label3 = new System.Windows.Forms.Label();
            this.label4 = new System.Windows.Forms.Label();
            this.pnl_Adjust = new System.Windows.Forms.Panel();
            this.grpMsg = new System.Windows.Forms.GroupBox();
            this.richTextBox1 = new System.Windows.Forms.RichTextBox();
            this.btnRefresh = new System.Windows.Forms.Button();
            this.btnConfig = new System.Windows.Forms.Button();
            this.splitContainer1 = new System.Windows.Forms.SplitContainer();
            this.grpDisplay = new System.Windows.Forms.GroupBox();
            this.pnl_Output = new System.Windows.Forms.Panel();
            this.pnl_display = new System.Windows.Forms.Panel();
            this.lblBG = new System.Windows.Forms.Label();
            this.panel_all_layer = new System.Windows.Forms.Panel();
            this.label13 = new System.Windows.Forms.Label();
            this.groupBox_s1 = new System.Windows.Forms.GroupBox();
            this.pnl_Layer = new System.Windows.Forms.FlowLayoutPanel();
            this.groupBox_s2 = new System.Windows.Forms.GroupBox();
            this.pnl_Layer2 = new System.Windows.Forms.FlowLayoutPanel();
            this.pnl_tools = new System.Windows.Forms.TableLayoutPanel();
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.combScaler_list = new System.Windows.Forms.ComboBox();
            this.label2 = new System.Windows.Forms.Label();
            this.pnl_win = new System.Windows.Forms.FlowLayoutPanel();
            this.chkWindowEnable = new System.Windows.Forms.CheckBox();
            this.grp_Zoom = new System.Windows.Forms.GroupBox();
            this.label16 = new System.Windows.Forms.Label();
            this.txtZoom = new System.Windows.Forms.TextBox();
            this.trkZoom = new System.Windows.Forms.TrackBar();
            this.lblTitlePan = new System.Windows.Forms.Label();
            this.btnPanHMinus = new System.Windows.Forms.Button();
            this.txtPanH = new System.Windows.Forms.TextBox();
            this.btnPanHPlus = new System.Windows.Forms.Button();
            this.btnPanVMinus = new System.Windows.Forms.Button();
            this.txtPanV = new System.Windows.Forms.TextBox();
            this.btnPanVPlus = new System.Windows.Forms.Button();
            this.btnAspReset = new System.Windows.Forms.Button();
            this.groupBox4 = new System.Windows.Forms.GroupBox();
            this.txtOUT_X = new System.Windows.Forms.TextBox();
            this.txtOUT_Y = new System.Windows.Forms.TextBox();
            this.txtOUT_H = new System.Windows.Forms.TextBox();
            this.txtOUT_V = new System.Windows.Forms.TextBox();
            this.groupBox8 = new System.Windows.Forms.GroupBox();
            this.txtIN_X = new System.Windows.Forms.TextBox();
            this.txtIN_Y = new System.Windows.Forms.TextBox();
            this.txtIN_H = new System.Windows.Forms.TextBox();
            this.txtIN_V = new System.Windows.Forms.TextBox();
            this.groupBox2 = new System.Windows.Forms.GroupBox();
            this.chkBorber = new System.Windows.Forms.CheckBox();
            this.pnl_border = new System.Windows.Forms.Panel();
            this.label5 = new System.Windows.Forms.Label();
            this.trk_Y_Border = new System.Windows.Forms.TrackBar();
            this.txt_Y_Border = new System.Windows.Forms.TextBox();
            this.label6 = new System.Windows.Forms.Label();
            this.trk_U_Border = new System.Windows.Forms.TrackBar();
            this.txt_U_Border = new System.Windows.Forms.TextBox();
            this.label7 = new System.Windows.Forms.Label();
            this.trk_V_Border = new System.Windows.Forms.TrackBar();
            this.txt_V_Border = new System.Windows.Forms.TextBox();
            this.label47 = new System.Windows.Forms.Label();
            this.trk_H_Size = new System.Windows.Forms.TrackBar();
            this.txt_H_Size = new System.Windows.Forms.TextBox();
            this.label37 = new System.Windows.Forms.Label();
            this.trk_Opacity = new System.Windows.Forms.TrackBar();
            this.txt_Opacity = new System.Windows.Forms.TextBox();
            this.grp_Label = new System.Windows.Forms.GroupBox();
            this.txtLabel = new System.Windows.Forms.TextBox();
            this.btnWrite = new System.Windows.Forms.Button();
            this.progWrite = new System.Windows.Forms.ProgressBar();
            this.label8 = new System.Windows.Forms.Label();
            this.txtHSize = new System.Windows.Forms.TextBox();
            this.label9 = new System.Windows.Forms.Label();
            this.txtVSize = new System.Windows.Forms.TextBox();
            this.label10 = new System.Windows.Forms.Label();
            this.txtFont = new System.Windows.Forms.TextBox();
            this.label11 = new System.Windows.Forms.Label();
            this.comb_ForeColor = new System.Windows.Forms.ComboBox();
            this.label12 = new System.Windows.Forms.Label();
            this.comb_BackColor = new System.Windows.Forms.ComboBox();
            this.chkPosition = new System.Windows.Forms.CheckBox();
            this.lblPosition = new System.Windows.Forms.Label();
            this.panel2 = new System.Windows.Forms.Panel();
            this.panel3 = new System.Windows.Forms.Panel();
            this.btnPos = new System.Windows.Forms.RadioButton();
            this.btnPos_1 = new System.Windows.Forms.RadioButton();
            this.btnPos_2 = new System.Windows.Forms.RadioButton();
            this.btnPos_3 = new System.Windows.Forms.RadioButton();
            this.btnPos_4 = new System.Windows.Forms.RadioButton();
            this.btnPos_5 = new System.Windows.Forms.RadioButton();
            this.btnPos_6 = new System.Windows.Forms.RadioButton();
            this.btnPos_7 = new System.Windows.Forms.RadioButton();
            this.btnPos_8 = new System.Windows.Forms.RadioButton();
            this.off_Lbl = new System.Windows.Forms.RadioButton();
            this.grp_source = new System.Windows.Forms.GroupBox();
            this.pnl_src = new System.Windows.Forms.FlowLayoutPanel();
            this.groupBox7 = new System.Windows.Forms.GroupBox();
            this.tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.preset1_store = new System.Windows.Forms.Button();
            this.preset2_store = new System.Windows.Forms.Button();
            this.preset3_store = new System.Windows.Forms.Button();
            this.preset4_store = new System.Windows.Forms.Button();
            this.preset5_store = new System.Windows.Forms.Button();
            this.groupBox5 = new System.Windows.Forms.GroupBox();
            this.tableLayoutPanel3 = new System.Windows.Forms.TableLayoutPanel();
            this.preset1_run = new System.Windows.Forms.Button();
            this.preset2_run = new System.Windows.Forms.Button();
            this.preset3_run = new System.Windows.Forms.Button();
            this.preset4_run = new System.Windows.Forms.Button();
            this.preset5_run = new System.Windows.Forms.Button();
            this.menuStrip1.SuspendLayout();
            this.ctlMultiViewer.SuspendLayout();
            this.tabOutput.SuspendLayout();
            this.tabAdjust.SuspendLayout();
            this.tabAssign.SuspendLayout();
            this.tablePnl_Assign.SuspendLayout();
            this.panelTitle.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).BeginInit();
            this.tableL_Pnl_Adjust.SuspendLayout();
            this.panel4.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox2)).BeginInit();
            this.grpMsg.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).BeginInit();
            this.splitContainer1.Panel1.SuspendLayout();
            this.splitContainer1.Panel2.SuspendLayout();
            this.splitContainer1.SuspendLayout();
            this.grpDisplay.SuspendLayout();
            this.pnl_Output.SuspendLayout();
            this.panel_all_layer.SuspendLayout();
            this.groupBox_s1.SuspendLayout();
            this.groupBox_s2.SuspendLayout();
            this.pnl_tools.SuspendLayout();
            this.groupBox1.SuspendLayout();
            this.grp_Zoom.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.trkZoom)).BeginInit();
            this.groupBox4.SuspendLayout();
            this.groupBox8.SuspendLayout();
            this.groupBox2.SuspendLayout();
            this.pnl_border.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.trk_Y_Border)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.trk_U_Border)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.trk_V_Border)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.trk_H_Size)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.trk_Opacity)).BeginInit();
            this.grp_Label.SuspendLayout();
            this.panel2.SuspendLayout();
            this.panel3.SuspendLayout();
            this.grp_source.SuspendLayout();
            this.groupBox7.SuspendLayout();
            this.tableLayoutPanel1.SuspendLayout();
            this.groupBox5.SuspendLayout();
            this.tableLayoutPanel3.SuspendLayout();
            this.SuspendLayout();
            // 
            // menuStrip1
            // 
            this.menuStrip1.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(64)))), ((int)(((byte)(64)))), ((int)(((byte)(64)))));
            this.menuStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.fileToolStripMenuItem,
            this.helpToolStripMenuItem});
            this.menuStrip1.Location = new System.Drawing.Point(0, 0);
            this.menuStrip1.Name = "menuStrip1";
            this.menuStrip1.Size = new System.Drawing.Size(1180, 24);
            this.menuStrip1.TabIndex = 0;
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
            this.loadToolStripMenuItem.Size = new System.Drawing.Size(123, 22);
            this.loadToolStripMenuItem.Text = "&Load...";
            this.loadToolStripMenuItem.Click += new System.EventHandler(this.loadToolStripMenuItem_Click);
            // 
            // saveAsToolStripMenuItem
            // 
            this.saveAsToolStripMenuItem.Name = "saveAsToolStripMenuItem";
            this.saveAsToolStripMenuItem.Size = new System.Drawing.Size(123, 22);
            this.saveAsToolStripMenuItem.Text = "Save &As...";
            this.saveAsToolStripMenuItem.Click += new System.EventHandler(this.saveAsToolStripMenuItem_Click);
            // 
            // exitToolStripMenuItem
            // 
            this.exitToolStripMenuItem.Name = "exitToolStripMenuItem";
            this.exitToolStripMenuItem.Size = new System.Drawing.Size(123, 22);
            this.exitToolStripMenuItem.Text = "E&xit";
            this.exitToolStripMenuItem.Click += new System.EventHandler(this.exitToolStripMenuItem_Click);
            // 
            // helpToolStripMenuItem
            // 
            this.helpToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.helpToolStripMenuItem1});
            this.helpToolStripMenuItem.Name = "helpToolStripMenuItem";
            this.helpToolStripMenuItem.Size = new System.Drawing.Size(44, 20);
            this.helpToolStripMenuItem.Text = "&Help";
            // 
            // helpToolStripMenuItem1
            // 
            this.helpToolStripMenuItem1.Name = "helpToolStripMenuItem1";
            this.helpToolStripMenuItem1.Size = new System.Drawing.Size(123, 22);
            this.helpToolStripMenuItem1.Text = "&Help";
            this.helpToolStripMenuItem1.Click += new System.EventHandler(this.helpToolStripMenuItem1_Click);
            // 
            // timer1
            // 
            this.timer1.Interval = 2000;
            this.timer1.Tick += new System.EventHandler(this.timer1_Tick);
            // 
            // ctlMultiViewer
            // 
            this.ctlMultiViewer.Controls.Add(this.tabOutput);
            this.ctlMultiViewer.Controls.Add(this.tabAdjust);
            this.ctlMultiViewer.Controls.Add(this.tabAssign);
            this.ctlMultiViewer.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctlMultiViewer.Location = new System.Drawing.Point(0, 24);
            this.ctlMultiViewer.Name = "ctlMultiViewer";
            this.ctlMultiViewer.SelectedIndex = 0;
            this.ctlMultiViewer.Size = new System.Drawing.Size(1180, 736);
            this.ctlMultiViewer.TabIndex = 1;
            this.ctlMultiViewer.SelectedIndexChanged += new System.EventHandler(this.ctlMultiViewer_SelectedIndexChanged);
            // 
            // tabOutput
            // 
            this.tabOutput.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(34)))), ((int)(((byte)(34)))), ((int)(((byte)(34)))));
            this.tabOutput.Controls.Add(this.splitContainer1);
            this.tabOutput.ForeColor = System.Drawing.SystemColors.ControlLightLight;
            this.tabOutput.Location = new System.Drawing.Point(4, 22);
            this.tabOutput.Name = "tabOutput";
            this.tabOutput.Padding = new System.Windows.Forms.Padding(3);
            this.tabOutput.Size = new System.Drawing.Size(1172, 710);
            this.tabOutput.TabIndex = 0;
            this.tabOutput.Text = "Output";
            // 
            // tabAdjust
            // 
            this.tabAdjust.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(34)))), ((int)(((byte)(34)))), ((int)(((byte)(34)))));
            this.tabAdjust.Controls.Add(this.tableL_Pnl_Adjust);
            this.tabAdjust.ForeColor = System.Drawing.SystemColors.ControlLightLight;
            this.tabAdjust.Location = new System.Drawing.Point(4, 22);
            this.tabAdjust.Name = "tabAdjust";
            this.tabAdjust.Padding = new System.Windows.Forms.Padding(3);
            this.tabAdjust.Size = new System.Drawing.Size(1172, 710);
            this.tabAdjust.TabIndex = 1;
            this.tabAdjust.Text = "Adjust";
            this.tabAdjust.Enter += new System.EventHandler(this.tabAdjust_Enter);
            // 
            // tabAssign
            // 
            this.tabAssign.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(34)))), ((int)(((byte)(34)))), ((int)(((byte)(34)))));
            this.tabAssign.Controls.Add(this.tablePnl_Assign);
            this.tabAssign.ForeColor = System.Drawing.SystemColors.ControlLightLight;
            this.tabAssign.Location = new System.Drawing.Point(4, 22);
            this.tabAssign.Name = "tabAssign";
            this.tabAssign.Padding = new System.Windows.Forms.Padding(3);
            this.tabAssign.Size = new System.Drawing.Size(1172, 710);
            this.tabAssign.TabIndex = 2;
            this.tabAssign.Text = "Assignment";
            // 
            // tablePnl_Assign
            // 
            this.tablePnl_Assign.ColumnCount = 2;
            this.tablePnl_Assign.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tablePnl_Assign.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100F));
            this.tablePnl_Assign.Controls.Add(this.panelTitle, 0, 0);
            this.tablePnl_Assign.Controls.Add(this.pnl_assign, 0, 1);
            this.tablePnl_Assign.Controls.Add(this.btnNext, 1, 2);
            this.tablePnl_Assign.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tablePnl_Assign.Location = new System.Drawing.Point(3, 3);
            this.tablePnl_Assign.Name = "tablePnl_Assign";
            this.tablePnl_Assign.RowCount = 3;
            this.tablePnl_Assign.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 67F));
            this.tablePnl_Assign.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tablePnl_Assign.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40F));
            this.tablePnl_Assign.SetColumnSpan(this.panelTitle, 2);
            this.tablePnl_Assign.SetColumnSpan(this.pnl_assign, 2);
            this.tablePnl_Assign.Size = new System.Drawing.Size(1166, 704);
            this.tablePnl_Assign.TabIndex = 0;
            // 
            // panelTitle
            // 
            this.panelTitle.Controls.Add(this.pictureBox1);
            this.panelTitle.Controls.Add(this.label1);
            this.panelTitle.Controls.Add(this.labelHelp1);
            this.panelTitle.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panelTitle.Margin = new System.Windows.Forms.Padding(0, 3, 0, 3);
            this.panelTitle.Name = "panelTitle";
            this.panelTitle.Size = new System.Drawing.Size(1166, 61);
            this.panelTitle.TabIndex = 0;
            // 
            // pictureBox1
            // 
            this.pictureBox1.Location = new System.Drawing.Point(17, 10);
            this.pictureBox1.Name = "pictureBox1";
            this.pictureBox1.Size = new System.Drawing.Size(130, 28);
            this.pictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            this.pictureBox1.TabIndex = 0;
            this.pictureBox1.TabStop = false;
            // 
            // label1
            // 
            this.label1.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(128)))), ((int)(((byte)(0)))));
            this.label1.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(1166, 4);
            this.label1.TabIndex = 1;
            // 
            // labelHelp1
            // 
            this.labelHelp1.Location = new System.Drawing.Point(175, 10);
            this.labelHelp1.Name = "labelHelp1";
            this.labelHelp1.Size = new System.Drawing.Size(600, 40);
            this.labelHelp1.TabIndex = 2;
            this.labelHelp1.Text = "Tick the units that make up the multiviewer, then press Next.";
            // 
            // pnl_assign
            // 
            this.pnl_assign.AutoScroll = true;
            this.pnl_assign.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnl_assign.FlowDirection = System.Windows.Forms.FlowDirection.TopDown;
            this.pnl_assign.Name = "pnl_assign";
            this.pnl_assign.Size = new System.Drawing.Size(1160, 591);
            this.pnl_assign.TabIndex = 1;
            // 
            // btnNext
            // 
            this.btnNext.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(64)))), ((int)(((byte)(64)))), ((int)(((byte)(64)))));
            this.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnNext.Name = "btnNext";
            this.btnNext.Size = new System.Drawing.Size(75, 23);
            this.btnNext.TabIndex = 2;
            this.btnNext.Text = "&Next";
            this.btnNext.UseVisualStyleBackColor = false;
            this.btnNext.Click += new System.EventHandler(this.btnNext_Click);
            // 
            // tableL_Pnl_Adjust
            // 
            this.tableL_Pnl_Adjust.ColumnCount = 3;
            this.tableL_Pnl_Adjust.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableL_Pnl_Adjust.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100F));
            this.tableL_Pnl_Adjust.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100F));
            this.tableL_Pnl_Adjust.Controls.Add(this.panel4, 0, 0);
            this.tableL_Pnl_Adjust.Controls.Add(this.pnl_Adjust, 0, 1);
            this.tableL_Pnl_Adjust.Controls.Add(this.grpMsg, 0, 2);
            this.tableL_Pnl_Adjust.Controls.Add(this.btnRefresh, 1, 2);
            this.tableL_Pnl_Adjust.Controls.Add(this.btnConfig, 2, 2);
            this.tableL_Pnl_Adjust.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableL_Pnl_Adjust.Location = new System.Drawing.Point(3, 3);
            this.tableL_Pnl_Adjust.Name = "tableL_Pnl_Adjust";
            this.tableL_Pnl_Adjust.RowCount = 3;
            this.tableL_Pnl_Adjust.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 67F));
            this.tableL_Pnl_Adjust.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableL_Pnl_Adjust.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 90F));
            this.tableL_Pnl_Adjust.SetColumnSpan(this.panel4, 3);
            this.tableL_Pnl_Adjust.SetColumnSpan(this.pnl_Adjust, 3);
            this.tableL_Pnl_Adjust.Size = new System.Drawing.Size(1166, 704);
            this.tableL_Pnl_Adjust.TabIndex = 0;
            // 
            // panel4
            // 
            this.panel4.Controls.Add(this.pictureBox2);
            this.panel4.Controls.Add(this.label3);
            this.panel4.Controls.Add(this.label4);
            this.panel4.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel4.Margin = new System.Windows.Forms.Padding(0, 3, 0, 3);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(1166, 61);
            this.panel4.TabIndex = 0;
            // 
            // pictureBox2
            // 
            this.pictureBox2.Location = new System.Drawing.Point(17, 10);
            this.pictureBox2.Name = "pictureBox2";
            this.pictureBox2.Size = new System.Drawing.Size(130, 28);
            this.pictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            this.pictureBox2.TabIndex = 0;
            this.pictureBox2.TabStop = false;
            // 
            // label3
            // 
            this.label3.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(128)))), ((int)(((byte)(0)))));
            this.label3.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(1166, 4);
            this.label3.TabIndex = 1;
            // 
            // label4
            // 
            this.label4.Location = new System.Drawing.Point(175, 10);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(600, 40);
            this.label4.TabIndex = 2;
            this.label4.Text = "Order the units with the arrows as they are cascaded, then press Configure to build the canvas.";
            // 
            // pnl_Adjust
            // 
            this.pnl_Adjust.AutoScroll = true;
            this.pnl_Adjust.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnl_Adjust.Name = "pnl_Adjust";
            this.pnl_Adjust.Size = new System.Drawing.Size(1160, 535);
            this.pnl_Adjust.TabIndex = 1;
            // 
            // grpMsg
            // 
            this.grpMsg.Controls.Add(this.richTextBox1);
            this.grpMsg.Dock = System.Windows.Forms.DockStyle.Fill;
            this.grpMsg.ForeColor = System.Drawing.SystemColors.ControlLightLight;
            this.grpMsg.Name = "grpMsg";
            this.grpMsg.Size = new System.Drawing.Size(960, 84);
            this.grpMsg.TabIndex = 2;
            this.grpMsg.TabStop = false;
            this.grpMsg.Text = "Cascade";
            this.grpMsg.Visible = false;
            // 
            // richTextBox1
            // 
            this.richTextBox1.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(34)))), ((int)(((byte)(34)))), ((int)(((byte)(34)))));
            this.richTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.richTextBox1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.richTextBox1.ForeColor = System.Drawing.Color.White;
            this.richTextBox1.Name = "richTextBox1";
            this.richTextBox1.ReadOnly = true;
            this.richTextBox1.TabIndex = 0;
            this.richTextBox1.Text = "The output of each unit feeds the next one; the last unit on the right gives the multiviewer output. Its background input, when ticked, is the input behind all windows.";
            // 
            // btnRefresh
            // 
            this.btnRefresh.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.btnRefresh.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(64)))), ((int)(((byte)(64)))), ((int)(((byte)(64)))));
            this.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnRefresh.Name = "btnRefresh";
            this.btnRefresh.Size = new System.Drawing.Size(85, 23);
            this.btnRefresh.TabIndex = 3;
            this.btnRefresh.Text = "&Refresh";
            this.btnRefresh.UseVisualStyleBackColor = false;
            this.btnRefresh.Click += new System.EventHandler(this.btnRefresh_Click);
            // 
            // btnConfig
            // 
            this.btnConfig.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.btnConfig.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(64)))), ((int)(((byte)(64)))), ((int)(((byte)(64)))));
            this.btnConfig.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnConfig.Name = "btnConfig";
            this.btnConfig.Size = new System.Drawing.Size(85, 23);
            this.btnConfig.TabIndex = 4;
            this.btnConfig.Text = "&Configure";
            this.btnConfig.UseVisualStyleBackColor = false;
            this.btnConfig.Click += new System.EventHandler(this.btnConfig_Click);
            // 
            // splitContainer1
            // 
            this.splitContainer1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2;
            this.splitContainer1.Location = new System.Drawing.Point(3, 3);
            this.splitContainer1.Name = "splitContainer1";
            this.splitContainer1.Size = new System.Drawing.Size(1166, 704);
            this.splitContainer1.SplitterDistance = 640;
            this.splitContainer1.TabIndex = 0;
            // 
            // splitContainer1.Panel1
            // 
            this.splitContainer1.Panel1.Controls.Add(this.grpDisplay);
            this.splitContainer1.Panel1.Controls.Add(this.panel_all_layer);
            // 
            // splitContainer1.Panel2
            // 
            this.splitContainer1.Panel2.Controls.Add(this.pnl_tools);
            // 
            // grpDisplay
            // 
            this.grpDisplay.Controls.Add(this.pnl_Output);
            this.grpDisplay.Dock = System.Windows.Forms.DockStyle.Fill;
            this.grpDisplay.ForeColor = System.Drawing.SystemColors.ControlLightLight;
            this.grpDisplay.Name = "grpDisplay";
            this.grpDisplay.Size = new System.Drawing.Size(520, 704);
            this.grpDisplay.TabIndex = 0;
            this.grpDisplay.TabStop = false;
            this.grpDisplay.Text = "Output canvas";
            // 
            // pnl_Output
            // 
            this.pnl_Output.Controls.Add(this.pnl_display);
            this.pnl_Output.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnl_Output.Name = "pnl_Output";
            this.pnl_Output.TabIndex = 0;
            // 
            // pnl_display
            // 
            this.pnl_display.BackColor = System.Drawing.Color.Black;
            this.pnl_display.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnl_display.Name = "pnl_display";
            this.pnl_display.Size = new System.Drawing.Size(514, 289);
            this.pnl_display.TabIndex = 0;
            this.pnl_display.Click += new System.EventHandler(this.pnl_display_Click);
            // 
            // lblBG
            // 
            this.lblBG.AutoSize = true;
            this.lblBG.Name = "lblBG";
            this.lblBG.TabIndex = 1;
            this.lblBG.Text = "Background input";
            // 
            // panel_all_layer
            // 
            this.panel_all_layer.Controls.Add(this.groupBox_s2);
            this.panel_all_layer.Controls.Add(this.groupBox_s1);
            this.panel_all_layer.Controls.Add(this.label13);
            this.panel_all_layer.Dock = System.Windows.Forms.DockStyle.Right;
            this.panel_all_layer.Name = "panel_all_layer";
            this.panel_all_layer.Size = new System.Drawing.Size(120, 704);
            this.panel_all_layer.TabIndex = 1;
            // 
            // label13
            // 
            this.label13.Dock = System.Windows.Forms.DockStyle.Top;
            this.label13.Name = "label13";
            this.label13.Size = new System.Drawing.Size(120, 30);
            this.label13.TabIndex = 0;
            this.label13.Text = "Layers, front on top";
            this.label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // groupBox_s1
            // 
            this.groupBox_s1.Controls.Add(this.pnl_Layer);
            this.groupBox_s1.Dock = System.Windows.Forms.DockStyle.Top;
            this.groupBox_s1.ForeColor = System.Drawing.SystemColors.ControlLightLight;
            this.groupBox_s1.Name = "groupBox_s1";
            this.groupBox_s1.Size = new System.Drawing.Size(120, 200);
            this.groupBox_s1.TabIndex = 1;
            this.groupBox_s1.TabStop = false;
            // 
            // pnl_Layer
            // 
            this.pnl_Layer.AllowDrop = true;
            this.pnl_Layer.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnl_Layer.Name = "pnl_Layer";
            this.pnl_Layer.TabIndex = 0;
            this.pnl_Layer.DragDrop += new System.Windows.Forms.DragEventHandler(this.Layer_DragDrop);
            this.pnl_Layer.DragEnter += new System.Windows.Forms.DragEventHandler(this.pnl_Layer_DragEnter);
            this.pnl_Layer.DragOver += new System.Windows.Forms.DragEventHandler(this.pnl_Layer_DragOver);
            // 
            // groupBox_s2
            // 
            this.groupBox_s2.Controls.Add(this.pnl_Layer2);
            this.groupBox_s2.Dock = System.Windows.Forms.DockStyle.Top;
            this.groupBox_s2.ForeColor = System.Drawing.SystemColors.ControlLightLight;
            this.groupBox_s2.Name = "groupBox_s2";
            this.groupBox_s2.Size = new System.Drawing.Size(120, 200);
            this.groupBox_s2.TabIndex = 2;
            this.groupBox_s2.TabStop = false;
            // 
            // pnl_Layer2
            // 
            this.pnl_Layer2.AllowDrop = true;
            this.pnl_Layer2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnl_Layer2.Name = "pnl_Layer2";
            this.pnl_Layer2.TabIndex = 0;
            this.pnl_Layer2.DragDrop += new System.Windows.Forms.DragEventHandler(this.Layer_DragDrop);
            this.pnl_Layer2.DragEnter += new System.Windows.Forms.DragEventHandler(this.pnl_Layer_DragEnter);
            this.pnl_Layer2.DragOver += new System.Windows.Forms.DragEventHandler(this.pnl_Layer_DragOver);
            // 
            // pnl_tools
            // 
            this.pnl_tools.AutoScroll = true;
            this.pnl_tools.ColumnCount = 2;
            this.pnl_tools.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.pnl_tools.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.pnl_tools.Controls.Add(this.groupBox1, 0, 0);
            this.pnl_tools.Controls.Add(this.grp_Zoom, 1, 0);
            this.pnl_tools.Controls.Add(this.groupBox4, 0, 1);
            this.pnl_tools.Controls.Add(this.groupBox8, 1, 1);
            this.pnl_tools.Controls.Add(this.groupBox2, 0, 2);
            this.pnl_tools.Controls.Add(this.grp_Label, 1, 2);
            this.pnl_tools.Controls.Add(this.grp_source, 0, 3);
            this.pnl_tools.Controls.Add(this.groupBox7, 0, 4);
            this.pnl_tools.Controls.Add(this.groupBox5, 0, 5);
            this.pnl_tools.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnl_tools.Name = "pnl_tools";
            this.pnl_tools.RowCount = 6;
            this.pnl_tools.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.pnl_tools.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.pnl_tools.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.pnl_tools.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.pnl_tools.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.pnl_tools.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.pnl_tools.SetColumnSpan(this.grp_source, 2);
            this.pnl_tools.SetColumnSpan(this.groupBox7, 2);
            this.pnl_tools.SetColumnSpan(this.groupBox5, 2);
            this.pnl_tools.Size = new System.Drawing.Size(522, 704);
            this.pnl_tools.TabIndex = 0;
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.combScaler_list);
            this.groupBox1.Controls.Add(this.label2);
            this.groupBox1.Controls.Add(this.pnl_win);
            this.groupBox1.Controls.Add(this.chkWindowEnable);
            this.groupBox1.ForeColor = System.Drawing.SystemColors.ControlLightLight;
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(246, 160);
            this.groupBox1.TabIndex = 0;
            this.groupBox1.TabStop = false;
            this.groupBox1.Text = "Unit and window";
            // 
            // combScaler_list
            // 
            this.combScaler_list.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.combScaler_list.ForeColor = System.Drawing.SystemColors.WindowText;
            this.combScaler_list.Location = new System.Drawing.Point(8, 20);
            this.combScaler_list.Name = "combScaler_list";
            this.combScaler_list.Size = new System.Drawing.Size(230, 21);
            this.combScaler_list.TabIndex = 0;
            this.combScaler_list.SelectedIndexChanged += new System.EventHandler(this.combScaler_list_SelectedIndexChanged);
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(8, 52);
            this.label2.Name = "label2";
            this.label2.TabIndex = 1;
            this.label2.Text = "Window";
            // 
            // pnl_win
            // 
            this.pnl_win.Location = new System.Drawing.Point(60, 48);
            this.pnl_win.Name = "pnl_win";
            this.pnl_win.Size = new System.Drawing.Size(178, 50);
            this.pnl_win.TabIndex = 2;
            // 
            // chkWindowEnable
            // 
            this.chkWindowEnable.AutoSize = true;
            this.chkWindowEnable.Location = new System.Drawing.Point(8, 108);
            this.chkWindowEnable.Name = "chkWindowEnable";
            this.chkWindowEnable.TabIndex = 3;
            this.chkWindowEnable.Text = "Window on";
            this.chkWindowEnable.MouseUp += new System.Windows.Forms.MouseEventHandler(this.chkWindowEnable_MouseUp);
            // 
            // grp_Zoom
            // 
            this.grp_Zoom.Controls.Add(this.label16);
            this.grp_Zoom.Controls.Add(this.txtZoom);
            this.grp_Zoom.Controls.Add(this.trkZoom);
            this.grp_Zoom.Controls.Add(this.lblTitlePan);
            this.grp_Zoom.Controls.Add(this.btnPanHMinus);
            this.grp_Zoom.Controls.Add(this.txtPanH);
            this.grp_Zoom.Controls.Add(this.btnPanHPlus);
            this.grp_Zoom.Controls.Add(this.btnPanVMinus);
            this.grp_Zoom.Controls.Add(this.txtPanV);
            this.grp_Zoom.Controls.Add(this.btnPanVPlus);
            this.grp_Zoom.Controls.Add(this.btnAspReset);
            this.grp_Zoom.ForeColor = System.Drawing.SystemColors.ControlLightLight;
            this.grp_Zoom.Name = "grp_Zoom";
            this.grp_Zoom.Size = new System.Drawing.Size(246, 160);
            this.grp_Zoom.TabIndex = 1;
            this.grp_Zoom.TabStop = false;
            this.grp_Zoom.Text = "Zoom and pan";
            // 
            // label16
            // 
            this.label16.AutoSize = true;
            this.label16.Location = new System.Drawing.Point(8, 23);
            this.label16.Name = "label16";
            this.label16.TabIndex = 0;
            this.label16.Text = "Zoom %";
            // 
            // txtZoom
            // 
            this.txtZoom.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txtZoom.Location = new System.Drawing.Point(80, 20);
            this.txtZoom.Name = "txtZoom";
            this.txtZoom.Size = new System.Drawing.Size(50, 20);
            this.txtZoom.TabIndex = 1;
            this.txtZoom.Text = "100";
            this.txtZoom.TextChanged += new System.EventHandler(this.txtZoom_TextChanged);
            this.txtZoom.KeyUp += new System.Windows.Forms.KeyEventHandler(this.txtZoom_KeyUp);
            this.txtZoom.Leave += new System.EventHandler(this.txtZoom_Leave);
            // 
            // trkZoom
            // 
            this.trkZoom.AutoSize = false;
            this.trkZoom.LargeChange = 50;
            this.trkZoom.Location = new System.Drawing.Point(8, 46);
            this.trkZoom.Maximum = 1000;
            this.trkZoom.Minimum = 100;
            this.trkZoom.Name = "trkZoom";
            this.trkZoom.Size = new System.Drawing.Size(230, 30);
            this.trkZoom.SmallChange = 10;
            this.trkZoom.TabIndex = 2;
            this.trkZoom.TickFrequency = 100;
            this.trkZoom.Value = 100;
            this.trkZoom.Scroll += new System.EventHandler(this.trkZoom_Scroll);
            this.trkZoom.MouseUp += new System.Windows.Forms.MouseEventHandler(this.trkZoom_MouseUp);
            // 
            // lblTitlePan
            // 
            this.lblTitlePan.AutoSize = true;
            this.lblTitlePan.Location = new System.Drawing.Point(8, 82);
            this.lblTitlePan.Name = "lblTitlePan";
            this.lblTitlePan.TabIndex = 3;
            this.lblTitlePan.Text = "Pan % (horizontal, vertical)";
            // 
            // btnPanHMinus
            // 
            this.btnPanHMinus.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(64)))), ((int)(((byte)(64)))), ((int)(((byte)(64)))));
            this.btnPanHMinus.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnPanHMinus.Location = new System.Drawing.Point(8, 100);
            this.btnPanHMinus.Name = "btnPanHMinus";
            this.btnPanHMinus.Size = new System.Drawing.Size(24, 22);
            this.btnPanHMinus.TabIndex = 4;
            this.btnPanHMinus.Text = "<";
            this.btnPanHMinus.UseVisualStyleBackColor = false;
            this.btnPanHMinus.Click += new System.EventHandler(this.btnPanHMinus_Click);
            this.btnPanHMinus.MouseUp += new System.Windows.Forms.MouseEventHandler(this.PanHChange);
            // 
            // txtPanH
            // 
            this.txtPanH.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txtPanH.Location = new System.Drawing.Point(34, 101);
            this.txtPanH.Name = "txtPanH";
            this.txtPanH.Size = new System.Drawing.Size(40, 20);
            this.txtPanH.TabIndex = 5;
            this.txtPanH.Text = "50";
            this.txtPanH.KeyUp += new System.Windows.Forms.KeyEventHandler(this.txtZoom_KeyUp);
            this.txtPanH.Leave += new System.EventHandler(this.txtPanH_Leave);
            // 
            // btnPanHPlus
            // 
            this.btnPanHPlus.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(64)))), ((int)(((byte)(64)))), ((int)(((byte)(64)))));
            this.btnPanHPlus.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnPanHPlus.Location = new System.Drawing.Point(76, 100);
            this.btnPanHPlus.Name = "btnPanHPlus";
            this.btnPanHPlus.Size = new System.Drawing.Size(24, 22);
            this.btnPanHPlus.TabIndex = 6;
            this.btnPanHPlus.Text = ">";
            this.btnPanHPlus.UseVisualStyleBackColor = false;
            this.btnPanHPlus.Click += new System.EventHandler(this.btnPanHPlus_Click);
            this.btnPanHPlus.MouseUp += new System.Windows.Forms.MouseEventHandler(this.PanHChange);
            // 
            // btnPanVMinus
            // 
            this.btnPanVMinus.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(64)))), ((int)(((byte)(64)))), ((int)(((byte)(64)))));
            this.btnPanVMinus.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnPanVMinus.Location = new System.Drawing.Point(130, 100);
            this.btnPanVMinus.Name = "btnPanVMinus";
            this.btnPanVMinus.Size = new System.Drawing.Size(24, 22);
            this.btnPanVMinus.TabIndex = 7;
            this.btnPanVMinus.Text = "^";
            this.btnPanVMinus.UseVisualStyleBackColor = false;
            this.btnPanVMinus.Click += new System.EventHandler(this.btnPanVMinus_Click);
            this.btnPanVMinus.MouseUp += new System.Windows.Forms.MouseEventHandler(this.btnPanVMinus_MouseUp);
            // 
            // txtPanV
            // 
            this.txtPanV.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txtPanV.Location = new System.Drawing.Point(156, 101);
            this.txtPanV.Name = "txtPanV";
            this.txtPanV.Size = new System.Drawing.Size(40, 20);
            this.txtPanV.TabIndex = 8;
            this.txtPanV.Text = "50";
            this.txtPanV.KeyUp += new System.Windows.Forms.KeyEventHandler(this.txtZoom_KeyUp);
            this.txtPanV.Leave += new System.EventHandler(this.txtPanV_Leave);
            // 
            // btnPanVPlus
            // 
            this.btnPanVPlus.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(64)))), ((int)(((byte)(64)))), ((int)(((byte)(64)))));
            this.btnPanVPlus.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnPanVPlus.Location = new System.Drawing.Point(198, 100);
            this.btnPanVPlus.Name = "btnPanVPlus";
            this.btnPanVPlus.Size = new System.Drawing.Size(24, 22);
            this.btnPanVPlus.TabIndex = 9;
            this.btnPanVPlus.Text = "v";
            this.btnPanVPlus.UseVisualStyleBackColor = false;
            this.btnPanVPlus.Click += new System.EventHandler(this.btnPanVPlus_Click);
            this.btnPanVPlus.MouseUp += new System.Windows.Forms.MouseEventHandler(this.btnPanVMinus_MouseUp);
            // 
            // btnAspReset
            // 
            this.btnAspReset.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(64)))), ((int)(((byte)(64)))), ((int)(((byte)(64)))));
            this.btnAspReset.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnAspReset.Location = new System.Drawing.Point(8, 128);
            this.btnAspReset.Name = "btnAspReset";
            this.btnAspReset.Size = new System.Drawing.Size(110, 23);
            this.btnAspReset.TabIndex = 10;
            this.btnAspReset.Text = "Reset aspect";
            this.btnAspReset.UseVisualStyleBackColor = false;
            this.btnAspReset.Click += new System.EventHandler(this.btnAspReset_Click);
            // 
            // groupBox4
            // 
            this.groupBox4.Controls.Add(this.txtOUT_X);
            this.groupBox4.Controls.Add(this.txtOUT_Y);
            this.groupBox4.Controls.Add(this.txtOUT_H);
            this.groupBox4.Controls.Add(this.txtOUT_V);
            this.groupBox4.ForeColor = System.Drawing.SystemColors.ControlLightLight;
            this.groupBox4.Name = "groupBox4";
            this.groupBox4.Size = new System.Drawing.Size(246, 50);
            this.groupBox4.TabIndex = 2;
            this.groupBox4.TabStop = false;
            this.groupBox4.Text = "Output X, Y, width, height";
            // 
            // txtOUT_X
            // 
            this.txtOUT_X.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txtOUT_X.Location = new System.Drawing.Point(8, 20);
            this.txtOUT_X.Name = "txtOUT_X";
            this.txtOUT_X.Size = new System.Drawing.Size(54, 20);
            this.txtOUT_X.TabIndex = 0;
            this.txtOUT_X.KeyUp += new System.Windows.Forms.KeyEventHandler(this.txtZoom_KeyUp);
            this.txtOUT_X.Leave += new System.EventHandler(this.txtOUT_X_Leave);
            // 
            // txtOUT_Y
            // 
            this.txtOUT_Y.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txtOUT_Y.Location = new System.Drawing.Point(66, 20);
            this.txtOUT_Y.Name = "txtOUT_Y";
            this.txtOUT_Y.Size = new System.Drawing.Size(54, 20);
            this.txtOUT_Y.TabIndex = 1;
            this.txtOUT_Y.KeyUp += new System.Windows.Forms.KeyEventHandler(this.txtZoom_KeyUp);
            this.txtOUT_Y.Leave += new System.EventHandler(this.txtOUT_Y_Leave);
            // 
            // txtOUT_H
            // 
            this.txtOUT_H.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txtOUT_H.Location = new System.Drawing.Point(124, 20);
            this.txtOUT_H.Name = "txtOUT_H";
            this.txtOUT_H.Size = new System.Drawing.Size(54, 20);
            this.txtOUT_H.TabIndex = 2;
            this.txtOUT_H.KeyUp += new System.Windows.Forms.KeyEventHandler(this.txtZoom_KeyUp);
            this.txtOUT_H.Leave += new System.EventHandler(this.txtOUT_H_Leave);
            // 
            // txtOUT_V
            // 
            this.txtOUT_V.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txtOUT_V.Location = new System.Drawing.Point(182, 20);
            this.txtOUT_V.Name = "txtOUT_V";
            this.txtOUT_V.Size = new System.Drawing.Size(54, 20);
            this.txtOUT_V.TabIndex = 3;
            this.txtOUT_V.KeyUp += new System.Windows.Forms.KeyEventHandler(this.txtZoom_KeyUp);
            this.txtOUT_V.Leave += new System.EventHandler(this.txtOUT_V_Leave);
            // 
            // groupBox8
            // 
            this.groupBox8.Controls.Add(this.txtIN_X);
            this.groupBox8.Controls.Add(this.txtIN_Y);
            this.groupBox8.Controls.Add(this.txtIN_H);
            this.groupBox8.Controls.Add(this.txtIN_V);
            this.groupBox8.ForeColor = System.Drawing.SystemColors.ControlLightLight;
            this.groupBox8.Name = "groupBox8";
            this.groupBox8.Size = new System.Drawing.Size(246, 50);
            this.groupBox8.TabIndex = 3;
            this.groupBox8.TabStop = false;
            this.groupBox8.Text = "Input X, Y, width, height";
            // 
            // txtIN_X
            // 
            this.txtIN_X.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txtIN_X.Location = new System.Drawing.Point(8, 20);
            this.txtIN_X.Name = "txtIN_X";
            this.txtIN_X.Size = new System.Drawing.Size(54, 20);
            this.txtIN_X.TabIndex = 0;
            this.txtIN_X.KeyUp += new System.Windows.Forms.KeyEventHandler(this.txtZoom_KeyUp);
            this.txtIN_X.Leave += new System.EventHandler(this.txtIN_X_Leave);
            // 
            // txtIN_Y
            // 
            this.txtIN_Y.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txtIN_Y.Location = new System.Drawing.Point(66, 20);
            this.txtIN_Y.Name = "txtIN_Y";
            this.txtIN_Y.Size = new System.Drawing.Size(54, 20);
            this.txtIN_Y.TabIndex = 1;
            this.txtIN_Y.KeyUp += new System.Windows.Forms.KeyEventHandler(this.txtZoom_KeyUp);
            this.txtIN_Y.Leave += new System.EventHandler(this.txtIN_Y_Leave);
            // 
            // txtIN_H
            // 
            this.txtIN_H.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txtIN_H.Location = new System.Drawing.Point(124, 20);
            this.txtIN_H.Name = "txtIN_H";
            this.txtIN_H.Size = new System.Drawing.Size(54, 20);
            this.txtIN_H.TabIndex = 2;
            this.txtIN_H.KeyUp += new System.Windows.Forms.KeyEventHandler(this.txtZoom_KeyUp);
            this.txtIN_H.Leave += new System.EventHandler(this.txtIN_H_Leave);
            // 
            // txtIN_V
            // 
            this.txtIN_V.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txtIN_V.Location = new System.Drawing.Point(182, 20);
            this.txtIN_V.Name = "txtIN_V";
            this.txtIN_V.Size = new System.Drawing.Size(54, 20);
            this.txtIN_V.TabIndex = 3;
            this.txtIN_V.KeyUp += new System.Windows.Forms.KeyEventHandler(this.txtZoom_KeyUp);
            this.txtIN_V.Leave += new System.EventHandler(this.txtIN_V_Leave);
            // 
            // groupBox2
            // 
            this.groupBox2.Controls.Add(this.chkBorber);
            this.groupBox2.Controls.Add(this.pnl_border);
            this.groupBox2.ForeColor = System.Drawing.SystemColors.ControlLightLight;
            this.groupBox2.Name = "groupBox2";
            this.groupBox2.Size = new System.Drawing.Size(246, 210);
            this.groupBox2.TabIndex = 4;
            this.groupBox2.TabStop = false;
            this.groupBox2.Text = "Border";
            // 
            // chkBorber
            // 
            this.chkBorber.AutoSize = true;
            this.chkBorber.Location = new System.Drawing.Point(8, 20);
            this.chkBorber.Name = "chkBorber";
            this.chkBorber.TabIndex = 0;
            this.chkBorber.Text = "Border on";
            this.chkBorber.MouseUp += new System.Windows.Forms.MouseEventHandler(this.chkBorber_MouseUp);
            // 
            // pnl_border
            // 
            this.pnl_border.Controls.Add(this.label5);
            this.pnl_border.Controls.Add(this.trk_Y_Border);
            this.pnl_border.Controls.Add(this.txt_Y_Border);
            this.pnl_border.Controls.Add(this.label6);
            this.pnl_border.Controls.Add(this.trk_U_Border);
            this.pnl_border.Controls.Add(this.txt_U_Border);
            this.pnl_border.Controls.Add(this.label7);
            this.pnl_border.Controls.Add(this.trk_V_Border);
            this.pnl_border.Controls.Add(this.txt_V_Border);
            this.pnl_border.Controls.Add(this.label47);
            this.pnl_border.Controls.Add(this.trk_H_Size);
            this.pnl_border.Controls.Add(this.txt_H_Size);
            this.pnl_border.Controls.Add(this.label37);
            this.pnl_border.Controls.Add(this.trk_Opacity);
            this.pnl_border.Controls.Add(this.txt_Opacity);
            this.pnl_border.Location = new System.Drawing.Point(4, 44);
            this.pnl_border.Name = "pnl_border";
            this.pnl_border.Size = new System.Drawing.Size(238, 160);
            this.pnl_border.TabIndex = 1;
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.Location = new System.Drawing.Point(4, 6);
            this.label5.Name = "label5";
            this.label5.TabIndex = 0;
            this.label5.Text = "Red";
            // 
            // trk_Y_Border
            // 
            this.trk_Y_Border.AutoSize = false;
            this.trk_Y_Border.Location = new System.Drawing.Point(54, 2);
            this.trk_Y_Border.Maximum = 255;
            this.trk_Y_Border.Name = "trk_Y_Border";
            this.trk_Y_Border.Size = new System.Drawing.Size(130, 26);
            this.trk_Y_Border.TabIndex = 1;
            this.trk_Y_Border.TickStyle = System.Windows.Forms.TickStyle.None;
            this.trk_Y_Border.Scroll += new System.EventHandler(this.trk_Y_Border_Scroll);
            this.trk_Y_Border.ValueChanged += new System.EventHandler(this.trk_Y_Border_ValueChanged);
            this.trk_Y_Border.MouseUp += new System.Windows.Forms.MouseEventHandler(this.trk_Y_Border_MouseUp);
            // 
            // txt_Y_Border
            // 
            this.txt_Y_Border.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txt_Y_Border.Location = new System.Drawing.Point(188, 3);
            this.txt_Y_Border.Name = "txt_Y_Border";
            this.txt_Y_Border.Size = new System.Drawing.Size(44, 20);
            this.txt_Y_Border.TabIndex = 2;
            this.txt_Y_Border.TextChanged += new System.EventHandler(this.txt_Y_Border_TextChanged);
            this.txt_Y_Border.KeyUp += new System.Windows.Forms.KeyEventHandler(this.txtZoom_KeyUp);
            this.txt_Y_Border.Leave += new System.EventHandler(this.txt_Y_Border_Leave);
            // 
            // label6
            // 
            this.label6.AutoSize = true;
            this.label6.Location = new System.Drawing.Point(4, 38);
            this.label6.Name = "label6";
            this.label6.TabIndex = 3;
            this.label6.Text = "Green";
            // 
            // trk_U_Border
            // 
            this.trk_U_Border.AutoSize = false;
            this.trk_U_Border.Location = new System.Drawing.Point(54, 34);
            this.trk_U_Border.Maximum = 255;
            this.trk_U_Border.Name = "trk_U_Border";
            this.trk_U_Border.Size = new System.Drawing.Size(130, 26);
            this.trk_U_Border.TabIndex = 4;
            this.trk_U_Border.TickStyle = System.Windows.Forms.TickStyle.None;
            this.trk_U_Border.Scroll += new System.EventHandler(this.trk_U_Border_Scroll);
            this.trk_U_Border.MouseUp += new System.Windows.Forms.MouseEventHandler(this.trk_U_Border_MouseUp);
            // 
            // txt_U_Border
            // 
            this.txt_U_Border.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txt_U_Border.Location = new System.Drawing.Point(188, 35);
            this.txt_U_Border.Name = "txt_U_Border";
            this.txt_U_Border.Size = new System.Drawing.Size(44, 20);
            this.txt_U_Border.TabIndex = 5;
            this.txt_U_Border.KeyUp += new System.Windows.Forms.KeyEventHandler(this.txtZoom_KeyUp);
            this.txt_U_Border.Leave += new System.EventHandler(this.txt_Y_Border_Leave);
            // 
            // label7
            // 
            this.label7.AutoSize = true;
            this.label7.Location = new System.Drawing.Point(4, 70);
            this.label7.Name = "label7";
            this.label7.TabIndex = 6;
            this.label7.Text = "Blue";
            // 
            // trk_V_Border
            // 
            this.trk_V_Border.AutoSize = false;
            this.trk_V_Border.Location = new System.Drawing.Point(54, 66);
            this.trk_V_Border.Maximum = 255;
            this.trk_V_Border.Name = "trk_V_Border";
            this.trk_V_Border.Size = new System.Drawing.Size(130, 26);
            this.trk_V_Border.TabIndex = 7;
            this.trk_V_Border.TickStyle = System.Windows.Forms.TickStyle.None;
            this.trk_V_Border.Scroll += new System.EventHandler(this.trk_V_Border_Scroll);
            this.trk_V_Border.MouseUp += new System.Windows.Forms.MouseEventHandler(this.trk_V_Border_MouseUp);
            // 
            // txt_V_Border
            // 
            this.txt_V_Border.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txt_V_Border.Location = new System.Drawing.Point(188, 67);
            this.txt_V_Border.Name = "txt_V_Border";
            this.txt_V_Border.Size = new System.Drawing.Size(44, 20);
            this.txt_V_Border.TabIndex = 8;
            this.txt_V_Border.KeyUp += new System.Windows.Forms.KeyEventHandler(this.txtZoom_KeyUp);
            this.txt_V_Border.Leave += new System.EventHandler(this.txt_Y_Border_Leave);
            // 
            // label47
            // 
            this.label47.AutoSize = true;
            this.label47.Location = new System.Drawing.Point(4, 102);
            this.label47.Name = "label47";
            this.label47.TabIndex = 9;
            this.label47.Text = "Size";
            // 
            // trk_H_Size
            // 
            this.trk_H_Size.AutoSize = false;
            this.trk_H_Size.Location = new System.Drawing.Point(54, 98);
            this.trk_H_Size.Maximum = 99;
            this.trk_H_Size.Name = "trk_H_Size";
            this.trk_H_Size.Size = new System.Drawing.Size(130, 26);
            this.trk_H_Size.TabIndex = 10;
            this.trk_H_Size.TickStyle = System.Windows.Forms.TickStyle.None;
            this.trk_H_Size.Scroll += new System.EventHandler(this.trk_H_Size_Scroll);
            this.trk_H_Size.MouseUp += new System.Windows.Forms.MouseEventHandler(this.trk_H_Size_MouseUp);
            // 
            // txt_H_Size
            // 
            this.txt_H_Size.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txt_H_Size.Location = new System.Drawing.Point(188, 99);
            this.txt_H_Size.Name = "txt_H_Size";
            this.txt_H_Size.Size = new System.Drawing.Size(44, 20);
            this.txt_H_Size.TabIndex = 11;
            this.txt_H_Size.KeyUp += new System.Windows.Forms.KeyEventHandler(this.txt_H_Size_KeyUp);
            // 
            // label37
            // 
            this.label37.AutoSize = true;
            this.label37.Location = new System.Drawing.Point(4, 134);
            this.label37.Name = "label37";
            this.label37.TabIndex = 12;
            this.label37.Text = "Opacity";
            // 
            // trk_Opacity
            // 
            this.trk_Opacity.AutoSize = false;
            this.trk_Opacity.Location = new System.Drawing.Point(54, 130);
            this.trk_Opacity.Maximum = 100;
            this.trk_Opacity.Name = "trk_Opacity";
            this.trk_Opacity.Size = new System.Drawing.Size(130, 26);
            this.trk_Opacity.TabIndex = 13;
            this.trk_Opacity.TickStyle = System.Windows.Forms.TickStyle.None;
            this.trk_Opacity.Scroll += new System.EventHandler(this.trk_Opacity_Scroll);
            this.trk_Opacity.MouseUp += new System.Windows.Forms.MouseEventHandler(this.trk_Opacity_MouseUp);
            // 
            // txt_Opacity
            // 
            this.txt_Opacity.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txt_Opacity.Location = new System.Drawing.Point(188, 131);
            this.txt_Opacity.Name = "txt_Opacity";
            this.txt_Opacity.Size = new System.Drawing.Size(44, 20);
            this.txt_Opacity.TabIndex = 14;
            this.txt_Opacity.KeyUp += new System.Windows.Forms.KeyEventHandler(this.txt_Opacity_KeyUp);
            // 
            // grp_Label
            // 
            this.grp_Label.Controls.Add(this.txtLabel);
            this.grp_Label.Controls.Add(this.btnWrite);
            this.grp_Label.Controls.Add(this.progWrite);
            this.grp_Label.Controls.Add(this.label8);
            this.grp_Label.Controls.Add(this.txtHSize);
            this.grp_Label.Controls.Add(this.label9);
            this.grp_Label.Controls.Add(this.txtVSize);
            this.grp_Label.Controls.Add(this.label10);
            this.grp_Label.Controls.Add(this.txtFont);
            this.grp_Label.Controls.Add(this.label11);
            this.grp_Label.Controls.Add(this.comb_ForeColor);
            this.grp_Label.Controls.Add(this.label12);
            this.grp_Label.Controls.Add(this.comb_BackColor);
            this.grp_Label.Controls.Add(this.chkPosition);
            this.grp_Label.Controls.Add(this.lblPosition);
            this.grp_Label.Controls.Add(this.panel2);
            this.grp_Label.ForeColor = System.Drawing.SystemColors.ControlLightLight;
            this.grp_Label.Name = "grp_Label";
            this.grp_Label.Size = new System.Drawing.Size(246, 210);
            this.grp_Label.TabIndex = 5;
            this.grp_Label.TabStop = false;
            this.grp_Label.Text = "Source label";
            // 
            // txtLabel
            // 
            this.txtLabel.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txtLabel.Location = new System.Drawing.Point(8, 20);
            this.txtLabel.MaxLength = 24;
            this.txtLabel.Name = "txtLabel";
            this.txtLabel.Size = new System.Drawing.Size(164, 20);
            this.txtLabel.TabIndex = 0;
            this.txtLabel.KeyDown += new System.Windows.Forms.KeyEventHandler(this.txtLabel_KeyDown);
            // 
            // btnWrite
            // 
            this.btnWrite.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(64)))), ((int)(((byte)(64)))), ((int)(((byte)(64)))));
            this.btnWrite.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnWrite.Location = new System.Drawing.Point(176, 18);
            this.btnWrite.Name = "btnWrite";
            this.btnWrite.Size = new System.Drawing.Size(62, 23);
            this.btnWrite.TabIndex = 1;
            this.btnWrite.Text = "Write";
            this.btnWrite.UseVisualStyleBackColor = false;
            this.btnWrite.Click += new System.EventHandler(this.btnWrite_Click);
            // 
            // progWrite
            // 
            this.progWrite.Location = new System.Drawing.Point(8, 44);
            this.progWrite.Name = "progWrite";
            this.progWrite.Size = new System.Drawing.Size(230, 6);
            this.progWrite.TabIndex = 2;
            this.progWrite.Visible = false;
            // 
            // label8
            // 
            this.label8.AutoSize = true;
            this.label8.Location = new System.Drawing.Point(8, 57);
            this.label8.Name = "label8";
            this.label8.TabIndex = 3;
            this.label8.Text = "Width";
            // 
            // txtHSize
            // 
            this.txtHSize.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txtHSize.Location = new System.Drawing.Point(48, 54);
            this.txtHSize.Name = "txtHSize";
            this.txtHSize.ReadOnly = true;
            this.txtHSize.Size = new System.Drawing.Size(26, 20);
            this.txtHSize.TabIndex = 4;
            // 
            // label9
            // 
            this.label9.AutoSize = true;
            this.label9.Location = new System.Drawing.Point(82, 57);
            this.label9.Name = "label9";
            this.label9.TabIndex = 5;
            this.label9.Text = "Height";
            // 
            // txtVSize
            // 
            this.txtVSize.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txtVSize.Location = new System.Drawing.Point(126, 54);
            this.txtVSize.Name = "txtVSize";
            this.txtVSize.ReadOnly = true;
            this.txtVSize.Size = new System.Drawing.Size(26, 20);
            this.txtVSize.TabIndex = 6;
            // 
            // label10
            // 
            this.label10.AutoSize = true;
            this.label10.Location = new System.Drawing.Point(160, 57);
            this.label10.Name = "label10";
            this.label10.TabIndex = 7;
            this.label10.Text = "Font";
            // 
            // txtFont
            // 
            this.txtFont.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txtFont.Location = new System.Drawing.Point(194, 54);
            this.txtFont.Name = "txtFont";
            this.txtFont.ReadOnly = true;
            this.txtFont.Size = new System.Drawing.Size(26, 20);
            this.txtFont.TabIndex = 8;
            // 
            // label11
            // 
            this.label11.AutoSize = true;
            this.label11.Location = new System.Drawing.Point(8, 85);
            this.label11.Name = "label11";
            this.label11.TabIndex = 9;
            this.label11.Text = "Text";
            // 
            // comb_ForeColor
            // 
            this.comb_ForeColor.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed;
            this.comb_ForeColor.ForeColor = System.Drawing.SystemColors.WindowText;
            this.comb_ForeColor.Location = new System.Drawing.Point(48, 82);
            this.comb_ForeColor.Name = "comb_ForeColor";
            this.comb_ForeColor.Size = new System.Drawing.Size(190, 21);
            this.comb_ForeColor.TabIndex = 10;
            this.comb_ForeColor.DrawItem += new System.Windows.Forms.DrawItemEventHandler(this.comb_ForeColor_DrawItem);
            this.comb_ForeColor.SelectedIndexChanged += new System.EventHandler(this.comb_ForeColor_SelectedIndexChanged);
            // 
            // label12
            // 
            this.label12.AutoSize = true;
            this.label12.Location = new System.Drawing.Point(8, 112);
            this.label12.Name = "label12";
            this.label12.TabIndex = 11;
            this.label12.Text = "Back";
            // 
            // comb_BackColor
            // 
            this.comb_BackColor.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed;
            this.comb_BackColor.ForeColor = System.Drawing.SystemColors.WindowText;
            this.comb_BackColor.Location = new System.Drawing.Point(48, 109);
            this.comb_BackColor.Name = "comb_BackColor";
            this.comb_BackColor.Size = new System.Drawing.Size(190, 21);
            this.comb_BackColor.TabIndex = 12;
            this.comb_BackColor.DrawItem += new System.Windows.Forms.DrawItemEventHandler(this.comb_BackColor_DrawItem);
            this.comb_BackColor.SelectedIndexChanged += new System.EventHandler(this.comb_BackColor_SelectedIndexChanged);
            // 
            // chkPosition
            // 
            this.chkPosition.AutoSize = true;
            this.chkPosition.Location = new System.Drawing.Point(8, 142);
            this.chkPosition.Name = "chkPosition";
            this.chkPosition.TabIndex = 13;
            this.chkPosition.Text = "Label on";
            this.chkPosition.CheckStateChanged += new System.EventHandler(this.chkPosition_CheckStateChanged);
            this.chkPosition.MouseUp += new System.Windows.Forms.MouseEventHandler(this.chkPosition_MouseUp);
            // 
            // lblPosition
            // 
            this.lblPosition.AutoSize = true;
            this.lblPosition.Location = new System.Drawing.Point(8, 168);
            this.lblPosition.Name = "lblPosition";
            this.lblPosition.TabIndex = 14;
            // 
            // panel2
            // 
            this.panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.panel2.Controls.Add(this.panel3);
            this.panel2.Location = new System.Drawing.Point(160, 136);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(68, 68);
            this.panel2.TabIndex = 15;
            // 
            // panel3
            // 
            this.panel3.Controls.Add(this.btnPos);
            this.panel3.Controls.Add(this.btnPos_1);
            this.panel3.Controls.Add(this.btnPos_2);
            this.panel3.Controls.Add(this.btnPos_3);
            this.panel3.Controls.Add(this.btnPos_4);
            this.panel3.Controls.Add(this.btnPos_5);
            this.panel3.Controls.Add(this.btnPos_6);
            this.panel3.Controls.Add(this.btnPos_7);
            this.panel3.Controls.Add(this.btnPos_8);
            this.panel3.Controls.Add(this.off_Lbl);
            this.panel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel3.Name = "panel3";
            this.panel3.TabIndex = 0;
            // 
            // btnPos
            // 
            this.btnPos.Appearance = System.Windows.Forms.Appearance.Button;
            this.btnPos.Location = new System.Drawing.Point(1, 1);
            this.btnPos.Name = "btnPos";
            this.btnPos.Size = new System.Drawing.Size(20, 20);
            this.btnPos.TabIndex = 0;
            this.btnPos.Tag = "0";
            this.btnPos.CheckedChanged += new System.EventHandler(this.PosChanged);
            this.btnPos.Click += new System.EventHandler(this.btnPos_Click);
            // 
            // btnPos_1
            // 
            this.btnPos_1.Appearance = System.Windows.Forms.Appearance.Button;
            this.btnPos_1.Location = new System.Drawing.Point(1, 22);
            this.btnPos_1.Name = "btnPos_1";
            this.btnPos_1.Size = new System.Drawing.Size(20, 20);
            this.btnPos_1.TabIndex = 1;
            this.btnPos_1.Tag = "1";
            this.btnPos_1.CheckedChanged += new System.EventHandler(this.PosChanged);
            this.btnPos_1.Click += new System.EventHandler(this.btnPos_Click);
            // 
            // btnPos_2
            // 
            this.btnPos_2.Appearance = System.Windows.Forms.Appearance.Button;
            this.btnPos_2.Location = new System.Drawing.Point(1, 43);
            this.btnPos_2.Name = "btnPos_2";
            this.btnPos_2.Size = new System.Drawing.Size(20, 20);
            this.btnPos_2.TabIndex = 2;
            this.btnPos_2.Tag = "2";
            this.btnPos_2.CheckedChanged += new System.EventHandler(this.PosChanged);
            this.btnPos_2.Click += new System.EventHandler(this.btnPos_Click);
            // 
            // btnPos_3
            // 
            this.btnPos_3.Appearance = System.Windows.Forms.Appearance.Button;
            this.btnPos_3.Location = new System.Drawing.Point(22, 1);
            this.btnPos_3.Name = "btnPos_3";
            this.btnPos_3.Size = new System.Drawing.Size(20, 20);
            this.btnPos_3.TabIndex = 3;
            this.btnPos_3.Tag = "3";
            this.btnPos_3.CheckedChanged += new System.EventHandler(this.PosChanged);
            this.btnPos_3.Click += new System.EventHandler(this.btnPos_Click);
            // 
            // btnPos_4
            // 
            this.btnPos_4.Appearance = System.Windows.Forms.Appearance.Button;
            this.btnPos_4.Location = new System.Drawing.Point(22, 22);
            this.btnPos_4.Name = "btnPos_4";
            this.btnPos_4.Size = new System.Drawing.Size(20, 20);
            this.btnPos_4.TabIndex = 4;
            this.btnPos_4.Tag = "4";
            this.btnPos_4.CheckedChanged += new System.EventHandler(this.PosChanged);
            this.btnPos_4.Click += new System.EventHandler(this.btnPos_Click);
            // 
            // btnPos_5
            // 
            this.btnPos_5.Appearance = System.Windows.Forms.Appearance.Button;
            this.btnPos_5.Location = new System.Drawing.Point(22, 43);
            this.btnPos_5.Name = "btnPos_5";
            this.btnPos_5.Size = new System.Drawing.Size(20, 20);
            this.btnPos_5.TabIndex = 5;
            this.btnPos_5.Tag = "5";
            this.btnPos_5.CheckedChanged += new System.EventHandler(this.PosChanged);
            this.btnPos_5.Click += new System.EventHandler(this.btnPos_Click);
            // 
            // btnPos_6
            // 
            this.btnPos_6.Appearance = System.Windows.Forms.Appearance.Button;
            this.btnPos_6.Location = new System.Drawing.Point(43, 1);
            this.btnPos_6.Name = "btnPos_6";
            this.btnPos_6.Size = new System.Drawing.Size(20, 20);
            this.btnPos_6.TabIndex = 6;
            this.btnPos_6.Tag = "6";
            this.btnPos_6.CheckedChanged += new System.EventHandler(this.PosChanged);
            this.btnPos_6.Click += new System.EventHandler(this.btnPos_Click);
            // 
            // btnPos_7
            // 
            this.btnPos_7.Appearance = System.Windows.Forms.Appearance.Button;
            this.btnPos_7.Location = new System.Drawing.Point(43, 22);
            this.btnPos_7.Name = "btnPos_7";
            this.btnPos_7.Size = new System.Drawing.Size(20, 20);
            this.btnPos_7.TabIndex = 7;
            this.btnPos_7.Tag = "7";
            this.btnPos_7.CheckedChanged += new System.EventHandler(this.PosChanged);
            this.btnPos_7.Click += new System.EventHandler(this.btnPos_Click);
            // 
            // btnPos_8
            // 
            this.btnPos_8.Appearance = System.Windows.Forms.Appearance.Button;
            this.btnPos_8.Location = new System.Drawing.Point(43, 43);
            this.btnPos_8.Name = "btnPos_8";
            this.btnPos_8.Size = new System.Drawing.Size(20, 20);
            this.btnPos_8.TabIndex = 8;
            this.btnPos_8.Tag = "8";
            this.btnPos_8.CheckedChanged += new System.EventHandler(this.PosChanged);
            this.btnPos_8.Click += new System.EventHandler(this.btnPos_Click);
            // 
            // off_Lbl
            // 
            this.off_Lbl.Name = "off_Lbl";
            this.off_Lbl.TabIndex = 9;
            this.off_Lbl.Visible = false;
            // 
            // grp_source
            // 
            this.grp_source.Controls.Add(this.pnl_src);
            this.grp_source.ForeColor = System.Drawing.SystemColors.ControlLightLight;
            this.grp_source.Name = "grp_source";
            this.grp_source.Size = new System.Drawing.Size(498, 120);
            this.grp_source.TabIndex = 6;
            this.grp_source.TabStop = false;
            this.grp_source.Text = "Sources, drag one onto a window of its unit";
            // 
            // pnl_src
            // 
            this.pnl_src.AutoScroll = true;
            this.pnl_src.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnl_src.Name = "pnl_src";
            this.pnl_src.TabIndex = 0;
            // 
            // groupBox7
            // 
            this.groupBox7.Controls.Add(this.tableLayoutPanel1);
            this.groupBox7.ForeColor = System.Drawing.SystemColors.ControlLightLight;
            this.groupBox7.Name = "groupBox7";
            this.groupBox7.Size = new System.Drawing.Size(498, 56);
            this.groupBox7.TabIndex = 7;
            this.groupBox7.TabStop = false;
            this.groupBox7.Text = "Store preset";
            // 
            // tableLayoutPanel1
            // 
            this.tableLayoutPanel1.ColumnCount = 5;
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20F));
            this.tableLayoutPanel1.Controls.Add(this.preset1_store, 0, 0);
            this.tableLayoutPanel1.Controls.Add(this.preset2_store, 1, 0);
            this.tableLayoutPanel1.Controls.Add(this.preset3_store, 2, 0);
            this.tableLayoutPanel1.Controls.Add(this.preset4_store, 3, 0);
            this.tableLayoutPanel1.Controls.Add(this.preset5_store, 4, 0);
            this.tableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel1.Name = "tableLayoutPanel1";
            this.tableLayoutPanel1.RowCount = 1;
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel1.TabIndex = 0;
            // 
            // preset1_store
            // 
            this.preset1_store.BackColor = System.Drawing.Color.Gray;
            this.preset1_store.Dock = System.Windows.Forms.DockStyle.Fill;
            this.preset1_store.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.preset1_store.Name = "preset1_store";
            this.preset1_store.TabIndex = 0;
            this.preset1_store.Tag = "1";
            this.preset1_store.Text = "Preset 1";
            this.preset1_store.UseVisualStyleBackColor = false;
            this.preset1_store.Click += new System.EventHandler(this.preset_store_Click);
            // 
            // preset2_store
            // 
            this.preset2_store.BackColor = System.Drawing.Color.Gray;
            this.preset2_store.Dock = System.Windows.Forms.DockStyle.Fill;
            this.preset2_store.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.preset2_store.Name = "preset2_store";
            this.preset2_store.TabIndex = 1;
            this.preset2_store.Tag = "2";
            this.preset2_store.Text = "Preset 2";
            this.preset2_store.UseVisualStyleBackColor = false;
            this.preset2_store.Click += new System.EventHandler(this.preset_store_Click);
            // 
            // preset3_store
            // 
            this.preset3_store.BackColor = System.Drawing.Color.Gray;
            this.preset3_store.Dock = System.Windows.Forms.DockStyle.Fill;
            this.preset3_store.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.preset3_store.Name = "preset3_store";
            this.preset3_store.TabIndex = 2;
            this.preset3_store.Tag = "3";
            this.preset3_store.Text = "Preset 3";
            this.preset3_store.UseVisualStyleBackColor = false;
            this.preset3_store.Click += new System.EventHandler(this.preset_store_Click);
            // 
            // preset4_store
            // 
            this.preset4_store.BackColor = System.Drawing.Color.Gray;
            this.preset4_store.Dock = System.Windows.Forms.DockStyle.Fill;
            this.preset4_store.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.preset4_store.Name = "preset4_store";
            this.preset4_store.TabIndex = 3;
            this.preset4_store.Tag = "4";
            this.preset4_store.Text = "Preset 4";
            this.preset4_store.UseVisualStyleBackColor = false;
            this.preset4_store.Click += new System.EventHandler(this.preset_store_Click);
            // 
            // preset5_store
            // 
            this.preset5_store.BackColor = System.Drawing.Color.Gray;
            this.preset5_store.Dock = System.Windows.Forms.DockStyle.Fill;
            this.preset5_store.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.preset5_store.Name = "preset5_store";
            this.preset5_store.TabIndex = 4;
            this.preset5_store.Tag = "5";
            this.preset5_store.Text = "Preset 5";
            this.preset5_store.UseVisualStyleBackColor = false;
            this.preset5_store.Click += new System.EventHandler(this.preset_store_Click);
            // 
            // groupBox5
            // 
            this.groupBox5.Controls.Add(this.tableLayoutPanel3);
            this.groupBox5.ForeColor = System.Drawing.SystemColors.ControlLightLight;
            this.groupBox5.Name = "groupBox5";
            this.groupBox5.Size = new System.Drawing.Size(498, 56);
            this.groupBox5.TabIndex = 8;
            this.groupBox5.TabStop = false;
            this.groupBox5.Text = "Run preset";
            // 
            // tableLayoutPanel3
            // 
            this.tableLayoutPanel3.ColumnCount = 5;
            this.tableLayoutPanel3.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20F));
            this.tableLayoutPanel3.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20F));
            this.tableLayoutPanel3.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20F));
            this.tableLayoutPanel3.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20F));
            this.tableLayoutPanel3.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20F));
            this.tableLayoutPanel3.Controls.Add(this.preset1_run, 0, 0);
            this.tableLayoutPanel3.Controls.Add(this.preset2_run, 1, 0);
            this.tableLayoutPanel3.Controls.Add(this.preset3_run, 2, 0);
            this.tableLayoutPanel3.Controls.Add(this.preset4_run, 3, 0);
            this.tableLayoutPanel3.Controls.Add(this.preset5_run, 4, 0);
            this.tableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel3.Name = "tableLayoutPanel3";
            this.tableLayoutPanel3.RowCount = 1;
            this.tableLayoutPanel3.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel3.TabIndex = 0;
            // 
            // preset1_run
            // 
            this.preset1_run.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(64)))), ((int)(((byte)(64)))), ((int)(((byte)(64)))));
            this.preset1_run.Dock = System.Windows.Forms.DockStyle.Fill;
            this.preset1_run.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.preset1_run.Name = "preset1_run";
            this.preset1_run.TabIndex = 0;
            this.preset1_run.Tag = "1";
            this.preset1_run.Text = "Preset 1";
            this.preset1_run.UseVisualStyleBackColor = false;
            this.preset1_run.Click += new System.EventHandler(this.preset_run_Click);
            // 
            // preset2_run
            // 
            this.preset2_run.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(64)))), ((int)(((byte)(64)))), ((int)(((byte)(64)))));
            this.preset2_run.Dock = System.Windows.Forms.DockStyle.Fill;
            this.preset2_run.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.preset2_run.Name = "preset2_run";
            this.preset2_run.TabIndex = 1;
            this.preset2_run.Tag = "2";
            this.preset2_run.Text = "Preset 2";
            this.preset2_run.UseVisualStyleBackColor = false;
            this.preset2_run.Click += new System.EventHandler(this.preset_run_Click);
            // 
            // preset3_run
            // 
            this.preset3_run.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(64)))), ((int)(((byte)(64)))), ((int)(((byte)(64)))));
            this.preset3_run.Dock = System.Windows.Forms.DockStyle.Fill;
            this.preset3_run.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.preset3_run.Name = "preset3_run";
            this.preset3_run.TabIndex = 2;
            this.preset3_run.Tag = "3";
            this.preset3_run.Text = "Preset 3";
            this.preset3_run.UseVisualStyleBackColor = false;
            this.preset3_run.Click += new System.EventHandler(this.preset_run_Click);
            // 
            // preset4_run
            // 
            this.preset4_run.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(64)))), ((int)(((byte)(64)))), ((int)(((byte)(64)))));
            this.preset4_run.Dock = System.Windows.Forms.DockStyle.Fill;
            this.preset4_run.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.preset4_run.Name = "preset4_run";
            this.preset4_run.TabIndex = 3;
            this.preset4_run.Tag = "4";
            this.preset4_run.Text = "Preset 4";
            this.preset4_run.UseVisualStyleBackColor = false;
            this.preset4_run.Click += new System.EventHandler(this.preset_run_Click);
            // 
            // preset5_run
            // 
            this.preset5_run.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(64)))), ((int)(((byte)(64)))), ((int)(((byte)(64)))));
            this.preset5_run.Dock = System.Windows.Forms.DockStyle.Fill;
            this.preset5_run.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.preset5_run.Name = "preset5_run";
            this.preset5_run.TabIndex = 4;
            this.preset5_run.Tag = "5";
            this.preset5_run.Text = "Preset 5";
            this.preset5_run.UseVisualStyleBackColor = false;
            this.preset5_run.Click += new System.EventHandler(this.preset_run_Click);
            // 
            // MultiView
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(34)))), ((int)(((byte)(34)))), ((int)(((byte)(34)))));
            this.ClientSize = new System.Drawing.Size(1180, 760);
            this.Controls.Add(this.ctlMultiViewer);
            this.Controls.Add(this.menuStrip1);
            this.MainMenuStrip = this.menuStrip1;
            this.Name = "MultiView";
            this.Text = "Multiviewer";
            this.menuStrip1.ResumeLayout(false);
            this.menuStrip1.PerformLayout();
            this.ctlMultiViewer.ResumeLayout(false);
            this.tabOutput.ResumeLayout(false);
            this.tabAdjust.ResumeLayout(false);
            this.tabAssign.ResumeLayout(false);
            this.tablePnl_Assign.ResumeLayout(false);
            this.panelTitle.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).EndInit();
            this.tableL_Pnl_Adjust.ResumeLayout(false);
            this.panel4.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox2)).EndInit();
            this.grpMsg.ResumeLayout(false);
            this.splitContainer1.Panel1.ResumeLayout(false);
            this.splitContainer1.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).EndInit();
            this.splitContainer1.ResumeLayout(false);
            this.grpDisplay.ResumeLayout(false);
            this.pnl_Output.ResumeLayout(false);
            this.panel_all_layer.ResumeLayout(false);
            this.groupBox_s1.ResumeLayout(false);
            this.groupBox_s2.ResumeLayout(false);
            this.pnl_tools.ResumeLayout(false);
            this.groupBox1.ResumeLayout(false);
            this.groupBox1.PerformLayout();
            this.grp_Zoom.ResumeLayout(false);
            this.grp_Zoom.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.trkZoom)).EndInit();
            this.groupBox4.ResumeLayout(false);
            this.groupBox4.PerformLayout();
            this.groupBox8.ResumeLayout(false);
            this.groupBox8.PerformLayout();
            this.groupBox2.ResumeLayout(false);
            this.groupBox2.PerformLayout();
            this.pnl_border.ResumeLayout(false);
            this.pnl_border.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.trk_Y_Border)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.trk_U_Border)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.trk_V_Border)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.trk_H_Size)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.trk_Opacity)).EndInit();
            this.grp_Label.ResumeLayout(false);
            this.grp_Label.PerformLayout();
            this.panel2.ResumeLayout(false);
            this.panel3.ResumeLayout(false);
            this.grp_source.ResumeLayout(false);
            this.groupBox7.ResumeLayout(false);
            this.tableLayoutPanel1.ResumeLayout(false);
            this.groupBox5.ResumeLayout(false);
            this.tableLayoutPanel3.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();
            // The size handler reads pnl_display, so the form's events are wired last.
            this.Load += new System.EventHandler(this.MultiView_Load);
            this.SizeChanged += new System.EventHandler(this.MultiView_SizeChanged);

        }

        #endregion
    }
}
