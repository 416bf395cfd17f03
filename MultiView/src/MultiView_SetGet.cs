/*
 * Reads the assigned scaler units' stored per-window values (dt_win) and turns them into a
 * multiviewer preview and edit surface. The values give the output and input resolutions and the
 * window placement, and windows are converted to pixel placement. btnConfig_Click sets the order:
 * scaler list, per-unit output resolution, input resolutions, window buttons, pixel conversion,
 * input list, then panel sizing, ratios, event wiring and window selection. Form fields such as
 * cur_scaler, win_idx, cur_win, output_res_W/H and the two ratio pairs link panel pixels to device
 * pixels. Writes are queued with addtoWrite and flushed by sendNextMessage, while colour and layer
 * changes use sendWriteMessage followed by a 100 ms pause.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using CommonLib;
using System.Windows.Forms;
using System.Threading;
using MultiView;

namespace MultiView
{
    public partial class MultiView : Form
    {
        /// <summary>
        /// Returns the iChip of the first source on the first assigned unit whose src text equals
        /// src_string, or 0 when nothing matches or the list is empty. The first match wins if
        /// names repeat.
        /// </summary>
        private int Get_6204_BG_Src(string src_string)
        {
            int BG_src = 0;
            // Only MultiView_assigned[0] is consulted, so at least one unit must be assigned
            // before this runs.
            for (int ic = 0; ic < MultiView_assigned[0].lst_Src.Count; ic++)
            {
                if (src_string == MultiView_assigned[0].lst_Src[ic].src)
                {
                    BG_src = MultiView_assigned[0].lst_Src[ic].iChip;  
                    break;
                }
            }
            return BG_src;
        }
        /// <summary>
        /// Picks the background source index. For the 6000 family, a label containing "6104" gives
        /// the fixed D4K_BG_idx, "6204" looks up the combo text, and any other label leaves 0. The
        /// 6104 test comes first, so a label containing both strings gives 20.
        /// </summary>
        private int Get_BG_Source()
        {
            int BG_src_idx = 0;
            int D4K_BG_idx = 20;
            if (bFirst_Is6000)
            {
                if (MultiView_assigned[0].productLabel.Contains("6104"))
                {
                    BG_src_idx = D4K_BG_idx;
                }
                else if (MultiView_assigned[0].productLabel.Contains("6204"))
                {
                    BG_src_idx = Get_6204_BG_Src(combBGInput.Text);
                }
            }
            else
            {
                // For the 750 family, index 0 selects DVI1 (16); any other selection selects DVI2
                // (17).
                if (BG_750_index == 0)
                {
                    BG_src_idx = DVI1;
                }
                else
                {
                    BG_src_idx = 17;
                }
            }
            
            return BG_src_idx;
        }

        /// <summary>
        /// Queues the mix mode on units flagged bLast_Multiviewer. The value is 2 with background
        /// input on and 0 with it off. When background input is on, it also queues the source
        /// chosen by Get_BG_Source, and then one sendNextMessage flushes the queued writes.
        /// </summary>
        private void SendBGInputDt()
        {
            int subaddress = SubAddress.ADDR_VIEWER_MIX_MODE;
            int mix_mode = bInputBG ? 2 : 0;
            foreach (Scaler unit in MultiView_assigned)
            {
                if (unit.bLast_Multiviewer)
                {
                    unit.addtoWrite(subaddress, mix_mode);

                    if (bInputBG)
                    {
                        subaddress = SubAddress.ADDR_SRC_INPUT_SELECT;
                        unit.addtoWrite(subaddress, Get_BG_Source());//source
                    }

                    unit.sendNextMessage();
                }
            }

           
        }

        /// <summary>
        /// Calls Wins_box.Remove once for every control on the panel. With an empty panel, nothing
        /// is called.
        /// </summary>
        private void pnl_display_Click(object sender, EventArgs e) // un-active all window
        {
            foreach (Control item in pnl_display.Controls)
            {

                Wins_box.Remove();
            }
        }

        /// <summary>
        /// Rebuilds Lst_input from scratch. Lst_unit[i] supplies the first/last/750 flags for
        /// MultiView_assigned[i], so both lists must be in the same order and Lst_unit must be at
        /// least as long.
        /// </summary>
        private void Create_InputList() // just for MultiView_assigned assigned
        {
            Lst_input.Clear();
            if (MultiView_assigned.Count > 0)
            {
                for (int i = 0; i < MultiView_assigned.Count; i++)//loop scaler
                {
                    AddingInput(Lst_unit[i].bFirst, Lst_unit[i].bLast, Lst_unit[i].bIs750, MultiView_assigned[i], i);
                }
            }
        }

        /// <summary>
        /// Adds a unit's selectable inputs to Lst_input. 750 units consider 4 slots and others 9,
        /// while b8000 units use their real source count. A non-first 750 unit starts at slot 1, so
        /// a second 750 with 6 sources offers slots 1 to 3. Slots past lst_Src.Count are skipped.
        /// </summary>
        private void AddingInput(bool bFirst, bool bLast, bool bIs750, Scaler s, int s_idx) //loop all inputs
        {
            int model_in_numb = 0;
            int start = 0;

            if (bIs750)
            {
                model_in_numb = 4;
                if (bFirst)
                    start = 0;
                else
                    start = 1;
            }
            else
            {
                model_in_numb = 9;
            }

            if (s.b8000)
                model_in_numb = s.lst_Src.Count;

            for (int i = start; i < model_in_numb; i++)
            {
                if (i < s.lst_Src.Count)
                {
                    // A source found locked by the unit is marked here. Since this code only ever
                    // sets b_lock_src to true, a marked source stays excluded on later rebuilds.
                    if (s.IsLockInput(s.lst_Src[i].iChip))
                    {
                        s.lst_Src[i].b_lock_src = true;
                    }
                    if (!s.lst_Src[i].b_lock_src)
                    {
                        clsInput Content = new clsInput();
                        Content.cur_scaler = s;   
                        Content.cur_source = s.lst_Src[i];
                        // display_color needs an entry for every unit index, so each unit's inputs
                        // share one colour.
                        Content.Display_Color = display_color[s_idx];
                        Lst_input.Add(Content);  
                    }
                }
            }
        }

        /// <summary>
        /// Sets First_unit to the first unit whose MultiViewer_index is 0. If none matches, or no
        /// unit is assigned, First_unit keeps whatever it held before.
        /// </summary>
        private void Get_First_Unit_ID()
        {
            int i_count = MultiView_assigned.Count;
            if (i_count == 0)
            {
                return;
            }
            for (int i = 0; i < i_count; i++)
            {
                if (MultiView_assigned[i].MultiViewer_index == 0)
                {
                    First_unit = MultiView_assigned[i];
                    return;
                }
            }
        }

        /// <summary>
        /// Sets Last_unit to the unit whose MultiViewer_index equals count - 1. With three units it
        /// looks for index 2. If none matches, the earlier value is kept.
        /// </summary>
        private void Get_Last_Unit_ID()
        {
            int i_count = MultiView_assigned.Count;
            if (i_count == 0)
            {
                return;
            }
            for (int i = 0; i < i_count; i++)
            {
                if (MultiView_assigned[i].MultiViewer_index == i_count - 1)
                {
                    Last_unit = MultiView_assigned[i];
                    return;
                }
            }
        }
        /// <summary>
        /// VIEWER_MIX_MODE
        /// </summary>
        private void Set_LockMixMode()
        {
            // The first unit always gets mix mode 0 and is flushed at once. Later units get 2 only
            // while bInputBG is set; otherwise they are left untouched rather than reset to 0.
            int subaddress = SubAddress.ADDR_VIEWER_MIX_MODE;
            for (int count = 0; count < MultiView_assigned.Count; count++)
            {
                if(count == 0)
                {
                    MultiView_assigned[count].addtoWrite(subaddress, 0);
                    MultiView_assigned[count].sendNextMessage();

                }
                else
                {
                    if (bInputBG)
                    {
                        MultiView_assigned[count].addtoWrite(subaddress, 2);
                        MultiView_assigned[count].sendNextMessage();
                    }
                }
            }
        }

        /// <summary>
        /// Sends a direct layer write carrying 'Z' and the window count to each unit flagged
        /// b_winZ, then sleeps 100 ms on the calling thread before the next unit.
        /// </summary>
        private void Set_WinZ_last()
        {
            int address = SubAddress.ADDR_LAYERS;
            int numWin;
            foreach (Scaler unit in MultiView_assigned)
            {
                if (unit.b_winZ )
                {
                    numWin = unit.win_numbers;
                    unit.sendWriteMessage(address, 0, 'Z', 0, numWin);
                    Thread.Sleep(100);
                }
            }
        }

        /// <summary>
        /// Fills each window's input_res_index from its stored selection and sets input_res_H/V. A
        /// positive index is looked up through Get_resolution_info, and 0 or less gives
        /// input_res_W_def/H_def. A unit with an empty resolution table stops the loop with a
        /// message, closes the form and returns false, and units handled before it keep their new
        /// values.
        /// </summary>
        public bool Get_Input_Resolution()
        {
            int width;
            int height;
            foreach (Scaler unit in MultiView_assigned)
            {
                if (unit.res_datas.Count > 0)
                {
                    // Each unit must have s_output[0] with at least win_numbers windows, because
                    // these indexes are not range-checked.
                    for (int i = 0; i < unit.win_numbers; i++)
                    {
                        unit.s_output[0].s_win[i].input_res_index = unit.s_output[0].s_win[i].dt_win[SubAddress.ADDR_IN_SELECTED_RESOLUTION];
                        if (unit.s_output[0].s_win[i].input_res_index > 0)
                        {
                            Get_resolution_info(unit, unit.s_output[0].s_win[i].input_res_index, out width, out height);
                            unit.s_output[0].s_win[i].input_res_H = width;
                            unit.s_output[0].s_win[i].input_res_V = height;
                        }
                        else
                        {
                            unit.s_output[0].s_win[i].input_res_H = input_res_W_def;
                            unit.s_output[0].s_win[i].input_res_V = input_res_H_def;

                        }

                    }
                }
                else
                {
                    MessageBox.Show("Please read all data!");
                    Close();
                    return false;
                }


            }
            return true;
        }

        /// <summary>
        /// The order matters. Get_lstScaler sets cur_scaler for Get_lstWin. Get_Scaler_res and
        /// Get_Input_Resolution fill the output and input sizes that Set_Pixel's conversions read.
        /// Get_size_ratio must run before any drag event scales coordinates with
        /// w_ratio_OUT/h_ratio_OUT.
        /// </summary>
        private void btnConfig_Click(object sender, EventArgs e) // config
        {
            // While bConfig is false, ctlMultiViewer_SelectedIndexChanged pushes the user off the
            // first tab.
            bConfig = true;

            Get_lstScaler();
            Get_Scaler_res();
            if (!Get_Input_Resolution())
            {
                Close();
                return;
            }

            Get_lstWin();

            // Set_Pixel returns false only when the user declines the conversion, and it has
            // already closed the form by then.
            if (!Set_Pixel())
            {
                return;
            }

            Create_InputList();// setting to every scaler
            Display_Source();

            Get_Display_Area();
            Get_Window_Size();
            Get_size_ratio();
            Display_Window();

            //------- layer
            Update_Layer_Display();
            
            // Wins_box keeps each handler once, however often it is added, so each drag event
            // fires once.
            foreach (Control ctl in pnl_display.Controls)
            {
                Wins_box.WireControl(ctl);

                Wins_box.ActiveChangeEvent += new ActiveChanged(Wins_box_ActiveChangeEvent);
                Wins_box.WindowSizeChangeEvent += new WindowSizeChanged(Wins_box_WindowSizeChangeEvent);
                Wins_box.WindowLocationChangeEvent += new WindowLocationChanged(Wins_box_WindowLocationChangeEvent);
            }
            // Changing tab raises ctlMultiViewer_SelectedIndexChanged, which may run Load_Color
            // before the display is refreshed.
            ctlMultiViewer.SelectedTab = tabOutput;
            UpdateAll(true);
            Update_display_size();

            //set source to active/selected window
            init_all_window_display();
        }

        /// <summary>
        /// Walks every unit, selecting it in the scaler combo and checking its window buttons from
        /// SUBSCREEN_MAX down to 0. Each check can raise bt_win_CheckedChanged, which brings that
        /// window's preview to the front. The descending walk leaves window 0 selected, except that
        /// the first unit ends on SUBSCREEN_MAX and the last on 0. A single unit takes the i == 0
        /// branch.
        /// </summary>
        private void init_all_window_display()
        {
            for (int i = 0; i < MultiView_assigned.Count; i++)
            {
                SetSelScaler(MultiView_assigned[i]);
                for (int j = SUBSCREEN_MAX; j >= 0; j--)
                {
                    SetSelWin(j);
                }

                if (i == 0)
                {
                    SetSelWin(SUBSCREEN_MAX);
                }
                else if (i == MultiView_assigned.Count - 1)
                {
                    SetSelWin(0);
                }
            }
        }

        /// <summary>
        /// Converts a panel drag into device start coordinates, truncating toward zero. With output
        /// width 1920 and panel width 960, w_ratio_OUT is 2.0 and X = 100 gives 200. The write goes
        /// to cur_scaler and win_idx, so the active window must already be set.
        /// </summary>
        void Wins_box_WindowLocationChangeEvent(int X, int Y)
        {
            int sendx = (int)(w_ratio_OUT * X);
            int sendy = (int)(h_ratio_OUT * Y);
            int address = SubAddress.ADDR_BASIC_OUTHSTART;
            cur_scaler.s_output[0].s_win[win_idx].addtoWrite(address, sendx);
            address = SubAddress.ADDR_BASIC_OUTVSTART;
            cur_scaler.s_output[0].s_win[win_idx].addtoWrite(address, sendy);
            cur_scaler.sendNextMessage();
        }

        void Wins_box_WindowSizeChangeEvent(Size size1, bool bAspect)
        {
            // Only the size is used for the conversion.
            Calculate_to_OUT(size1);
        }

        /// <summary>
        /// Scales a panel size to device pixels in the same way as the location handler. At ratios
        /// 2.0 by 2.0, a 480x270 box becomes 960x540. Both sizes are queued on the current window
        /// and flushed together.
        /// </summary>
        private void Calculate_to_OUT(System.Drawing.Size size1)
        {
            int width = (int)(w_ratio_OUT * size1.Width);
            int height = (int)(h_ratio_OUT * size1.Height);
            int address = SubAddress.ADDR_BASIC_OUTHSIZE;
            cur_scaler.s_output[0].s_win[win_idx].addtoWrite(address, width);
            address = SubAddress.ADDR_BASIC_OUTVSIZE;
            cur_scaler.s_output[0].s_win[win_idx].addtoWrite(address, height);
            cur_scaler.sendNextMessage();
        }

        /// <summary>
        /// Computes two reciprocal ratio pairs after Update_resolution runs: panel per device pixel
        /// for drawing, and device per panel pixel for events. With 1920x1080 output on a 960x540
        /// panel, ratio_width is 0.5 and w_ratio_OUT is 2.0. The division is in double, so a zero
        /// size gives Infinity or NaN rather than an exception.
        /// </summary>
        private void Get_size_ratio()
        {
            Update_resolution();
            ratio_width = (double)pnl_display.Size.Width / output_res_W;
            ratio_height = (double)pnl_display.Size.Height / (double)output_res_H;
            w_ratio_OUT = (double)output_res_W / (double)pnl_display.Size.Width;
            h_ratio_OUT = (double)output_res_H / (double)pnl_display.Size.Height;
        }

        /// <summary>
        /// res_idx is 1-based: index 1 reads res_datas[0]. An index of 0, or one past the list
        /// length, throws ArgumentOutOfRangeException, so callers pass only positive indexes.
        /// </summary>
        public void Get_resolution_info(Scaler s, int res_idx, out int res_h, out int res_v)
        {
            
            res_h = s.res_datas[res_idx - 1].HWidth;
            res_v = s.res_datas[res_idx - 1].VHeight;
        }

        /// <summary>
        /// Parses the form-wide selected output resolution into each unit's output_res_W/H. It does
        /// nothing while the selection is below 1. Units whose table is too short for that index
        /// are skipped and keep their earlier sizes.
        /// </summary>
        private void Get_Scaler_res()
        {
            if (cur_output_res_idx < 1)
            {
                return;
            }
            foreach (Scaler scaler in MultiView_assigned)
            {
                // The selected index is 1-based, so a list that ends exactly at it holds it.
                if (scaler.res_datas.Count >= cur_output_res_idx)
                {
                    // This stores the unit's own window-0 index, but the name below is looked up
                    // with the shared cur_output_res_idx.
                    scaler.output_res_index = scaler.s_output[0].s_win[0].dt_win[SubAddress.ADDR_BASIC_OUTPUT_RES];
                    {
                        string res = scaler.res_datas[cur_output_res_idx - 1].Name;
                        // For a name such as "1280x720p", the width is 1280, the second part
                        // "720p" has no 'i', and keeping leading digits gives 720. A name without
                        // 'x' throws IndexOutOfRangeException at dimension[1]. A failed TryParse
                        // leaves 0.
                        string[] dimension = res.Split('x');
                        // The name is split at 'x'. The text before it parses into output_res_W,
                        // and the digits after it (cut at any 'i') parse into output_res_H.
                        int.TryParse(dimension[0], out scaler.output_res_W);
                        dimension = dimension[1].Split('i');
                        string height_text = new string(dimension[0].Trim().TakeWhile(char.IsDigit).ToArray());
                        int.TryParse(height_text, out scaler.output_res_H);

                    }
                }
            }
        }

        /// <summary>
        /// Makes the panel follow the output aspect ratio: a 960-wide panel with 1920x1080 output
        /// becomes 960 * 1080 / 1920 = 540 high. A zero width skips the division.
        /// </summary>
        private void Get_Display_Area()
        {
            if (output_res_W != 0)
            {
                pnl_display.Height = pnl_display.Size.Width * output_res_H / output_res_W;
            }
        }

        /// <summary>
        /// Converts every window whose SourceMode is below 2 to pixel placement. The size is
        /// converted first, then the position, and then the aspect-mode and lock values are queued.
        /// Windows in mode 2 or above are left as they are. Units without outputs are skipped. It
        /// returns true unless the user declines the prompt.
        /// </summary>
        private bool Set_Pixel()
        {
            bool asked = false;

            foreach (Scaler unit in MultiView_assigned)
            {
                for (int i = 0; i < unit.win_numbers; i++)
                {
                    if (unit.s_output.Count < 1)
                        continue;

                    if (unit.s_output[0].s_win[i].SourceMode < 2)
                    {
                        // The user is asked once for all units. Answering No closes the form and
                        // stops conversion and the caller, before any window is converted.
                        if (!asked)
                        {
                            if (MessageBox.Show(this, "For the Multiviewer application to function correctly, CORIOtools suite will convert the current Aspect settings to ‘Pixel’ mode. This conversion process may cause slight value variations to window size and position. It may be necessary to reposition the window after initiating the Multiviewer application\n\nPlease be aware, Presets will need to be resaved with the new settings if previously configured in ‘Simple’ or ‘Advanced’ Aspect modes.\n\nTo continue press ‘Yes’ or press ‘No’ to return to the previous menu.", "Caution!", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                                == DialogResult.Yes)
                            {
                                asked = true;
                            }
                            else
                            {
                                Close();
                                return false;
                            }
                        }

                        // A zero value here makes both conversions treat shrink as off, which
                        // means 100 percent.
                        int bShrink = unit.s_output[0].s_win[i].dt_win[270];
                        SizeToPixmode(unit, i, bShrink);
                        LocationToPixmode(unit, i, bShrink);
                        // These two writes join the window's queue after the size and position
                        // writes, and the single sendNextMessage below flushes them.
                        unit.s_output[0].s_win[i].addtoWrite(SubAddress.ADDR_ASPECT_MODE, 0);

                        unit.s_output[0].s_win[i].addtoWrite(SubAddress.ADDR_LOCK_ASPECT_MODE, 2);

                        unit.sendNextMessage();
                    }
                }
            }
            return true;
        }

        /// <summary>
        /// Sets the visible input region from zoom and pan. A zoom of 0 is read as 100 so that
        /// nothing divides by zero. At input width 1920 and zoom 200, the visible width is 960,
        /// dPan is 0.5, and pan 50 gives a start of 1920 * 0.5 * 50 / 100 = 480, which centres the
        /// view. At zoom 100 or below, dPan is at most 0 and the start stays 0.
        /// </summary>
        private void INPixmode(Scaler s, int win_idx)
        {
            if (s.s_output.Count < 1)
                return;

            int zoom_ratio = trkZoom.Value > 0 ? trkZoom.Value : 100;

            int in_res_h = s.s_output[0].s_win[win_idx].input_res_H * 100 / zoom_ratio;
            int in_res_v = s.s_output[0].s_win[win_idx].input_res_V * 100 / zoom_ratio;
            int pan_h = 50;
            // TryParse writes 0 to its out argument on failure, so non-numeric pan text gives 0,
            // not the 50 set above.
            int.TryParse(txtPanH.Text, out pan_h);

            int pan_v = 50;
            int.TryParse(txtPanV.Text, out pan_v);

            int in_res_x = 0;
            int in_res_y = 0;
            double dPan = 1 - (100.00 / zoom_ratio);
            if (dPan > 0)
            {

                in_res_x = (int)(s.s_output[0].s_win[win_idx].input_res_H * dPan * pan_h / 100);
                in_res_y = (int)(s.s_output[0].s_win[win_idx].input_res_V * dPan * pan_v / 100);
            }
                //width
            s.s_output[0].s_win[win_idx].dt_win[SubAddress.ADDR_SW_INHSIZE] = in_res_h;
                //height
            s.s_output[0].s_win[win_idx].dt_win[SubAddress.ADDR_SW_INVSIZE] = in_res_v;

            s.s_output[0].s_win[win_idx].dt_win[SubAddress.ADDR_SW_INHSTART] = in_res_x;
            s.s_output[0].s_win[win_idx].dt_win[SubAddress.ADDR_SW_INVSTART] = in_res_y;

            // The stored values are queued in the order width, height, x start, y start, and one
            // flush sends them all.
            s.s_output[0].s_win[win_idx].addtoWrite(540, in_res_h);

            s.s_output[0].s_win[win_idx].addtoWrite(542, in_res_v);

            s.s_output[0].s_win[win_idx].addtoWrite(539, in_res_x);

            s.s_output[0].s_win[win_idx].addtoWrite(541, in_res_y);

            s.sendNextMessage();

        }

        /// <summary>
        /// Converts a window's output size to pixels. The width is the output width times h_shrink
        /// percent, so 1920 at 50 percent gives 960. For an input window on the last of several
        /// units, the height follows the input aspect: 1280x1024 input gives 960 * 1024 / 1280 =
        /// 768. Other input windows follow the output aspect, and output windows use v_shrink
        /// percent of the output height.
        /// </summary>
        private void SizeToPixmode(Scaler s, int win_idx, int bShrink)
        {
            int h_shrink = bShrink == 0 ? 100 : s.s_output[0].s_win[win_idx].H_Shrink;
            int v_shrink = bShrink == 0 ? 100 : s.s_output[0].s_win[win_idx].V_Shrink;
            if (s.s_output.Count < 1)
                return;
            
            // Shrink is a percentage of the output: with shrink off, h_shrink is 100 and the
            // window spans the full output_res_W.
            int new_x = s.output_res_W * h_shrink / 100;
            // Windows in a SourceMode other than 0 or 1 keep their existing vertical size.
            int new_y = s.s_output[0].s_win[win_idx].outVSize;
            if (s.s_output[0].s_win[win_idx].SourceMode == 0)//INPUT
            {
                if (s.bLast_Multiviewer && MultiView_assigned.Count > 1)
                {
                    if (s.s_output[0].s_win[win_idx].input_res_H > 0)
                    {
                        new_y = new_x * s.s_output[0].s_win[win_idx].input_res_V / s.s_output[0].s_win[win_idx].input_res_H;
                    }
                }
                else
                {
                    new_y = new_x * s.output_res_H / s.output_res_W;
                }
            }

            else if (s.s_output[0].s_win[win_idx].SourceMode == 1)//OUTPUT
            {
                new_y = s.output_res_H * v_shrink / 100;
            }

                //width
            s.s_output[0].s_win[win_idx].dt_win[SubAddress.ADDR_SW_OUTHSIZE] = new_x;
                //height
            s.s_output[0].s_win[win_idx].dt_win[SubAddress.ADDR_SW_OUTVSIZE] = new_y;

            s.s_output[0].s_win[win_idx].addtoWrite(SubAddress.ADDR_BASIC_OUTHSIZE, new_x);

            s.s_output[0].s_win[win_idx].addtoWrite(SubAddress.ADDR_BASIC_OUTVSIZE, new_y);

            s.sendNextMessage();


        }

        /// <summary>
        /// Converts a window's start position to pixels. x is the output width times (center minus
        /// half the shrink) percent, so center 50 and shrink 50 on 1920 gives 480, and a negative
        /// result is clamped to 0. The vertical value computed first is kept when input_res_H is 0
        /// or the mode is neither 0 nor 1.
        /// </summary>
        private void LocationToPixmode(Scaler s, int win_idx, int bShrink)
        {
            int h_shrink = bShrink == 0 ? 100 : s.s_output[0].s_win[win_idx].H_Shrink;
            int v_shrink = bShrink == 0 ? 100 : s.s_output[0].s_win[win_idx].V_Shrink;
            int out_x = s.s_output[0].s_win[win_idx].outHSize;
            int out_y = s.s_output[0].s_win[win_idx].outVSize;
            int center_x = s.s_output[0].s_win[win_idx].CENTER_H;
            int center_y = s.s_output[0].s_win[win_idx].CENTER_V;
            int newSx = (int)(s.output_res_W * (center_x - (double)h_shrink / 2)) / 100;
            if (newSx < 0)
                newSx = 0;
            int newSy = (s.output_res_H * (center_y - s.s_output[0].s_win[win_idx].H_Shrink / 2) / 100);
            if (s.s_output[0].s_win[win_idx].input_res_H > 0)
            {
                if (s.s_output[0].s_win[win_idx].SourceMode == 0)//INPUT
                {
                    if (s.bLast_Multiviewer && MultiView_assigned.Count > 1)
                    {
                        int band_top = (int)(s.output_res_H * (center_y - (s.s_output[0].s_win[win_idx].H_Shrink / 2.0)) / 100);
                        int band_height = s.output_res_H * s.s_output[0].s_win[win_idx].H_Shrink / 100;
                        int win_height = out_x * s.s_output[0].s_win[win_idx].input_res_V / s.s_output[0].s_win[win_idx].input_res_H;
                        // The window is centred vertically inside its shrink band. The band height
                        // minus the aspect-correct height, halved, is added to the band top.
                        newSy = (band_height - win_height) / 2 + band_top;
                    }
                    else
                    {
                        // For 1080 output, center_y 50, h_shrink 50 and out_x 960: band_top is
                        // 270, band_height is 540 and win_height is 960 * 1080 / 1920 = 540, so
                        // newSy is 270.
                        int band_top = (int)(s.output_res_H * (center_y - (h_shrink / 2.0)) / 100);
                        int band_height = s.output_res_H * h_shrink / 100;
                        int win_height = out_x * s.output_res_H / s.output_res_W;
                        newSy = (band_height - win_height) / 2 + band_top;
                    }
                }

                else if (s.s_output[0].s_win[win_idx].SourceMode == 1)//OUTPUT
                {
                    // Output windows take the top of their v_shrink band with no centring, because
                    // their height is the full band.
                    newSy = (int)(s.output_res_H * (center_y - (v_shrink / 2.0)) / 100);

                }
            }
                

            // Positions above the top edge are clamped to 0, but no clamp is applied at the bottom
            // edge.
            if (newSy < 0)
                newSy = 0;

                //width
            s.s_output[0].s_win[win_idx].dt_win[SubAddress.ADDR_SW_OUTHSTART] = newSx;
                //height
            s.s_output[0].s_win[win_idx].dt_win[SubAddress.ADDR_SW_OUTVSTART] = newSy;

            s.s_output[0].s_win[win_idx].addtoWrite(SubAddress.ADDR_BASIC_OUTHSTART, newSx);

            s.s_output[0].s_win[win_idx].addtoWrite(SubAddress.ADDR_BASIC_OUTVSTART, newSy);

            s.sendNextMessage();


        }
        #region Wins_box change events

        /// <summary>
        /// Finds the first preview control of exactly type MultiView.TranspControl that is flagged
        /// active and makes its scaler and window current. The full type name is compared as a
        /// string, so subclasses do not match. If no control is active, nothing changes.
        /// </summary>
        private void Wins_box_ActiveChangeEvent()
        {
            string scaler_win;
            foreach (Control ctl in pnl_display.Controls)
            {
                Type type = ctl.GetType();
                String typeName = ctl.GetType().ToString();
                if (ctl.GetType().ToString() == "MultiView.TranspControl")
                {
                    TranspControl tp = (TranspControl)ctl;
                    if (tp.bActive)
                    {
                        scaler_win = tp.Name;
                        SetActiveScalerWin(scaler_win);
                        break;
                    }
                }
            }
        }

        /// <summary>
        /// A control name is the scaler name followed by one window digit: "Unit13" gives scaler
        /// "Unit1" and window 3, which maps to 'D'. A non-digit last character parses as 0. A
        /// scaler name that matches no unit leaves cur_scaler unchanged, and a number outside the
        /// cases leaves cur_win unchanged while SetSelWin still runs.
        /// </summary>
        private void SetActiveScalerWin(string scaler_win)
        {
            string scaler = scaler_win.Substring(0, scaler_win.Length - 1);
            string win = scaler_win.Substring(scaler_win.Length - 1, 1);
            int win_numb = 0;
            int.TryParse(win,out win_numb);
            if(cur_scaler.scalerName != scaler)//scaler change
            {
                foreach(Scaler item in MultiView_assigned)
                {
                    if (item.scalerName == scaler)
                    {
                        cur_scaler = item;
                        cur_src_scaler = item;
                        SetSelScaler(item);
                    }
                }
            }
            switch (win_numb)
            {
                case SUBSCREEN_A:
                    cur_win = 'A';
                    break;
                case SUBSCREEN_B:
                    cur_win = 'B';
                    break;
                case SUBSCREEN_C:
                    cur_win = 'C';
                    break;
                case 3:
                    cur_win = 'D';
                    break;

            }
            SetSelWin(win_numb);
        }

        /// <summary>
        /// Checks the radio button whose Tag parses to win_idx, which raises its CheckedChanged
        /// when its state changes. Every control in pnl_win is cast to RadioButton, so the panel
        /// must hold only radio buttons. If no tag matches, nothing changes.
        /// </summary>
        private void SetSelWin(int win_idx)
        {
            int tag=0;
            foreach (RadioButton rb in pnl_win.Controls)
            {
                int.TryParse(rb.Tag.ToString(), out tag);
                if (tag == win_idx)
                {
                    rb.Checked = true;
                }
            }
           
        }
        /// <summary>
        /// Selects the combo entry whose text equals the unit's display name. If no entry matches,
        /// the combo is left alone. Any exception raised here is swallowed.
        /// </summary>
        private void SetSelScaler(Scaler s)
        {
            try
            {
                if (this.combScaler_list.SelectedText != s.scaler_display)
                {
                    for (int i = 0; i < combScaler_list.Items.Count; i++)
                    {
                        if (combScaler_list.Items[i].ToString() == s.scaler_display)
                        {
                            combScaler_list.Text = s.scaler_display;
                            return;
                        }
                    }
                }
            }
            catch
            { }

        }
        #endregion
        #region TAB Control

        /// <summary>
        /// Until configuration has run, choosing the first tab jumps to tab 1, which raises this
        /// handler again with index 1. Load_Color still runs in both cases.
        /// </summary>
        private void ctlMultiViewer_SelectedIndexChanged(object sender, EventArgs e)
        {

            if (ctlMultiViewer.SelectedIndex == 0)
            {
                if (!bConfig)
                    ctlMultiViewer.SelectedIndex = 1;
                Load_Color();
            }
        }
        #endregion

        #region Tab2 Control

        /// <summary>
        /// Owner-draws each colour entry: the row is filled with the named colour, with white text
        /// on Black and black text otherwise.
        /// </summary>
        private void comb_ForeColor_DrawItem(object sender, DrawItemEventArgs e)
        {
            // Setup the needed variables.
            Graphics graphics = e.Graphics;
            Rectangle rectangle = e.Bounds;
            Brush brush = Brushes.Black;
            if (e.Index >= 0)
            {
                string n = ((ComboBox)sender).Items[e.Index].ToString();
                Font font = new Font("Arial", 9, FontStyle.Regular);
                Color c = Color.FromName(n);
                if (c == Color.Black)
                {
                    brush = Brushes.White;
                }
                else
                {
                    brush = Brushes.Black;
                }
                Brush newBrush = new SolidBrush(Color.FromName(n));
                // Draw the rectangle
                graphics.FillRectangle(newBrush, rectangle.X, rectangle.Y, rectangle.Width, rectangle.Height);

                // These labels come from the list order in Load_Color: positions 10 and 11 get
                // OPAQUE appended, and every entry after 11 gets FLASHING.
                if (e.Index == 10 | e.Index == 11)
                {
                    n += OPAQUE;
                }
                if( e.Index > 11)
                {
                    n += FLASHING;
                }
                // Draw the text with Arial, size 9.
                graphics.DrawString(n, font, brush, rectangle.X + 5, rectangle.Top);
            }
        }
        /// <summary>
        /// Fills both colour combos once. The guard on the fore combo stops repeated tab visits
        /// from adding duplicates. The position in this list is the value sent to the unit, because
        /// Send_Color receives SelectedIndex, and names repeat, so entries must be told apart by
        /// index. Positions 10 and 11 are drawn as opaque and 12 to 15 as flashing.
        /// </summary>
        private void Load_Color()
        {
            if (comb_ForeColor.Items.Count > 0)
            {
            }
            else
            {
                ArrayList arrcolor = new ArrayList();
                arrcolor.Add(Color.Black);
                arrcolor.Add(Color.Blue); 
                arrcolor.Add(Color.LimeGreen);
                arrcolor.Add(Color.LightSeaGreen);
                arrcolor.Add(Color.Red);
                arrcolor.Add(Color.Fuchsia);  
                arrcolor.Add(Color.Yellow);
                arrcolor.Add(Color.White);
                arrcolor.Add(Color.WhiteSmoke);
                arrcolor.Add(Color.Silver);
                arrcolor.Add(Color.Black);
                arrcolor.Add(Color.White);
                arrcolor.Add(Color.Blue); 
                arrcolor.Add(Color.Lime);
                arrcolor.Add(Color.Red);   
                arrcolor.Add(Color.White);

                foreach (Color item in arrcolor)
                {
                    comb_ForeColor.Items.Add(item.Name);
                    comb_BackColor.Items.Add(item.Name);
                }
            }
        }

        /// <summary>
        /// Sends the colour index directly to cur_src_scaler for cur_src_chip and cur_win. bSetMode
        /// is true while the write runs. The 100 ms sleep blocks the calling thread. If the write
        /// throws, bSetMode is not reset here, and the combo handlers' catch hides the exception.
        /// </summary>
        private void Send_Color(int color_idx, bool bForeColor)
        {
            bSetMode = true;
            int subaddress;
            if (bForeColor)
                subaddress = SubAddress.ADDR_WIN_FORE_COLOR;
            else
                subaddress = SubAddress.ADDR_WIN_BACK_COLOR;

            cur_src_scaler.sendWriteMessage(subaddress, cur_src_chip, cur_win, 0, color_idx);

            Thread.Sleep(100);

            bSetMode = false;
        }
        private void comb_ForeColor_SelectedIndexChanged(object sender, EventArgs e)
        {
            string color_name;

            color_name = comb_ForeColor.SelectedItem.ToString();
            try
            {
                comb_ForeColor.BackColor = Color.FromName(color_name);

                if (comb_ForeColor.BackColor == Color.Black)
                {
                    comb_ForeColor.ForeColor = Color.White;
                }
                else
                {
                    comb_ForeColor.ForeColor = Color.Black;
                }

                // The index, not the colour name, is sent, so it must match the order in
                // Load_Color.
                Send_Color(comb_ForeColor.SelectedIndex, true);
            }
            catch
            { }
        }
        private void comb_BackColor_SelectedIndexChanged(object sender, EventArgs e)
        {
            string color_name;
            color_name = comb_BackColor.SelectedItem.ToString();
            try
            {
                comb_BackColor.BackColor = Color.FromName(color_name);

                if (comb_BackColor.BackColor == Color.Black)
                {
                    comb_BackColor.ForeColor = Color.White;
                }
                else
                {
                    comb_BackColor.ForeColor = Color.Black;
                }

                // Uses the same index rule as the fore colour, but writes to the back-colour
                // address.
                Send_Color(comb_BackColor.SelectedIndex, false);
            }
            catch
            { }

        }
        
        /// <summary>
        /// Draws the entry in the same way as comb_ForeColor_DrawItem, and relies on the same index
        /// positions for the OPAQUE and FLASHING labels.
        /// </summary>
        private void comb_BackColor_DrawItem(object sender, DrawItemEventArgs e)
        {
            // Setup the needed variables.
            Graphics graphics = e.Graphics;
            Rectangle rectangle = e.Bounds;
            Brush brush = Brushes.Black;
            if (e.Index >= 0)
            {
                string n = ((ComboBox)sender).Items[e.Index].ToString();
                Font font = new Font("Arial", 9, FontStyle.Regular);
                Color c = Color.FromName(n);
                if (c == Color.Black)
                {
                    brush = Brushes.White;
                }
                else
                {
                    brush = Brushes.Black;
                }
                Brush newBrush = new SolidBrush(Color.FromName(n));
                // Draw the rectangle
                graphics.FillRectangle(newBrush, rectangle.X, rectangle.Y, rectangle.Width, rectangle.Height);
                if (e.Index == 10 | e.Index == 11)
                {
                    n += OPAQUE;
                }
                if (e.Index > 11)
                {
                    n += FLASHING;
                }
                // Draw the text with Arial, size 9.
                graphics.DrawString(n, font, brush, rectangle.X + 5, rectangle.Top);
            }

        }
        #endregion
        /// <summary>
        /// Returns true if any unit flagged bLast_Multiviewer has a non-zero value at this slot of
        /// its first window. Once true, later units cannot reset it.
        /// </summary>
        private bool GetBG_Enable()
        {
            bool bEnable = false;
            foreach (Scaler unit in MultiView_assigned)
            {
                if (unit.bLast_Multiviewer)
                {
                    if (unit.s_output[0].s_win[0].dt_win[138] != 0)
                    {
                        bEnable = true;
                    }
                }
            }

            return bEnable;
        }
        /// <summary>
        /// Returns at once until First_unit is set, then reads the output resolution index from the
        /// first assigned unit's window 0. The combo is selected only when it holds more items than
        /// the index, so an index of 10 needs at least 11 items.
        /// </summary>
        public void GetOutputResolution()
        {

            if (First_unit == null)
            {
                return;
            }



            cur_output_res_idx = MultiView_assigned[0].s_output[0].s_win[0].dt_win[SubAddress.ADDR_BASIC_OUTPUT_RES];
            if (cur_output_res_idx > 0)
            {
                if (OutputRes.Items.Count > cur_output_res_idx)
                {
                    OutputRes.SelectedIndex = cur_output_res_idx - 1;
                }
            }

            bInputBG = GetBG_Enable();
            chkBGInput.Checked = bInputBG;
            if(bInputBG)
            {
                // The 750 branch reads the viewer source of MultiView_assigned[1], so a second
                // unit must be assigned. A value equal to DVI1 shows "DVI1", and any other value
                // shows "DVI2".
                if (MultiView_assigned[0].productLabel.Contains("750"))
                {
                    int subaddress = SubAddress.ADDR_VIEWER_SOURCE;
                    int source = MultiView_assigned[1].s_output[0].s_win[0].dt_win[subaddress];
                    if (source == DVI1)
                    {
                        combBGInput.Text = "DVI1";
                    }
                    else
                        combBGInput.Text = "DVI2";
                }
                else
                {
                    if (MultiView_assigned[0].productLabel.Contains("6104"))
                    {
                        combBGInput.Text = "DVI5";
                    }
                }
            }

            // Both conditions are evaluated with the non-short-circuit &, which is safe here
            // because neither condition indexes anything.
            if (MultiView_assigned[0].res_datas.Count > 0 & cur_output_res_idx > 0)
            {
                string res = MultiView_assigned[0].res_datas[cur_output_res_idx - 1].Name;
                string[] dimension = res.Split('x');
                // Same name parsing as Get_Scaler_res. Every assigned unit is then given the
                // result.
                int.TryParse(dimension[0], out output_res_W);
                dimension = dimension[1].Split('i');
                string height_text = new string(dimension[0].Trim().TakeWhile(char.IsDigit).ToArray());
                int.TryParse(height_text, out output_res_H);
                // IsHD needs both sizes at or above 720x576: 720x576 is HD, while 640x480 is not.
                if (output_res_W >= 720 & output_res_H >= 576)
                {
                    IsHD = true;
                }
                else
                {
                    IsHD = false;
                }
                // Gives every unit the first unit's parsed size, replacing any per-unit size set
                // by Get_Scaler_res.
                foreach (Scaler unit in MultiView_assigned)
                {
                    unit.output_res_W = output_res_W;
                    unit.output_res_H = output_res_H;
                }
            }   
        }

        /// <summary>
        /// Does the same parsing using Last_unit alone. Last_unit must be set, since it is not
        /// null-checked, and only Last_unit receives the parsed size.
        /// </summary>
        public void GetOutputResolution_old()
        {
            
            cur_output_res_idx = Last_unit.s_output[0].s_win[0].dt_win[SubAddress.ADDR_BASIC_OUTPUT_RES];
            if (cur_output_res_idx > 0)
            {
                if (OutputRes.Items.Count > cur_output_res_idx)
                {
                    OutputRes.SelectedIndex = cur_output_res_idx - 1;
                }
            }

            if (Last_unit.res_datas.Count > 0 && cur_output_res_idx > 0)
            {
                string res = Last_unit.res_datas[cur_output_res_idx - 1].Name;
                string[] dimension = res.Split('x');
                int.TryParse(dimension[0], out output_res_W);
                Last_unit.output_res_W = output_res_W;
                dimension = dimension[1].Split('i');
                string height_text = new string(dimension[0].Trim().TakeWhile(char.IsDigit).ToArray());
                int.TryParse(height_text, out output_res_H);
                Last_unit.output_res_H = output_res_H;
            }
        }


        /// <summary>
        /// Adds any unit display names that are not already listed; this method only adds and never
        /// removes. The first two units name the group boxes. When the combo has items, the first
        /// entry and the first unit become current, and the second group box is shown only when
        /// more than one name is listed.
        /// </summary>
        private void Get_lstScaler()
        {
            for(int i = 0; i < MultiView_assigned.Count; i++)
            {
                if (!combScaler_list.Items.Contains(MultiView_assigned[i].scaler_display))
                {
                    combScaler_list.Items.Add(MultiView_assigned[i].scaler_display);
                }
                if (i == 0)
                {
                    groupBox_s1.Text = MultiView_assigned[0].scalerName;
                }
                else if (i == 1)
                {
                    groupBox_s2.Text = MultiView_assigned[1].scalerName;
                }
                
            }
            if (combScaler_list.Items.Count > 0)
            {
                combScaler_list.SelectedItem = combScaler_list.Items[0];
                cur_scaler = MultiView_assigned[0] ;
                Title_update();
                if (combScaler_list.Items.Count > 1)
                {
                    groupBox_s2.Visible = true;
                }
                else
                {
                    groupBox_s2.Visible = false;
                }

            }
        }

        /// <summary>
        /// Rebuilds one radio button per window of cur_scaler, with the boxed window index as the
        /// Tag. The button matching win_idx is checked before the handler is attached, so building
        /// the list raises no selection event. With no outputs, the panel is left empty.
        /// </summary>
        private void Get_lstWin()
        {
            pnl_win.Controls.Clear();
            if (cur_scaler.s_output.Count==0) return;
            if (cur_scaler.s_output[0].s_win != null)
            {
                for (int i = 0; i < cur_scaler.win_numbers; i++)
                {
                    RadioButton bt = new RadioButton();
                    bt.Size = new Size(BTN_W, BTN_H);
                    bt.Text = Get_win_char(i).ToString();
                    bt.Tag = i;
                    if (win_idx == i)
                    {
                        bt.Checked = true;

                    }
                    bt.CheckedChanged += new System.EventHandler(this.bt_win_CheckedChanged);
                    pnl_win.Controls.Add(bt);
                }
            }
        }

        /// <summary>
        /// win_idx is reset to 0 on every call, and only a checked button sets it from its Tag. The
        /// preview control whose name contains the scaler name and ends in the matching window
        /// character is raised, marked active and focused. Such controls are assumed to be
        /// TranspControl.
        /// </summary>
        private void bt_win_CheckedChanged(object sender, EventArgs e)
        {
            win_idx = 0;
            RadioButton rb = (RadioButton)sender;
            if (rb.Checked)
            {
                win_idx = Convert.ToInt16(rb.Tag.ToString());
                cur_win = Get_win_char(win_idx);

                foreach (Control ctl in pnl_display.Controls)
                {
                    if (ctl.Name.Contains(cur_scaler.scalerName))
                    {
                        if (cur_win == Get_cur_win(ctl.Name.Substring(ctl.Name.Length - 1, 1)))
                        {
                            ctl.BringToFront();
                            ((TranspControl)ctl).bActive = true;
                            ((TranspControl)ctl).Focus();
                        }
                    }
                }
                UpdateAll(true);

            }
        }


        /// <summary>
        /// Clamps val into the range min to max: with the range 0 to 100, -5 gives 0, 150 gives 100
        /// and 40 stays 40. If min is greater than max, a value below min returns min.
        /// </summary>
        public int Good_val(int val, int min, int max)
        {
            if (val <= max & val >= min) { return val; }
            else
            {
                if (val < min) { return min; }
                else if (val > max) { return max; }
                else
                { return max; }
            }
           
        }

        /// <summary>
        /// Loads the current window's stored output and input start and size into the text boxes,
        /// clamped through Good_val. When bUpdateAll is set, it also recomputes zoom and pan from
        /// the input region. The enable box is checked for any non-zero enable value. It returns
        /// early when the unit has no outputs or win_idx is past the window list.
        /// </summary>
        private void UpdateSizePos(bool bUpdateAll)
        {
            if (cur_scaler.s_output.Count == 0)
            {
                return;
            }
            if (win_idx >= cur_scaler.s_output[0].s_win.Count)
                return;

           
            clsS_Window win = cur_scaler.s_output[0].s_win[win_idx];
            if (cur_scaler.s_output[0].s_win != null)
            {
                txtOUT_X.Text = Good_val(win.dt_win[SubAddress.ADDR_SW_OUTHSTART], 0, PIXELMAX).ToString();
                txtOUT_Y.Text = Good_val(win.dt_win[SubAddress.ADDR_SW_OUTVSTART], 0, PIXELMAX).ToString();
                txtOUT_H.Text = Good_val(win.dt_win[SubAddress.ADDR_SW_OUTHSIZE], PIXEL_HV_MIN, PIXELMAX).ToString();
                txtOUT_V.Text = Good_val(win.dt_win[SubAddress.ADDR_SW_OUTVSIZE], PIXEL_HV_MIN, PIXELMAX).ToString();

                int pan_h = Good_val(win.dt_win[SubAddress.ADDR_SW_INHSTART], 0, PIXELMAX);
                int pan_v = Good_val(win.dt_win[SubAddress.ADDR_SW_INVSTART], 0, PIXELMAX);

                txtIN_X.Text = Good_val(win.dt_win[SubAddress.ADDR_SW_INHSTART], 0, PIXELMAX).ToString();
                txtIN_Y.Text = Good_val(win.dt_win[SubAddress.ADDR_SW_INVSTART], 0, PIXELMAX).ToString();

                int in_hsize = Good_val(win.dt_win[SubAddress.ADDR_SW_INHSIZE], PIXEL_HV_MIN, PIXELMAX);
                int in_vsize = Good_val(win.dt_win[SubAddress.ADDR_SW_INVSIZE], PIXEL_HV_MIN, PIXELMAX);

                txtIN_H.Text = Good_val(win.dt_win[SubAddress.ADDR_SW_INHSIZE], PIXEL_HV_MIN, PIXELMAX).ToString();
                txtIN_V.Text = Good_val(win.dt_win[SubAddress.ADDR_SW_INVSIZE], PIXEL_HV_MIN, PIXELMAX).ToString();
                if (bUpdateAll) Get_Zoom(pan_h, pan_v, in_hsize, in_vsize);

                if (win.dt_win[SubAddress.ADDR_ENABLE] == 0)
                {
                    chkWindowEnable.Checked = false;

                }
                else
                {
                    chkWindowEnable.Checked = true;
                }
            }

            // The preview uses a lower bound of 0 for the sizes, not PIXEL_HV_MIN as the text
            // boxes do.
            Update_Display_Window(cur_scaler, win_idx, Good_val(win.dt_win[SubAddress.ADDR_SW_OUTHSTART],0,PIXELMAX), Good_val(win.dt_win[SubAddress.ADDR_SW_OUTVSTART],0,PIXELMAX),
                                  Good_val(win.dt_win[SubAddress.ADDR_SW_OUTHSIZE], 0, PIXELMAX), Good_val(win.dt_win[SubAddress.ADDR_SW_OUTVSIZE], 0, PIXELMAX));
        }

        /// <summary>
        /// Works back from an input region to the zoom slider and pan text, as the inverse of
        /// INPixmode. The 'Z' window has no zoom and returns at once. The char subtraction turns
        /// cur_win into a window index relative to SCRNCHAR. A visible width at or above the input
        /// width means zoom 100.
        /// </summary>
        private void Get_Zoom(int In_X, int In_Y, int In_H, int In_V)
        {
            if (cur_win == 'Z')
            {
                return;
            }
            int cur_win_idx = cur_win - SCRNCHAR;
            if (In_H >= cur_scaler.s_output[0].s_win[cur_win_idx].input_res_H)
            {
                trkZoom.Value = 100;
                txtZoom.Text = trkZoom.Value.ToString();
            }
            else
            {
                // Zoom is input width over visible width as a percentage: 1920 * 100 / 960 = 200.
                // This branch is reached only when In_H is smaller than the input width, and
                // callers clamp it to at least PIXEL_HV_MIN.
                int zoom_factor = cur_scaler.s_output[0].s_win[cur_win_idx].input_res_H * 100 / In_H;
                // A computed zoom outside the slider's range leaves the previous slider value in
                // place.
                if (zoom_factor >= trkZoom.Minimum & zoom_factor <= trkZoom.Maximum)
                {
                    trkZoom.Value = zoom_factor;
                }
            }
            // Pan is recovered only when zoomed in and both starts are positive; otherwise both
            // pans reset to 50. For 1920 input, zoom 200 and start 480: 480 * 100 / 1920 / 0.5 =
            // 50. A result outside 0 to 100 also falls back to 50.
            if (trkZoom.Value > 100 & In_X > 0 & In_Y > 0)
            {
                int panH = (int)(In_X * 100.0 / cur_scaler.s_output[0].s_win[cur_win_idx].input_res_H / (1 - (100.00 / trkZoom.Value)));
                if (panH < 0 | panH > 100)
                {
                    txtPanH.Text = "50";
                    
                }
                else
                {
                    txtPanH.Text = panH.ToString();
                }
                int panV = (int)(In_Y * 100.0 / cur_scaler.s_output[0].s_win[cur_win_idx].input_res_V / (1 - (100.00 / trkZoom.Value)));
                if (panV < 0 | panV > 100)
                {
                    txtPanV.Text = "50";
                }
                else
                {
                    txtPanV.Text = panV.ToString();
                }
            }
            else
            {
                txtPanH.Text = "50";
                txtPanV.Text = "50";
            }

        }
    }
}
