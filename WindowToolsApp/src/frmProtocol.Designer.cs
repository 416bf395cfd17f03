namespace ProtocolTool
{
    partial class frmProtocol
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
            this.lblScalers = new System.Windows.Forms.Label();
            this.chklist_scaler = new System.Windows.Forms.CheckedListBox();
            this.chkRealTime = new System.Windows.Forms.CheckBox();
            this.btnClear = new System.Windows.Forms.Button();
            this.lblSent = new System.Windows.Forms.Label();
            this.txtSent = new System.Windows.Forms.TextBox();
            this.lblReceived = new System.Windows.Forms.Label();
            this.txtReceived = new System.Windows.Forms.TextBox();
            this.combScaler_list = new System.Windows.Forms.ComboBox();
            this.txtMessage = new System.Windows.Forms.TextBox();
            this.radText = new System.Windows.Forms.RadioButton();
            this.radHex = new System.Windows.Forms.RadioButton();
            this.btnSend = new System.Windows.Forms.Button();
            this.tmrRefresh = new System.Windows.Forms.Timer(this.components);
            this.SuspendLayout();
            // 
            // lblScalers
            // 
            this.lblScalers.AutoSize = true;
            this.lblScalers.Location = new System.Drawing.Point(12, 9);
            this.lblScalers.Name = "lblScalers";
            this.lblScalers.Size = new System.Drawing.Size(90, 13);
            this.lblScalers.TabIndex = 0;
            this.lblScalers.Text = "Watched scalers";
            // 
            // chklist_scaler
            // 
            this.chklist_scaler.BackColor = System.Drawing.Color.Gray;
            this.chklist_scaler.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.chklist_scaler.CheckOnClick = true;
            this.chklist_scaler.ForeColor = System.Drawing.Color.White;
            this.chklist_scaler.Location = new System.Drawing.Point(12, 27);
            this.chklist_scaler.Name = "chklist_scaler";
            this.chklist_scaler.Size = new System.Drawing.Size(400, 75);
            this.chklist_scaler.TabIndex = 1;
            this.chklist_scaler.ItemCheck += new System.Windows.Forms.ItemCheckEventHandler(this.chklist_scaler_ItemCheck);
            // 
            // chkRealTime
            // 
            this.chkRealTime.AutoSize = true;
            this.chkRealTime.Location = new System.Drawing.Point(430, 27);
            this.chkRealTime.Name = "chkRealTime";
            this.chkRealTime.Size = new System.Drawing.Size(71, 17);
            this.chkRealTime.TabIndex = 2;
            this.chkRealTime.Text = "Real time";
            this.chkRealTime.CheckedChanged += new System.EventHandler(this.chkRealTime_CheckedChanged);
            // 
            // btnClear
            // 
            this.btnClear.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(64)))), ((int)(((byte)(64)))), ((int)(((byte)(64)))));
            this.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnClear.Location = new System.Drawing.Point(430, 79);
            this.btnClear.Name = "btnClear";
            this.btnClear.Size = new System.Drawing.Size(75, 23);
            this.btnClear.TabIndex = 3;
            this.btnClear.Text = "&Clear";
            this.btnClear.UseVisualStyleBackColor = false;
            this.btnClear.Click += new System.EventHandler(this.btnClear_Click);
            // 
            // lblSent
            // 
            this.lblSent.AutoSize = true;
            this.lblSent.Location = new System.Drawing.Point(12, 112);
            this.lblSent.Name = "lblSent";
            this.lblSent.Size = new System.Drawing.Size(29, 13);
            this.lblSent.TabIndex = 4;
            this.lblSent.Text = "Sent";
            // 
            // txtSent
            // 
            this.txtSent.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(64)))), ((int)(((byte)(64)))), ((int)(((byte)(64)))));
            this.txtSent.ForeColor = System.Drawing.Color.White;
            this.txtSent.Location = new System.Drawing.Point(12, 130);
            this.txtSent.Multiline = true;
            this.txtSent.Name = "txtSent";
            this.txtSent.ReadOnly = true;
            this.txtSent.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtSent.Size = new System.Drawing.Size(610, 130);
            this.txtSent.TabIndex = 5;
            // 
            // lblReceived
            // 
            this.lblReceived.AutoSize = true;
            this.lblReceived.Location = new System.Drawing.Point(12, 270);
            this.lblReceived.Name = "lblReceived";
            this.lblReceived.Size = new System.Drawing.Size(53, 13);
            this.lblReceived.TabIndex = 6;
            this.lblReceived.Text = "Received";
            // 
            // txtReceived
            // 
            this.txtReceived.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(64)))), ((int)(((byte)(64)))), ((int)(((byte)(64)))));
            this.txtReceived.ForeColor = System.Drawing.Color.White;
            this.txtReceived.Location = new System.Drawing.Point(12, 288);
            this.txtReceived.Multiline = true;
            this.txtReceived.Name = "txtReceived";
            this.txtReceived.ReadOnly = true;
            this.txtReceived.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtReceived.Size = new System.Drawing.Size(610, 130);
            this.txtReceived.TabIndex = 7;
            // 
            // combScaler_list
            // 
            this.combScaler_list.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(64)))), ((int)(((byte)(64)))), ((int)(((byte)(64)))));
            this.combScaler_list.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.combScaler_list.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
            this.combScaler_list.ForeColor = System.Drawing.SystemColors.ControlLightLight;
            this.combScaler_list.Location = new System.Drawing.Point(12, 432);
            this.combScaler_list.Name = "combScaler_list";
            this.combScaler_list.Size = new System.Drawing.Size(200, 21);
            this.combScaler_list.TabIndex = 8;
            // 
            // txtMessage
            // 
            this.txtMessage.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(64)))), ((int)(((byte)(64)))), ((int)(((byte)(64)))));
            this.txtMessage.ForeColor = System.Drawing.Color.White;
            this.txtMessage.Location = new System.Drawing.Point(222, 432);
            this.txtMessage.Name = "txtMessage";
            this.txtMessage.Size = new System.Drawing.Size(400, 20);
            this.txtMessage.TabIndex = 9;
            // 
            // radText
            // 
            this.radText.AutoSize = true;
            this.radText.Checked = true;
            this.radText.Location = new System.Drawing.Point(222, 462);
            this.radText.Name = "radText";
            this.radText.Size = new System.Drawing.Size(46, 17);
            this.radText.TabIndex = 10;
            this.radText.TabStop = true;
            this.radText.Text = "Text";
            // 
            // radHex
            // 
            this.radHex.AutoSize = true;
            this.radHex.Location = new System.Drawing.Point(282, 462);
            this.radHex.Name = "radHex";
            this.radHex.Size = new System.Drawing.Size(44, 17);
            this.radHex.TabIndex = 11;
            this.radHex.Text = "Hex";
            // 
            // btnSend
            // 
            this.btnSend.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(64)))), ((int)(((byte)(64)))), ((int)(((byte)(64)))));
            this.btnSend.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnSend.Location = new System.Drawing.Point(547, 459);
            this.btnSend.Name = "btnSend";
            this.btnSend.Size = new System.Drawing.Size(75, 23);
            this.btnSend.TabIndex = 12;
            this.btnSend.Text = "&Send";
            this.btnSend.UseVisualStyleBackColor = false;
            this.btnSend.Click += new System.EventHandler(this.btnSend_Click);
            // 
            // tmrRefresh
            // 
            this.tmrRefresh.Interval = 200;
            this.tmrRefresh.Tick += new System.EventHandler(this.tmrRefresh_Tick);
            // 
            // frmProtocol
            // 
            this.AcceptButton = this.btnSend;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(34)))), ((int)(((byte)(34)))), ((int)(((byte)(34)))));
            this.ClientSize = new System.Drawing.Size(634, 494);
            this.Controls.Add(this.lblScalers);
            this.Controls.Add(this.chklist_scaler);
            this.Controls.Add(this.chkRealTime);
            this.Controls.Add(this.btnClear);
            this.Controls.Add(this.lblSent);
            this.Controls.Add(this.txtSent);
            this.Controls.Add(this.lblReceived);
            this.Controls.Add(this.txtReceived);
            this.Controls.Add(this.combScaler_list);
            this.Controls.Add(this.txtMessage);
            this.Controls.Add(this.radText);
            this.Controls.Add(this.radHex);
            this.Controls.Add(this.btnSend);
            this.ForeColor = System.Drawing.SystemColors.ControlLightLight;
            this.Name = "frmProtocol";
            this.Text = "Protocol";
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.frmProtocol_FormClosed);
            this.Load += new System.EventHandler(this.frmProtocol_Load);
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.Label lblScalers;
        private System.Windows.Forms.CheckedListBox chklist_scaler;
        private System.Windows.Forms.CheckBox chkRealTime;
        private System.Windows.Forms.Button btnClear;
        private System.Windows.Forms.Label lblSent;
        private System.Windows.Forms.TextBox txtSent;
        private System.Windows.Forms.Label lblReceived;
        private System.Windows.Forms.TextBox txtReceived;
        private System.Windows.Forms.ComboBox combScaler_list;
        private System.Windows.Forms.TextBox txtMessage;
        private System.Windows.Forms.RadioButton radText;
        private System.Windows.Forms.RadioButton radHex;
        private System.Windows.Forms.Button btnSend;
        private System.Windows.Forms.Timer tmrRefresh;
    }
}
