namespace Live8000
{
    partial class frmLive8000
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
            this.lstScaler = new System.Windows.Forms.ListBox();
            this.SuspendLayout();
            // 
            // lstScaler
            // 
            this.lstScaler.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(34)))), ((int)(((byte)(34)))), ((int)(((byte)(34)))));
            this.lstScaler.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lstScaler.ForeColor = System.Drawing.Color.White;
            this.lstScaler.Location = new System.Drawing.Point(0, 0);
            this.lstScaler.Name = "lstScaler";
            this.lstScaler.Size = new System.Drawing.Size(384, 261);
            this.lstScaler.TabIndex = 0;
            // 
            // frmLive8000
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(384, 261);
            this.Controls.Add(this.lstScaler);
            this.Name = "frmLive8000";
            this.Text = "Event manager";
            this.Load += new System.EventHandler(this.frmLive8000_Load);
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.ListBox lstScaler;
    }
}
