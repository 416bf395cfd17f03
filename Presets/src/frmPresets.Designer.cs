namespace Presets
{
    partial class frmPresets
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(Presets.frmPresets));
            this.menuStrip1 = new System.Windows.Forms.MenuStrip();
            this.fileToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.saveToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.loadToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.exitToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.helpToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ctlPreset = new System.Windows.Forms.TabControl();
            this.tabRun = new System.Windows.Forms.TabPage();
            this.tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.flow_pnlRun = new System.Windows.Forms.FlowLayoutPanel();
            this.tabStore = new System.Windows.Forms.TabPage();
            this.tableLayoutPanel2 = new System.Windows.Forms.TableLayoutPanel();
            this.flow_pnlStore = new System.Windows.Forms.FlowLayoutPanel();
            this.combScaler_list = new System.Windows.Forms.ComboBox();
            this.tabEdit = new System.Windows.Forms.TabPage();
            this.tableLayoutPanel3 = new System.Windows.Forms.TableLayoutPanel();
            this.flow_pnlEdit = new System.Windows.Forms.FlowLayoutPanel();
            this.tabAssign = new System.Windows.Forms.TabPage();
            this.panel18 = new System.Windows.Forms.Panel();
            this.pictureBox1 = new System.Windows.Forms.PictureBox();
            this.label120 = new System.Windows.Forms.Label();
            this.labelHelp_assign = new System.Windows.Forms.Label();
            this.btnNext = new System.Windows.Forms.Button();
            this.saveFileDialog1 = new System.Windows.Forms.SaveFileDialog();
            this.helpProvider1 = new System.Windows.Forms.HelpProvider();
            this.menuStrip1.SuspendLayout();
            this.ctlPreset.SuspendLayout();
            this.tabRun.SuspendLayout();
            this.tableLayoutPanel1.SuspendLayout();
            this.tabStore.SuspendLayout();
            this.tableLayoutPanel2.SuspendLayout();
            this.tabEdit.SuspendLayout();
            this.tableLayoutPanel3.SuspendLayout();
            this.tabAssign.SuspendLayout();
            this.panel18.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).BeginInit();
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
            this.menuStrip1.Size = new System.Drawing.Size(683, 24);
            this.menuStrip1.TabIndex = 7;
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
            this.saveToolStripMenuItem.Size = new System.Drawing.Size(100, 22);
            this.saveToolStripMenuItem.Text = "&Save";
            this.saveToolStripMenuItem.Click += new System.EventHandler(this.saveToolStripMenuItem_Click);
            // 
            // loadToolStripMenuItem
            // 
            this.loadToolStripMenuItem.Name = "loadToolStripMenuItem";
            this.loadToolStripMenuItem.Size = new System.Drawing.Size(100, 22);
            this.loadToolStripMenuItem.Text = "&Load";
            this.loadToolStripMenuItem.Click += new System.EventHandler(this.loadToolStripMenuItem_Click);
            // 
            // exitToolStripMenuItem
            // 
            this.exitToolStripMenuItem.Name = "exitToolStripMenuItem";
            this.exitToolStripMenuItem.Size = new System.Drawing.Size(100, 22);
            this.exitToolStripMenuItem.Text = "&Exit";
            this.exitToolStripMenuItem.Click += new System.EventHandler(this.exitToolStripMenuItem_Click);
            // 
            // helpToolStripMenuItem
            // 
            this.helpToolStripMenuItem.Name = "helpToolStripMenuItem";
            this.helpToolStripMenuItem.Size = new System.Drawing.Size(44, 20);
            this.helpToolStripMenuItem.Text = "&Help";
            this.helpToolStripMenuItem.Visible = false;
            this.helpToolStripMenuItem.Click += new System.EventHandler(this.helpToolStripMenuItem_Click);
            // 
            // ctlPreset
            // 
            this.ctlPreset.Controls.Add(this.tabRun);
            this.ctlPreset.Controls.Add(this.tabStore);
            this.ctlPreset.Controls.Add(this.tabEdit);
            this.ctlPreset.Controls.Add(this.tabAssign);
            this.ctlPreset.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctlPreset.Location = new System.Drawing.Point(0, 24);
            this.ctlPreset.Name = "ctlPreset";
            this.ctlPreset.SelectedIndex = 0;
            this.ctlPreset.Size = new System.Drawing.Size(683, 462);
            this.ctlPreset.TabIndex = 8;
            this.ctlPreset.SelectedIndexChanged += new System.EventHandler(this.ctlPreset_SelectedIndexChanged);
            // 
            // tabRun
            // 
            this.tabRun.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(34)))), ((int)(((byte)(34)))), ((int)(((byte)(34)))));
            this.tabRun.Controls.Add(this.tableLayoutPanel1);
            this.tabRun.ForeColor = System.Drawing.SystemColors.ControlLightLight;
            this.tabRun.Location = new System.Drawing.Point(4, 22);
            this.tabRun.Name = "tabRun";
            this.tabRun.Padding = new System.Windows.Forms.Padding(3);
            this.tabRun.Size = new System.Drawing.Size(675, 436);
            this.tabRun.TabIndex = 0;
            this.tabRun.Text = "Run";
            // 
            // tableLayoutPanel1
            // 
            this.tableLayoutPanel1.ColumnCount = 3;
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 3F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 94F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 3F));
            this.tableLayoutPanel1.Controls.Add(this.flow_pnlRun, 1, 1);
            this.tableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel1.Location = new System.Drawing.Point(3, 3);
            this.tableLayoutPanel1.Name = "tableLayoutPanel1";
            this.tableLayoutPanel1.RowCount = 3;
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 3F));
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 94F));
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 3F));
            this.tableLayoutPanel1.Size = new System.Drawing.Size(669, 430);
            this.tableLayoutPanel1.TabIndex = 54;
            // 
            // flow_pnlRun
            // 
            this.flow_pnlRun.Dock = System.Windows.Forms.DockStyle.Fill;
            this.flow_pnlRun.Location = new System.Drawing.Point(23, 15);
            this.flow_pnlRun.Name = "flow_pnlRun";
            this.flow_pnlRun.Size = new System.Drawing.Size(622, 398);
            this.flow_pnlRun.TabIndex = 0;
            // 
            // tabStore
            // 
            this.tabStore.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(34)))), ((int)(((byte)(34)))), ((int)(((byte)(34)))));
            this.tabStore.Controls.Add(this.tableLayoutPanel2);
            this.tabStore.ForeColor = System.Drawing.SystemColors.ControlLightLight;
            this.tabStore.Location = new System.Drawing.Point(4, 22);
            this.tabStore.Name = "tabStore";
            this.tabStore.Padding = new System.Windows.Forms.Padding(3);
            this.tabStore.Size = new System.Drawing.Size(675, 436);
            this.tabStore.TabIndex = 1;
            this.tabStore.Text = "Store";
            // 
            // tableLayoutPanel2
            // 
            this.tableLayoutPanel2.ColumnCount = 3;
            this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 3F));
            this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 94F));
            this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 3F));
            this.tableLayoutPanel2.Controls.Add(this.flow_pnlStore, 1, 2);
            this.tableLayoutPanel2.Controls.Add(this.combScaler_list, 1, 1);
            this.tableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel2.Location = new System.Drawing.Point(3, 3);
            this.tableLayoutPanel2.Name = "tableLayoutPanel2";
            this.tableLayoutPanel2.RowCount = 4;
            this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 2.160649F));
            this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30F));
            this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 94.59837F));
            this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 3.240974F));
            this.tableLayoutPanel2.Size = new System.Drawing.Size(669, 430);
            this.tableLayoutPanel2.TabIndex = 55;
            // 
            // flow_pnlStore
            // 
            this.flow_pnlStore.Dock = System.Windows.Forms.DockStyle.Fill;
            this.flow_pnlStore.Location = new System.Drawing.Point(23, 41);
            this.flow_pnlStore.Name = "flow_pnlStore";
            this.flow_pnlStore.Size = new System.Drawing.Size(622, 372);
            this.flow_pnlStore.TabIndex = 6;
            // 
            // combScaler_list
            // 
            this.combScaler_list.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(64)))), ((int)(((byte)(64)))), ((int)(((byte)(64)))));
            this.combScaler_list.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
            this.combScaler_list.ForeColor = System.Drawing.SystemColors.ControlLightLight;
            this.combScaler_list.FormattingEnabled = true;
            this.combScaler_list.Location = new System.Drawing.Point(23, 11);
            this.combScaler_list.Name = "combScaler_list";
            this.combScaler_list.Size = new System.Drawing.Size(492, 21);
            this.combScaler_list.TabIndex = 5;
            this.combScaler_list.SelectedIndexChanged += new System.EventHandler(this.combScaler_list_SelectedIndexChanged);
            // 
            // tabEdit
            // 
            this.tabEdit.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(34)))), ((int)(((byte)(34)))), ((int)(((byte)(34)))));
            this.tabEdit.Controls.Add(this.tableLayoutPanel3);
            this.tabEdit.ForeColor = System.Drawing.SystemColors.ControlLightLight;
            this.tabEdit.Location = new System.Drawing.Point(4, 22);
            this.tabEdit.Name = "tabEdit";
            this.tabEdit.Size = new System.Drawing.Size(675, 436);
            this.tabEdit.TabIndex = 2;
            this.tabEdit.Text = "Edit";
            // 
            // tableLayoutPanel3
            // 
            this.tableLayoutPanel3.ColumnCount = 3;
            this.tableLayoutPanel3.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 3F));
            this.tableLayoutPanel3.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 94F));
            this.tableLayoutPanel3.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 3F));
            this.tableLayoutPanel3.Controls.Add(this.flow_pnlEdit, 1, 1);
            this.tableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel3.Location = new System.Drawing.Point(0, 0);
            this.tableLayoutPanel3.Name = "tableLayoutPanel3";
            this.tableLayoutPanel3.RowCount = 3;
            this.tableLayoutPanel3.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 3F));
            this.tableLayoutPanel3.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 94F));
            this.tableLayoutPanel3.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 3F));
            this.tableLayoutPanel3.Size = new System.Drawing.Size(675, 436);
            this.tableLayoutPanel3.TabIndex = 55;
            // 
            // flow_pnlEdit
            // 
            this.flow_pnlEdit.AutoScroll = true;
            this.flow_pnlEdit.Dock = System.Windows.Forms.DockStyle.Fill;
            this.flow_pnlEdit.Location = new System.Drawing.Point(23, 16);
            this.flow_pnlEdit.Name = "flow_pnlEdit";
            this.flow_pnlEdit.Size = new System.Drawing.Size(628, 403);
            this.flow_pnlEdit.TabIndex = 0;
            // 
            // tabAssign
            // 
            this.tabAssign.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(34)))), ((int)(((byte)(34)))), ((int)(((byte)(34)))));
            this.tabAssign.Controls.Add(this.panel18);
            this.tabAssign.Controls.Add(this.btnNext);
            this.tabAssign.ForeColor = System.Drawing.SystemColors.ControlLightLight;
            this.tabAssign.Location = new System.Drawing.Point(4, 22);
            this.tabAssign.Name = "tabAssign";
            this.tabAssign.Size = new System.Drawing.Size(675, 436);
            this.tabAssign.TabIndex = 3;
            this.tabAssign.Text = "Assignment";
            // 
            // panel18
            // 
            this.panel18.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.panel18.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(34)))), ((int)(((byte)(34)))), ((int)(((byte)(34)))));
            this.panel18.Controls.Add(this.pictureBox1);
            this.panel18.Controls.Add(this.label120);
            this.panel18.Controls.Add(this.labelHelp_assign);
            this.panel18.Location = new System.Drawing.Point(-4, 3);
            this.panel18.Margin = new System.Windows.Forms.Padding(0, 3, 0, 3);
            this.panel18.Name = "panel18";
            this.panel18.Size = new System.Drawing.Size(676, 61);
            this.panel18.TabIndex = 86;
            // 
            // pictureBox1
            // 
            this.pictureBox1.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(34)))), ((int)(((byte)(34)))), ((int)(((byte)(34)))));
            this.pictureBox1.Image = ((System.Drawing.Image)(resources.GetObject("pictureBox1.Image")));
            this.pictureBox1.Location = new System.Drawing.Point(17, 10);
            this.pictureBox1.Name = "pictureBox1";
            this.pictureBox1.Size = new System.Drawing.Size(130, 28);
            this.pictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            this.pictureBox1.TabIndex = 54;
            this.pictureBox1.TabStop = false;
            // 
            // label120
            // 
            this.label120.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(128)))), ((int)(((byte)(0)))));
            this.label120.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.label120.Location = new System.Drawing.Point(0, 57);
            this.label120.Name = "label120";
            this.label120.Size = new System.Drawing.Size(676, 4);
            this.label120.TabIndex = 53;
            // 
            // labelHelp_assign
            // 
            this.labelHelp_assign.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(34)))), ((int)(((byte)(34)))), ((int)(((byte)(34)))));
            this.labelHelp_assign.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelHelp_assign.ForeColor = System.Drawing.Color.White;
            this.labelHelp_assign.Location = new System.Drawing.Point(175, 10);
            this.labelHelp_assign.Name = "labelHelp_assign";
            this.labelHelp_assign.Size = new System.Drawing.Size(496, 47);
            this.labelHelp_assign.TabIndex = 52;
            this.labelHelp_assign.Text = "Use this tool to control the basic aspects of the connected unit";
            // 
            // btnNext
            // 
            this.btnNext.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(64)))), ((int)(((byte)(64)))), ((int)(((byte)(64)))));
            this.btnNext.FlatAppearance.BorderColor = System.Drawing.Color.Gray;
            this.btnNext.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(((int)(((byte)(64)))), ((int)(((byte)(64)))), ((int)(((byte)(64)))));
            this.btnNext.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray;
            this.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnNext.Location = new System.Drawing.Point(559, 353);
            this.btnNext.Name = "btnNext";
            this.btnNext.Size = new System.Drawing.Size(75, 23);
            this.btnNext.TabIndex = 0;
            this.btnNext.Text = "&Next";
            this.btnNext.UseVisualStyleBackColor = false;
            this.btnNext.Click += new System.EventHandler(this.btnNext_Click);
            // 
            // helpProvider1
            // 
            this.helpProvider1.HelpNamespace = "";
            // 
            // frmPresets
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(683, 486);
            this.Controls.Add(this.ctlPreset);
            this.Controls.Add(this.menuStrip1);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MainMenuStrip = this.menuStrip1;
            this.Name = "frmPresets";
            this.Text = "Presets";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.frmPresets_FormClosing);
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.frmPresets_FormClosed);
            this.Load += new System.EventHandler(this.frmPresets_Load);
            this.menuStrip1.ResumeLayout(false);
            this.menuStrip1.PerformLayout();
            this.ctlPreset.ResumeLayout(false);
            this.tabRun.ResumeLayout(false);
            this.tableLayoutPanel1.ResumeLayout(false);
            this.tabStore.ResumeLayout(false);
            this.tableLayoutPanel2.ResumeLayout(false);
            this.tabEdit.ResumeLayout(false);
            this.tableLayoutPanel3.ResumeLayout(false);
            this.tabAssign.ResumeLayout(false);
            this.panel18.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.MenuStrip menuStrip1;
        private System.Windows.Forms.ToolStripMenuItem fileToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem saveToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem loadToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem exitToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem helpToolStripMenuItem;
        private System.Windows.Forms.TabControl ctlPreset;
        private System.Windows.Forms.TabPage tabRun;
        private System.Windows.Forms.TabPage tabStore;
        private System.Windows.Forms.TabPage tabEdit;
        private System.Windows.Forms.TabPage tabAssign;
        private System.Windows.Forms.Button btnNext;
        private System.Windows.Forms.SaveFileDialog saveFileDialog1;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel1;
        private System.Windows.Forms.FlowLayoutPanel flow_pnlRun;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel2;
        private System.Windows.Forms.ComboBox combScaler_list;
        private System.Windows.Forms.FlowLayoutPanel flow_pnlStore;
        private System.Windows.Forms.HelpProvider helpProvider1;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel3;
        private System.Windows.Forms.FlowLayoutPanel flow_pnlEdit;
        private System.Windows.Forms.Panel panel18;
        private System.Windows.Forms.PictureBox pictureBox1;
        private System.Windows.Forms.Label label120;
        private System.Windows.Forms.Label labelHelp_assign;
    }
}
