namespace SourceSelector
{
    partial class frmSourceSelect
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
            this.ctlSource = new System.Windows.Forms.TabControl();
            this.tabRun = new System.Windows.Forms.TabPage();
            this.flow_pnlRun = new System.Windows.Forms.FlowLayoutPanel();
            this.tabEdit = new System.Windows.Forms.TabPage();
            this.flow_pnlEdit = new System.Windows.Forms.FlowLayoutPanel();
            this.tabAssign = new System.Windows.Forms.TabPage();
            this.panel18 = new System.Windows.Forms.Panel();
            this.label120 = new System.Windows.Forms.Label();
            this.labelHelp_assign = new System.Windows.Forms.Label();
            this.btnNext = new System.Windows.Forms.Button();
            this.menuStrip1.SuspendLayout();
            this.ctlSource.SuspendLayout();
            this.tabRun.SuspendLayout();
            this.tabEdit.SuspendLayout();
            this.tabAssign.SuspendLayout();
            this.panel18.SuspendLayout();
            this.SuspendLayout();
            // 
            // menuStrip1
            // 
            this.menuStrip1.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(64)))), ((int)(((byte)(64)))), ((int)(((byte)(64)))));
            this.menuStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.fileToolStripMenuItem});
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
            // ctlSource
            // 
            this.ctlSource.Controls.Add(this.tabRun);
            this.ctlSource.Controls.Add(this.tabEdit);
            this.ctlSource.Controls.Add(this.tabAssign);
            this.ctlSource.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctlSource.Location = new System.Drawing.Point(0, 24);
            this.ctlSource.Name = "ctlSource";
            this.ctlSource.SelectedIndex = 0;
            this.ctlSource.Size = new System.Drawing.Size(683, 462);
            this.ctlSource.TabIndex = 8;
            // 
            // tabRun
            // 
            this.tabRun.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(34)))), ((int)(((byte)(34)))), ((int)(((byte)(34)))));
            this.tabRun.Controls.Add(this.flow_pnlRun);
            this.tabRun.ForeColor = System.Drawing.SystemColors.ControlLightLight;
            this.tabRun.Location = new System.Drawing.Point(4, 22);
            this.tabRun.Name = "tabRun";
            this.tabRun.Padding = new System.Windows.Forms.Padding(20);
            this.tabRun.Size = new System.Drawing.Size(675, 436);
            this.tabRun.TabIndex = 0;
            this.tabRun.Text = "Run";
            // 
            // flow_pnlRun
            // 
            this.flow_pnlRun.AutoScroll = true;
            this.flow_pnlRun.Dock = System.Windows.Forms.DockStyle.Fill;
            this.flow_pnlRun.Location = new System.Drawing.Point(20, 20);
            this.flow_pnlRun.Name = "flow_pnlRun";
            this.flow_pnlRun.Size = new System.Drawing.Size(635, 396);
            this.flow_pnlRun.TabIndex = 0;
            // 
            // tabEdit
            // 
            this.tabEdit.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(34)))), ((int)(((byte)(34)))), ((int)(((byte)(34)))));
            this.tabEdit.Controls.Add(this.flow_pnlEdit);
            this.tabEdit.ForeColor = System.Drawing.SystemColors.ControlLightLight;
            this.tabEdit.Location = new System.Drawing.Point(4, 22);
            this.tabEdit.Name = "tabEdit";
            this.tabEdit.Padding = new System.Windows.Forms.Padding(20);
            this.tabEdit.Size = new System.Drawing.Size(675, 436);
            this.tabEdit.TabIndex = 1;
            this.tabEdit.Text = "Edit";
            // 
            // flow_pnlEdit
            // 
            this.flow_pnlEdit.AutoScroll = true;
            this.flow_pnlEdit.Dock = System.Windows.Forms.DockStyle.Fill;
            this.flow_pnlEdit.Location = new System.Drawing.Point(20, 20);
            this.flow_pnlEdit.Name = "flow_pnlEdit";
            this.flow_pnlEdit.Size = new System.Drawing.Size(635, 396);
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
            this.tabAssign.TabIndex = 2;
            this.tabAssign.Text = "Assignment";
            // 
            // panel18
            // 
            this.panel18.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.panel18.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(34)))), ((int)(((byte)(34)))), ((int)(((byte)(34)))));
            this.panel18.Controls.Add(this.label120);
            this.panel18.Controls.Add(this.labelHelp_assign);
            this.panel18.Location = new System.Drawing.Point(-4, 3);
            this.panel18.Margin = new System.Windows.Forms.Padding(0, 3, 0, 3);
            this.panel18.Name = "panel18";
            this.panel18.Size = new System.Drawing.Size(676, 61);
            this.panel18.TabIndex = 86;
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
            this.labelHelp_assign.Location = new System.Drawing.Point(21, 10);
            this.labelHelp_assign.Name = "labelHelp_assign";
            this.labelHelp_assign.Size = new System.Drawing.Size(650, 47);
            this.labelHelp_assign.TabIndex = 52;
            this.labelHelp_assign.Text = "Tick the scalers to control and press Next, then press a source button to switch the assigned scalers to that input";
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
            // frmSourceSelect
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(683, 486);
            this.Controls.Add(this.ctlSource);
            this.Controls.Add(this.menuStrip1);
            this.MainMenuStrip = this.menuStrip1;
            this.Name = "frmSourceSelect";
            this.Text = "Sources";
            this.Load += new System.EventHandler(this.frmSourceSelect_Load);
            this.menuStrip1.ResumeLayout(false);
            this.menuStrip1.PerformLayout();
            this.ctlSource.ResumeLayout(false);
            this.tabRun.ResumeLayout(false);
            this.tabEdit.ResumeLayout(false);
            this.tabAssign.ResumeLayout(false);
            this.panel18.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.MenuStrip menuStrip1;
        private System.Windows.Forms.ToolStripMenuItem fileToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem saveToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem loadToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem exitToolStripMenuItem;
        private System.Windows.Forms.TabControl ctlSource;
        private System.Windows.Forms.TabPage tabRun;
        private System.Windows.Forms.FlowLayoutPanel flow_pnlRun;
        private System.Windows.Forms.TabPage tabEdit;
        private System.Windows.Forms.FlowLayoutPanel flow_pnlEdit;
        private System.Windows.Forms.TabPage tabAssign;
        private System.Windows.Forms.Panel panel18;
        private System.Windows.Forms.Label label120;
        private System.Windows.Forms.Label labelHelp_assign;
        private System.Windows.Forms.Button btnNext;
    }
}
