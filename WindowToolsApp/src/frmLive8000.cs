/*
 * On load, fills a list with the display names of the tested scalers whose b8000 flag is set; the
 * form does nothing else.
 */
using System;
using System.Windows.Forms;
using CommonLib;

namespace Live8000
{
    /// <summary>
    /// Event manager: lists the assigned 8000 scalers.
    /// </summary>
    public partial class frmLive8000 : Form
    {
        public frmLive8000()
        {
            InitializeComponent();
        }

        private void frmLive8000_Load(object sender, EventArgs e)
        {
            foreach (Scaler s in clsGlobal.Tested_S_List)
            {
                if (s.b8000) lstScaler.Items.Add(s.scaler_display);
            }
        }
    }
}
