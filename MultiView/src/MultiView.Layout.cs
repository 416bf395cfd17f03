/*
 * Handles the multiviewer form's Adjust and layout work. It fills the output-resolution list from
 * the first unit and writes the chosen resolution back to it. It reorders assigned scalers when a
 * unit's left or right button is clicked, then rebuilds the Adjust panel. It computes an output
 * rectangle for every scaler window in one of three layouts. Each layout stores its rectangles in
 * the shared out_win list, hands each one to the matching TranspControl on the display panel, and
 * queues it to the scaler window. Get_s_win_info and Get_window_nums must run first, because they
 * set the row count and window total the layouts divide by.
 */
using System;
using System.Windows.Forms;
using System.Drawing;
using CommonLib;

namespace MultiView
{
    public partial class MultiView : Form
    {
        #region UI panel

        /// <summary>
        /// Does nothing in demo mode or when another tab is shown; otherwise it refreshes the unit
        /// IDs, rebuilds the list and then reads the current output resolution.
        /// </summary>
        private void Update_OutputRes()
        {
            if (!clsGlobal.bDemo)
            {
                if (ctlMultiViewer.SelectedTab == tabAdjust)
                {
                    Get_First_Unit_ID();
                    Get_Last_Unit_ID();

                    // When res_datas is empty the list is not cleared and keeps its earlier items.
                    if (First_unit.res_datas.Count > 0)
                    {
                        if (OutputRes.Items.Count > 0)
                        {
                            OutputRes.Items.Clear();
                        }
                        // Entries with a null Name are skipped, so list positions and res_datas
                        // indices stop matching once any name is null.
                        for (int i = 0; i < First_unit.res_datas.Count; i++)
                        {
                            if (First_unit.res_datas[i].Name != null)
                            {
                                OutputRes.Items.Add(First_unit.res_datas[i].Name);
                            }
                        }
                    }

                    GetOutputResolution();
                }
            }
        }

        /// <summary>
        /// Writes the list position plus one to sub-address 0x83 of First_unit and sends it at
        /// once; picking the third item (index 2) writes 3.
        /// </summary>
        public void SetResolution()
        {

            if (OutputRes.Items.Count > 0)
            {
                int dt = OutputRes.SelectedIndex;
                int addr = 0x83;

                First_unit.addtoWrite(addr, (dt + 1));
                First_unit.sendNextMessage();
            }
        }

        private void OutputRes_SelectedIndexChanged(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// Only raises bSetRes; SetResolution is not called from here.
        /// </summary>
        private void OutputRes_MouseUp(object sender, MouseEventArgs e)
        {
            bSetRes = true;
        }

        #endregion

        #region Adjust
        // Be used for each unit
        // Left Right Button onClick

        void Left_Right_Btn_Clicked()
        {
            // Each flag is cleared before the move so one click moves a unit once; if both flags
            // are set, left wins.
            for (int i = 0; i < Lst_unit.Count; i++)
            {
                if (Lst_unit[i].bLeft_Clicked)
                {
                    Lst_unit[i].bLeft_Clicked = false;
                    MoveLeft(i);
                }
                else if (Lst_unit[i].bRight_Clicked)
                {
                    Lst_unit[i].bRight_Clicked = false;
                    MoveRight(i);
                }
            }


        }

        /// <summary>
        /// The position i in Lst_unit is used directly as a position in MultiView_assigned, so
        /// u_idx must be at least 1. With indices 0,1,2, moving the unit at 1 swaps its index with
        /// its neighbour's (1→0, 0→1), and the sort then puts it first.
        /// </summary>
        private void MoveLeft(int u_idx)
        {
            if (!clsGlobal.bDemo)
            {
                // Any reorder discards the current configuration and re-enables the Config button.
                bConfig = false;
                btnConfig.Enabled = true;

                MultiView_assigned[u_idx].MultiViewer_index--;
                MultiView_assigned[u_idx - 1].MultiViewer_index++;

                // Sorting by MultiViewer_index turns the swapped indices back into list order,
                // which later position lookups rely on.
                MultiView_assigned.Sort(new Comparison<Scaler>(CompareByIndex));


                // Exactly one entry, the last after sorting, carries bLast_Multiviewer.
                for (int i = 0; i < MultiView_assigned.Count; i++)
                {
                    if (i == MultiView_assigned.Count - 1)
                        MultiView_assigned[i].bLast_Multiviewer = true;
                    else
                        MultiView_assigned[i].bLast_Multiviewer = false;
                }

                UpdateAdjust();
            }
        }

        /// <summary>
        /// Mirror of MoveLeft; u_idx must be below Count - 1, since u_idx + 1 is read.
        /// </summary>
        private void MoveRight(int u_idx)
        {
            if (!clsGlobal.bDemo)
            {
                bConfig = false;
                btnConfig.Enabled = true;

                MultiView_assigned[u_idx].MultiViewer_index++;
                MultiView_assigned[u_idx + 1].MultiViewer_index--;
                MultiView_assigned.Sort(new Comparison<Scaler>(CompareByIndex));

                for (int i = 0; i < MultiView_assigned.Count; i++)
                {
                    if (i == MultiView_assigned.Count - 1)
                        MultiView_assigned[i].bLast_Multiviewer = true; // the last need be selected 
                    else
                        MultiView_assigned[i].bLast_Multiviewer = false;
                }

                UpdateAdjust();
            }
        }

        /// <summary>
        /// Ascending order by MultiViewer_index.
        /// </summary>
        private static int CompareByIndex(Scaler x, Scaler y)
        {
            return x.MultiViewer_index.CompareTo(y.MultiViewer_index);
        }

        /// <summary>
        /// The panel and Lst_unit are emptied before init_load rebuilds them, so units are not
        /// added twice; the resolution list and background input are refreshed after.
        /// </summary>
        private void UpdateAdjust()
        {
            pnl_Adjust.Controls.Clear();
            Lst_unit.Clear();
            init_load();
            Update_OutputRes();
            Update_BGInput();
        }

        private void Update_location()
        {
            foreach (Ctl_Unit unit in Lst_unit)
            {
                unit.Location = Get_Unit_Location(unit.cur_scaler.MultiViewer_index);
            }
        }

        /// <summary>
        /// Each index moves 159 pixels right, with Y left at 0. An index equal to the assigned
        /// count, one past the last scaler, gets 20 more and the Y of chkBGInput. With 3 assigned,
        /// index 2 gives (318, 0) and index 3 gives (497, chkBGInput.Y).
        /// </summary>
        private Point Get_Unit_Location(int unit_idx)
        {
            Point p = new Point();
            p.X += (unit_idx * 159);
            if (unit_idx == MultiView_assigned.Count)
            {
                p.X += 20;
                p.Y = chkBGInput.Location.Y;
            }
            return p;
        }
        #endregion

        #region Configuration
        /// <summary>
        /// The number of assigned scalers becomes the number of rows in Window_Calculate and
        /// Window_Calculate_Aspect.
        /// </summary>
        private void Get_s_win_info()
        {
            disp_layer_num = MultiView_assigned.Count;
        }
        /// <summary>
        /// Sums win_numbers over all assigned scalers.
        /// </summary>
        private void Get_window_nums()
        {
            window_nums = 0;
            foreach (Scaler s in MultiView_assigned)
            {
                window_nums += s.win_numbers;
            }

        }

        /// <summary>
        /// Returns before any layout when there are no windows, since the grid layout would then
        /// have zero rows to divide by.
        /// </summary>
        private void btnLineup_Click(object sender, EventArgs e)
        {
            Get_s_win_info();
            Get_window_nums();
            if (window_nums == 0)
            {
                return;
            }
            Window_Calculate_Aspect_lineup();

            Update_display_size();
        }

        #region Layout Type

        private void btnLayout_Click(object sender, EventArgs e)
        {

            Get_s_win_info();
            Get_window_nums();
            if (window_nums == 0)
            {
                return;
            }
            Window_Calculate_Aspect();

            Update_display_size();

        }

        #endregion

        /// <summary>
        /// Plain even tiling, computed without the zero-window check used by the other two buttons.
        /// </summary>
        private void btnDef_Click(object sender, EventArgs e)
        {
            Get_s_win_info();
            Get_window_nums();
            Window_Calculate();

            Update_display_size();
        }



        #endregion

        #region Pixel Assignment

        /// <summary>
        /// Reads each window's stored output start and size from output 0, bounds each with
        /// Good_val between 0 and PIXELMAX, and redraws it.
        /// </summary>
        public void Update_alldt()
        {
            foreach (Scaler s in MultiView_assigned)
            {
                for (int i = 0; i < s.win_numbers; i++)
                {
                    Update_Display_Window(s, i, Good_val(s.s_output[0].s_win[i].dt_win[SubAddress.ADDR_SW_OUTHSTART], 0, PIXELMAX),
                                                Good_val(s.s_output[0].s_win[i].dt_win[SubAddress.ADDR_SW_OUTVSTART], 0, PIXELMAX),
                                                Good_val(s.s_output[0].s_win[i].dt_win[SubAddress.ADDR_SW_OUTHSIZE], 0, PIXELMAX),
                                                Good_val(s.s_output[0].s_win[i].dt_win[SubAddress.ADDR_SW_OUTVSIZE], 0, PIXELMAX));
                }
            }
        }

        // n*2/ n*4 fix layout

        public void Window_Calculate_Aspect_lineup()
        {
            // window_nums is capped at out_win.Count and must be nonzero, or Row would be 0 below.
            if (window_nums > out_win.Count)
                window_nums = out_win.Count;


            int Row = 1;// numbers of line
            int Column = 2;

            // 2 windows give 1×2, 4 give 2×2, 6 give 2×3. Any other count uses 4 columns and
            // ceil(n/4) rows: 5 windows give 2 rows, 3 windows give 1 row.
            switch (window_nums)
            {
                case 2:
                    Row = 1;
                    Column = 2;
                    break;

                case 4:
                    Row = 2;
                    Column = 2;
                    break;

                case 6:
                    Row = 2;
                    Column = 3;
                    break;

                default:
                    Column = 4;
                    Row = window_nums / 4;
                    if (window_nums % 4 != 0)
                    {
                        Row += 1;
                    }
                    break;

            }

            // Cell size from integer division; 1920×1080 with a 2×2 grid gives 960×540 cells.
            int BaseX = (output_res_W / Column);
            int BaseY = (output_res_H / Row);
            double input_aspect;
            int half_x, half_y, x_index, y_index, idx;
            // Every out_win entry is placed by its own position: row idx / Column, column idx %
            // Column; idx 5 with 4 columns lands in row 1, column 1.
            for (idx = 0; idx < out_win.Count; idx++)
            {
                foreach (Scaler s in MultiView_assigned)
                {
                    if (s.index == out_win[idx].scaler_index)
                    {
                        // Width fills the cell and height follows the input's V/H ratio. A
                        // 1920×1080 input in a 960-wide cell gets 540 high. The window is then
                        // centred vertically on the cell middle: with BaseY 540, half_y is 270 and
                        // the start is 0.
                        input_aspect = (double)s.s_output[0].s_win[out_win[idx].window_index].input_res_V / (double)s.s_output[0].s_win[out_win[idx].window_index].input_res_H;
                        // preferrable horizontal.
                        out_win[idx].OUT_H_Size = BaseX;
                        out_win[idx].OUT_V_Size = (int)(BaseX * input_aspect);

                        y_index = idx / Column;
                        x_index = idx % Column;

                        half_x = x_index * BaseX + BaseX / 2;
                        half_y = y_index * BaseY + BaseY / 2;

                        out_win[idx].OUT_H_Start = x_index * BaseX;

                        out_win[idx].OUT_V_Start = half_y - (out_win[idx].OUT_V_Size / 2);

                        // Passing true resets the matching control to its default aspect ratio.
                        Pixel_Update(s, idx, out_win[idx].window_index, true);

                        SendDt_OUT(s, idx, out_win[idx].window_index);
                        break;
                    }
                }
            }
        }

        /// <summary>
        /// Gives each scaler one row, in list order, of height output_res_H / disp_layer_num, and
        /// splits that row's width evenly among its windows. idx runs on across scalers, so out_win
        /// needs an entry for every window. With 2 scalers and 1920×1080, a first scaler with 3
        /// windows gets 640-wide cells, and its window 1 starts at X 640, centred around Y 270.
        /// </summary>
        public void Window_Calculate_Aspect()
        {
            int idx = 0;

            int BaseX, BaseY;
            int half_x, half_y;
            double input_aspect;

            for (int j = 0; j < MultiView_assigned.Count; j++)
            {
                BaseX = (output_res_W / MultiView_assigned[j].win_numbers);
                BaseY = (output_res_H / disp_layer_num);
                for (int i = 0; i < MultiView_assigned[j].win_numbers; i++)
                {
                    input_aspect = (double)MultiView_assigned[j].s_output[0].s_win[i].input_res_V / (double)MultiView_assigned[j].s_output[0].s_win[i].input_res_H;
                    // preferrable horizontal.
                    out_win[idx].OUT_H_Size = BaseX;
                    out_win[idx].OUT_V_Size = (int)(BaseX * input_aspect);

                    half_x = BaseX * i + (BaseX / 2);
                    half_y = BaseY * j + (BaseY / 2);

                    out_win[idx].OUT_H_Start = BaseX * i;

                    out_win[idx].OUT_V_Start = half_y - (out_win[idx].OUT_V_Size / 2);

                    Pixel_Update(MultiView_assigned[j], idx, i, true);

                    SendDt_OUT(MultiView_assigned[j], idx, i);

                    idx++;
                }
            }
        }


        /// <summary>
        /// Same rows and columns as Window_Calculate_Aspect, but each window fills its whole cell.
        /// The second of two scalers with 2 windows at 1920×1080 puts window 1 at (960, 540), size
        /// 960×540.
        /// </summary>
        public void Window_Calculate()
        {
            int idx = 0;

            int BaseX;
            int BaseY;

            for (int j = 0; j < MultiView_assigned.Count; j++)
            {
                BaseX = (output_res_W / MultiView_assigned[j].win_numbers);
                BaseY = (output_res_H / disp_layer_num);
                for (int i = 0; i < MultiView_assigned[j].win_numbers; i++)
                {
                    out_win[idx].OUT_H_Start = BaseX * i;
                    out_win[idx].OUT_V_Start = BaseY * j;
                    out_win[idx].OUT_H_Size = BaseX;
                    out_win[idx].OUT_V_Size = BaseY;

                    // Passing false makes each control take its ratio from its current size.
                    Pixel_Update(MultiView_assigned[j], idx, i, false);
                    SendDt_OUT(MultiView_assigned[j], idx, i);
                    idx++;
                }
            }
        }

        /// <summary>
        /// Matches controls by runtime type name, scaler index and window label. The first match
        /// gets the out_win entry itself, not a copy, so later changes to that entry are seen by
        /// the control.
        /// </summary>
        private void Pixel_Update(Scaler s, int out_index, int window_index, bool bARatio)
        {
            foreach (Control C in pnl_display.Controls)
            {
                if (C.GetType().ToString() == "MultiView.TranspControl")
                {
                    TranspControl win = (TranspControl)C;
                    if (win.link_scaler.index == s.index)
                    {
                        if (win.lbl_win == Get_cur_win(window_index.ToString()))
                        {
                            win.out_win_pixel = out_win[out_index];
                            win.Update_Aspect_ratio(bARatio);
                            break;
                        }
                    }
                }
            }
        }

        #region send_pixel

        /// <summary>
        /// Queues the four output registers for the window. Only window 0 calls sendNextMsg; calls
        /// for any other window only queue their writes.
        /// </summary>
        public void SendDt_OUT(Scaler s, int out_idx, int window_idx)
        {
            s.s_output[0].s_win[window_idx].addtoWrite(SubAddress.ADDR_BASIC_OUTHSTART, out_win[out_idx].OUT_H_Start);
            s.s_output[0].s_win[window_idx].addtoWrite(SubAddress.ADDR_BASIC_OUTVSTART, out_win[out_idx].OUT_V_Start);
            s.s_output[0].s_win[window_idx].addtoWrite(SubAddress.ADDR_BASIC_OUTHSIZE, out_win[out_idx].OUT_H_Size);
            s.s_output[0].s_win[window_idx].addtoWrite(SubAddress.ADDR_BASIC_OUTVSIZE, out_win[out_idx].OUT_V_Size);
            if (window_idx == 0)
            {
                s.s_output[0].s_win[window_idx].sendNextMsg();
            }
        }

        #endregion

        #endregion

        delegate void DTChanged_Basic();
        delegate void DTChanged_MultiView();
    }

    /// <summary>
    /// One output window rectangle in output pixels, tagged with its scaler index and window index.
    /// Start defaults to 0,0 and size to 640×960.
    /// </summary>
    public class Output_Pixel
    {
        public int scaler_index = 0;
        public int window_index = 0;
        public int OUT_H_Start = 0;
        public int OUT_V_Start = 0;
        public int OUT_H_Size = 640;
        public int OUT_V_Size = 960;
    }
}
