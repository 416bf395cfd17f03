namespace MultiView
    {
    partial class Ctl_Unit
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
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(Ctl_Unit));
            this.pic_unit = new System.Windows.Forms.PictureBox();
            this.imageList1 = new System.Windows.Forms.ImageList(this.components);
            this.lbl_input_1 = new System.Windows.Forms.Label();
            this.lbl_input_2 = new System.Windows.Forms.Label();
            this.lbl_input_3 = new System.Windows.Forms.Label();
            this.lbl_input_4 = new System.Windows.Forms.Label();
            this.lbl_input_5 = new System.Windows.Forms.Label();
            this.btnLeft = new System.Windows.Forms.Button();
            this.btnRight = new System.Windows.Forms.Button();
            this.strScalerName = new System.Windows.Forms.Label();
            this.pic_6000 = new System.Windows.Forms.PictureBox();
            this.pic_750 = new System.Windows.Forms.PictureBox();
            this.label1 = new System.Windows.Forms.Label();
            ((System.ComponentModel.ISupportInitialize)(this.pic_unit)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.pic_6000)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.pic_750)).BeginInit();
            this.SuspendLayout();
            // 
            // pic_unit
            // 
            this.pic_unit.Image = ((System.Drawing.Image)(resources.GetObject("pic_unit.Image")));
            this.pic_unit.Location = new System.Drawing.Point(0, 43);
            this.pic_unit.Name = "pic_unit";
            this.pic_unit.Size = new System.Drawing.Size(175, 124);
            this.pic_unit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            this.pic_unit.TabIndex = 0;
            this.pic_unit.TabStop = false;
            // 
            // imageList1
            // 
            this.imageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit;
            this.imageList1.ImageSize = new System.Drawing.Size(16, 16);
            this.imageList1.TransparentColor = System.Drawing.Color.Transparent;
            // 
            // lbl_input_1
            // 
            this.lbl_input_1.AutoSize = true;
            this.lbl_input_1.Location = new System.Drawing.Point(39, 56);
            this.lbl_input_1.Name = "lbl_input_1";
            this.lbl_input_1.Size = new System.Drawing.Size(34, 13);
            this.lbl_input_1.TabIndex = 2;
            this.lbl_input_1.Text = "DVI 5";
            // 
            // lbl_input_2
            // 
            this.lbl_input_2.AutoSize = true;
            this.lbl_input_2.Location = new System.Drawing.Point(39, 70);
            this.lbl_input_2.Name = "lbl_input_2";
            this.lbl_input_2.Size = new System.Drawing.Size(34, 13);
            this.lbl_input_2.TabIndex = 3;
            this.lbl_input_2.Text = "DVI 4";
            // 
            // lbl_input_3
            // 
            this.lbl_input_3.AutoSize = true;
            this.lbl_input_3.Location = new System.Drawing.Point(39, 84);
            this.lbl_input_3.Name = "lbl_input_3";
            this.lbl_input_3.Size = new System.Drawing.Size(34, 13);
            this.lbl_input_3.TabIndex = 4;
            this.lbl_input_3.Text = "DVI 3";
            // 
            // lbl_input_4
            // 
            this.lbl_input_4.AutoSize = true;
            this.lbl_input_4.Location = new System.Drawing.Point(39, 98);
            this.lbl_input_4.Name = "lbl_input_4";
            this.lbl_input_4.Size = new System.Drawing.Size(34, 13);
            this.lbl_input_4.TabIndex = 5;
            this.lbl_input_4.Text = "DVI 2";
            // 
            // lbl_input_5
            // 
            this.lbl_input_5.AutoSize = true;
            this.lbl_input_5.Location = new System.Drawing.Point(39, 112);
            this.lbl_input_5.Name = "lbl_input_5";
            this.lbl_input_5.Size = new System.Drawing.Size(34, 13);
            this.lbl_input_5.TabIndex = 6;
            this.lbl_input_5.Text = "DVI 1";
            // 
            // btnLeft
            // 
            this.btnLeft.BackColor = System.Drawing.Color.Transparent;
            this.btnLeft.FlatAppearance.BorderSize = 0;
            this.btnLeft.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnLeft.Image = ((System.Drawing.Image)(resources.GetObject("btnLeft.Image")));
            this.btnLeft.Location = new System.Drawing.Point(39, 173);
            this.btnLeft.Name = "btnLeft";
            this.btnLeft.Size = new System.Drawing.Size(44, 36);
            this.btnLeft.TabIndex = 7;
            this.btnLeft.Tag = "0";
            this.btnLeft.UseVisualStyleBackColor = false;
            this.btnLeft.Click += new System.EventHandler(this.btnLeft_Click);
            // 
            // btnRight
            // 
            this.btnRight.BackColor = System.Drawing.Color.Transparent;
            this.btnRight.FlatAppearance.BorderSize = 0;
            this.btnRight.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnRight.Image = ((System.Drawing.Image)(resources.GetObject("btnRight.Image")));
            this.btnRight.Location = new System.Drawing.Point(94, 173);
            this.btnRight.Name = "btnRight";
            this.btnRight.Size = new System.Drawing.Size(44, 36);
            this.btnRight.TabIndex = 8;
            this.btnRight.Tag = "1";
            this.btnRight.UseVisualStyleBackColor = false;
            this.btnRight.Click += new System.EventHandler(this.btnLeft_Click);
            // 
            // strScalerName
            // 
            this.strScalerName.Location = new System.Drawing.Point(3, 17);
            this.strScalerName.Name = "strScalerName";
            this.strScalerName.Size = new System.Drawing.Size(168, 23);
            this.strScalerName.TabIndex = 9;
            this.strScalerName.Text = "Scaler Name ";
            this.strScalerName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // pic_6000
            // 
            this.pic_6000.Image = global::MultiView.Properties.Resources.C2_6000;
            this.pic_6000.Location = new System.Drawing.Point(3, 266);
            this.pic_6000.Name = "pic_6000";
            this.pic_6000.Size = new System.Drawing.Size(171, 124);
            this.pic_6000.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            this.pic_6000.TabIndex = 10;
            this.pic_6000.TabStop = false;
            // 
            // pic_750
            // 
            this.pic_750.Image = global::MultiView.Properties.Resources.C2_750;
            this.pic_750.Location = new System.Drawing.Point(177, 266);
            this.pic_750.Name = "pic_750";
            this.pic_750.Size = new System.Drawing.Size(171, 124);
            this.pic_750.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            this.pic_750.TabIndex = 11;
            this.pic_750.TabStop = false;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(96, 56);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(39, 13);
            this.label1.TabIndex = 12;
            this.label1.Text = "Output";
            // 
            // Ctl_Unit
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.label1);
            this.Controls.Add(this.pic_750);
            this.Controls.Add(this.pic_6000);
            this.Controls.Add(this.strScalerName);
            this.Controls.Add(this.btnRight);
            this.Controls.Add(this.btnLeft);
            this.Controls.Add(this.lbl_input_5);
            this.Controls.Add(this.lbl_input_4);
            this.Controls.Add(this.lbl_input_3);
            this.Controls.Add(this.lbl_input_2);
            this.Controls.Add(this.lbl_input_1);
            this.Controls.Add(this.pic_unit);
            this.Name = "Ctl_Unit";
            this.Size = new System.Drawing.Size(174, 214);
            this.Load += new System.EventHandler(this.Ctl_Unit_Load);
            ((System.ComponentModel.ISupportInitialize)(this.pic_unit)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.pic_6000)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.pic_750)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

            }

        private System.Windows.Forms.PictureBox pic_unit;
        private System.Windows.Forms.ImageList imageList1;
        private System.Windows.Forms.Label lbl_input_1;
        private System.Windows.Forms.Label lbl_input_2;
        private System.Windows.Forms.Label lbl_input_3;
        private System.Windows.Forms.Label lbl_input_4;
        private System.Windows.Forms.Label lbl_input_5;
        private System.Windows.Forms.Button btnLeft;
        private System.Windows.Forms.Button btnRight;
        private System.Windows.Forms.Label strScalerName;
        private System.Windows.Forms.PictureBox pic_6000;
        private System.Windows.Forms.PictureBox pic_750;
        private System.Windows.Forms.Label label1;
        }
    }
