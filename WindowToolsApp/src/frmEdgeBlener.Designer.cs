namespace EdgeBlender
{
    partial class frmEdgeBlener
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.menuStrip1 = new System.Windows.Forms.MenuStrip();
            this.fileToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.saveToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.loadToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.exitToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ctlEdge = new System.Windows.Forms.TabControl();
            this.tabAssign = new System.Windows.Forms.TabPage();
            this.panel18 = new System.Windows.Forms.Panel();
            this.label120 = new System.Windows.Forms.Label();
            this.btnNext = new System.Windows.Forms.Button();
            this.tabWall = new System.Windows.Forms.TabPage();
            this.lbl_Displays = new System.Windows.Forms.Label();
            this.num_X = new System.Windows.Forms.NumericUpDown();
            this.num_Y = new System.Windows.Forms.NumericUpDown();
            this.lbl_Input = new System.Windows.Forms.Label();
            this.num_InputX = new System.Windows.Forms.NumericUpDown();
            this.num_InputY = new System.Windows.Forms.NumericUpDown();
            this.lbl_OutRes = new System.Windows.Forms.Label();
            this.combOutRes = new System.Windows.Forms.ComboBox();
            this.lbl_Output = new System.Windows.Forms.Label();
            this.num_OutputX = new System.Windows.Forms.NumericUpDown();
            this.num_OutputY = new System.Windows.Forms.NumericUpDown();
            this.lbl_Blend = new System.Windows.Forms.Label();
            this.num_BlendX = new System.Windows.Forms.NumericUpDown();
            this.num_BlendY = new System.Windows.Forms.NumericUpDown();
            this.lbl_Margin = new System.Windows.Forms.Label();
            this.num_MarginX = new System.Windows.Forms.NumericUpDown();
            this.num_MarginY = new System.Windows.Forms.NumericUpDown();
            this.lbl_CropStart = new System.Windows.Forms.Label();
            this.num_CropLeft = new System.Windows.Forms.NumericUpDown();
            this.num_CropTop = new System.Windows.Forms.NumericUpDown();
            this.lbl_CropSize = new System.Windows.Forms.Label();
            this.num_CropWidth = new System.Windows.Forms.NumericUpDown();
            this.num_CropHeight = new System.Windows.Forms.NumericUpDown();
            this.lbl_Gamma = new System.Windows.Forms.Label();
            this.num_Gamma = new System.Windows.Forms.NumericUpDown();
            this.lbl_OutputType = new System.Windows.Forms.Label();
            this.combOutputType = new System.Windows.Forms.ComboBox();
            this.lbl_Source = new System.Windows.Forms.Label();
            this.combSource = new System.Windows.Forms.ComboBox();
            this.pnl_Wall = new System.Windows.Forms.Panel();
            this.lst_Channels = new System.Windows.Forms.ListView();
            this.columnHeader1 = new System.Windows.Forms.ColumnHeader();
            this.columnHeader2 = new System.Windows.Forms.ColumnHeader();
            this.columnHeader3 = new System.Windows.Forms.ColumnHeader();
            this.columnHeader4 = new System.Windows.Forms.ColumnHeader();
            this.columnHeader5 = new System.Windows.Forms.ColumnHeader();
            this.columnHeader6 = new System.Windows.Forms.ColumnHeader();
            this.columnHeader7 = new System.Windows.Forms.ColumnHeader();
            this.columnHeader8 = new System.Windows.Forms.ColumnHeader();
            this.btnSend = new System.Windows.Forms.Button();
            this.menuStrip1.SuspendLayout();
            this.ctlEdge.SuspendLayout();
            this.tabAssign.SuspendLayout();
            this.panel18.SuspendLayout();
            this.tabWall.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.num_X)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.num_Y)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.num_InputX)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.num_InputY)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.num_OutputX)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.num_OutputY)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.num_BlendX)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.num_BlendY)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.num_MarginX)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.num_MarginY)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.num_CropLeft)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.num_CropTop)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.num_CropWidth)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.num_CropHeight)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.num_Gamma)).BeginInit();
            this.SuspendLayout();
            // 
            // menuStrip1
            // 
            this.menuStrip1.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(64)))), ((int)(((byte)(64)))), ((int)(((byte)(64)))));
            this.menuStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.fileToolStripMenuItem});
            this.menuStrip1.Location = new System.Drawing.Point(0, 0);
            this.menuStrip1.Name = "menuStrip1";
            this.menuStrip1.Size = new System.Drawing.Size(670, 24);
            this.menuStrip1.TabIndex = 0;
            this.menuStrip1.Text = "menuStrip1";
            // 
            // fileToolStripMenuItem
            // 
            this.fileToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.saveToolStripMenuItem,
            this.loadToolStripMenuItem,
            this.exitToolStripMenuItem});
            this.fileToolStripMenuItem.Name = "fileToolStripMenuItem";
            this.fileToolStripMenuItem.Size = new System.Drawing.Size(37, 20);
            this.fileToolStripMenuItem.Text = "&File";
            // 
            // saveToolStripMenuItem
            // 
            this.saveToolStripMenuItem.Name = "saveToolStripMenuItem";
            this.saveToolStripMenuItem.Size = new System.Drawing.Size(114, 22);
            this.saveToolStripMenuItem.Text = "&Save as";
            this.saveToolStripMenuItem.Click += new System.EventHandler(this.saveToolStripMenuItem_Click);
            // 
            // loadToolStripMenuItem
            // 
            this.loadToolStripMenuItem.Name = "loadToolStripMenuItem";
            this.loadToolStripMenuItem.Size = new System.Drawing.Size(114, 22);
            this.loadToolStripMenuItem.Text = "&Load";
            this.loadToolStripMenuItem.Click += new System.EventHandler(this.loadToolStripMenuItem_Click);
            // 
            // exitToolStripMenuItem
            // 
            this.exitToolStripMenuItem.Name = "exitToolStripMenuItem";
            this.exitToolStripMenuItem.Size = new System.Drawing.Size(114, 22);
            this.exitToolStripMenuItem.Text = "&Exit";
            this.exitToolStripMenuItem.Click += new System.EventHandler(this.exitToolStripMenuItem_Click);
            // 
            // ctlEdge
            // 
            this.ctlEdge.Controls.Add(this.tabAssign);
            this.ctlEdge.Controls.Add(this.tabWall);
            this.ctlEdge.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctlEdge.Location = new System.Drawing.Point(0, 24);
            this.ctlEdge.Name = "ctlEdge";
            this.ctlEdge.SelectedIndex = 0;
            this.ctlEdge.Size = new System.Drawing.Size(670, 486);
            this.ctlEdge.TabIndex = 1;
            this.ctlEdge.SelectedIndexChanged += new System.EventHandler(this.ctlEdge_SelectedIndexChanged);
            // 
            // tabAssign
            // 
            this.tabAssign.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(34)))), ((int)(((byte)(34)))), ((int)(((byte)(34)))));
            this.tabAssign.Controls.Add(this.panel18);
            this.tabAssign.Controls.Add(this.btnNext);
            this.tabAssign.ForeColor = System.Drawing.SystemColors.ControlLightLight;
            this.tabAssign.Location = new System.Drawing.Point(4, 22);
            this.tabAssign.Name = "tabAssign";
            this.tabAssign.Size = new System.Drawing.Size(662, 460);
            this.tabAssign.TabIndex = 0;
            this.tabAssign.Text = "Assignment";
            // 
            // panel18
            // 
            this.panel18.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.panel18.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(34)))), ((int)(((byte)(34)))), ((int)(((byte)(34)))));
            this.panel18.Controls.Add(this.label120);
            this.panel18.Location = new System.Drawing.Point(0, 3);
            this.panel18.Name = "panel18";
            this.panel18.Size = new System.Drawing.Size(662, 61);
            this.panel18.TabIndex = 0;
            // 
            // label120
            // 
            this.label120.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(128)))), ((int)(((byte)(0)))));
            this.label120.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.label120.Location = new System.Drawing.Point(0, 57);
            this.label120.Name = "label120";
            this.label120.Size = new System.Drawing.Size(662, 4);
            this.label120.TabIndex = 1;
            // 
            // btnNext
            // 
            this.btnNext.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(64)))), ((int)(((byte)(64)))), ((int)(((byte)(64)))));
            this.btnNext.FlatAppearance.BorderColor = System.Drawing.Color.Gray;
            this.btnNext.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(((int)(((byte)(64)))), ((int)(((byte)(64)))), ((int)(((byte)(64)))));
            this.btnNext.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray;
            this.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnNext.Location = new System.Drawing.Point(559, 410);
            this.btnNext.Name = "btnNext";
            this.btnNext.Size = new System.Drawing.Size(75, 23);
            this.btnNext.TabIndex = 1;
            this.btnNext.Text = "&Next";
            this.btnNext.UseVisualStyleBackColor = false;
            this.btnNext.Click += new System.EventHandler(this.btnNext_Click);
            // 
            // tabWall
            // 
            this.tabWall.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(34)))), ((int)(((byte)(34)))), ((int)(((byte)(34)))));
            this.tabWall.Controls.Add(this.lbl_Displays);
            this.tabWall.Controls.Add(this.num_X);
            this.tabWall.Controls.Add(this.num_Y);
            this.tabWall.Controls.Add(this.lbl_Input);
            this.tabWall.Controls.Add(this.num_InputX);
            this.tabWall.Controls.Add(this.num_InputY);
            this.tabWall.Controls.Add(this.lbl_OutRes);
            this.tabWall.Controls.Add(this.combOutRes);
            this.tabWall.Controls.Add(this.lbl_Output);
            this.tabWall.Controls.Add(this.num_OutputX);
            this.tabWall.Controls.Add(this.num_OutputY);
            this.tabWall.Controls.Add(this.lbl_Blend);
            this.tabWall.Controls.Add(this.num_BlendX);
            this.tabWall.Controls.Add(this.num_BlendY);
            this.tabWall.Controls.Add(this.lbl_Margin);
            this.tabWall.Controls.Add(this.num_MarginX);
            this.tabWall.Controls.Add(this.num_MarginY);
            this.tabWall.Controls.Add(this.lbl_CropStart);
            this.tabWall.Controls.Add(this.num_CropLeft);
            this.tabWall.Controls.Add(this.num_CropTop);
            this.tabWall.Controls.Add(this.lbl_CropSize);
            this.tabWall.Controls.Add(this.num_CropWidth);
            this.tabWall.Controls.Add(this.num_CropHeight);
            this.tabWall.Controls.Add(this.lbl_Gamma);
            this.tabWall.Controls.Add(this.num_Gamma);
            this.tabWall.Controls.Add(this.lbl_OutputType);
            this.tabWall.Controls.Add(this.combOutputType);
            this.tabWall.Controls.Add(this.lbl_Source);
            this.tabWall.Controls.Add(this.combSource);
            this.tabWall.Controls.Add(this.pnl_Wall);
            this.tabWall.Controls.Add(this.lst_Channels);
            this.tabWall.Controls.Add(this.btnSend);
            this.tabWall.ForeColor = System.Drawing.SystemColors.ControlLightLight;
            this.tabWall.Location = new System.Drawing.Point(4, 22);
            this.tabWall.Name = "tabWall";
            this.tabWall.Size = new System.Drawing.Size(662, 460);
            this.tabWall.TabIndex = 1;
            this.tabWall.Text = "Wall";
            // 
            // lbl_Displays
            // 
            this.lbl_Displays.Location = new System.Drawing.Point(10, 15);
            this.lbl_Displays.Name = "lbl_Displays";
            this.lbl_Displays.Size = new System.Drawing.Size(128, 15);
            this.lbl_Displays.TabIndex = 0;
            this.lbl_Displays.Text = "Displays (across, down)";
            // 
            // num_X
            // 
            this.num_X.Maximum = new decimal(new int[] { 8, 0, 0, 0 });
            this.num_X.Minimum = new decimal(new int[] { 1, 0, 0, 0 });
            this.num_X.Location = new System.Drawing.Point(140, 12);
            this.num_X.Name = "num_X";
            this.num_X.Size = new System.Drawing.Size(60, 20);
            this.num_X.TabIndex = 1;
            this.num_X.Value = new decimal(new int[] { 2, 0, 0, 0 });
            this.num_X.ValueChanged += new System.EventHandler(this.Wall_Changed);
            // 
            // num_Y
            // 
            this.num_Y.Maximum = new decimal(new int[] { 8, 0, 0, 0 });
            this.num_Y.Minimum = new decimal(new int[] { 1, 0, 0, 0 });
            this.num_Y.Location = new System.Drawing.Point(205, 12);
            this.num_Y.Name = "num_Y";
            this.num_Y.Size = new System.Drawing.Size(60, 20);
            this.num_Y.TabIndex = 2;
            this.num_Y.Value = new decimal(new int[] { 1, 0, 0, 0 });
            this.num_Y.ValueChanged += new System.EventHandler(this.Wall_Changed);
            // 
            // lbl_Input
            // 
            this.lbl_Input.Location = new System.Drawing.Point(10, 42);
            this.lbl_Input.Name = "lbl_Input";
            this.lbl_Input.Size = new System.Drawing.Size(128, 15);
            this.lbl_Input.TabIndex = 3;
            this.lbl_Input.Text = "Input resolution";
            // 
            // num_InputX
            // 
            this.num_InputX.Maximum = new decimal(new int[] { 4096, 0, 0, 0 });
            this.num_InputX.Location = new System.Drawing.Point(140, 39);
            this.num_InputX.Name = "num_InputX";
            this.num_InputX.Size = new System.Drawing.Size(60, 20);
            this.num_InputX.TabIndex = 4;
            this.num_InputX.Value = new decimal(new int[] { 1920, 0, 0, 0 });
            this.num_InputX.ValueChanged += new System.EventHandler(this.Wall_Changed);
            // 
            // num_InputY
            // 
            this.num_InputY.Maximum = new decimal(new int[] { 4096, 0, 0, 0 });
            this.num_InputY.Location = new System.Drawing.Point(205, 39);
            this.num_InputY.Name = "num_InputY";
            this.num_InputY.Size = new System.Drawing.Size(60, 20);
            this.num_InputY.TabIndex = 5;
            this.num_InputY.Value = new decimal(new int[] { 1080, 0, 0, 0 });
            this.num_InputY.ValueChanged += new System.EventHandler(this.Wall_Changed);
            // 
            // lbl_OutRes
            // 
            this.lbl_OutRes.Location = new System.Drawing.Point(10, 69);
            this.lbl_OutRes.Name = "lbl_OutRes";
            this.lbl_OutRes.Size = new System.Drawing.Size(128, 15);
            this.lbl_OutRes.TabIndex = 6;
            this.lbl_OutRes.Text = "Output resolution";
            // 
            // combOutRes
            // 
            this.combOutRes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.combOutRes.Location = new System.Drawing.Point(140, 66);
            this.combOutRes.Name = "combOutRes";
            this.combOutRes.Size = new System.Drawing.Size(125, 21);
            this.combOutRes.TabIndex = 7;
            this.combOutRes.SelectedIndexChanged += new System.EventHandler(this.combOutRes_SelectedIndexChanged);
            // 
            // lbl_Output
            // 
            this.lbl_Output.Location = new System.Drawing.Point(10, 96);
            this.lbl_Output.Name = "lbl_Output";
            this.lbl_Output.Size = new System.Drawing.Size(128, 15);
            this.lbl_Output.TabIndex = 8;
            this.lbl_Output.Text = "Output size";
            // 
            // num_OutputX
            // 
            this.num_OutputX.Maximum = new decimal(new int[] { 4096, 0, 0, 0 });
            this.num_OutputX.Location = new System.Drawing.Point(140, 93);
            this.num_OutputX.Name = "num_OutputX";
            this.num_OutputX.Size = new System.Drawing.Size(60, 20);
            this.num_OutputX.TabIndex = 9;
            this.num_OutputX.Value = new decimal(new int[] { 1920, 0, 0, 0 });
            this.num_OutputX.ValueChanged += new System.EventHandler(this.Wall_Changed);
            // 
            // num_OutputY
            // 
            this.num_OutputY.Maximum = new decimal(new int[] { 4096, 0, 0, 0 });
            this.num_OutputY.Location = new System.Drawing.Point(205, 93);
            this.num_OutputY.Name = "num_OutputY";
            this.num_OutputY.Size = new System.Drawing.Size(60, 20);
            this.num_OutputY.TabIndex = 10;
            this.num_OutputY.Value = new decimal(new int[] { 1080, 0, 0, 0 });
            this.num_OutputY.ValueChanged += new System.EventHandler(this.Wall_Changed);
            // 
            // lbl_Blend
            // 
            this.lbl_Blend.Location = new System.Drawing.Point(10, 123);
            this.lbl_Blend.Name = "lbl_Blend";
            this.lbl_Blend.Size = new System.Drawing.Size(128, 15);
            this.lbl_Blend.TabIndex = 11;
            this.lbl_Blend.Text = "Blend overlap (H, V)";
            // 
            // num_BlendX
            // 
            this.num_BlendX.Maximum = new decimal(new int[] { 4096, 0, 0, 0 });
            this.num_BlendX.Location = new System.Drawing.Point(140, 120);
            this.num_BlendX.Name = "num_BlendX";
            this.num_BlendX.Size = new System.Drawing.Size(60, 20);
            this.num_BlendX.TabIndex = 12;
            this.num_BlendX.ValueChanged += new System.EventHandler(this.Wall_Changed);
            // 
            // num_BlendY
            // 
            this.num_BlendY.Maximum = new decimal(new int[] { 4096, 0, 0, 0 });
            this.num_BlendY.Location = new System.Drawing.Point(205, 120);
            this.num_BlendY.Name = "num_BlendY";
            this.num_BlendY.Size = new System.Drawing.Size(60, 20);
            this.num_BlendY.TabIndex = 13;
            this.num_BlendY.ValueChanged += new System.EventHandler(this.Wall_Changed);
            // 
            // lbl_Margin
            // 
            this.lbl_Margin.Location = new System.Drawing.Point(10, 150);
            this.lbl_Margin.Name = "lbl_Margin";
            this.lbl_Margin.Size = new System.Drawing.Size(128, 15);
            this.lbl_Margin.TabIndex = 14;
            this.lbl_Margin.Text = "Margins (H, V)";
            // 
            // num_MarginX
            // 
            this.num_MarginX.Maximum = new decimal(new int[] { 4096, 0, 0, 0 });
            this.num_MarginX.Location = new System.Drawing.Point(140, 147);
            this.num_MarginX.Name = "num_MarginX";
            this.num_MarginX.Size = new System.Drawing.Size(60, 20);
            this.num_MarginX.TabIndex = 15;
            this.num_MarginX.ValueChanged += new System.EventHandler(this.Wall_Changed);
            // 
            // num_MarginY
            // 
            this.num_MarginY.Maximum = new decimal(new int[] { 4096, 0, 0, 0 });
            this.num_MarginY.Location = new System.Drawing.Point(205, 147);
            this.num_MarginY.Name = "num_MarginY";
            this.num_MarginY.Size = new System.Drawing.Size(60, 20);
            this.num_MarginY.TabIndex = 16;
            this.num_MarginY.ValueChanged += new System.EventHandler(this.Wall_Changed);
            // 
            // lbl_CropStart
            // 
            this.lbl_CropStart.Location = new System.Drawing.Point(10, 177);
            this.lbl_CropStart.Name = "lbl_CropStart";
            this.lbl_CropStart.Size = new System.Drawing.Size(128, 15);
            this.lbl_CropStart.TabIndex = 17;
            this.lbl_CropStart.Text = "Crop left, top";
            // 
            // num_CropLeft
            // 
            this.num_CropLeft.Maximum = new decimal(new int[] { 4096, 0, 0, 0 });
            this.num_CropLeft.Location = new System.Drawing.Point(140, 174);
            this.num_CropLeft.Name = "num_CropLeft";
            this.num_CropLeft.Size = new System.Drawing.Size(60, 20);
            this.num_CropLeft.TabIndex = 18;
            this.num_CropLeft.ValueChanged += new System.EventHandler(this.Wall_Changed);
            // 
            // num_CropTop
            // 
            this.num_CropTop.Maximum = new decimal(new int[] { 4096, 0, 0, 0 });
            this.num_CropTop.Location = new System.Drawing.Point(205, 174);
            this.num_CropTop.Name = "num_CropTop";
            this.num_CropTop.Size = new System.Drawing.Size(60, 20);
            this.num_CropTop.TabIndex = 19;
            this.num_CropTop.ValueChanged += new System.EventHandler(this.Wall_Changed);
            // 
            // lbl_CropSize
            // 
            this.lbl_CropSize.Location = new System.Drawing.Point(10, 204);
            this.lbl_CropSize.Name = "lbl_CropSize";
            this.lbl_CropSize.Size = new System.Drawing.Size(128, 15);
            this.lbl_CropSize.TabIndex = 20;
            this.lbl_CropSize.Text = "Crop width, height";
            // 
            // num_CropWidth
            // 
            this.num_CropWidth.Maximum = new decimal(new int[] { 4096, 0, 0, 0 });
            this.num_CropWidth.Location = new System.Drawing.Point(140, 201);
            this.num_CropWidth.Name = "num_CropWidth";
            this.num_CropWidth.Size = new System.Drawing.Size(60, 20);
            this.num_CropWidth.TabIndex = 21;
            this.num_CropWidth.ValueChanged += new System.EventHandler(this.Wall_Changed);
            // 
            // num_CropHeight
            // 
            this.num_CropHeight.Maximum = new decimal(new int[] { 4096, 0, 0, 0 });
            this.num_CropHeight.Location = new System.Drawing.Point(205, 201);
            this.num_CropHeight.Name = "num_CropHeight";
            this.num_CropHeight.Size = new System.Drawing.Size(60, 20);
            this.num_CropHeight.TabIndex = 22;
            this.num_CropHeight.ValueChanged += new System.EventHandler(this.Wall_Changed);
            // 
            // lbl_Gamma
            // 
            this.lbl_Gamma.Location = new System.Drawing.Point(10, 231);
            this.lbl_Gamma.Name = "lbl_Gamma";
            this.lbl_Gamma.Size = new System.Drawing.Size(128, 15);
            this.lbl_Gamma.TabIndex = 23;
            this.lbl_Gamma.Text = "Blend gamma";
            // 
            // num_Gamma
            // 
            this.num_Gamma.DecimalPlaces = 2;
            this.num_Gamma.Increment = new decimal(new int[] { 1, 0, 0, 65536 });
            this.num_Gamma.Maximum = new decimal(new int[] { 999, 0, 0, 131072 });
            this.num_Gamma.Minimum = new decimal(new int[] { 1, 0, 0, 131072 });
            this.num_Gamma.Location = new System.Drawing.Point(140, 228);
            this.num_Gamma.Name = "num_Gamma";
            this.num_Gamma.Size = new System.Drawing.Size(60, 20);
            this.num_Gamma.TabIndex = 24;
            this.num_Gamma.Value = new decimal(new int[] { 22, 0, 0, 65536 });
            this.num_Gamma.ValueChanged += new System.EventHandler(this.Wall_Changed);
            // 
            // lbl_OutputType
            // 
            this.lbl_OutputType.Location = new System.Drawing.Point(10, 258);
            this.lbl_OutputType.Name = "lbl_OutputType";
            this.lbl_OutputType.Size = new System.Drawing.Size(128, 15);
            this.lbl_OutputType.TabIndex = 25;
            this.lbl_OutputType.Text = "Output type";
            // 
            // combOutputType
            // 
            this.combOutputType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.combOutputType.Location = new System.Drawing.Point(140, 255);
            this.combOutputType.Name = "combOutputType";
            this.combOutputType.Size = new System.Drawing.Size(125, 21);
            this.combOutputType.TabIndex = 26;
            this.combOutputType.SelectedIndexChanged += new System.EventHandler(this.Wall_Changed);
            // 
            // lbl_Source
            // 
            this.lbl_Source.Location = new System.Drawing.Point(10, 285);
            this.lbl_Source.Name = "lbl_Source";
            this.lbl_Source.Size = new System.Drawing.Size(128, 15);
            this.lbl_Source.TabIndex = 27;
            this.lbl_Source.Text = "Source";
            // 
            // combSource
            // 
            this.combSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.combSource.Location = new System.Drawing.Point(140, 282);
            this.combSource.Name = "combSource";
            this.combSource.Size = new System.Drawing.Size(125, 21);
            this.combSource.TabIndex = 28;
            this.combSource.SelectedIndexChanged += new System.EventHandler(this.Wall_Changed);
            // 
            // pnl_Wall
            // 
            this.pnl_Wall.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnl_Wall.Location = new System.Drawing.Point(280, 12);
            this.pnl_Wall.Name = "pnl_Wall";
            this.pnl_Wall.Size = new System.Drawing.Size(370, 160);
            this.pnl_Wall.TabIndex = 30;
            // 
            // lst_Channels
            // 
            this.lst_Channels.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] {
            this.columnHeader1,
            this.columnHeader2,
            this.columnHeader3,
            this.columnHeader4,
            this.columnHeader5,
            this.columnHeader6,
            this.columnHeader7,
            this.columnHeader8});
            this.lst_Channels.FullRowSelect = true;
            this.lst_Channels.Location = new System.Drawing.Point(280, 180);
            this.lst_Channels.Name = "lst_Channels";
            this.lst_Channels.Size = new System.Drawing.Size(370, 222);
            this.lst_Channels.TabIndex = 31;
            this.lst_Channels.UseCompatibleStateImageBehavior = false;
            this.lst_Channels.View = System.Windows.Forms.View.Details;
            // 
            // columnHeader1
            // 
            this.columnHeader1.Text = "Display";
            this.columnHeader1.Width = 50;
            // 
            // columnHeader2
            // 
            this.columnHeader2.Text = "Channel";
            this.columnHeader2.Width = 60;
            // 
            // columnHeader3
            // 
            this.columnHeader3.Text = "Input start";
            this.columnHeader3.Width = 70;
            // 
            // columnHeader4
            // 
            this.columnHeader4.Text = "Input size";
            this.columnHeader4.Width = 75;
            // 
            // columnHeader5
            // 
            this.columnHeader5.Text = "Output start";
            this.columnHeader5.Width = 80;
            // 
            // columnHeader6
            // 
            this.columnHeader6.Text = "Output size";
            this.columnHeader6.Width = 75;
            // 
            // columnHeader7
            // 
            this.columnHeader7.Text = "Edges";
            this.columnHeader7.Width = 45;
            // 
            // columnHeader8
            // 
            this.columnHeader8.Text = "Blend";
            this.columnHeader8.Width = 60;
            // 
            // btnSend
            // 
            this.btnSend.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(64)))), ((int)(((byte)(64)))), ((int)(((byte)(64)))));
            this.btnSend.FlatAppearance.BorderColor = System.Drawing.Color.Gray;
            this.btnSend.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(((int)(((byte)(64)))), ((int)(((byte)(64)))), ((int)(((byte)(64)))));
            this.btnSend.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray;
            this.btnSend.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnSend.Location = new System.Drawing.Point(575, 410);
            this.btnSend.Name = "btnSend";
            this.btnSend.Size = new System.Drawing.Size(75, 23);
            this.btnSend.TabIndex = 32;
            this.btnSend.Text = "&Send";
            this.btnSend.UseVisualStyleBackColor = false;
            this.btnSend.Click += new System.EventHandler(this.btnSend_Click);
            // 
            // frmEdgeBlener
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(670, 510);
            this.Controls.Add(this.ctlEdge);
            this.Controls.Add(this.menuStrip1);
            this.MainMenuStrip = this.menuStrip1;
            this.Name = "frmEdgeBlener";
            this.Text = "EdgeBlend";
            this.Load += new System.EventHandler(this.frmEdgeBlener_Load);
            this.menuStrip1.ResumeLayout(false);
            this.menuStrip1.PerformLayout();
            this.ctlEdge.ResumeLayout(false);
            this.tabAssign.ResumeLayout(false);
            this.panel18.ResumeLayout(false);
            this.tabWall.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.num_X)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.num_Y)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.num_InputX)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.num_InputY)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.num_OutputX)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.num_OutputY)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.num_BlendX)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.num_BlendY)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.num_MarginX)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.num_MarginY)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.num_CropLeft)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.num_CropTop)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.num_CropWidth)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.num_CropHeight)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.num_Gamma)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.MenuStrip menuStrip1;
        private System.Windows.Forms.ToolStripMenuItem fileToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem saveToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem loadToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem exitToolStripMenuItem;
        private System.Windows.Forms.TabControl ctlEdge;
        private System.Windows.Forms.TabPage tabAssign;
        private System.Windows.Forms.Panel panel18;
        private System.Windows.Forms.Label label120;
        private System.Windows.Forms.Button btnNext;
        private System.Windows.Forms.TabPage tabWall;
        private System.Windows.Forms.Label lbl_Displays;
        private System.Windows.Forms.NumericUpDown num_X;
        private System.Windows.Forms.NumericUpDown num_Y;
        private System.Windows.Forms.Label lbl_Input;
        private System.Windows.Forms.NumericUpDown num_InputX;
        private System.Windows.Forms.NumericUpDown num_InputY;
        private System.Windows.Forms.Label lbl_OutRes;
        private System.Windows.Forms.ComboBox combOutRes;
        private System.Windows.Forms.Label lbl_Output;
        private System.Windows.Forms.NumericUpDown num_OutputX;
        private System.Windows.Forms.NumericUpDown num_OutputY;
        private System.Windows.Forms.Label lbl_Blend;
        private System.Windows.Forms.NumericUpDown num_BlendX;
        private System.Windows.Forms.NumericUpDown num_BlendY;
        private System.Windows.Forms.Label lbl_Margin;
        private System.Windows.Forms.NumericUpDown num_MarginX;
        private System.Windows.Forms.NumericUpDown num_MarginY;
        private System.Windows.Forms.Label lbl_CropStart;
        private System.Windows.Forms.NumericUpDown num_CropLeft;
        private System.Windows.Forms.NumericUpDown num_CropTop;
        private System.Windows.Forms.Label lbl_CropSize;
        private System.Windows.Forms.NumericUpDown num_CropWidth;
        private System.Windows.Forms.NumericUpDown num_CropHeight;
        private System.Windows.Forms.Label lbl_Gamma;
        private System.Windows.Forms.NumericUpDown num_Gamma;
        private System.Windows.Forms.Label lbl_OutputType;
        private System.Windows.Forms.ComboBox combOutputType;
        private System.Windows.Forms.Label lbl_Source;
        private System.Windows.Forms.ComboBox combSource;
        private System.Windows.Forms.Panel pnl_Wall;
        private System.Windows.Forms.ListView lst_Channels;
        private System.Windows.Forms.ColumnHeader columnHeader1;
        private System.Windows.Forms.ColumnHeader columnHeader2;
        private System.Windows.Forms.ColumnHeader columnHeader3;
        private System.Windows.Forms.ColumnHeader columnHeader4;
        private System.Windows.Forms.ColumnHeader columnHeader5;
        private System.Windows.Forms.ColumnHeader columnHeader6;
        private System.Windows.Forms.ColumnHeader columnHeader7;
        private System.Windows.Forms.ColumnHeader columnHeader8;
        private System.Windows.Forms.Button btnSend;
    }
}
