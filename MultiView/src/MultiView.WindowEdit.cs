/*
 * Edits one output window of the selected scaler. Values from text boxes, trackbars and checkboxes
 * are parsed and clamped with Good_val, then written to the device. A single value goes through
 * sendWriteMessage; several values go through the window's addtoWrite calls followed by one
 * sendNextMsg. In the other direction, DTChangedEvent moves a data-change notice onto the UI
 * thread, where UpdateAll refills the panels from the window's dt_win values and redraws the
 * TranspControl previews in pnl_display. All methods share cur_scaler, the window letter cur_win
 * and its index win_idx. Typed values are debounced: KeyUp restarts timer_key and records the box
 * name, and DoUpdate sends when the timer fires or Return is pressed, while Leave handlers send
 * any edit bEditing still marks as pending.
 */
using System;
using System.Drawing;
using System.Timers;
using System.Windows.Forms;

using CommonLib;

namespace MultiView
{
	public partial class MultiView : Form
	{
        /// <summary>
        /// Maps a zero-based window index to its letter. Indexes below cur_scaler.win_numbers count
        /// up from 'A'. Past that, b_winZ turns every index into 'Z'. Example with win_numbers 2:
        /// index 1 gives 'B', and index 2 gives 'Z' when b_winZ is set and 'C' when it is not.
        /// </summary>
        private char Get_win_char(int win_idx)
        {
            if (win_idx < cur_scaler.win_numbers)
                return (Convert.ToChar('A' + win_idx));
            if (cur_scaler.b_winZ)
                return ('Z');
            return (Convert.ToChar('A' + win_idx));
        }
        private void Update_resolution()//refresh scaler input and output resolution
        {
            GetOutputResolution();
        }
        private void newScaler()
        {
            // Get_lstWin and the resolution read run before UpdateAll, so the refresh works from
            // the scaler just chosen. cur_statue is set only after the whole refresh has returned.
            Get_lstWin(); //use exist struc function
            Update_resolution();
            UpdateAll(true);
            cur_scaler.cur_statue = 11;
        }
        private void DTChangedEvent()
        {
            //-- avoid receive message from Scaler thread.
            try
            {
                // Invoke runs onDTChanged synchronously on the form's UI thread, so the controls
                // it touches are not updated from the caller's thread. Any exception from the
                // call, such as Invoke on a form whose handle does not exist, is dropped and the
                // refresh is skipped.
                DTChanged_Basic dt = new DTChanged_Basic(onDTChanged);
                this.Invoke(dt);
            }
            catch
            {
            }
        }
        private void UpdateAll(bool bUpdateAll)
        {
            // Rereads every panel from cur_scaler for the current win_idx, and bSetRes is raised
            // before any of them run. UpdateBorder also resets cur_win from win_idx, so the steps
            // after it see the letter for that index. bUpdateAll is passed on to the size/position
            // and border refreshes.
            bSetRes = true;
            Update_OutputRes();
            UpdateSizePos(bUpdateAll);
            UpdateBorder(bUpdateAll);
            UpdateInputSelect();
            UpdateLable();
            //--update ratio on display panel.
            Update_Window_Size();
            Update_Layer_Display();
        }
        private void onDTChanged()
        {
            // The focus refresh runs only after a write that raised _update_winbox, such as an
            // output position or size change or an aspect reset. The flag is then cleared, so
            // later data changes leave the focus alone.
            UpdateAll(true);
            if (_update_winbox)
            {//--update winbox focus when zoom pan h pan v
                Refresh_wins_box_position();
                _update_winbox = false;
            }
            
        }
        private void Refresh_wins_box_position()
        {
            // Preview controls are matched by name: it must contain the scaler name and end in the
            // window's digit. Get_cur_win turns any last character other than 0 to 3 into 'A', so
            // such a control counts as window A. Every match gets focus and becomes Wins_box's
            // selection, so with several matches the last one ends up selected.
            foreach (Control c in pnl_display.Controls)
            {//--find corresponding pic box on the display
                if (c.Name.Contains(cur_scaler.scalerName))
                {
                    if (cur_win == Get_cur_win(c.Name.Substring(c.Name.Length - 1, 1)))
                    {
                        
                        ((TranspControl)c).Focus();
                        Wins_box.SetSelControl(c);
                    }
                }
            }
           

        }

        private void combScaler_list_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            // The loop does not stop at a match, so with duplicate display texts the last scaler
            // is kept. With no match, cur_scaler stays as it was.
            for (int i = 0; i < MultiView_assigned.Count; i++)
            {
                if (combScaler_list.Text == MultiView_assigned[i].scaler_display) cur_scaler = MultiView_assigned[i];
            }

            int srn = 0;

            // For the control that stands for cur_win, win_idx is taken from the name's last
            // digit, and the control is raised, activated and focused. A non-digit end character
            // parses to 0, which Get_cur_win maps to 'A'.
            foreach (Control c in pnl_display.Controls)
            {//--find corresponding pic box on the display
                if (c.Name.Contains(cur_scaler.scalerName))
                {
                    int.TryParse(c.Name.Substring(c.Name.Length - 1, 1), out srn);
                    if (cur_win == Get_cur_win(srn.ToString()))
                    {
                        win_idx = srn;
                        c.BringToFront();
                        ((TranspControl)c).bActive = true;
                        ((TranspControl)c).Focus();
                    }
                }

            }
            // The window refresh runs after win_idx has been set, so UpdateAll reads the newly
            // selected window.
            newScaler();
        }

        // -- ASCII decimal 65 is A,66 is B,and other,if coding in Hex,please help change to hex base.
        private char Get_cur_win(string w_idx)
        {
            int iWin_idx = 0;
            char chWin = 'A';

            // Only "0" to "3" map to 'A' to 'D'. Anything else falls through and returns 'A',
            // including "4", an empty string or a letter.
            if (int.TryParse(w_idx, out iWin_idx))
            {
                switch (iWin_idx)
                {
                    case 0:
                        chWin = 'A';
                        break;
                    case 1:
                        chWin = 'B';
                        break;
                    case 2:
                        chWin = 'C';
                        break;
                    case 3:
                        chWin = 'D';
                        break;
                }
            }
            return chWin;
        }

        private void Shrink_Change(int cmd, int shrinkVal)
        {
            // The command value is used as the write address, and the value goes to the window
            // named by cur_win.
            cur_scaler.sendWriteMessage(cmd, 0, cur_win, 0, shrinkVal);
        }

        private void txtPanV_KeyUp(object sender, KeyEventArgs e)
        {
            // Backspace sends nothing, so clearing the box while retyping does not write a pan
            // value.
            if (e.KeyCode == Keys.Back)
            {
            }
            else
            {
                int pan_percent = 50;
                if (int.TryParse(txtPanV.Text, out pan_percent))
                {
                    // A value outside PANMIN to PANMAX is clamped, and the clamped value is
                    // written back to the box, so the text shows what was sent to address 160.
                    pan_percent = Good_val(pan_percent, PANMIN, PANMAX);
                    int addr = 160;
                    cur_scaler.sendWriteMessage(addr, 0, cur_win, 0, pan_percent);
                    txtPanV.Text = pan_percent.ToString();
                }
            }
        }

        private void UpdateBorder(bool bUpdateAll)
        {
            // In demo mode the border panel is not refreshed at all.
            if (!clsGlobal.bDemo)
            {
                cur_win = Get_win_char(win_idx);

                clsS_Window win = new clsS_Window();
                // With no output, or a win_idx past the window list, the method returns before
                // touching any control, so the preview border is not redrawn either.
                if (cur_scaler.s_output.Count == 0) return;
                if (win_idx >= cur_scaler.s_output[0].s_win.Count) return;
                win = cur_scaler.s_output[0].s_win[win_idx];

                if (cur_scaler.s_output[0].s_win != null)
                {
                    // The window's stored Y, U and V values at dt_win 213 to 215 are clamped and
                    // converted to R, G and B, and those RGB values go into the trackbars named Y,
                    // U and V. SetYUVfromRGB reads the same trackbars on the way back, so they
                    // hold RGB, not YUV.
                    int R, G, B;
                    //--UpDate YUV value
                    int Y = Good_val(win.dt_win[213], BOARD_YUV_MIN, BOARD_YUV_MAX);
                    int U = Good_val(win.dt_win[214], BOARD_YUV_MIN, BOARD_YUV_MAX);
                    int V = Good_val(win.dt_win[215], BOARD_YUV_MIN, BOARD_YUV_MAX);
                    YUVtoRGB(Y, U, V, out R, out G, out B);
                    trk_Y_Border.Value = R;
                    trk_U_Border.Value = G;
                    trk_V_Border.Value = B;
                    //--update border horizontal size
                    trk_H_Size.Value = Good_val(win.dt_win[209], BOARD_SIZE_MIN, BOARD_SIZE_MAX);
                    //-- Get output window opacity state
                    trk_Opacity.Value = Good_val(win.dt_win[216], BOARD_OPACITY_MIN, BOARD_OPACITY_MAX);

                    // The text boxes are rewritten only on a full refresh. With bUpdateAll false
                    // the trackbars move, but the boxes keep what the user typed.
                    if (bUpdateAll)
                    {
                        txt_Y_Border.Text = Convert.ToString(trk_Y_Border.Value);
                        txt_U_Border.Text = Convert.ToString(trk_U_Border.Value);
                        txt_V_Border.Text = Convert.ToString(trk_V_Border.Value);
                        txt_H_Size.Text = Convert.ToString(trk_H_Size.Value);
                        txt_Opacity.Text = Convert.ToString(trk_Opacity.Value);
                    }
                    //--update border enable setting
                    if (win.dt_win[208] == 0x0)
                    {
                        // Only a zero at dt_win[208] clears the border box; any other value ticks
                        // it.
                        chkBorber.Checked = false;
                    }
                    else
                    {
                        chkBorber.Checked = true;
                    }
                }
                // The preview is redrawn from the trackbar values just set, keeping it in step
                // with the device data.
                Board_display_update();
            }
        }
        private TranspControl Get_Sel_WinCrl(int s_idx, char win)
        {
            //-- Search corresponding win controller
            if (pnl_display.Controls.Count > 0)
            {
                foreach (Control c in pnl_display.Controls)
                {
                    // The type is compared by its full name, so only controls whose runtime type
                    // is exactly MultiView.TranspControl are searched. The first one whose scaler
                    // index and window letter both match is returned, or null when none does.
                    if (c.GetType().ToString() == "MultiView.TranspControl")
                    {
                        if (((TranspControl)c).link_scaler.index == s_idx)
                        {
                            if (((TranspControl)c).lbl_win == win)
                            {
                                // A successful search also switches cur_scaler to the control's
                                // linked scaler, so callers can see cur_scaler change as a side
                                // effect.
                                cur_scaler = ((TranspControl)c).link_scaler;
                                return (TranspControl)c;
                            }
                        }
                    }
                }
            }
            return null;
        }
        private void Board_display_update()
        {
            // The three trackbars hold R, G and B here, so they go straight into Color.FromArgb,
            // which needs each value in 0 to 255.
            Color c = Color.FromArgb(trk_Y_Border.Value, trk_U_Border.Value, trk_V_Border.Value);
            //--Find corresponding pic control and update.
            TranspControl cur_c = Get_Sel_WinCrl(cur_scaler.index, cur_win);
            // Without a matching preview control nothing is drawn.
            if (cur_c != null) cur_c.setBorder(chkBorber.Checked, c);
        }

        private void chkBorber_MouseUp(object sender, MouseEventArgs e)
        {
            int addr = 336;
            // The border switch is written as 1 or 0 to address 336. The preview is then redrawn
            // locally without waiting for the device to report back.
            if (chkBorber.Checked)
            {
                cur_scaler.sendWriteMessage(addr, 0, cur_win, 0, 0x1);
            }
            else
            {
                cur_scaler.sendWriteMessage(addr, 0, cur_win, 0, 0x0);
            }
            Board_display_update();
        }
        //--Convert RGB to YUV
        private void RGBtoYUV(int r, int g, int b, out int Y, out int U, out int V)
        {
            // IsHD picks between two coefficient sets; both add 16 to Y and 128 to U and V.
            // Results are truncated, not rounded. With the second set, white (255, 255, 255) gives
            // Y = 218.9999 + 16, which casts to 234, and U and V come out at 128.
            if (IsHD)
            {
                Y = (int)(r * 0.1825858 + g * 0.614231 + b * 0.062007 + 16);
                U = (int)(r * -0.10064 - g * 0.338570 + b * 0.439216 + 128);
                V = (int)(r * 0.439216 - g * 0.398940 - b * 0.040270 + 128);
            }
            else
            {
                Y = (int)(r * 0.256788 + g * 0.504129 + b * 0.097906 + 16);
                U = (int)(r * -0.14822 - g * 0.29099 + b * 0.439216 + 128);
                V = (int)(r * 0.439216 - g * 0.367790 - b * 0.071430 + 128);
            }
        }
        private void YUVtoRGB(int y, int u, int v, out int R, out int G, out int B)
        {
            // Inverse of RGBtoYUV, using the set that matches IsHD. Example with the second set: Y
            // 16 with U and V at 128 gives 0, 0, 0. Y 235 gives 1.1644 × 219 = 255.0, so 255 for
            // all three. Y 255 reaches 278.3 and is clamped below.
            if (IsHD)
            {
                R = (int)(1.1644 * (y - 16) + 1.7927 * (v - 128));
                G = (int)(1.1644 * (y - 16) - 0.2132 * (u - 128) - 0.5329 * (v - 128));
                B = (int)(1.1644 * (y - 16) + 2.1124 * (u - 128));
            }
            else
            {
                R = (int)(1.1644 * (y - 16) + 1.596 * (v - 128));
                G = (int)(1.1644 * (y - 16) - 0.3918 * (u - 128) - 0.813 * (v - 128));
                B = (int)(1.1644 * (y - 16) + 2.0172 * (u - 128));
            }

            // check overflow
            if (R < 0) R = 0; else if (R > 255) R = 255;
            if (G < 0) G = 0; else if (G > 255) G = 255;
            if (B < 0) B = 0; else if (B > 255) B = 255;
        }
        //--Setup horizontal border size.
        private void trk_H_Size_Scroll(object sender, EventArgs e)
        {
            // Dragging only mirrors the value into the text box; the device write waits for
            // MouseUp.
            txt_H_Size.Text = Convert.ToString(trk_H_Size.Value);
        }

        private void trk_H_Size_MouseUp(object sender, MouseEventArgs e)
        {
            // The same border size is given to addresses 337 and 338, and one sendNextMsg follows
            // the last addtoWrite. The file uses this pattern wherever several addresses change
            // together. In demo mode nothing is written.
            if (!clsGlobal.bDemo)
            {
                int addr = 337;
                cur_scaler.s_output[0].s_win[win_idx].addtoWrite(addr, trk_H_Size.Value);
                addr = 338;
                cur_scaler.s_output[0].s_win[win_idx].addtoWrite(addr, trk_H_Size.Value);
                cur_scaler.s_output[0].s_win[win_idx].sendNextMsg();
            }
        }
        private void txt_H_Size_KeyUp(object sender, KeyEventArgs e)
        {
            if (!clsGlobal.bDemo)
            {
                int V = 0;
                // Unparsable text sends nothing. A number is clamped to BOARD_SIZE_MIN to
                // BOARD_SIZE_MAX before it reaches either the trackbar or the device.
                if (int.TryParse(txt_H_Size.Text, out V))
                {
                    V = Good_val(V, BOARD_SIZE_MIN, BOARD_SIZE_MAX);
                    trk_H_Size.Value = V;

                    int addr = 337;
                    cur_scaler.s_output[0].s_win[win_idx].addtoWrite(addr, V);
                    addr = 338;
                    cur_scaler.s_output[0].s_win[win_idx].addtoWrite(addr, V);
                    cur_scaler.s_output[0].s_win[win_idx].sendNextMsg();
                }
            }
        }

        //--Setup output window opacity.
        private void trk_Opacity_Scroll(object sender, EventArgs e)
        {
            // As with the border size, dragging only mirrors the value, and the opacity is written
            // on MouseUp.
            txt_Opacity.Text = Convert.ToString(trk_Opacity.Value);
        }

        private void trk_Opacity_MouseUp(object sender, MouseEventArgs e)
        {
            int addr = 344;
            cur_scaler.sendWriteMessage(addr, 0, cur_win, 0, trk_Opacity.Value);
        }
        private void txt_Opacity_KeyUp(object sender, KeyEventArgs e)
        {
            int V = trk_Opacity.Value;
            // TryParse overwrites the starting trackbar value even on failure, but V is used only
            // when parsing succeeds. A parsed value is clamped, shown on the trackbar and sent to
            // address 344.
            if (int.TryParse(txt_Opacity.Text, out V))
            {
                V = Good_val(V, BOARD_OPACITY_MIN, BOARD_OPACITY_MAX);
                trk_Opacity.Value = V;
                int addr = 344;
                cur_scaler.sendWriteMessage(addr, 0, cur_win, 0, trk_Opacity.Value);

            }
        }
        private void trk_Y_Border_Scroll(object sender, EventArgs e)
        {
            txt_Y_Border.Text = Convert.ToString(trk_Y_Border.Value);
        }
        public void SetYUVfromRGB(int R, int G, int B)
        {
            // Takes RGB as the border trackbars hold it and converts it to YUV. The Y, U and V
            // results, held in vidB, vidG and vidR, go to addresses 341, 342 and 343 before one
            // sendNextMsg. Skipped in demo mode.
            if (!clsGlobal.bDemo)
            { 
                int vidB, vidG, vidR;
                RGBtoYUV(R, G, B, out vidB, out vidG, out vidR);

                int addr = 341;
                cur_scaler.s_output[0].s_win[win_idx].addtoWrite(addr, vidB);
                addr = 342;
                cur_scaler.s_output[0].s_win[win_idx].addtoWrite(addr, vidG);
                addr = 343;
                cur_scaler.s_output[0].s_win[win_idx].addtoWrite(addr, vidR);

                cur_scaler.s_output[0].s_win[win_idx].sendNextMsg();
            }
        }
        private void trk_Y_Border_MouseUp(object sender, MouseEventArgs e)
        {
            // Each of the three colour trackbars sends all three channels on release, since one
            // RGB change moves Y, U and V together.
            SetYUVfromRGB(trk_Y_Border.Value, trk_U_Border.Value, trk_V_Border.Value);
        }
        private void txt_Border_Update(string str_Y_Border, string str_U_Border, string str_V_Border)
        {
            int R, G, B;
            //--Avoid Staring Font has no value.
            //--it may cause the color show "Blach" when try to change color.
            if (str_U_Border == "")
            {
                // An empty U or V counts as 0, but Y has no such default: an empty or non-numeric
                // Y sends nothing. Example: Y "200", U "" and V "abc" send RGB 200, 0, 0, since
                // TryParse leaves 0 for the failed V.
                str_U_Border = "0";
            }
            int.TryParse(str_U_Border, out G);
            if (str_V_Border == "")
            {
                str_V_Border = "0";
            }
            int.TryParse(str_V_Border, out B);

            if (int.TryParse(str_Y_Border, out R))
            {
                // Each channel is clamped to 0 to 255 before conversion.
                R = Good_val(R, 0, 255);
                G = Good_val(G, 0, 255);
                B = Good_val(B, 0, 255);
                SetYUVfromRGB(R, G, B);
            }
        }
        private void trk_U_Border_Scroll(object sender, EventArgs e)
        {
            txt_U_Border.Text = Convert.ToString(trk_U_Border.Value);
        }
        private void trk_U_Border_MouseUp(object sender, MouseEventArgs e)
        {
            SetYUVfromRGB(trk_Y_Border.Value, trk_U_Border.Value, trk_V_Border.Value);
        }
        private void trk_V_Border_Scroll(object sender, EventArgs e)
        {
            txt_V_Border.Text = Convert.ToString(trk_V_Border.Value);
        }
        private void trk_V_Border_MouseUp(object sender, MouseEventArgs e)
        {
            SetYUVfromRGB(trk_Y_Border.Value, trk_U_Border.Value, trk_V_Border.Value);
        }
        //--resize the display windows when the form is resized.
        private void MultiView_SizeChanged(object sender, EventArgs e)
        {
            // Nothing is recomputed while the display panel has no width.
            if (pnl_display.Size.Width == 0) return;
            Get_Display_Area();

            TranspControl cc = null;
            // The control for the current window is found first because Update_display_size
            // focuses every preview control in turn. Focusing it again afterwards hands focus back
            // to the selected window.
            foreach (Control c in pnl_display.Controls)
            {
                if (c.Name.Contains(cur_scaler.scalerName))
                {
                    if (cur_win == Get_cur_win(c.Name.Substring(c.Name.Length - 1, 1)))
                    {
                        cc = (TranspControl)c;
                    }
                }
            }
            Update_display_size();
            if (cc != null)
                cc.Focus();
        }
        //--Update display size while resizing the MultiView
        private void Update_display_size()
        {
            // The ratio is computed once, and every TranspControl is then resized with it. A
            // window whose output width exceeds output_res_W gets disRatio false; all others get
            // true.
            Get_size_ratio();
            foreach (Control c in pnl_display.Controls)
            {
                if (c.GetType().ToString() == "MultiView.TranspControl")
                {
                    bool disRatio;
                    if (((TranspControl)c).out_win_pixel.OUT_H_Size > output_res_W)
                    {
                        disRatio = false;
                    }
                    else
                    {
                        disRatio = true;
                    }
                    ((TranspControl)c).Set_Update_Size(ratio_width, ratio_height, disRatio);
                    ((TranspControl)c).Focus();
                }
            }
        }
        private void OUT_X_Update(string strOUT_X)
        {
            int val = 0;
            if (int.TryParse(strOUT_X, out val))
            {
                // The value is clamped to 0 to PIXELMAX. The flag below makes the next onDTChanged
                // refocus the window box once the device reports the move.
                val = Good_val(val, 0, PIXELMAX);
                int addr = SubAddress.ADDR_BASIC_OUTHSTART;
                cur_scaler.sendWriteMessage(addr, 0, cur_win, 0, val);
                _update_winbox = true; //--Mark the flag for refresh the window focus
            }
        }
        private void OUT_Y_Update(string strOUT_Y)
        {
            int val = 0;
            if (int.TryParse(strOUT_Y, out val))
            {
                val = Good_val(val, 0, PIXELMAX);
                int addr = SubAddress.ADDR_BASIC_OUTVSTART;
                cur_scaler.sendWriteMessage(addr, 0, cur_win, 0, val);
                _update_winbox = true; //--Mark the flag for refresh the window focus
            }
        }
        private void OUT_H_Update(string strOUT_H)
        {
            int val = PIXELMAX;
            if (int.TryParse(strOUT_H, out val))
            {
                // Size values are clamped to PIXEL_HV_MIN to PIXELMAX rather than from 0, so a
                // committed width never falls below that floor.
                val = Good_val(val, PIXEL_HV_MIN, PIXELMAX);
                int addr = SubAddress.ADDR_BASIC_OUTHSIZE;
                cur_scaler.sendWriteMessage(addr, 0, cur_win, 0, val);
                _update_winbox = true; //--Mark the flag for refresh the window focus
            }
        }
        private void OUT_V_Update(string strOUT_V)
        {
            int val = PIXELMAX;
            if (int.TryParse(txtOUT_V.Text, out val))
            {
                val = Good_val(val, PIXEL_HV_MIN, PIXELMAX);
                int addr = SubAddress.ADDR_BASIC_OUTVSIZE;
                cur_scaler.sendWriteMessage(addr, 0, cur_win, 0, val);
                _update_winbox = true; //--Mark the flag for refresh the window focus

            }
        }
        private void txtOUT_X_KeyUp(object sender, KeyEventArgs e)
        {
            int val = 0;
            // The KeyUp versions send each parsed keystroke straight away and, unlike
            // OUT_X_Update, do not raise _update_winbox.
            if (int.TryParse(txtOUT_X.Text, out val))
            {
                val = Good_val(val, 0, PIXELMAX);
                int addr = SubAddress.ADDR_BASIC_OUTHSTART;
                cur_scaler.sendWriteMessage(addr, 0, cur_win, 0, val);
            }
        }
        private void txtOUT_Y_KeyUp(object sender, KeyEventArgs e)
        {
            int val = 0;
            if (int.TryParse(txtOUT_Y.Text, out val))
            {
                val = Good_val(val, 0, PIXELMAX);
                int addr = SubAddress.ADDR_BASIC_OUTVSTART;
                cur_scaler.sendWriteMessage(addr, 0, cur_win, 0, val);
            }
        }
        private void txtOUT_H_KeyUp(object sender, KeyEventArgs e)
        {
            int val = PIXELMAX;
            if (int.TryParse(txtOUT_H.Text, out val))
            {
                // A value at or below PIXEL_HV_MIN is not sent while typing, so a short partial
                // entry does not shrink the window. The final value is committed through
                // OUT_H_Update, which clamps instead of skipping.
                if (val > PIXEL_HV_MIN)
                {
                    val = Good_val(val, PIXEL_HV_MIN, PIXELMAX);
                    int addr = SubAddress.ADDR_BASIC_OUTHSIZE;
                    cur_scaler.sendWriteMessage(addr, 0, cur_win, 0, val);
                }
            }
        }
        private void txtOUT_V_KeyUp(object sender, KeyEventArgs e)
        {
            int val = PIXELMAX;
            if (int.TryParse(txtOUT_V.Text, out val))
            {
                if (val > PIXEL_HV_MIN) //--Don't allow below 32.
                {
                    val = Good_val(val, PIXEL_HV_MIN, PIXELMAX);
                    int addr = SubAddress.ADDR_BASIC_OUTVSIZE;
                    cur_scaler.sendWriteMessage(addr, 0, cur_win, 0, val);
                }
            }
        }

        //-- Adjust width and height when lost focus.
        private void txtOUT_H_Leave(object sender, EventArgs e)
        {//this event will trigger after keyup event
            // bEditing is cleared before the write so a later timer tick finds nothing pending and
            // does not send the same value again.
            if (bEditing)
            {
                bEditing = false;
                OUT_H_Update(txtOUT_H.Text);
            }
        }
        private void txtOUT_V_Leave(object sender, EventArgs e)
        {//this event will trigger after keyup event
            if (bEditing)
            {
                bEditing = false;
                OUT_V_Update(txtOUT_V.Text);
            }
        }
        private void IN_X_Update(string strIN_X)
        {
            // The input-side fields work like the output ones: X, H, Y and V go to addresses 539,
            // 540, 541 and 542, and _update_winbox is not raised.
            int val = 0;
            if (int.TryParse(strIN_X, out val))
            {
                val = Good_val(val, 0, PIXELMAX);
                int addr = 539;
                cur_scaler.sendWriteMessage(addr, 0, cur_win, 0, val);
            }
        }
        private void IN_Y_Update(string strIN_Y)
        {
            int val = 0;
            if (int.TryParse(strIN_Y, out val))
            {
                val = Good_val(val, 0, PIXELMAX);
                int addr = 541;
                cur_scaler.sendWriteMessage(addr, 0, cur_win, 0, val);
            }
        }
        private void IN_H_Update(string strIN_H)
        {
            int val = PIXELMAX;
            if (int.TryParse(strIN_H, out val))
            {
                val = Good_val(val, PIXEL_HV_MIN, PIXELMAX);
                int addr = 540;
                cur_scaler.sendWriteMessage(addr, 0, cur_win, 0, val);
            }
        }
        private void IN_V_Update(string strIN_V)
        {
            int val = PIXELMAX;
            if (int.TryParse(txtIN_V.Text, out val))
            {
                val = Good_val(val, PIXEL_HV_MIN, PIXELMAX);
                int addr = 542;
                cur_scaler.sendWriteMessage(addr, 0, cur_win, 0, val);
            }
        }

        private void txtIN_H_Leave(object sender, EventArgs e)
        {
            if (bEditing)
            {
                bEditing = false;
                IN_H_Update(txtIN_H.Text);
            }
        }
        private void txtIN_V_Leave(object sender, EventArgs e)
        {
            if (bEditing)
            {
                bEditing = false;
                IN_V_Update(txtIN_V.Text);
            }
        }

        private void Update_aspect()
        {

            TranspControl cur_c = null;
            foreach (Control c in pnl_display.Controls)
            {//--find corresponding pic box on the display
                if (c.GetType().ToString() == "MultiView.TranspControl")
                {
                    // Unlike the name-based searches, this one matches by linked scaler and window
                    // letter. Only the first match has its aspect ratio reset.
                    if (((TranspControl)c).link_scaler == cur_scaler)
                    {
                        if (((TranspControl)c).lbl_win == cur_win)
                        {
                            //--Reset aspect ratio.
                            ((TranspControl)c).Update_Aspect_ratio(true);
                            cur_c = (TranspControl)c;
                            break;
                        }
                    }
                }
            }
            //--Update window size
            Update_win_size_aspect(cur_scaler, cur_win, win_idx);
            // The height write and the flag follow the preview reset, so the next onDTChanged
            // refocuses the box with the new size.
            _update_winbox = true; //--Mark the flag for refresh the window focus
        }

        private void btnAspReset_Click(object sender, EventArgs e)
        {
            Update_aspect();
        }
        private void Update_win_size_aspect(Scaler s, char win, int win_index)
        {
            if (!clsGlobal.bDemo)
            {
                int v_size;
                int.TryParse(txtOUT_H.Text, out v_size);
                // The output height follows the typed output width and the window's input aspect.
                // Example: width 800 with a 1920 × 1080 input gives 800 × 1080 / 1920 = 450. An
                // unparsable width gives 0, which the clamp raises to PIXEL_HV_MIN.
                v_size = (int)((double)(v_size * s.s_output[0].s_win[win_index].input_res_V) / (double)s.s_output[0].s_win[win_index].input_res_H);
                v_size = Good_val(v_size, PIXEL_HV_MIN, PIXELMAX);
                int addr = SubAddress.ADDR_BASIC_OUTVSIZE;
                s.sendWriteMessage(addr, 0, win, 0, v_size);
            }
        }
        //----Zoom Percent Bar
        private void trkZoom_Scroll(object sender, EventArgs e)
        {
            // While dragging, only the text box and zoom_pcent follow the trackbar; the device is
            // written on MouseUp.
            txtZoom.Text = trkZoom.Value.ToString();
            zoom_pcent = trkZoom.Value;
        }

        private void trkZoom_MouseUp(object sender, MouseEventArgs e)
        {
            int iPanH = 50;
            int.TryParse(txtPanH.Text, out iPanH);
            int iPanV = 50;
            int.TryParse(txtPanV.Text, out iPanV);

            int cur_H_Start = 0;
            int cur_V_Start = 0;
            // Zoom is a percentage of the input. Example: input 1920 wide, zoom 200 and pan 50
            // give size 1920 × 100 / 200 = 960, factor 0.5 and start 1920 × 0.5 × 50 / 100 = 480,
            // which centres the crop. Pan 100 gives start 960, whose crop ends at 1920.
            int cur_H_Size = trkZoom.Value;

           
            if (!clsGlobal.bDemo)
            {
                // This local hides the form's win_idx field and is derived from cur_win, so the
                // field itself is not changed here.
                int win_idx = cur_win - 'A';
                int cur_H_Size_act = cur_scaler.s_output[0].s_win[win_idx].input_res_H * 100 / cur_H_Size;
                int cur_V_Size_act = cur_scaler.s_output[0].s_win[win_idx].input_res_V * 100 / cur_H_Size;
                double zoom_factor = 1 - (100d / cur_H_Size);
                // At zoom 100 the factor is 0 and both starts stay 0, so the whole input is used
                // whatever the pan.
                if (zoom_factor > 0)
                {
                    cur_H_Start = (int)(cur_scaler.s_output[0].s_win[win_idx].input_res_H * zoom_factor * iPanH / 100d);
                    cur_V_Start = (int)(cur_scaler.s_output[0].s_win[win_idx].input_res_V * zoom_factor * iPanV / 100d);
                }

                //-- inside input source place.
                int addr = 540;
                // All four values are queued before one sendNextMsg, so size and start are sent in
                // a single batch.
                cur_scaler.s_output[0].s_win[win_idx].addtoWrite(addr, cur_H_Size_act);
                addr = 542;
                cur_scaler.s_output[0].s_win[win_idx].addtoWrite(addr, cur_V_Size_act);
                addr = 539;
                cur_scaler.s_output[0].s_win[win_idx].addtoWrite(addr, cur_H_Start);
                addr = 541;
                cur_scaler.s_output[0].s_win[win_idx].addtoWrite(addr, cur_V_Start);

                cur_scaler.s_output[0].s_win[win_idx].sendNextMsg(); //--to avoid write confiliction.
            }
        }
        private void PanHChange(object sender, MouseEventArgs e)
        {
            if (trkZoom.Value == 100) return; //--pan bar no functional.
            int iPanH = 0;
            // The index is cur_win's offset from SCRNCHAR, and this local hides the form's win_idx
            // field.
            int win_idx = cur_win - SCRNCHAR;
            if (int.TryParse(txtPanH.Text, out iPanH))
            {
                // The start scales with the part of the input the zoom leaves out. Example: input
                // 1920, pan 25 and zoom 200 give 1920 × 25 × 0.5 / 100 = 240.
                int cur_H_Start = (int)(cur_scaler.s_output[0].s_win[win_idx].input_res_H * iPanH * (1.0 - (100d / trkZoom.Value)) / 100);
                cur_H_Start = Good_val(cur_H_Start, 0, PIXELMAX);
                int addr = 539;
                cur_scaler.sendWriteMessage(addr, 0, cur_win, 0, cur_H_Start);
            }
        }
        private void btnPanHMinus_Click(object sender, EventArgs e)
        {
            int iPanH = 0;
            if (int.TryParse(txtPanH.Text, out iPanH))
            {
                // Minus steps down by one and plus steps up by two, each clamped to PANMIN to
                // PANMAX. Only the text changes; these click handlers write nothing to the device.
                txtPanH.Text = Good_val(iPanH - 1, PANMIN, PANMAX).ToString();
            }
        }
        private void btnPanHPlus_Click(object sender, EventArgs e)
        {
            int iPanH = 0;
            if (int.TryParse(txtPanH.Text, out iPanH))
            {
                txtPanH.Text = Good_val(iPanH + 2, PANMIN, PANMAX).ToString(); //--Concern confliction.
            }
        }
        private void btnPanVMinus_Click(object sender, EventArgs e)
        {
            int iPanV = 0;
            if (int.TryParse(txtPanV.Text, out iPanV))
            {
                txtPanV.Text = Good_val(iPanV - 1, PANMIN, PANMAX).ToString();
            }
        }

        private void btnPanVPlus_Click(object sender, EventArgs e)
        {
            int iPanV = 0;
            if (int.TryParse(txtPanV.Text, out iPanV))
            {
                txtPanV.Text = Good_val(iPanV + 2, PANMIN, PANMAX).ToString(); //--Concern confliction.
            }
        }
        private void btnPanVMinus_MouseUp(object sender, MouseEventArgs e)
        {
            if (trkZoom.Value == 100) return; //--pan bar no functional.
            int iPanV = 0;
            // Vertical counterpart of PanHChange, using input_res_V and address 541.
            int win_idx = cur_win - SCRNCHAR;
            if (int.TryParse(txtPanV.Text, out iPanV))
            {
                int cur_V_Start = (int)(cur_scaler.s_output[0].s_win[win_idx].input_res_V * iPanV * (1.0 - (100d / trkZoom.Value)) / 100);
                cur_V_Start = Good_val(cur_V_Start, 0, PIXELMAX);
                int addr = 541;
                cur_scaler.sendWriteMessage(addr, 0, cur_win, 0, cur_V_Start);
            }
        }
        //--- User Enable/Disable one windows at Scaler chip reg.
        private void chkWindowEnable_MouseUp(object sender, MouseEventArgs e)
        {
            // The enable state is written as 1 or 0 to address 299, and the preview's bEnable
            // follows at once without waiting for the device.
            int addr = 299;
            if (chkWindowEnable.Checked)
            {
                cur_scaler.sendWriteMessage(addr, 0, cur_win, 0, 0x1);
            }
            else
            {
                cur_scaler.sendWriteMessage(addr, 0, cur_win, 0, 0x0);
            }
            UpdateWinEnable(chkWindowEnable.Checked);
        }
        private void UpdateWinEnable(bool bEnable)
        {
            // Unlike the searches that stop early, this loop sets bEnable on every control linked
            // to cur_scaler with letter cur_win.
            foreach (Control c in pnl_display.Controls)
            {//--find corresponding pic box on the display
                if (c.GetType().ToString() == "MultiView.TranspControl")
                {
                    if (((TranspControl)c).link_scaler == cur_scaler)
                    {
                        if (((TranspControl)c).lbl_win == cur_win)
                        {
                            if (!bEnable)
                            {
                                ((TranspControl)c).bEnable = false;
                            }
                            else
                            {
                                ((TranspControl)c).bEnable = true;
                            }
                        }
                    }
                }
            }
        }
        private void PanHUpdate(string strPanH, int zoomVal)
        {
            int val = 0;
            if (int.TryParse(strPanH, out val))
            {
                // The start is scaled from the window's input width, as in PanHChange. Example:
                // input_res_H 1920, pan 50, zoom 200 gives 1920*50*0.5/100 = 480.
                int cur_H_Start = (int)(cur_scaler.s_output[0].s_win[cur_win - 'A'].input_res_H * val * (1.0 - (100d / zoomVal)) / 100);
                cur_H_Start = Good_val(cur_H_Start, 0, PIXELMAX);
                int addr = 539;
                cur_scaler.sendWriteMessage(addr, 0, cur_win, 0, cur_H_Start);
            }
        }
        private void PanVUpdate(string strPanV, int zoomVal)
        {
            int val = 0;
            if (int.TryParse(strPanV, out val))
            {
                // Vertical twin of PanHUpdate, scaled from the window's input height.
                int cur_V_Start = (int)(cur_scaler.s_output[0].s_win[cur_win - 'A'].input_res_V * val * (1.0 - (100d / zoomVal)) / 100);
                cur_V_Start = Good_val(cur_V_Start, 0, PIXELMAX);
                int addr = 541;
                cur_scaler.sendWriteMessage(addr, 0, cur_win, 0, cur_V_Start);
            }
        }
        private void ZoomUpdate(string strZoom, string strPanH, string strPanV)
        {
            int zoomVal;
            int.TryParse(strZoom, out zoomVal);
            // An unparsable zoom gives 0, which, like any value below 100, is raised to 100, so
            // the divisions below never see zero.
            if (zoomVal < 100)
            {
                zoomVal = 100;
            }
            // TryParse writes 0 on failure, so an unreadable pan text gives a start of 0 rather
            // than the centred 50.
            int iPanH = 50;
            int.TryParse(strPanH, out iPanH);
            int iPanV = 50;
            int.TryParse(strPanV, out iPanV);

            int cur_H_Start = 0;
            int cur_V_Start = 0;


            // Same arithmetic as trkZoom_MouseUp, but taken from the text values and with no demo
            // check.
            int win_idx = cur_win - SCRNCHAR;
            int cur_H_Size_act = cur_scaler.s_output[0].s_win[win_idx].input_res_H * 100 / zoomVal;
            int cur_V_Size_act = cur_scaler.s_output[0].s_win[win_idx].input_res_V * 100 / zoomVal;
            double zoom_factor = 1 - (100d / zoomVal);
            if (zoom_factor > 0)
            {
                cur_H_Start = (int)(cur_scaler.s_output[0].s_win[win_idx].input_res_H * zoom_factor * iPanH / 100d);
                cur_V_Start = (int)(cur_scaler.s_output[0].s_win[win_idx].input_res_V * zoom_factor * iPanV / 100d);
            }

            //-- inside input source place.
            int addr = 540;
            cur_scaler.s_output[0].s_win[win_idx].addtoWrite(addr, cur_H_Size_act);
            addr = 542;
            cur_scaler.s_output[0].s_win[win_idx].addtoWrite(addr, cur_V_Size_act);
            addr = 539;
            cur_scaler.s_output[0].s_win[win_idx].addtoWrite(addr, cur_H_Start);
            addr = 541;
            cur_scaler.s_output[0].s_win[win_idx].addtoWrite(addr, cur_V_Start);
            cur_scaler.s_output[0].s_win[win_idx].sendNextMsg(); //--to avoid write confiliction.

        }
        private void txtZoom_KeyUp(object sender, KeyEventArgs e)
        {
             // Every key restarts timer_key, so the update runs once typing pauses. The box name
             // saved in timer_txtBox is what DoUpdate dispatches on.
             timer_key.Stop();
             if (e.KeyCode == Keys.Return)
             {
                 // Return commits at once. bTextChanged keeps trk_Y_Border_ValueChanged from
                 // copying the trackbar back into the text, and txt_Y_Border_Leave clears it
                 // again.
                 bTextChanged = true;
                 DoUpdate();
             }
             else
             {
                 bEditing = true;
                 timer_key.Enabled = true;
                 timer_txtBox = ((TextBox)sender).Name;
			    timer_key.Start();
             }
        }
        private void txtZoom_Leave(object sender, EventArgs e)
        {
            //--User key over Return will change the status.
            if (bEditing)
            {
                // Leave commits only while an edit is still pending; the flag is cleared first so
                // the timer does not repeat it.
                bEditing = false;
                ZoomUpdate(txtZoom.Text, txtPanH.Text, txtPanV.Text);
            }
        }

        private void DoUpdate()
        {
            // bEditing is cleared and the timer disabled first, so a tick or Leave that arrives
            // later finds nothing pending. A box name not listed in the switch does nothing.
            bEditing = false;
            timer_key.Enabled = false;
            switch(timer_txtBox)
			{
			     case "txtZoom":
                      ZoomUpdate(txtZoom.Text, txtPanH.Text, txtPanV.Text);
			           break;
			     case "txtPanH":
                     PanHUpdate(txtPanH.Text, trkZoom.Value);
			         break;
               case "txtPanV":
                     PanVUpdate(txtPanV.Text, trkZoom.Value);
			         break;

            case "txtIN_X":
                IN_X_Update(txtIN_X.Text);
                break;
            case "txtIN_Y":
                IN_Y_Update(txtIN_Y.Text);
                break;
            case "txtIN_H":
                IN_H_Update(txtIN_H.Text);
                break;
            case "txtIN_V":
                IN_V_Update(txtIN_V.Text);
                break;
            case "txtOUT_X":
                OUT_X_Update(txtOUT_X.Text);
                break;
            case "txtOUT_Y":
                OUT_Y_Update(txtOUT_Y.Text);
                break;
            case "txtOUT_H":
                OUT_H_Update(txtOUT_H.Text);
                break;
            case "txtOUT_V":
                OUT_V_Update(txtOUT_V.Text);
                break;
            // All three border boxes send the whole colour, since a change to one channel moves Y,
            // U and V together.
            case "txt_Y_Border":
            case "txt_U_Border":
            case "txt_V_Border":
                txt_Border_Update(txt_Y_Border.Text, txt_U_Border.Text, txt_V_Border.Text);
                break;
			}
        }
	    private void timer_key_Elapsed(object sender, ElapsedEventArgs e)
	    {
            // Stopping makes the timer fire once per pause. If Return or Leave has already
            // committed, bEditing is false and nothing is sent.
            timer_key.Stop();
            if (bEditing)
            {
                DoUpdate();
            }
	    }

        private void txtZoom_TextChanged(object sender, EventArgs e)
        {
            int val;
            int.TryParse(txtZoom.Text, out val);
            // Values the track bar cannot show leave it unchanged, as in Get_Zoom.
            if (val >= 100 & val <= trkZoom.Maximum)
            {
                trkZoom.Value = val;
                grp_Zoom.Invalidate(); 
            }
        }
        //--avoid to keyUp then Update function have two function will execute, it means effect the ctrl parameter.
        private void txtPanH_Leave(object sender, EventArgs e)
        {
            if (bEditing)
            {
                PanHUpdate(txtPanH.Text, trkZoom.Value);
                bEditing = false;
            }
        }
        private void txtPanV_Leave(object sender, EventArgs e)
        {
            if (bEditing)
            {
                bEditing = false;
                PanVUpdate(txtPanV.Text, trkZoom.Value);
            }
        }

        private void txtIN_X_Leave(object sender, EventArgs e)
        {
            if (bEditing)
            {
                bEditing = false;
                IN_X_Update(txtIN_X.Text);
            }
        }
        private void txtIN_Y_Leave(object sender, EventArgs e)
        {
            if (bEditing)
            {
                bEditing = false;
                IN_Y_Update(txtIN_Y.Text);
            }
        }
        private void txtOUT_X_Leave(object sender, EventArgs e)
        {//this event will trigger after keyup event
            if (bEditing)
            {
                bEditing = false;
                OUT_X_Update(txtOUT_X.Text);
            }

        }
        private void txtOUT_Y_Leave(object sender, EventArgs e)
        {//this event will trigger after keyup event
            if (bEditing)
            {
                bEditing = false;
                OUT_Y_Update(txtOUT_Y.Text);
            }
        }
        private void txt_Y_Border_TextChanged(object sender, EventArgs e)
        {
            int val;
            // Unparsable text, including an empty box, gives 0, which moves the trackbar to 0
            // whenever 0 lies within its range.
            int.TryParse(txt_Y_Border.Text, out val);
            if ((val >= trk_Y_Border.Minimum) & (val <= trk_Y_Border.Maximum))
            {
                trk_Y_Border.Value = val;
            }
        }
        private void txt_Y_Border_Leave(object sender, EventArgs e)
        {
            if (bEditing)
            {
                //--User press "Update button will execute the event-KeyUp immediately then it will change bEdit value to false
                //--If the user press mouse button to leave the textbox then finally do this fucntion 
                txt_Border_Update(txt_Y_Border.Text, txt_U_Border.Text, txt_V_Border.Text);
            }
            // bTextChanged is cleared on every leave, so trackbar moves are mirrored into the text
            // box again.
            bTextChanged = false;
        }
        private void trk_Y_Border_ValueChanged(object sender, EventArgs e)
        {
            //-- avoid the keyUp event to recall value.
            if (!bTextChanged)
            {
                // While bTextChanged is set, trackbar changes are not echoed into the text, so a
                // value typed in the box is not overwritten.
                txt_Y_Border.Text = Convert.ToString(trk_Y_Border.Value);
            }
        }
        //--To save all last settings at MultiView. and other vairable for next application run.
        public void Setting_Save()
        {
            // Placement is stored from the current Location, Size and WindowState text.
            M_View_setting.location_X = Location.X;
            M_View_setting.location_Y = Location.Y;
            M_View_setting.size_H = Size.Height;
            M_View_setting.size_W = Size.Width;
            M_View_setting.WindowState = WindowState.ToString();
            //-- to save the scalers information for next initial refresh call.
            M_View_setting.assigned_scalers = MultiView_assigned.Count;
            // assigned_scalers is taken from MultiView_assigned, while the list below is rebuilt
            // from scratch out of the ticked boxes.
            M_View_setting.AssignedScalers.Clear();
            for (int i = 0; i < clsGlobal.Tested_S_List.Count && i < chk_scaler.Length; i++)
            {
                // chk_scaler is indexed in step with Tested_S_List as it was when the form opened;
                // units added since have no box.
                if (chk_scaler[i].Checked)
                {//--Assign checkbox to be enable.
                    clsAll_in_file.Multiviewer_prog.MV_scaler_info new_scaler;
                    new_scaler = new clsAll_in_file.Multiviewer_prog.MV_scaler_info();
                    new_scaler.scaler_index = clsGlobal.Tested_S_List[i].index;
                    new_scaler.scaler_name = clsGlobal.Tested_S_List[i].scalerName;
                    //-- Find the scaler struc in Lst_unit
                    foreach (Ctl_Unit unit in Lst_unit)
                    {
                        // order_idx comes from the first Lst_unit entry with the same scaler
                        // index. Without one, it keeps whatever value a new MV_scaler_info starts
                        // with.
                        if (unit.cur_scaler.index == new_scaler.scaler_index)
                        {
                            new_scaler.order_idx = unit.location_index;
                            break;
                        }
                    }
                    M_View_setting.AssignedScalers.Add(new_scaler);
                }
            }
        }

        private void loadToolStripMenuItem_Click(object sender, EventArgs e)
        {
            this.onLoad();
        }
	}
}
