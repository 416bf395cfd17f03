using System;
using System.Collections.Generic;
using System.Text;
using System.Windows.Forms;
using CommonLib;

namespace ProtocolTool
{
    /// <summary>
    /// The protocol monitor. While it is open the scalers record their traffic
    /// (clsGlobal.bProtocalActive); the ticked ones (AssignProtocol) are shown, and a typed
    /// message can be sent to a scaler as text or as hex bytes.
    /// </summary>
    public partial class frmProtocol : Form
    {
        /// <summary>
        /// Characters raised one by one through MsgReceived in real-time mode, from the reader
        /// thread; the timer shows them.
        /// </summary>
        private StringBuilder rt_received = new StringBuilder();
        private Dictionary<Scaler, int> sentShown = new Dictionary<Scaler, int>();
        private Dictionary<Scaler, int> receivedShown = new Dictionary<Scaler, int>();

        public frmProtocol()
        {
            InitializeComponent();
        }

        private void frmProtocol_Load(object sender, EventArgs e)
        {
            clsGlobal.bProtocalActive = true;
            chkRealTime.Checked = clsGlobal.bProtocolRealTime;
            foreach (Scaler s in clsGlobal.Tested_S_List)
            {
                chklist_scaler.Items.Add(s.scaler_display, s.AssignProtocol > 0);
                combScaler_list.Items.Add(s.scaler_display);
                s.MsgReceived += new MsgReceivedDelegate(scaler_MsgReceived);
            }
            if (combScaler_list.Items.Count > 0) combScaler_list.SelectedIndex = 0;
            tmrRefresh.Start();
        }

        private void frmProtocol_FormClosed(object sender, FormClosedEventArgs e)
        {
            tmrRefresh.Stop();
            clsGlobal.bProtocalActive = false;
            foreach (Scaler s in clsGlobal.Tested_S_List)
            {
                s.MsgReceived -= new MsgReceivedDelegate(scaler_MsgReceived);
            }
        }

        private void scaler_MsgReceived(char c)
        {
            lock (rt_received)
            {
                rt_received.Append(c);
            }
        }

        private void chklist_scaler_ItemCheck(object sender, ItemCheckEventArgs e)
        {
            clsGlobal.Tested_S_List[e.Index].AssignProtocol = (e.NewValue == CheckState.Checked) ? 1 : 0;
        }

        private void chkRealTime_CheckedChanged(object sender, EventArgs e)
        {
            clsGlobal.bProtocolRealTime = chkRealTime.Checked;
        }

        /// <summary>
        /// Appends what each watched scaler has recorded since the last tick, a line per scaler
        /// and tick.
        /// </summary>
        private void tmrRefresh_Tick(object sender, EventArgs e)
        {
            StringBuilder sent = new StringBuilder();
            StringBuilder received = new StringBuilder();
            foreach (Scaler s in clsGlobal.Tested_S_List)
            {
                if (s.AssignProtocol > 0)
                {
                    sent.Append(NewPart(s, s.SentMsg, sentShown));
                    if (!clsGlobal.bProtocolRealTime) received.Append(NewPart(s, s.ReceivedMsg, receivedShown));
                }
            }
            if (clsGlobal.bProtocolRealTime)
            {
                lock (rt_received)
                {
                    received.Append(rt_received.ToString());
                    rt_received.Length = 0;
                }
            }
            if (sent.Length > 0) txtSent.AppendText(sent.ToString());
            if (received.Length > 0) txtReceived.AppendText(received.ToString());
        }

        /// <summary>
        /// The part of msg not shown yet, after the scaler's name; from the start again once the
        /// record has been cleared.
        /// </summary>
        private static string NewPart(Scaler s, string msg, Dictionary<Scaler, int> shown)
        {
            int from;
            if (!shown.TryGetValue(s, out from) || from > msg.Length) from = 0;
            shown[s] = msg.Length;
            return msg.Length > from ? s.scaler_display + ": " + msg.Substring(from) + "\r\n" : "";
        }

        private void btnClear_Click(object sender, EventArgs e)
        {
            foreach (Scaler s in clsGlobal.Tested_S_List)
            {
                if (s.AssignProtocol > 0)
                {
                    s.SentMsg = "";
                    s.ReceivedMsg = "";
                }
            }
            lock (rt_received)
            {
                rt_received.Length = 0;
            }
            sentShown.Clear();
            receivedShown.Clear();
            txtSent.Clear();
            txtReceived.Clear();
        }

        /// <summary>
        /// Text goes out as a native frame ending in a carriage return, e.g. "F84004100D297" reads
        /// the firmware version; hex is bytes separated by spaces, e.g. "53 07 A2 01 00 00 00 00
        /// 3F". The message is recorded in SentMsg as the scaler records its own frames.
        /// </summary>
        private void btnSend_Click(object sender, EventArgs e)
        {
            if (combScaler_list.SelectedIndex < 0) return;
            Scaler s = clsGlobal.Tested_S_List[combScaler_list.SelectedIndex];
            if (radHex.Checked)
            {
                string[] token = txtMessage.Text.Split(new char[] { ' ', ',' }, StringSplitOptions.RemoveEmptyEntries);
                byte[] data = new byte[token.Length];
                try
                {
                    for (int i = 0; i < token.Length; i++) data[i] = Convert.ToByte(token[i], 16);
                }
                catch (Exception)
                {
                    MessageBox.Show(this, "Type the bytes as hex numbers separated by spaces.", "Protocol", MessageBoxButtons.OK, MessageBoxIcon.Information);
                    return;
                }
                s.sendHexMessage(data.Length, data);
                s.SentMsg += BitConverter.ToString(data).Replace("-", "") + "  ";
            }
            else
            {
                s.sendMessage(txtMessage.Text + "\r");
                s.SentMsg += txtMessage.Text + "\r  ";
            }
        }
    }
}
