namespace CommonLib
{
    partial class frmScalerAssign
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
            this.grpAdd = new System.Windows.Forms.GroupBox();
            this.lblName = new System.Windows.Forms.Label();
            this.txtName = new System.Windows.Forms.TextBox();
            this.rad_IP = new System.Windows.Forms.RadioButton();
            this.pnl_IP = new System.Windows.Forms.FlowLayoutPanel();
            this.txtIP1 = new System.Windows.Forms.TextBox();
            this.txtIP2 = new System.Windows.Forms.TextBox();
            this.txtIP3 = new System.Windows.Forms.TextBox();
            this.txtIP4 = new System.Windows.Forms.TextBox();
            this.rad_Serial = new System.Windows.Forms.RadioButton();
            this.txtPort = new System.Windows.Forms.TextBox();
            this.btnAdd = new System.Windows.Forms.Button();
            this.lstScalers = new System.Windows.Forms.ListView();
            this.colName = new System.Windows.Forms.ColumnHeader();
            this.colAddress = new System.Windows.Forms.ColumnHeader();
            this.colProduct = new System.Windows.Forms.ColumnHeader();
            this.colResult = new System.Windows.Forms.ColumnHeader();
            this.btnTest = new System.Windows.Forms.Button();
            this.btnRemove = new System.Windows.Forms.Button();
            this.btnReadPreset = new System.Windows.Forms.Button();
            this.btnClose = new System.Windows.Forms.Button();
            this.grpAdd.SuspendLayout();
            this.pnl_IP.SuspendLayout();
            this.SuspendLayout();
            // 
            // grpAdd
            // 
            this.grpAdd.Controls.Add(this.lblName);
            this.grpAdd.Controls.Add(this.txtName);
            this.grpAdd.Controls.Add(this.rad_IP);
            this.grpAdd.Controls.Add(this.pnl_IP);
            this.grpAdd.Controls.Add(this.rad_Serial);
            this.grpAdd.Controls.Add(this.txtPort);
            this.grpAdd.Controls.Add(this.btnAdd);
            this.grpAdd.Location = new System.Drawing.Point(12, 12);
            this.grpAdd.Name = "grpAdd";
            this.grpAdd.Size = new System.Drawing.Size(560, 110);
            this.grpAdd.TabIndex = 0;
            this.grpAdd.TabStop = false;
            this.grpAdd.Text = "Add scaler";
            // 
            // lblName
            // 
            this.lblName.Location = new System.Drawing.Point(10, 22);
            this.lblName.Name = "lblName";
            this.lblName.Size = new System.Drawing.Size(90, 20);
            this.lblName.Text = "Name";
            // 
            // txtName
            // 
            this.txtName.Location = new System.Drawing.Point(110, 20);
            this.txtName.Name = "txtName";
            this.txtName.Size = new System.Drawing.Size(200, 20);
            this.txtName.TabIndex = 1;
            // 
            // rad_IP
            // 
            this.rad_IP.Checked = true;
            this.rad_IP.Location = new System.Drawing.Point(10, 48);
            this.rad_IP.Name = "rad_IP";
            this.rad_IP.Size = new System.Drawing.Size(95, 20);
            this.rad_IP.TabIndex = 2;
            this.rad_IP.TabStop = true;
            this.rad_IP.Text = "IP address";
            this.rad_IP.CheckedChanged += new System.EventHandler(this.rad_IP_CheckedChanged);
            // 
            // pnl_IP
            // 
            this.pnl_IP.Controls.Add(this.txtIP1);
            this.pnl_IP.Controls.Add(this.txtIP2);
            this.pnl_IP.Controls.Add(this.txtIP3);
            this.pnl_IP.Controls.Add(this.txtIP4);
            this.pnl_IP.Location = new System.Drawing.Point(110, 45);
            this.pnl_IP.Name = "pnl_IP";
            this.pnl_IP.Size = new System.Drawing.Size(220, 26);
            this.pnl_IP.TabIndex = 3;
            // 
            // txtIP1
            // 
            this.txtIP1.Name = "txtIP1";
            this.txtIP1.Size = new System.Drawing.Size(45, 20);
            // 
            // txtIP2
            // 
            this.txtIP2.Name = "txtIP2";
            this.txtIP2.Size = new System.Drawing.Size(45, 20);
            // 
            // txtIP3
            // 
            this.txtIP3.Name = "txtIP3";
            this.txtIP3.Size = new System.Drawing.Size(45, 20);
            // 
            // txtIP4
            // 
            this.txtIP4.Name = "txtIP4";
            this.txtIP4.Size = new System.Drawing.Size(45, 20);
            // 
            // rad_Serial
            // 
            this.rad_Serial.Location = new System.Drawing.Point(10, 78);
            this.rad_Serial.Name = "rad_Serial";
            this.rad_Serial.Size = new System.Drawing.Size(95, 20);
            this.rad_Serial.TabIndex = 4;
            this.rad_Serial.Text = "Serial port";
            // 
            // txtPort
            // 
            this.txtPort.Enabled = false;
            this.txtPort.Location = new System.Drawing.Point(110, 77);
            this.txtPort.Name = "txtPort";
            this.txtPort.Size = new System.Drawing.Size(200, 20);
            this.txtPort.TabIndex = 5;
            // 
            // btnAdd
            // 
            this.btnAdd.Location = new System.Drawing.Point(470, 75);
            this.btnAdd.Name = "btnAdd";
            this.btnAdd.Size = new System.Drawing.Size(80, 23);
            this.btnAdd.TabIndex = 6;
            this.btnAdd.Text = "&Add";
            this.btnAdd.Click += new System.EventHandler(this.btnAdd_Click);
            // 
            // lstScalers
            // 
            this.lstScalers.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] {
            this.colName,
            this.colAddress,
            this.colProduct,
            this.colResult});
            this.lstScalers.FullRowSelect = true;
            this.lstScalers.HideSelection = false;
            this.lstScalers.Location = new System.Drawing.Point(12, 130);
            this.lstScalers.MultiSelect = false;
            this.lstScalers.Name = "lstScalers";
            this.lstScalers.Size = new System.Drawing.Size(560, 200);
            this.lstScalers.TabIndex = 7;
            this.lstScalers.View = System.Windows.Forms.View.Details;
            // 
            // colName
            // 
            this.colName.Text = "Name";
            this.colName.Width = 120;
            // 
            // colAddress
            // 
            this.colAddress.Text = "Address";
            this.colAddress.Width = 120;
            // 
            // colProduct
            // 
            this.colProduct.Text = "Product";
            this.colProduct.Width = 100;
            // 
            // colResult
            // 
            this.colResult.Text = "Result";
            this.colResult.Width = 210;
            // 
            // btnTest
            // 
            this.btnTest.Location = new System.Drawing.Point(12, 340);
            this.btnTest.Name = "btnTest";
            this.btnTest.Size = new System.Drawing.Size(80, 23);
            this.btnTest.TabIndex = 8;
            this.btnTest.Text = "&Test";
            this.btnTest.Click += new System.EventHandler(this.btnTest_Click);
            // 
            // btnRemove
            // 
            this.btnRemove.Location = new System.Drawing.Point(100, 340);
            this.btnRemove.Name = "btnRemove";
            this.btnRemove.Size = new System.Drawing.Size(80, 23);
            this.btnRemove.TabIndex = 9;
            this.btnRemove.Text = "&Remove";
            this.btnRemove.Click += new System.EventHandler(this.btnRemove_Click);
            // 
            // btnReadPreset
            // 
            this.btnReadPreset.Location = new System.Drawing.Point(188, 340);
            this.btnReadPreset.Name = "btnReadPreset";
            this.btnReadPreset.Size = new System.Drawing.Size(130, 23);
            this.btnReadPreset.TabIndex = 10;
            this.btnReadPreset.Text = "Read &preset data";
            this.btnReadPreset.Click += new System.EventHandler(this.btnReadPreset_Click);
            // 
            // btnClose
            // 
            this.btnClose.Location = new System.Drawing.Point(492, 340);
            this.btnClose.Name = "btnClose";
            this.btnClose.Size = new System.Drawing.Size(80, 23);
            this.btnClose.TabIndex = 11;
            this.btnClose.Text = "&Close";
            this.btnClose.Click += new System.EventHandler(this.btnClose_Click);
            // 
            // frmScalerAssign
            // 
            this.ClientSize = new System.Drawing.Size(584, 375);
            this.Controls.Add(this.grpAdd);
            this.Controls.Add(this.lstScalers);
            this.Controls.Add(this.btnTest);
            this.Controls.Add(this.btnRemove);
            this.Controls.Add(this.btnReadPreset);
            this.Controls.Add(this.btnClose);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmScalerAssign";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Configure Scalers";
            this.Load += new System.EventHandler(this.frmScalerAssign_Load);
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.frmScalerAssign_FormClosed);
            this.grpAdd.ResumeLayout(false);
            this.grpAdd.PerformLayout();
            this.pnl_IP.ResumeLayout(false);
            this.pnl_IP.PerformLayout();
            this.ResumeLayout(false);
        }

        private System.Windows.Forms.GroupBox grpAdd;
        private System.Windows.Forms.Label lblName;
        private System.Windows.Forms.TextBox txtName;
        private System.Windows.Forms.RadioButton rad_IP;
        private System.Windows.Forms.FlowLayoutPanel pnl_IP;
        private System.Windows.Forms.TextBox txtIP1;
        private System.Windows.Forms.TextBox txtIP2;
        private System.Windows.Forms.TextBox txtIP3;
        private System.Windows.Forms.TextBox txtIP4;
        private System.Windows.Forms.RadioButton rad_Serial;
        private System.Windows.Forms.TextBox txtPort;
        private System.Windows.Forms.Button btnAdd;
        private System.Windows.Forms.ListView lstScalers;
        private System.Windows.Forms.ColumnHeader colName;
        private System.Windows.Forms.ColumnHeader colAddress;
        private System.Windows.Forms.ColumnHeader colProduct;
        private System.Windows.Forms.ColumnHeader colResult;
        private System.Windows.Forms.Button btnTest;
        private System.Windows.Forms.Button btnRemove;
        private System.Windows.Forms.Button btnReadPreset;
        private System.Windows.Forms.Button btnClose;
    }
}
