using System;
using System.Collections.Generic;
using System.Windows.Forms;
using Communication;

namespace CommonLib
{
    /// <summary>
    /// "Configure Scalers": adds units by IP address or serial port, tests them, and keeps the
    /// tested ones in clsGlobal.Tested_S_List. Opened with true after a file load, it lists and
    /// tests the units that the file put in Tested_S_List.
    /// </summary>
    public partial class frmScalerAssign : Form
    {
        // A preset recall and the window reads that follow it get this long to complete.
        const int PRESET_READ_TIMEOUT_MS = 30000;

        private List<Scaler> scalers = new List<Scaler>();
        private Dictionary<Scaler, userEvent> handlers = new Dictionary<Scaler, userEvent>();
        private bool bFile;

        public frmScalerAssign()
        {
            InitializeComponent();
            foreach (Scaler s in clsGlobal.Tested_S_List) Add_Row(s);
        }

        public frmScalerAssign(bool bFile) : this()
        {
            this.bFile = bFile;
        }

        private void frmScalerAssign_Load(object sender, EventArgs e)
        {
            if (bFile)
                foreach (Scaler s in scalers.ToArray()) Test(s);
        }

        private void rad_IP_CheckedChanged(object sender, EventArgs e)
        {
            pnl_IP.Enabled = rad_IP.Checked;
            txtPort.Enabled = !rad_IP.Checked;
        }

        private void btnAdd_Click(object sender, EventArgs e)
        {
            if (scalers.Count >= clsGlobal.MAX_S_NUM) return;

            Scaler s = new Scaler();
            s.index = 1;
            foreach (Scaler other in scalers)
                if (other.index >= s.index) s.index = other.index + 1;
            s.scalerName = txtName.Text.Trim() == "" ? "scaler" + s.index : txtName.Text.Trim();
            if (rad_IP.Checked)
            {
                s.commsType = CommsType.ETHERNET;
                s.ipAddress = new string[] { txtIP1.Text.Trim(), txtIP2.Text.Trim(), txtIP3.Text.Trim(), txtIP4.Text.Trim() };
            }
            else
            {
                s.commsType = CommsType.SERIAL;
                s.port = txtPort.Text.Trim();
            }
            Add_Row(s);
            Test(s);
        }

        private void Add_Row(Scaler s)
        {
            scalers.Add(s);
            handlers[s] = delegate { Test_changed(s, s.testResult, s.testOK); };
            s.onTest += handlers[s];
            ListViewItem item = new ListViewItem(new string[] { s.scalerName, "", s.productLabel, s.testResult });
            item.Tag = s;
            lstScalers.Items.Add(item);
        }

        private void Test(Scaler s)
        {
            s.clearTest();
            s.err_count = 0;
            Row(s).SubItems[3].Text = "";
            s.test();
        }

        /// <summary>
        /// onTest comes from the UI thread, the reader thread and the timer, so the result is taken
        /// when the event fires and shown on the UI thread.
        /// </summary>
        private void Test_changed(Scaler s, string result, bool ok)
        {
            try
            {
                BeginInvoke(new MethodInvoker(delegate { Show_result(s, result, ok); }));
            }
            catch (InvalidOperationException)
            {
            }
        }

        private void Show_result(Scaler s, string result, bool ok)
        {
            ListViewItem item = Row(s);
            if (item == null) return;
            // A link that could not be opened keeps that message; the timeouts that follow it
            // would only say "Not responding."
            if (!ok && item.SubItems[3].Text.StartsWith("Can't access")) return;

            item.SubItems[1].Text = s.strAddress;
            item.SubItems[2].Text = s.productLabel;
            item.SubItems[3].Text = result;
            if (ok && s.cur_statue == 0xff)
            {
                // The connection test is over: leave its state, in which only reads are sent and
                // a second timeout closes the link.
                s.cur_statue = 0;
                if (!clsGlobal.Tested_S_List.Contains(s)) clsGlobal.Tested_S_List.Add(s);
            }
        }

        private ListViewItem Row(Scaler s)
        {
            foreach (ListViewItem item in lstScalers.Items)
                if (item.Tag == s) return item;
            return null;
        }

        private Scaler Selected()
        {
            if (lstScalers.SelectedItems.Count == 0) return null;
            return (Scaler)lstScalers.SelectedItems[0].Tag;
        }

        private void btnTest_Click(object sender, EventArgs e)
        {
            Scaler s = Selected();
            if (s != null) Test(s);
        }

        private void btnRemove_Click(object sender, EventArgs e)
        {
            Scaler s = Selected();
            if (s == null) return;
            s.close();
            s.onTest -= handlers[s];
            clsGlobal.Tested_S_List.Remove(s);
            scalers.Remove(s);
            lstScalers.Items.Remove(Row(s));
        }

        /// <summary>
        /// Recalls each preset on the unit and reads its window data, which Scaler records into
        /// Preset_data while cur_preset_index names the preset (state 6).
        /// </summary>
        private void btnReadPreset_Click(object sender, EventArgs e)
        {
            Scaler s = Selected();
            if (s == null || !s.testOK || s.Preset_data == null) return;

            Cursor = Cursors.WaitCursor;
            int statue = s.cur_statue;
            for (int i = 1; i <= s.preset_numbers; i++)
            {
                clsGlobal.cur_preset_index = i;
                s.cur_statue = 6;
                s.Run_preset(i);
                s.sync_dt(false, true);
                DateTime end = DateTime.Now.AddMilliseconds(PRESET_READ_TIMEOUT_MS);
                while ((s.busy || frmProgress.Pending(s) > 0) && DateTime.Now < end)
                {
                    Application.DoEvents();
                    System.Threading.Thread.Sleep(10);
                }
            }
            clsGlobal.cur_preset_index = 0;
            s.cur_statue = statue;
            s.preset_detail = true;
            s.preset_detail_numbers = s.preset_numbers;
            Cursor = Cursors.Default;
        }

        private void btnClose_Click(object sender, EventArgs e)
        {
            Close();
        }

        /// <summary>
        /// Units that never tested OK are not kept, so their links are closed.
        /// </summary>
        private void frmScalerAssign_FormClosed(object sender, FormClosedEventArgs e)
        {
            foreach (Scaler s in scalers)
            {
                s.onTest -= handlers[s];
                if (!clsGlobal.Tested_S_List.Contains(s)) s.close();
            }
        }
    }
}
