namespace FlashTools
{
    partial class FlashTools
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.tabAssign = new System.Windows.Forms.TabPage();
            this.btnNext = new System.Windows.Forms.Button();
            this.pnl_assign = new System.Windows.Forms.FlowLayoutPanel();
            this.labelHelp_assign = new System.Windows.Forms.Label();
            this.tabEDID = new System.Windows.Forms.TabPage();
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.rad_Monitor = new System.Windows.Forms.RadioButton();
            this.rad_DVI = new System.Windows.Forms.RadioButton();
            this.rad_Mem6 = new System.Windows.Forms.RadioButton();
            this.rad_Mem5 = new System.Windows.Forms.RadioButton();
            this.rad_Mem4 = new System.Windows.Forms.RadioButton();
            this.rad_Mem3 = new System.Windows.Forms.RadioButton();
            this.rad_Mem2 = new System.Windows.Forms.RadioButton();
            this.rad_Mem1 = new System.Windows.Forms.RadioButton();
            this.comb_Write_Scaler = new System.Windows.Forms.ComboBox();
            this.comb_Read_Scaler = new System.Windows.Forms.ComboBox();
            this.btnWrite = new System.Windows.Forms.Button();
            this.btnRead = new System.Windows.Forms.Button();
            this.labelHelp_Msg = new System.Windows.Forms.Label();
            this.ctlFlash = new System.Windows.Forms.TabControl();
            this.tabGamma = new System.Windows.Forms.TabPage();
            this.comb_Write_S_Gamma = new System.Windows.Forms.ComboBox();
            this.comb_Read_S_Gamma = new System.Windows.Forms.ComboBox();
            this.btnWrite_Gamma = new System.Windows.Forms.Button();
            this.btnRead_Gamma = new System.Windows.Forms.Button();
            this.label1 = new System.Windows.Forms.Label();
            this.openFileDialog1 = new System.Windows.Forms.OpenFileDialog();
            this.saveFileDialog1 = new System.Windows.Forms.SaveFileDialog();
            this.statusStrip1 = new System.Windows.Forms.StatusStrip();
            this.lblStatus = new System.Windows.Forms.ToolStripStatusLabel();
            this.EDID_Progress = new System.Windows.Forms.ToolStripProgressBar();
            this.tabAssign.SuspendLayout();
            this.tabEDID.SuspendLayout();
            this.groupBox1.SuspendLayout();
            this.ctlFlash.SuspendLayout();
            this.tabGamma.SuspendLayout();
            this.statusStrip1.SuspendLayout();
            this.SuspendLayout();
            // 
            // tabAssign
            // 
            this.tabAssign.Controls.Add(this.btnNext);
            this.tabAssign.Controls.Add(this.pnl_assign);
            this.tabAssign.Controls.Add(this.labelHelp_assign);
            this.tabAssign.Location = new System.Drawing.Point(4, 22);
            this.tabAssign.Name = "tabAssign";
            this.tabAssign.Size = new System.Drawing.Size(797, 496);
            this.tabAssign.TabIndex = 3;
            this.tabAssign.Text = "Assignment";
            this.tabAssign.UseVisualStyleBackColor = true;
            // 
            // btnNext
            // 
            this.btnNext.Location = new System.Drawing.Point(646, 442);
            this.btnNext.Name = "btnNext";
            this.btnNext.Size = new System.Drawing.Size(75, 23);
            this.btnNext.TabIndex = 57;
            this.btnNext.Text = "&Next";
            this.btnNext.UseVisualStyleBackColor = true;
            this.btnNext.Click += new System.EventHandler(this.btnNext_Click);
            // 
            // pnl_assign
            // 
            this.pnl_assign.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnl_assign.Location = new System.Drawing.Point(0, 64);
            this.pnl_assign.Name = "pnl_assign";
            this.pnl_assign.Size = new System.Drawing.Size(797, 357);
            this.pnl_assign.TabIndex = 56;
            // 
            // labelHelp_assign
            // 
            this.labelHelp_assign.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(192)))), ((int)(((byte)(255)))), ((int)(((byte)(192)))));
            this.labelHelp_assign.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.labelHelp_assign.Dock = System.Windows.Forms.DockStyle.Top;
            this.labelHelp_assign.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelHelp_assign.ForeColor = System.Drawing.Color.Black;
            this.labelHelp_assign.Location = new System.Drawing.Point(0, 0);
            this.labelHelp_assign.Name = "labelHelp_assign";
            this.labelHelp_assign.Size = new System.Drawing.Size(797, 64);
            this.labelHelp_assign.TabIndex = 53;
            this.labelHelp_assign.Text = "Help text appears here.";
            // 
            // tabEDID
            // 
            this.tabEDID.Controls.Add(this.groupBox1);
            this.tabEDID.Controls.Add(this.comb_Write_Scaler);
            this.tabEDID.Controls.Add(this.comb_Read_Scaler);
            this.tabEDID.Controls.Add(this.btnWrite);
            this.tabEDID.Controls.Add(this.btnRead);
            this.tabEDID.Controls.Add(this.labelHelp_Msg);
            this.tabEDID.Location = new System.Drawing.Point(4, 22);
            this.tabEDID.Name = "tabEDID";
            this.tabEDID.Padding = new System.Windows.Forms.Padding(3);
            this.tabEDID.Size = new System.Drawing.Size(797, 496);
            this.tabEDID.TabIndex = 0;
            this.tabEDID.Text = "EDID";
            this.tabEDID.UseVisualStyleBackColor = true;
            this.tabEDID.Enter += new System.EventHandler(this.tabEDID_Enter);
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.rad_Monitor);
            this.groupBox1.Controls.Add(this.rad_DVI);
            this.groupBox1.Controls.Add(this.rad_Mem6);
            this.groupBox1.Controls.Add(this.rad_Mem5);
            this.groupBox1.Controls.Add(this.rad_Mem4);
            this.groupBox1.Controls.Add(this.rad_Mem3);
            this.groupBox1.Controls.Add(this.rad_Mem2);
            this.groupBox1.Controls.Add(this.rad_Mem1);
            this.groupBox1.Location = new System.Drawing.Point(39, 81);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(187, 347);
            this.groupBox1.TabIndex = 58;
            this.groupBox1.TabStop = false;
            this.groupBox1.Text = "EDID Memory";
            // 
            // rad_Monitor
            // 
            this.rad_Monitor.AutoSize = true;
            this.rad_Monitor.Location = new System.Drawing.Point(28, 313);
            this.rad_Monitor.Name = "rad_Monitor";
            this.rad_Monitor.Size = new System.Drawing.Size(60, 17);
            this.rad_Monitor.TabIndex = 7;
            this.rad_Monitor.Tag = "7";
            this.rad_Monitor.Text = "Monitor";
            this.rad_Monitor.UseVisualStyleBackColor = true;
            this.rad_Monitor.CheckedChanged += new System.EventHandler(this.rad_Mem1_CheckedChanged);
            // 
            // rad_DVI
            // 
            this.rad_DVI.AutoSize = true;
            this.rad_DVI.Location = new System.Drawing.Point(28, 274);
            this.rad_DVI.Name = "rad_DVI";
            this.rad_DVI.Size = new System.Drawing.Size(82, 17);
            this.rad_DVI.TabIndex = 6;
            this.rad_DVI.Tag = "6";
            this.rad_DVI.Text = "Default/DVI";
            this.rad_DVI.UseVisualStyleBackColor = true;
            this.rad_DVI.CheckedChanged += new System.EventHandler(this.rad_Mem1_CheckedChanged);
            // 
            // rad_Mem6
            // 
            this.rad_Mem6.AutoSize = true;
            this.rad_Mem6.Location = new System.Drawing.Point(28, 232);
            this.rad_Mem6.Name = "rad_Mem6";
            this.rad_Mem6.Size = new System.Drawing.Size(104, 17);
            this.rad_Mem6.TabIndex = 5;
            this.rad_Mem6.Tag = "5";
            this.rad_Mem6.Text = "Memory 6/HDMI";
            this.rad_Mem6.UseVisualStyleBackColor = true;
            this.rad_Mem6.CheckedChanged += new System.EventHandler(this.rad_Mem1_CheckedChanged);
            // 
            // rad_Mem5
            // 
            this.rad_Mem5.AutoSize = true;
            this.rad_Mem5.Location = new System.Drawing.Point(28, 198);
            this.rad_Mem5.Name = "rad_Mem5";
            this.rad_Mem5.Size = new System.Drawing.Size(71, 17);
            this.rad_Mem5.TabIndex = 4;
            this.rad_Mem5.Tag = "4";
            this.rad_Mem5.Text = "Memory 5";
            this.rad_Mem5.UseVisualStyleBackColor = true;
            this.rad_Mem5.CheckedChanged += new System.EventHandler(this.rad_Mem1_CheckedChanged);
            // 
            // rad_Mem4
            // 
            this.rad_Mem4.AutoSize = true;
            this.rad_Mem4.Location = new System.Drawing.Point(28, 160);
            this.rad_Mem4.Name = "rad_Mem4";
            this.rad_Mem4.Size = new System.Drawing.Size(71, 17);
            this.rad_Mem4.TabIndex = 3;
            this.rad_Mem4.Tag = "3";
            this.rad_Mem4.Text = "Memory 4";
            this.rad_Mem4.UseVisualStyleBackColor = true;
            this.rad_Mem4.CheckedChanged += new System.EventHandler(this.rad_Mem1_CheckedChanged);
            // 
            // rad_Mem3
            // 
            this.rad_Mem3.AutoSize = true;
            this.rad_Mem3.Location = new System.Drawing.Point(28, 118);
            this.rad_Mem3.Name = "rad_Mem3";
            this.rad_Mem3.Size = new System.Drawing.Size(71, 17);
            this.rad_Mem3.TabIndex = 2;
            this.rad_Mem3.Tag = "2";
            this.rad_Mem3.Text = "Memory 3";
            this.rad_Mem3.UseVisualStyleBackColor = true;
            this.rad_Mem3.CheckedChanged += new System.EventHandler(this.rad_Mem1_CheckedChanged);
            // 
            // rad_Mem2
            // 
            this.rad_Mem2.AutoSize = true;
            this.rad_Mem2.Location = new System.Drawing.Point(28, 76);
            this.rad_Mem2.Name = "rad_Mem2";
            this.rad_Mem2.Size = new System.Drawing.Size(71, 17);
            this.rad_Mem2.TabIndex = 1;
            this.rad_Mem2.Tag = "1";
            this.rad_Mem2.Text = "Memory 2";
            this.rad_Mem2.UseVisualStyleBackColor = true;
            this.rad_Mem2.CheckedChanged += new System.EventHandler(this.rad_Mem1_CheckedChanged);
            // 
            // rad_Mem1
            // 
            this.rad_Mem1.AutoSize = true;
            this.rad_Mem1.Checked = true;
            this.rad_Mem1.Location = new System.Drawing.Point(28, 41);
            this.rad_Mem1.Name = "rad_Mem1";
            this.rad_Mem1.Size = new System.Drawing.Size(71, 17);
            this.rad_Mem1.TabIndex = 0;
            this.rad_Mem1.TabStop = true;
            this.rad_Mem1.Tag = "0";
            this.rad_Mem1.Text = "Memory 1";
            this.rad_Mem1.UseVisualStyleBackColor = true;
            this.rad_Mem1.CheckedChanged += new System.EventHandler(this.rad_Mem1_CheckedChanged);
            // 
            // comb_Write_Scaler
            // 
            this.comb_Write_Scaler.FormattingEnabled = true;
            this.comb_Write_Scaler.Location = new System.Drawing.Point(494, 203);
            this.comb_Write_Scaler.Name = "comb_Write_Scaler";
            this.comb_Write_Scaler.Size = new System.Drawing.Size(211, 21);
            this.comb_Write_Scaler.TabIndex = 57;
            // 
            // comb_Read_Scaler
            // 
            this.comb_Read_Scaler.FormattingEnabled = true;
            this.comb_Read_Scaler.Location = new System.Drawing.Point(494, 122);
            this.comb_Read_Scaler.Name = "comb_Read_Scaler";
            this.comb_Read_Scaler.Size = new System.Drawing.Size(211, 21);
            this.comb_Read_Scaler.TabIndex = 56;
            // 
            // btnWrite
            // 
            this.btnWrite.Location = new System.Drawing.Point(319, 194);
            this.btnWrite.Name = "btnWrite";
            this.btnWrite.Size = new System.Drawing.Size(131, 30);
            this.btnWrite.TabIndex = 55;
            this.btnWrite.Text = "Write to unit from file";
            this.btnWrite.UseVisualStyleBackColor = true;
            this.btnWrite.Click += new System.EventHandler(this.btnWrite_Click);
            // 
            // btnRead
            // 
            this.btnRead.Location = new System.Drawing.Point(319, 111);
            this.btnRead.Name = "btnRead";
            this.btnRead.Size = new System.Drawing.Size(131, 33);
            this.btnRead.TabIndex = 54;
            this.btnRead.Text = "Read Unit to file";
            this.btnRead.UseVisualStyleBackColor = true;
            this.btnRead.Click += new System.EventHandler(this.btnRead_Click);
            // 
            // labelHelp_Msg
            // 
            this.labelHelp_Msg.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(192)))), ((int)(((byte)(255)))), ((int)(((byte)(192)))));
            this.labelHelp_Msg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.labelHelp_Msg.Dock = System.Windows.Forms.DockStyle.Top;
            this.labelHelp_Msg.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelHelp_Msg.ForeColor = System.Drawing.Color.Black;
            this.labelHelp_Msg.Location = new System.Drawing.Point(3, 3);
            this.labelHelp_Msg.Name = "labelHelp_Msg";
            this.labelHelp_Msg.Size = new System.Drawing.Size(791, 57);
            this.labelHelp_Msg.TabIndex = 53;
            this.labelHelp_Msg.Text = "Help text appears here.";
            // 
            // ctlFlash
            // 
            this.ctlFlash.Controls.Add(this.tabEDID);
            this.ctlFlash.Controls.Add(this.tabGamma);
            this.ctlFlash.Controls.Add(this.tabAssign);
            this.ctlFlash.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctlFlash.Location = new System.Drawing.Point(0, 0);
            this.ctlFlash.Name = "ctlFlash";
            this.ctlFlash.SelectedIndex = 0;
            this.ctlFlash.Size = new System.Drawing.Size(805, 522);
            this.ctlFlash.TabIndex = 12;
            // 
            // tabGamma
            // 
            this.tabGamma.Controls.Add(this.comb_Write_S_Gamma);
            this.tabGamma.Controls.Add(this.comb_Read_S_Gamma);
            this.tabGamma.Controls.Add(this.btnWrite_Gamma);
            this.tabGamma.Controls.Add(this.btnRead_Gamma);
            this.tabGamma.Controls.Add(this.label1);
            this.tabGamma.Location = new System.Drawing.Point(4, 22);
            this.tabGamma.Name = "tabGamma";
            this.tabGamma.Padding = new System.Windows.Forms.Padding(3);
            this.tabGamma.Size = new System.Drawing.Size(797, 496);
            this.tabGamma.TabIndex = 4;
            this.tabGamma.Text = "Gamma Table";
            this.tabGamma.UseVisualStyleBackColor = true;
            this.tabGamma.Enter += new System.EventHandler(this.tabGamma_Enter);
            // 
            // comb_Write_S_Gamma
            // 
            this.comb_Write_S_Gamma.FormattingEnabled = true;
            this.comb_Write_S_Gamma.Location = new System.Drawing.Point(370, 239);
            this.comb_Write_S_Gamma.Name = "comb_Write_S_Gamma";
            this.comb_Write_S_Gamma.Size = new System.Drawing.Size(211, 21);
            this.comb_Write_S_Gamma.TabIndex = 61;
            // 
            // comb_Read_S_Gamma
            // 
            this.comb_Read_S_Gamma.FormattingEnabled = true;
            this.comb_Read_S_Gamma.Location = new System.Drawing.Point(370, 158);
            this.comb_Read_S_Gamma.Name = "comb_Read_S_Gamma";
            this.comb_Read_S_Gamma.Size = new System.Drawing.Size(211, 21);
            this.comb_Read_S_Gamma.TabIndex = 60;
            // 
            // btnWrite_Gamma
            // 
            this.btnWrite_Gamma.Location = new System.Drawing.Point(195, 230);
            this.btnWrite_Gamma.Name = "btnWrite_Gamma";
            this.btnWrite_Gamma.Size = new System.Drawing.Size(131, 30);
            this.btnWrite_Gamma.TabIndex = 59;
            this.btnWrite_Gamma.Text = "Write to unit from file";
            this.btnWrite_Gamma.UseVisualStyleBackColor = true;
            // 
            // btnRead_Gamma
            // 
            this.btnRead_Gamma.Location = new System.Drawing.Point(195, 147);
            this.btnRead_Gamma.Name = "btnRead_Gamma";
            this.btnRead_Gamma.Size = new System.Drawing.Size(131, 33);
            this.btnRead_Gamma.TabIndex = 58;
            this.btnRead_Gamma.Text = "Read Unit to file";
            this.btnRead_Gamma.UseVisualStyleBackColor = true;
            this.btnRead_Gamma.Click += new System.EventHandler(this.btnRead_Gamma_Click);
            // 
            // label1
            // 
            this.label1.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(192)))), ((int)(((byte)(255)))), ((int)(((byte)(192)))));
            this.label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.label1.Dock = System.Windows.Forms.DockStyle.Top;
            this.label1.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label1.ForeColor = System.Drawing.Color.Black;
            this.label1.Location = new System.Drawing.Point(3, 3);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(791, 57);
            this.label1.TabIndex = 54;
            this.label1.Text = "Help text appears here.";
            // 
            // openFileDialog1
            // 
            this.openFileDialog1.FileName = "openFileDialog1";
            // 
            // statusStrip1
            // 
            this.statusStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.lblStatus,
            this.EDID_Progress});
            this.statusStrip1.Location = new System.Drawing.Point(0, 500);
            this.statusStrip1.Name = "statusStrip1";
            this.statusStrip1.Size = new System.Drawing.Size(805, 22);
            this.statusStrip1.TabIndex = 61;
            this.statusStrip1.Text = "statusStrip1";
            // 
            // lblStatus
            // 
            this.lblStatus.Name = "lblStatus";
            this.lblStatus.Size = new System.Drawing.Size(0, 17);
            // 
            // EDID_Progress
            // 
            this.EDID_Progress.Name = "EDID_Progress";
            this.EDID_Progress.Size = new System.Drawing.Size(100, 16);
            this.EDID_Progress.Visible = false;
            // 
            // FlashTools
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(805, 522);
            this.Controls.Add(this.statusStrip1);
            this.Controls.Add(this.ctlFlash);
            this.Name = "FlashTools";
            this.Text = "Flash Tools";
            this.Load += new System.EventHandler(this.FlashTools_Load);
            this.tabAssign.ResumeLayout(false);
            this.tabEDID.ResumeLayout(false);
            this.groupBox1.ResumeLayout(false);
            this.groupBox1.PerformLayout();
            this.ctlFlash.ResumeLayout(false);
            this.tabGamma.ResumeLayout(false);
            this.statusStrip1.ResumeLayout(false);
            this.statusStrip1.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        private System.Windows.Forms.TabPage tabAssign;
        private System.Windows.Forms.FlowLayoutPanel pnl_assign;
        private System.Windows.Forms.Label labelHelp_assign;
        private System.Windows.Forms.TabPage tabEDID;
        private System.Windows.Forms.Label labelHelp_Msg;
        private System.Windows.Forms.TabControl ctlFlash;
        private System.Windows.Forms.GroupBox groupBox1;
        private System.Windows.Forms.RadioButton rad_Mem5;
        private System.Windows.Forms.RadioButton rad_Mem4;
        private System.Windows.Forms.RadioButton rad_Mem3;
        private System.Windows.Forms.RadioButton rad_Mem2;
        private System.Windows.Forms.RadioButton rad_Mem1;
        private System.Windows.Forms.ComboBox comb_Write_Scaler;
        private System.Windows.Forms.ComboBox comb_Read_Scaler;
        private System.Windows.Forms.Button btnWrite;
        private System.Windows.Forms.Button btnRead;
        private System.Windows.Forms.OpenFileDialog openFileDialog1;
        private System.Windows.Forms.RadioButton rad_Monitor;
        private System.Windows.Forms.RadioButton rad_DVI;
        private System.Windows.Forms.RadioButton rad_Mem6;
        private System.Windows.Forms.SaveFileDialog saveFileDialog1;
        private System.Windows.Forms.Button btnNext;
        private System.Windows.Forms.TabPage tabGamma;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.ComboBox comb_Write_S_Gamma;
        private System.Windows.Forms.ComboBox comb_Read_S_Gamma;
        private System.Windows.Forms.Button btnWrite_Gamma;
        private System.Windows.Forms.Button btnRead_Gamma;
        private System.Windows.Forms.StatusStrip statusStrip1;
        private System.Windows.Forms.ToolStripStatusLabel lblStatus;
        private System.Windows.Forms.ToolStripProgressBar EDID_Progress;
    }
}
