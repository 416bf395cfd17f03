namespace Tool3D
{
    partial class frm3DTools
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
            this.components = new System.ComponentModel.Container();
            this.dgv3D = new System.Windows.Forms.DataGridView();
            this.colScaler = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colOutput = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colWindow = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colExtraction = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.tmrRefresh = new System.Windows.Forms.Timer(this.components);
            ((System.ComponentModel.ISupportInitialize)(this.dgv3D)).BeginInit();
            this.SuspendLayout();
            // 
            // dgv3D
            // 
            this.dgv3D.AllowUserToAddRows = false;
            this.dgv3D.AllowUserToDeleteRows = false;
            this.dgv3D.BackgroundColor = System.Drawing.Color.FromArgb(((int)(((byte)(34)))), ((int)(((byte)(34)))), ((int)(((byte)(34)))));
            this.dgv3D.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.colScaler,
            this.colOutput,
            this.colWindow,
            this.colExtraction});
            this.dgv3D.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgv3D.Location = new System.Drawing.Point(0, 0);
            this.dgv3D.Name = "dgv3D";
            this.dgv3D.RowHeadersVisible = false;
            this.dgv3D.Size = new System.Drawing.Size(484, 261);
            this.dgv3D.TabIndex = 0;
            this.dgv3D.CellValueChanged += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgv3D_CellValueChanged);
            // 
            // colScaler
            // 
            this.colScaler.HeaderText = "Scaler";
            this.colScaler.Name = "colScaler";
            this.colScaler.ReadOnly = true;
            this.colScaler.Width = 200;
            // 
            // colOutput
            // 
            this.colOutput.HeaderText = "Output";
            this.colOutput.Name = "colOutput";
            this.colOutput.ReadOnly = true;
            this.colOutput.Width = 60;
            // 
            // colWindow
            // 
            this.colWindow.HeaderText = "Window";
            this.colWindow.Name = "colWindow";
            this.colWindow.ReadOnly = true;
            this.colWindow.Width = 60;
            // 
            // colExtraction
            // 
            this.colExtraction.HeaderText = "3D extraction";
            this.colExtraction.Name = "colExtraction";
            this.colExtraction.ValueType = typeof(int);
            this.colExtraction.Width = 120;
            // 
            // tmrRefresh
            // 
            this.tmrRefresh.Interval = 200;
            this.tmrRefresh.Tick += new System.EventHandler(this.tmrRefresh_Tick);
            // 
            // frm3DTools
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(484, 261);
            this.Controls.Add(this.dgv3D);
            this.Name = "frm3DTools";
            this.Text = "3D Tools";
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.frm3DTools_FormClosed);
            this.Load += new System.EventHandler(this.frm3DTools_Load);
            ((System.ComponentModel.ISupportInitialize)(this.dgv3D)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.DataGridView dgv3D;
        private System.Windows.Forms.DataGridViewTextBoxColumn colScaler;
        private System.Windows.Forms.DataGridViewTextBoxColumn colOutput;
        private System.Windows.Forms.DataGridViewTextBoxColumn colWindow;
        private System.Windows.Forms.DataGridViewTextBoxColumn colExtraction;
        private System.Windows.Forms.Timer tmrRefresh;
    }
}
