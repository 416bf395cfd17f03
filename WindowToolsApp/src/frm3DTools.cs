using System;
using System.Collections.Generic;
using System.Windows.Forms;
using CommonLib;

namespace Tool3D
{
    /// <summary>
    /// 3D Tools: the 3D extraction flag (command 665) of each window of the assigned 3D scalers,
    /// read from the unit and written when changed.
    /// </summary>
    public partial class frm3DTools : Form
    {
        private const int DT_ADJ = 0x80;
        private const int EXTRACTION = (int)clsDataType.UserCommands.dtWCB_FLAGS_3D_EXTRACTION;
        private const int COL_VALUE = 3;

        /// <summary>
        /// One entry per grid row.
        /// </summary>
        private List<clsS_Window> lst_win = new List<clsS_Window>();

        public frm3DTools()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Lists windows A to P and Z (logos left out) and reads their flag in state 2, where
        /// replies are kept in each window's dt_win.
        /// </summary>
        private void frm3DTools_Load(object sender, EventArgs e)
        {
            foreach (Scaler s in clsGlobal.Tested_S_List)
            {
                if (!s.b3D) continue;
                s.cur_statue = 2;
                foreach (clsOutput op in s.s_output)
                {
                    foreach (clsS_Window w in op.s_win)
                    {
                        if (!char.IsUpper(w.winID)) continue;
                        lst_win.Add(w);
                        dgv3D.Rows.Add(s.scaler_display, op.outputID + 1, w.winID.ToString(), w.dt_win[EXTRACTION - DT_ADJ]);
                        w.addtoRead(EXTRACTION, 0);
                    }
                }
                s.sendNextMessage();
            }
            tmrRefresh.Start();
        }

        private void frm3DTools_FormClosed(object sender, FormClosedEventArgs e)
        {
            tmrRefresh.Stop();
        }

        /// <summary>
        /// Shows the values read back, except in the cell being edited. Setting a cell to the value
        /// the window already holds writes nothing.
        /// </summary>
        private void tmrRefresh_Tick(object sender, EventArgs e)
        {
            for (int i = 0; i < lst_win.Count; i++)
            {
                if (dgv3D.IsCurrentCellInEditMode && dgv3D.CurrentCell.RowIndex == i) continue;
                int val = lst_win[i].dt_win[EXTRACTION - DT_ADJ];
                if (!val.Equals(dgv3D.Rows[i].Cells[COL_VALUE].Value)) dgv3D.Rows[i].Cells[COL_VALUE].Value = val;
            }
        }

        private void dgv3D_CellValueChanged(object sender, DataGridViewCellEventArgs e)
        {
            if (e.RowIndex < 0 || e.RowIndex >= lst_win.Count || e.ColumnIndex != COL_VALUE) return;
            clsS_Window w = lst_win[e.RowIndex];
            object cell = dgv3D.Rows[e.RowIndex].Cells[COL_VALUE].Value;
            if (cell == null || (int)cell == w.dt_win[EXTRACTION - DT_ADJ]) return;
            w.scaler.cur_statue = 2;
            w.addtoRead(EXTRACTION, 0);
            w.writeValue(EXTRACTION, (int)cell);
        }
    }
}
