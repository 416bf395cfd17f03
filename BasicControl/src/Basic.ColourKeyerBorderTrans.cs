/*
 * Links the background-colour, keyer, border and transition controls on the form to a scaler
 * device. Slider and text-box handlers send single values through cur_scaler.sendWriteMessage. The
 * Update methods read a window's dt_win bytes back into the sliders, text boxes and check boxes.
 * Sliders write only on mouse release: on press they record the held slider in cur_hold and start
 * tmrGetDT, and on release they stop it, send the write and restart tmrCheckDt. Each write carries
 * an address, a window character and cur_op_idx, so GetOutputIndex and the window characters set
 * by UpdateKeyer and UpdateBorder must be current before any write.
 */
using System;
using System.Linq;
using System.Windows.Forms;

namespace BasicControl
{
    public partial class Basic : Form
    {
        #region COLOR

        /// <summary>
        /// Ends a drag of the U background-colour slider. tmrGetDT is stopped and disabled first,
        /// which ends the hold begun on MouseDown. The final slider value is then written once to
        /// Screen_B_U1, and tmrCheckDt is restarted. The window argument here is the literal 'A',
        /// while the text-box path passes cur_win.
        /// </summary>
        private void trk_U_bColor_MouseUp(object sender, System.Windows.Forms.MouseEventArgs e)
        {
            tmrGetDT.Stop();
            tmrGetDT.Enabled = false;

            int iAdrss = (int)clsUpdateApp.ROM.Main.Screen_B_U1;
            cur_scaler.sendWriteMessage(iAdrss, 0, 'A', cur_op_idx, trk_U_bColor.Value);
            tmrCheckDt.Start();
        }

        /// <summary>
        /// Same release sequence as the U slider, writing the V value to Screen_B_V1 with the
        /// window literal 'A'.
        /// </summary>
        private void trk_V_bColor_MouseUp(object sender, System.Windows.Forms.MouseEventArgs e)
        {
            tmrGetDT.Stop();
            tmrGetDT.Enabled = false;

            int iAdrss = (int)clsUpdateApp.ROM.Main.Screen_B_V1;
            cur_scaler.sendWriteMessage(iAdrss, 0, 'A', cur_op_idx, trk_V_bColor.Value);
            tmrCheckDt.Start();
        }

        /// <summary>
        /// Starts a hold on the Y background-colour slider: cur_hold takes the slider's Name, and
        /// tmrGetDT is enabled and started until a release handler stops it. Unlike the U press
        /// handler, this one leaves tmrCheckDt running.
        /// </summary>
        private void trk_Y_bColor_MouseDown(object sender, MouseEventArgs e)
        {
            TrackBar trk = (TrackBar)sender;
            cur_hold = trk.Name;
            tmrGetDT.Enabled = true;
            tmrGetDT.Start();
        }

        /// <summary>
        /// ValueChanged fires on any change of Value, including assignments made by code. The text
        /// box therefore mirrors the slider after typed input and refreshes as well as after a
        /// drag.
        /// </summary>
        private void trk_U_bColor_ValueChanged(object sender, EventArgs e)
        {
            this.txt_U_bColor.Text = Convert.ToString(this.trk_U_bColor.Value);
        }

        private void trk_V_bColor_ValueChanged(object sender, EventArgs e)
        {
            this.txt_V_bColor.Text = Convert.ToString(this.trk_V_bColor.Value);
        }

        /// <summary>
        /// Press on the U slider: tmrCheckDt is stopped first and stays idle for the drag, which
        /// MouseUp restarts. Then the hold is recorded in cur_hold and tmrGetDT starts.
        /// </summary>
        private void trk_U_bColor_MouseDown(object sender, MouseEventArgs e)
        {
            tmrCheckDt.Stop();
            TrackBar trk = (TrackBar)sender;
            cur_hold = trk.Name;
            tmrGetDT.Enabled = true;
            tmrGetDT.Start();
        }

        /// <summary>
        /// Typed Y value: the text is parsed as int and sent only if IsGoodVal accepts it for the
        /// BKCOLOR_YUV bounds. Otherwise nothing is written, and tmrCheckDt, stopped on entry,
        /// stays stopped. Example: "abc" fails the parse, and both slider and device keep their
        /// values.
        /// </summary>
        private void txt_Y_bColor_KeyUp(object sender, KeyEventArgs e)
        {
            tmrCheckDt.Stop();
            // The starting value is always replaced by TryParse, which leaves 0 on failure; that
            // case never reaches the write.
            int idt = this.trk_Y_bColor.Value;
            if (int.TryParse(this.txt_Y_bColor.Text, out idt))
            {
                if (IsGoodVal(idt, BKCOLOR_YUV_MIN, BKCOLOR_YUV_MAX))
                {
                    // The slider is set before the write because the write reads its value back
                    // from trk_Y_bColor.
                    this.trk_Y_bColor.Value = idt;
                    int iAdrss = (int)clsUpdateApp.ROM.Main.Screen_B_Y;
                    cur_scaler.sendWriteMessage(iAdrss, 0, cur_win, cur_op_idx, trk_Y_bColor.Value);
                    tmrCheckDt.Start();
                }
            }
        }

        /// <summary>
        /// Typed U value: unlike the Y handler, any parsed number goes through Good_val with the
        /// BKCOLOR_YUV bounds. The result is both put on the slider and written, so every
        /// int-parseable entry produces a write.
        /// </summary>
        private void txt_U_bColor_KeyUp(object sender, KeyEventArgs e)
        {
            tmrCheckDt.Stop();
            int idt = this.trk_U_bColor.Value;
            if (int.TryParse(this.txt_U_bColor.Text, out idt))
            {
                idt = Good_val(idt, BKCOLOR_YUV_MIN, BKCOLOR_YUV_MAX);
                this.trk_U_bColor.Value = idt;
                int iAdrss = (int)clsUpdateApp.ROM.Main.Screen_B_U1;
                cur_scaler.sendWriteMessage(iAdrss, 0, cur_win, cur_op_idx, trk_U_bColor.Value);
                tmrCheckDt.Start();
            }
        }

        /// <summary>
        /// Typed V value: parsing as short first keeps the later Convert.ToInt16 calls from
        /// throwing. An entry beyond the short range, such as "70000", fails that parse and is
        /// ignored. This handler neither stops nor restarts a timer.
        /// </summary>
        private void txt_V_bColor_KeyUp(object sender, KeyEventArgs e)
        {
            if (short.TryParse(this.txt_V_bColor.Text, out _))
            {
                // A box that holds no number is skipped. The value must fall in 16..255 before the
                // slider is moved and the write is sent.
                if (System.Convert.ToInt16(this.txt_V_bColor.Text) >= BKCOLOR_YUV_MIN & System.Convert.ToInt16(this.txt_V_bColor.Text) <= BKCOLOR_YUV_MAX)
                {
                    this.trk_V_bColor.Value = System.Convert.ToInt16(this.txt_V_bColor.Text);
                    int iAdrss = (int)clsUpdateApp.ROM.Main.Screen_B_V1;
                    cur_scaler.sendWriteMessage(iAdrss, 0, cur_win, cur_op_idx, trk_V_bColor.Value);
                }
            }
        }
        #endregion //END color

        #region KEYER
        /// <summary>
        /// Reloads the keyer controls from the scaler's stored window bytes; in demo mode it does
        /// nothing. GetOutputIndex runs before cur_op_idx picks the output, and cur_keyer_win is
        /// recomputed from win_idx_Keyer so later keyer writes target the window on show. With
        /// bUpdateAll false only sliders and check boxes change, leaving typed text alone; the
        /// window combo passes true to refresh every box.
        /// </summary>
        public void UpdateKeyer(bool bUpdateAll)
        {
            if (CommonLib.clsGlobal.bDemo == false)
            {
                GetOutputIndex();
                cur_keyer_win = Get_win_char(win_idx_Keyer);


                // The on/off combo reads byte 196 of window 0 of output 0, not of the selected
                // output or keyer window. Math.Min caps the index at 1: 0 selects entry 0, and any
                // value of 1 or more, for example 5, selects entry 1.
                int iDT_ONOFF = cur_scaler.s_output[0].s_win[0].dt_win[196];
                this.comb_ONOFF.SelectedIndex = Math.Min(iDT_ONOFF, 1);

                CommonLib.clsS_Window Keyer = cur_scaler.s_output[cur_op_idx].s_win[win_idx_Keyer];

                if (cur_scaler.s_output[cur_op_idx].s_win != null)
                {

                    // Bytes 47 to 49 feed the Y, U and V Min sliders and bytes 50 to 52 the Max
                    // sliders. Each byte passes through Good_val with the KEYER_MIN and KEYER_MAX
                    // bounds first.
                    this.trk_Y_Min.Value = Good_val(Keyer.dt_win[47], KEYER_MIN, KEYER_MAX);
                    this.trk_U_Min.Value = Good_val(Keyer.dt_win[48], KEYER_MIN, KEYER_MAX);
                    this.trk_V_Min.Value = Good_val(Keyer.dt_win[49], KEYER_MIN, KEYER_MAX);
                    this.trk_Y_Max.Value = Good_val(Keyer.dt_win[50], KEYER_MIN, KEYER_MAX);
                    this.trk_U_Max.Value = Good_val(Keyer.dt_win[51], KEYER_MIN, KEYER_MAX);
                    this.trk_V_Max.Value = Good_val(Keyer.dt_win[52], KEYER_MIN, KEYER_MAX);

                    // Softness uses the odd bytes 161, 163 and 165; the even bytes between them,
                    // 162, 164 and 166, hold the matching invert flags read below.
                    this.trk_Y_Soft.Value = Good_val(Keyer.dt_win[161], KEYER_SOFT_MIN, KEYER_SOFT_MAX);
                    this.trk_U_Soft.Value = Good_val(Keyer.dt_win[163], KEYER_SOFT_MIN, KEYER_SOFT_MAX);
                    this.trk_V_Soft.Value = Good_val(Keyer.dt_win[165], KEYER_SOFT_MIN, KEYER_SOFT_MAX);
                    // Text boxes are filled from the sliders after these were set, so they show
                    // what Good_val returned rather than the raw byte.
                    if (bUpdateAll == true)
                    {
                        this.txt_Y_Min.Text = Convert.ToString(this.trk_Y_Min.Value);
                        this.txt_U_Min.Text = Convert.ToString(this.trk_U_Min.Value);
                        this.txt_V_Min.Text = Convert.ToString(this.trk_V_Min.Value);
                        this.txt_Y_Max.Text = Convert.ToString(this.trk_Y_Max.Value);
                        this.txt_U_Max.Text = Convert.ToString(this.trk_U_Max.Value);
                        this.txt_V_Max.Text = Convert.ToString(this.trk_V_Max.Value);

                        this.txt_Y_Soft.Text = Convert.ToString(this.trk_Y_Soft.Value);
                        this.txt_U_Soft.Text = Convert.ToString(this.trk_U_Soft.Value);
                        this.txt_V_Soft.Text = Convert.ToString(this.trk_V_Soft.Value);

                    }


                    // Byte 167 drives the keyer enable box, and any non-zero value checks it.
                    // Setting Checked in code raises CheckedChanged but not MouseUp, and only
                    // MouseUp writes, so this refresh sends nothing back.
                    if (Keyer.dt_win[167] == 0)
                    {
                        this.chkKeyer.Checked = false;
                    }
                    else
                    {
                        this.chkKeyer.Checked = true;
                    }

                    // Invert flags follow the same rule: zero clears the box, any other value
                    // checks it.
                    if (Keyer.dt_win[162] == 0)
                    {
                        this.chk_Y_Invert.Checked = false;
                    }
                    else
                    {
                        this.chk_Y_Invert.Checked = true;
                    }


                    if (Keyer.dt_win[162] == 0)
                    {
                        this.chk_Y_Invert.Checked = false;
                    }
                    else
                    {
                        this.chk_Y_Invert.Checked = true;
                    }


                    if (Keyer.dt_win[164] == 0)
                    {
                        this.chk_U_Invert.Checked = false;
                    }
                    else
                    {
                        this.chk_U_Invert.Checked = true;
                    }

                    if (Keyer.dt_win[166] == 0)
                    {
                        this.chk_V_Invert.Checked = false;
                    }
                    else
                    {
                        this.chk_V_Invert.Checked = true;
                    }

                }

            }

        }

 
        /// <summary>
        /// Choosing another keyer window reloads every keyer control, text boxes included, and
        /// updates cur_keyer_win used by the writes below.
        /// </summary>
        private void combWin_Keyer_SelectedIndexChanged(object sender, EventArgs e)
        {
            UpdateKeyer(true);
        }

        /// <summary>
        /// Scroll is raised by user movement of the slider, not by code assigning Value. These
        /// handlers keep each text box in step during a drag, while the device write waits for
        /// MouseUp.
        /// </summary>
        private void trk_Y_Min_Scroll(object sender, System.EventArgs e)
        {
            this.txt_Y_Min.Text = System.Convert.ToString(this.trk_Y_Min.Value);
        }

        private void trk_U_Min_Scroll(object sender, System.EventArgs e)
        {
            this.txt_U_Min.Text = System.Convert.ToString(this.trk_U_Min.Value);
        }

        private void trk_V_Min_Scroll(object sender, System.EventArgs e)
        {
            this.txt_V_Min.Text = System.Convert.ToString(this.trk_V_Min.Value);
        }

        private void trk_Y_Max_Scroll(object sender, System.EventArgs e)
        {
            this.txt_Y_Max.Text = System.Convert.ToString(this.trk_Y_Max.Value);
        }

        private void trk_U_Max_Scroll(object sender, System.EventArgs e)
        {
            this.txt_U_Max.Text = System.Convert.ToString(this.trk_U_Max.Value);
        }

        private void trk_V_Max_Scroll(object sender, System.EventArgs e)
        {
            this.txt_V_Max.Text = System.Convert.ToString(this.trk_V_Max.Value);
        }

        private void trk_Y_Soft_Scroll(object sender, System.EventArgs e)
        {
            this.txt_Y_Soft.Text = System.Convert.ToString(this.trk_Y_Soft.Value);
        }

        private void trk_U_Soft_Scroll(object sender, System.EventArgs e)
        {
            this.txt_U_Soft.Text = System.Convert.ToString(this.trk_U_Soft.Value);
        }

        private void trk_V_Soft_Scroll(object sender, System.EventArgs e)
        {
            this.txt_V_Soft.Text = System.Convert.ToString(this.trk_V_Soft.Value);
        }

        /// <summary>
        /// Release of the Y Min slider: the hold timer is stopped, the final value is written once
        /// to the window in cur_keyer_win, and tmrCheckDt restarts. One drag therefore yields one
        /// write rather than one per Scroll step.
        /// </summary>
        private void trk_Y_Min_MouseUp(object sender, MouseEventArgs e)
        {
            tmrGetDT.Stop();
            tmrGetDT.Enabled = false;

            int iAdrss = (int)clsUpdateApp.ROM.Main.Screen_K1_Y_Min;
            cur_scaler.sendWriteMessage(iAdrss, 0, cur_keyer_win, cur_op_idx, trk_Y_Min.Value);
            tmrCheckDt.Start();
        }

        /// <summary>
        /// Same release sequence for the U minimum at Screen_K1_U_Min.
        /// </summary>
        private void trk_U_Min_MouseUp(object sender, MouseEventArgs e)
        {
            tmrGetDT.Stop();
            tmrGetDT.Enabled = false;

            int iAdrss = (int)clsUpdateApp.ROM.Main.Screen_K1_U_Min;
            cur_scaler.sendWriteMessage(iAdrss, 0, cur_keyer_win, cur_op_idx, trk_U_Min.Value);
            tmrCheckDt.Start();
        }

        private void trk_V_Min_MouseUp(object sender, MouseEventArgs e)
        {
            tmrGetDT.Stop();
            tmrGetDT.Enabled = false;

            int iAdrss = (int)clsUpdateApp.ROM.Main.Screen_K1_V_Min;
            cur_scaler.sendWriteMessage(iAdrss, 0, cur_keyer_win, cur_op_idx, trk_V_Min.Value);
            tmrCheckDt.Start();
        }

        /// <summary>
        /// Maximum sliders repeat the release sequence with the Screen_K1_*_Max addresses.
        /// </summary>
        private void trk_Y_Max_MouseUp(object sender, MouseEventArgs e)
        {

            tmrGetDT.Stop();
            tmrGetDT.Enabled = false;

            int iAdrss = (int)clsUpdateApp.ROM.Main.Screen_K1_Y_Max;
            cur_scaler.sendWriteMessage(iAdrss, 0, cur_keyer_win, cur_op_idx, trk_Y_Max.Value);
            tmrCheckDt.Start();

        }

        private void trk_U_Max_MouseUp(object sender, MouseEventArgs e)
        {

            tmrGetDT.Stop();
            tmrGetDT.Enabled = false;

            int iAdrss = (int)clsUpdateApp.ROM.Main.Screen_K1_U_Max;
            cur_scaler.sendWriteMessage(iAdrss, 0, cur_keyer_win, cur_op_idx, trk_U_Max.Value);
            tmrCheckDt.Start();

        }

        private void trk_V_Max_MouseUp(object sender, MouseEventArgs e)
        {
            tmrGetDT.Stop();
            tmrGetDT.Enabled = false;

            int iAdrss = (int)clsUpdateApp.ROM.Main.Screen_K1_V_Max;
            cur_scaler.sendWriteMessage(iAdrss, 0, cur_keyer_win, cur_op_idx, trk_V_Max.Value);
            tmrCheckDt.Start();
        }

        /// <summary>
        /// Softness sliders repeat the release sequence with the Screen_K1_*_Soft addresses. Their
        /// values were loaded within KEYER_SOFT_MIN and KEYER_SOFT_MAX by UpdateKeyer.
        /// </summary>
        private void trk_Y_Soft_MouseUp(object sender, MouseEventArgs e)
        {
            tmrGetDT.Stop();
            tmrGetDT.Enabled = false;

            int iAdrss = (int)clsUpdateApp.ROM.Main.Screen_K1_Y_Soft;
            cur_scaler.sendWriteMessage(iAdrss, 0, cur_keyer_win, cur_op_idx, trk_Y_Soft.Value);
            tmrCheckDt.Start();

        }

        private void trk_U_Soft_MouseUp(object sender, MouseEventArgs e)
        {

            tmrGetDT.Stop();
            tmrGetDT.Enabled = false;

            int iAdrss = (int)clsUpdateApp.ROM.Main.Screen_K1_U_Soft;
            cur_scaler.sendWriteMessage(iAdrss, 0, cur_keyer_win, cur_op_idx, trk_U_Soft.Value);
            tmrCheckDt.Start();
        }

        private void trk_V_Soft_MouseUp(object sender, MouseEventArgs e)
        {

            tmrGetDT.Stop();
            tmrGetDT.Enabled = false;

            int iAdrss = (int)clsUpdateApp.ROM.Main.Screen_K1_V_Soft;
            cur_scaler.sendWriteMessage(iAdrss, 0, cur_keyer_win, cur_op_idx, trk_V_Soft.Value);
            tmrCheckDt.Start();

        }

        private void KeyerChanged()
        {

        }

        /// <summary>
        /// Keyer enable toggle. Writing from MouseUp means only a click sends a value; UpdateKeyer
        /// setting Checked does not. While bStart is true nothing is sent. Otherwise the state
        /// after the click picks 1 or 0 for Screen_K1_ONOFF, and the timers are stopped and
        /// restarted as on a slider release.
        /// </summary>
        private void chkKeyer_MouseUp(object sender, MouseEventArgs e)
        {
            KeyerChanged();
            if (bStart == false)
            {
                tmrGetDT.Stop();
                tmrGetDT.Enabled = false;

                int iAdrss = (int)clsUpdateApp.ROM.Main.Screen_K1_ONOFF;
                if (this.chkKeyer.Checked)
                {
                    cur_scaler.sendWriteMessage(iAdrss, 0, cur_keyer_win, cur_op_idx, 1);
                }
                else
                {
                    cur_scaler.sendWriteMessage(iAdrss, 0, cur_keyer_win, cur_op_idx, 0);
                }

                tmrCheckDt.Start();
            }
        }

        private void chkKeyer_CheckedChanged(object sender, System.EventArgs e)
        {
            KeyerChanged();
        }

        /// <summary>
        /// Invert toggles send 1 or 0 to their Screen_K1_*_Invert address under the same bStart
        /// guard as the enable box. They neither stop nor restart either timer.
        /// </summary>
        private void chk_Y_Invert_MouseUp(object sender, MouseEventArgs e)
        {
            if (bStart == false)
            {

                int iAdrss = (int)clsUpdateApp.ROM.Main.Screen_K1_Y_Invert;
                if (this.chk_Y_Invert.Checked)
                {
                    cur_scaler.sendWriteMessage(iAdrss, 0, cur_keyer_win, cur_op_idx, 1);
                }
                else
                {
                    cur_scaler.sendWriteMessage(iAdrss, 0, cur_keyer_win, cur_op_idx, 0);
                }

            }
        }

        private void chk_U_Invert_MouseUp(object sender, MouseEventArgs e)
        {
            if (bStart == false)
            {

                int iAdrss = (int)clsUpdateApp.ROM.Main.Screen_K1_U_Invert;
                if (this.chk_U_Invert.Checked)
                {
                    cur_scaler.sendWriteMessage(iAdrss, 0, cur_keyer_win, cur_op_idx, 1);
                }
                else
                {
                    cur_scaler.sendWriteMessage(iAdrss, 0, cur_keyer_win, cur_op_idx, 0);
                }

            }
        }

        private void chk_V_Invert_MouseUp(object sender, MouseEventArgs e)
        {
            if (bStart == false)
            {

                int iAdrss = (int)clsUpdateApp.ROM.Main.Screen_K1_V_Invert;
                if (this.chk_V_Invert.Checked)
                {
                    cur_scaler.sendWriteMessage(iAdrss, 0, cur_keyer_win, cur_op_idx, 1);
                }
                else
                {
                    cur_scaler.sendWriteMessage(iAdrss, 0, cur_keyer_win, cur_op_idx, 0);
                }

            }
        }

        /// <summary>
        /// Typed Y minimum: the text must parse as a short and lie within KEYER_MIN to KEYER_MAX.
        /// Then the slider is set and the same address as the slider release is written.
        /// Out-of-range or non-numeric text changes neither, and no timer is touched.
        /// </summary>
        private void txt_Y_Min_KeyUp(object sender, KeyEventArgs e)
        {

            if (short.TryParse(this.txt_Y_Min.Text, out _))
            {
                if (System.Convert.ToInt16(this.txt_Y_Min.Text) >= KEYER_MIN & System.Convert.ToInt16(this.txt_Y_Min.Text) <= KEYER_MAX)
                {
                    this.trk_Y_Min.Value = System.Convert.ToInt16(this.txt_Y_Min.Text);
                    int iAdrss = (int)clsUpdateApp.ROM.Main.Screen_K1_Y_Min;
                    cur_scaler.sendWriteMessage(iAdrss, 0, cur_keyer_win, cur_op_idx, trk_Y_Min.Value);
                }
            }
        }

        private void txt_U_Min_KeyUp(object sender, KeyEventArgs e)
        {
            if (short.TryParse(this.txt_U_Min.Text, out _))
            {
                if (System.Convert.ToInt16(this.txt_U_Min.Text) >= KEYER_MIN & System.Convert.ToInt16(this.txt_U_Min.Text) <= KEYER_MAX)
                {
                    this.trk_U_Min.Value = System.Convert.ToInt16(this.txt_U_Min.Text);
                    int iAdrss = (int)clsUpdateApp.ROM.Main.Screen_K1_U_Min;
                    cur_scaler.sendWriteMessage(iAdrss, 0, cur_keyer_win, cur_op_idx, trk_U_Min.Value);
                }
            }
        }

        private void txt_V_Min_KeyUp(object sender, KeyEventArgs e)
        {
            if (short.TryParse(this.txt_V_Min.Text, out _))
            {
                if (System.Convert.ToInt16(this.txt_V_Min.Text) >= KEYER_MIN & System.Convert.ToInt16(this.txt_V_Min.Text) <= KEYER_MAX)
                {
                    this.trk_V_Min.Value = System.Convert.ToInt16(this.txt_V_Min.Text);
                    int iAdrss = (int)clsUpdateApp.ROM.Main.Screen_K1_V_Min;
                    cur_scaler.sendWriteMessage(iAdrss, 0, cur_keyer_win, cur_op_idx, trk_V_Min.Value);
                }
            }
        }

        /// <summary>
        /// Typed maximums use the same short-parse and KEYER_MIN to KEYER_MAX check as the
        /// minimums.
        /// </summary>
        private void txt_Y_Max_KeyUp(object sender, KeyEventArgs e)
        {
            if (short.TryParse(this.txt_Y_Max.Text, out _))
            {
                if (System.Convert.ToInt16(this.txt_Y_Max.Text) >= KEYER_MIN & System.Convert.ToInt16(this.txt_Y_Max.Text) <= KEYER_MAX)
                {
                    this.trk_Y_Max.Value = System.Convert.ToInt16(this.txt_Y_Max.Text);
                    int iAdrss = (int)clsUpdateApp.ROM.Main.Screen_K1_Y_Max;
                    cur_scaler.sendWriteMessage(iAdrss, 0, cur_keyer_win, cur_op_idx, trk_Y_Max.Value);
                }
            }
        }

        private void txt_U_Max_KeyUp(object sender, KeyEventArgs e)
        {
            if (short.TryParse(this.txt_U_Max.Text, out _))
            {
                if (System.Convert.ToInt16(this.txt_U_Max.Text) >= KEYER_MIN & System.Convert.ToInt16(this.txt_U_Max.Text) <= KEYER_MAX)
                {
                    this.trk_U_Max.Value = System.Convert.ToInt16(this.txt_U_Max.Text);
                    int iAdrss = (int)clsUpdateApp.ROM.Main.Screen_K1_U_Max;
                    cur_scaler.sendWriteMessage(iAdrss, 0, cur_keyer_win, cur_op_idx, trk_U_Max.Value);
                }
            }
        }

        private void txt_V_Max_KeyUp(object sender, KeyEventArgs e)
        {
            if (short.TryParse(this.txt_V_Max.Text, out _))
            {
                if (System.Convert.ToInt16(this.txt_V_Max.Text) >= KEYER_MIN & System.Convert.ToInt16(this.txt_V_Max.Text) <= KEYER_MAX)
                {
                    this.trk_V_Max.Value = System.Convert.ToInt16(this.txt_V_Max.Text);
                    int iAdrss = (int)clsUpdateApp.ROM.Main.Screen_K1_V_Max;
                    cur_scaler.sendWriteMessage(iAdrss, 0, cur_keyer_win, cur_op_idx, trk_V_Max.Value);
                }
            }
        }

        /// <summary>
        /// Typed softness is accepted from 0 up to KEYER_SOFT_MAX, then set on the slider and
        /// written to the Screen_K1_Y_Soft address.
        /// </summary>
        private void txt_Y_Soft_KeyUp(object sender, KeyEventArgs e)
        {
            if (short.TryParse(this.txt_Y_Soft.Text, out _))
            {
                if (System.Convert.ToInt16(this.txt_Y_Soft.Text) >= 0 & System.Convert.ToInt16(this.txt_Y_Soft.Text) <= KEYER_SOFT_MAX)
                {
                    this.trk_Y_Soft.Value = System.Convert.ToInt16(this.txt_Y_Soft.Text);
                    int iAdrss = (int)clsUpdateApp.ROM.Main.Screen_K1_Y_Soft;
                    cur_scaler.sendWriteMessage(iAdrss, 0, cur_keyer_win, cur_op_idx, trk_Y_Soft.Value);
                }
            }
        }

        private void txt_U_Soft_KeyUp(object sender, KeyEventArgs e)
        {
            if (short.TryParse(this.txt_U_Soft.Text, out _))
            {
                if (System.Convert.ToInt16(this.txt_U_Soft.Text) >= 0 & System.Convert.ToInt16(this.txt_U_Soft.Text) <= KEYER_SOFT_MAX)
                {
                    this.trk_U_Soft.Value = System.Convert.ToInt16(this.txt_U_Soft.Text);
                    int iAdrss = (int)clsUpdateApp.ROM.Main.Screen_K1_U_Soft;
                    cur_scaler.sendWriteMessage(iAdrss, 0, cur_keyer_win, cur_op_idx, trk_U_Soft.Value);
                }
            }
        }

        private void txt_V_Soft_KeyUp(object sender, KeyEventArgs e)
        {
            if (short.TryParse(this.txt_V_Soft.Text, out _))
            {
                if (System.Convert.ToInt16(this.txt_V_Soft.Text) >= 0 & System.Convert.ToInt16(this.txt_V_Soft.Text) <= KEYER_SOFT_MAX)
                {
                    this.trk_V_Soft.Value = System.Convert.ToInt16(this.txt_V_Soft.Text);
                    int iAdrss = (int)clsUpdateApp.ROM.Main.Screen_K1_V_Soft;
                    cur_scaler.sendWriteMessage(iAdrss, 0, cur_keyer_win, cur_op_idx, trk_V_Soft.Value);
                }
            }
        }

        #endregion

        #region Borders
        /// <summary>
        /// Reloads the border controls in the same pattern as UpdateKeyer, skipped in demo mode.
        /// GetOutputIndex runs first, and cur_border_win is recomputed from win_idx_Borders for
        /// later border writes. Sliders always refresh, but text boxes only when bUpdateAll is
        /// true.
        /// </summary>
        private void UpdateBorder(bool bUpdateAll)
        {
            if (CommonLib.clsGlobal.bDemo == false)
            {
                GetOutputIndex();
                cur_border_win = Get_win_char(win_idx_Borders);


                CommonLib.clsS_Window Borders = cur_scaler.s_output[cur_op_idx].s_win[win_idx_Borders];

                if (cur_scaler.s_output[cur_op_idx].s_win != null)
                {
                    // Bytes 213 to 215 feed the Y, U and V border colour sliders. Bytes 209 and
                    // 210 feed H and V size, 211 and 212 H and V offset, and 216 opacity, each
                    // through Good_val with its own BOARD_* bounds.
                    this.trk_Y_Border.Value = Good_val(Borders.dt_win[213], BOARD_YUV_MIN, BOARD_YUV_MAX);
                    this.trk_U_Border.Value = Good_val(Borders.dt_win[214], BOARD_YUV_MIN, BOARD_YUV_MAX);
                    this.trk_V_Border.Value = Good_val(Borders.dt_win[215], BOARD_YUV_MIN, BOARD_YUV_MAX);
                    this.trk_H_Size.Value = Good_val(Borders.dt_win[209], BOARD_SIZE_MIN, BOARD_SIZE_MAX);
                    this.trk_V_Size.Value = Good_val(Borders.dt_win[210], BOARD_SIZE_MIN, BOARD_SIZE_MAX);
                    this.trk_H_Offset.Value = Good_val(Borders.dt_win[211], BOARD_OFFSET_MIN, BOARD_OFFSET_MAX);
                    this.trk_V_Offset.Value = Good_val(Borders.dt_win[212], BOARD_OFFSET_MIN, BOARD_OFFSET_MAX);
                    this.trk_Opacity.Value = Good_val(Borders.dt_win[216], BOARD_OPACITY_MIN, BOARD_OPACITY_MAX);

                    if (bUpdateAll == true)
                    {
                        this.txt_Y_Border.Text = Convert.ToString(this.trk_Y_Border.Value);
                        this.txt_U_Border.Text = Convert.ToString(this.trk_U_Border.Value);
                        this.txt_V_Border.Text = Convert.ToString(this.trk_V_Border.Value);
                        this.txt_H_Size.Text = Convert.ToString(this.trk_H_Size.Value);
                        this.txt_V_Size.Text = Convert.ToString(this.trk_V_Size.Value);
                        this.txt_H_Offset.Text = Convert.ToString(this.trk_H_Offset.Value);
                        this.txt_V_Offset.Text = Convert.ToString(this.trk_V_Offset.Value);

                        this.txt_Opacity.Text = Convert.ToString(this.trk_Opacity.Value);
                    }

                    // Byte 208 sets the border enable box, and any non-zero value checks it. Its
                    // state-change handler only calls BoardsChanged, and writes come from MouseUp,
                    // so this refresh sends nothing.
                    if (Borders.dt_win[208] == 0)
                    {
                        this.chkBorber.Checked = false;
                    }
                    else
                    {
                        this.chkBorber.Checked = true;
                    }

                }
            }
        }

        /// <summary>
        /// Border colour sliders copy into their text boxes on user scrolls only.
        /// </summary>
        private void trk_Y_Border_Scroll(object sender, System.EventArgs e)
        {
            this.txt_Y_Border.Text = Convert.ToString(this.trk_Y_Border.Value);
        }

        private void trk_U_Border_Scroll(object sender, System.EventArgs e)
        {
            this.txt_U_Border.Text = Convert.ToString(this.trk_U_Border.Value);
        }

        private void trk_V_Border_Scroll(object sender, System.EventArgs e)
        {
            this.txt_V_Border.Text = Convert.ToString(this.trk_V_Border.Value);
        }

        /// <summary>
        /// Release of the Y border colour slider writes to address 341 for cur_border_win; U and V
        /// use 342 and 343. The matching text boxes write the same addresses.
        /// </summary>
        private void trk_Y_Border_MouseUp(object sender, MouseEventArgs e)
        {
            tmrGetDT.Stop();
            tmrGetDT.Enabled = false;

            int iAdrss = 341;
            cur_scaler.sendWriteMessage(iAdrss, 0, cur_border_win, cur_op_idx, trk_Y_Border.Value);
            tmrCheckDt.Start();
        }

        private void trk_U_Border_MouseUp(object sender, MouseEventArgs e)
        {
            tmrGetDT.Stop();
            tmrGetDT.Enabled = false;

            int iAdrss = 342;
            cur_scaler.sendWriteMessage(iAdrss, 0, cur_border_win, cur_op_idx, trk_U_Border.Value);
            tmrCheckDt.Start();
        }

        private void trk_V_Border_MouseUp(object sender, MouseEventArgs e)
        {

            tmrGetDT.Stop();
            tmrGetDT.Enabled = false;

            int iAdrss = 343;
            cur_scaler.sendWriteMessage(iAdrss, 0, cur_border_win, cur_op_idx, trk_V_Border.Value);
            tmrCheckDt.Start();
        }

        /// <summary>
        /// Typed border colour: short parse and BOARD_YUV range check, then the slider and the same
        /// numeric address as the slider release.
        /// </summary>
        private void txt_Y_Border_KeyUp(object sender, KeyEventArgs e)
        {
            if (short.TryParse(this.txt_Y_Border.Text, out _))
            {
                if (System.Convert.ToInt16(this.txt_Y_Border.Text) >= BOARD_YUV_MIN & System.Convert.ToInt16(this.txt_Y_Border.Text) <= BOARD_YUV_MAX)
                {
                    this.trk_Y_Border.Value = System.Convert.ToInt16(this.txt_Y_Border.Text);
                    int iAdrss = 341;
                    cur_scaler.sendWriteMessage(iAdrss, 0, cur_border_win, cur_op_idx, trk_Y_Border.Value);
                }
            }
        }

        private void txt_U_Border_KeyUp(object sender, KeyEventArgs e)
        {
            if (short.TryParse(this.txt_U_Border.Text, out _))
            {
                if (System.Convert.ToInt16(this.txt_U_Border.Text) >= BOARD_YUV_MIN & System.Convert.ToInt16(this.txt_U_Border.Text) <= BOARD_YUV_MAX)
                {
                    this.trk_U_Border.Value = System.Convert.ToInt16(this.txt_U_Border.Text);
                    int iAdrss = 342;
                    cur_scaler.sendWriteMessage(iAdrss, 0, cur_border_win, cur_op_idx, trk_U_Border.Value);
                }
            }
        }

        private void txt_V_Border_KeyUp(object sender, KeyEventArgs e)
        {
            if (short.TryParse(this.txt_V_Border.Text, out _))
            {
                if (System.Convert.ToInt16(this.txt_V_Border.Text) >= BOARD_YUV_MIN & System.Convert.ToInt16(this.txt_V_Border.Text) <= BOARD_YUV_MAX)
                {
                    this.trk_V_Border.Value = System.Convert.ToInt16(this.txt_V_Border.Text);
                    int iAdrss = 343;
                    cur_scaler.sendWriteMessage(iAdrss, 0, cur_border_win, cur_op_idx, trk_V_Border.Value);
                }
            }
        }

        /// <summary>
        /// Size, offset and opacity sliders mirror into their text boxes while dragged; their
        /// values are written on release.
        /// </summary>
        private void trk_H_Size_Scroll(object sender, System.EventArgs e)
        {
            this.txt_H_Size.Text = System.Convert.ToString(this.trk_H_Size.Value);
        }

        private void trk_V_Size_Scroll(object sender, System.EventArgs e)
        {
            this.txt_V_Size.Text = System.Convert.ToString(this.trk_V_Size.Value);
        }

        private void trk_H_Offset_Scroll(object sender, System.EventArgs e)
        {
            this.txt_H_Offset.Text = System.Convert.ToString(this.trk_H_Offset.Value);
        }

        private void trk_V_Offset_Scroll(object sender, System.EventArgs e)
        {
            this.txt_V_Offset.Text = System.Convert.ToString(this.trk_V_Offset.Value);
        }

        private void trk_Opacity_Scroll(object sender, System.EventArgs e)
        {
            this.txt_Opacity.Text = System.Convert.ToString(this.trk_Opacity.Value);
        }

        /// <summary>
        /// Size, offset and opacity sliders write through the Border_* addresses on release, with
        /// the same timer stop and restart as the other sliders.
        /// </summary>
        private void trk_H_Size_MouseUp(object sender, MouseEventArgs e)
        {

            tmrGetDT.Stop();
            tmrGetDT.Enabled = false;

            int iAdrss = (int)clsUpdateApp.ROM.Main.Border_H_Size;
            cur_scaler.sendWriteMessage(iAdrss, 0, cur_border_win, cur_op_idx, trk_H_Size.Value);
            tmrCheckDt.Start();
        }

        private void trk_V_Size_MouseUp(object sender, MouseEventArgs e)
        {

            tmrGetDT.Stop();
            tmrGetDT.Enabled = false;

            int iAdrss = (int)clsUpdateApp.ROM.Main.Border_V_Size;
            cur_scaler.sendWriteMessage(iAdrss, 0, cur_border_win, cur_op_idx, trk_V_Size.Value);
            tmrCheckDt.Start();
        }

        private void trk_H_Offset_MouseUp(object sender, MouseEventArgs e)
        {

            tmrGetDT.Stop();
            tmrGetDT.Enabled = false;

            int iAdrss = (int)clsUpdateApp.ROM.Main.Border_H_Offset;
            cur_scaler.sendWriteMessage(iAdrss, 0, cur_border_win, cur_op_idx, trk_H_Offset.Value);
            tmrCheckDt.Start();
        }

        private void trk_V_Offset_MouseUp(object sender, MouseEventArgs e)
        {

            tmrGetDT.Stop();
            tmrGetDT.Enabled = false;

            int iAdrss = (int)clsUpdateApp.ROM.Main.Border_V_Offset;
            cur_scaler.sendWriteMessage(iAdrss, 0, cur_border_win, cur_op_idx, trk_V_Offset.Value);
            tmrCheckDt.Start();
        }

        private void trk_Opacity_MouseUp(object sender, MouseEventArgs e)
        {

            tmrGetDT.Stop();
            tmrGetDT.Enabled = false;

            int iAdrss = (int)clsUpdateApp.ROM.Main.Border_Opacity;
            cur_scaler.sendWriteMessage(iAdrss, 0, cur_border_win, cur_op_idx, trk_Opacity.Value);
            tmrCheckDt.Start();
        }

        /// <summary>
        /// Typed horizontal size uses the short parse and BOARD_SIZE range check. The V size and H
        /// offset boxes below instead pass any parsed int through Good_val, so every int-parseable
        /// entry there produces a write.
        /// </summary>
        private void txt_H_Size_KeyUp(object sender, KeyEventArgs e)
        {
            if (short.TryParse(this.txt_H_Size.Text, out _))
            {
                if (System.Convert.ToInt16(this.txt_H_Size.Text) >= BOARD_SIZE_MIN & System.Convert.ToInt16(this.txt_H_Size.Text) <= BOARD_SIZE_MAX)
                {
                    this.trk_H_Size.Value = System.Convert.ToInt16(this.txt_H_Size.Text);
                    int iAdrss = (int)clsUpdateApp.ROM.Main.Border_H_Size;
                    cur_scaler.sendWriteMessage(iAdrss, 0, cur_border_win, cur_op_idx, trk_H_Size.Value);
                }
            }
        }

        /// <summary>
        /// The starting value is replaced by TryParse either way, and only a successful parse
        /// reaches the write. Example: "12" becomes Good_val(12, BOARD_SIZE_MIN, BOARD_SIZE_MAX),
        /// which is put on the slider and sent.
        /// </summary>
        private void txt_V_Size_KeyUp(object sender, KeyEventArgs e)
        {
            int idt = this.trk_V_Size.Value;
            if (int.TryParse(this.txt_V_Size.Text, out idt))
            {
                idt = Good_val(idt, BOARD_SIZE_MIN, BOARD_SIZE_MAX);
                this.trk_V_Size.Value = idt;
                int iAdrss = (int)clsUpdateApp.ROM.Main.Border_V_Size;
                cur_scaler.sendWriteMessage(iAdrss, 0, cur_border_win, cur_op_idx, trk_V_Size.Value);
            }
        }

        /// <summary>
        /// Same flow as the V size box, with the BOARD_OFFSET bounds and the Border_H_Offset
        /// address.
        /// </summary>
        private void txt_H_Offset_KeyUp(object sender, KeyEventArgs e)
        {
            int idt = this.trk_H_Offset.Value;
            if (int.TryParse(this.txt_H_Offset.Text, out idt))
            {
                idt = Good_val(idt, BOARD_OFFSET_MIN, BOARD_OFFSET_MAX);
                this.trk_H_Offset.Value = idt;
                int iAdrss = (int)clsUpdateApp.ROM.Main.Border_H_Offset;
                cur_scaler.sendWriteMessage(iAdrss, 0, cur_border_win, cur_op_idx, trk_H_Offset.Value);
            }
        }

        #endregion
        /// <summary>
        /// Pressing the Y Min slider only stops tmrCheckDt. It neither sets cur_hold nor starts
        /// tmrGetDT, and its release handler restarts tmrCheckDt.
        /// </summary>
        private void trk_Y_Min_MouseDown(object sender, MouseEventArgs e)
        {
            tmrCheckDt.Stop();
        }



        /// <summary>
        /// Border enable toggle, written only on a click and only while bStart is false. It stops
        /// and restarts the timers as the keyer enable box does.
        /// </summary>
        private void chkBorber_MouseUp(object sender, MouseEventArgs e)
        {
            if (bStart == false)
            {
                tmrGetDT.Stop();
                tmrGetDT.Enabled = false;

                int iAdrss = (int)clsUpdateApp.ROM.Main.Border_ONOFF;
                if (this.chkBorber.Checked)
                {
                    cur_scaler.sendWriteMessage(iAdrss, 0, cur_border_win, cur_op_idx, 1);
                }
                else
                {
                    cur_scaler.sendWriteMessage(iAdrss, 0, cur_border_win, cur_op_idx, 0);
                }

                tmrCheckDt.Start();
            }
        }

        /// <summary>
        /// A new border window choice reloads every border control and updates cur_border_win.
        /// </summary>
        private void combWin_Border_SelectedIndexChanged(object sender, EventArgs e)
        {
            UpdateBorder(true);
        }
        private void BoardsChanged()
        {

        }

        private void chkBorber_CheckStateChanged(object sender, EventArgs e)
        {
            BoardsChanged();
        }

        #region TRANS
        /// <summary>
        /// Reloads transition settings from window 0 of the current output, not from a selected
        /// window; demo mode skips it. Byte 117 feeds the time slider and 198 the wipe size, each
        /// via Good_val. Byte 146 selects the type radio and, through TransChanged, which groups
        /// show; byte 197 selects the direction radio. A value matching no case leaves those radios
        /// and groups as they were.
        /// </summary>
        private void UpdateTrans(bool bUpdateAll)
        {
            if (CommonLib.clsGlobal.bDemo == false)
            {
                GetOutputIndex();

                CommonLib.clsS_Window Trans = cur_scaler.s_output[cur_op_idx].s_win[0];

                if (cur_scaler.s_output[cur_op_idx].s_win != null)
                {
                    this.trk_Trans_Time.Value = this.Good_val(Trans.dt_win[117], TRANS_TIME_MIN, TRANS_TIME_MAX);
                    this.trk_Wipe_Size.Value = this.Good_val(Trans.dt_win[198], WIPE_SIZE_MIN, WIPE_SIZE_MAX);

                    int transType = Trans.dt_win[146];
                    UpdateTrans_Type(transType);
                    TransChanged(transType);

                    int iMoveType = Trans.dt_win[197];
                    UpdateMoveType(iMoveType);

                    if (bUpdateAll)
                    {
                        // The text shows the slider value divided by 10 with one decimal: 25
                        // becomes "2.5" and 30 becomes "3.0". ToString uses the current culture's
                        // decimal separator.
                        this.txt_Trans_Time.Text = (Convert.ToDouble(this.trk_Trans_Time.Value) / 10).ToString("0.0");
                        this.txt_Wipe_Size.Text = this.trk_Wipe_Size.Value.ToString();
                    }
                }
            }
        }

        /// <summary>
        /// Maps the checked direction radio button to its TRANS_MOVE_TYPE value. If none is
        /// checked, it falls back to LEFT_2_RIGHT.
        /// </summary>
        private int GetTransMoveType()
        {
            if (opt_L2R.Checked)
            {
                return (int)TRANS_MOVE_TYPE.LEFT_2_RIGHT;
            }
            else if (opt_R2L.Checked)
            {
                return (int)TRANS_MOVE_TYPE.RIGHT_2_LEFT;
            }
            else if (opt_Up2Down.Checked)
            {
                return (int)TRANS_MOVE_TYPE.UP_2_DOWN;
            }
            else if (opt_Down2Up.Checked)
            {
                return (int)TRANS_MOVE_TYPE.DOWN_2_UP;
            }
            else if (opt_Diag.Checked)
            {
                return (int)TRANS_MOVE_TYPE.DIAGONAL;
            }
            else if (opt_Diamond.Checked)
            {
                return (int)TRANS_MOVE_TYPE.DIAMOND;
            }
            else return (int)TRANS_MOVE_TYPE.LEFT_2_RIGHT;
        }

        /// <summary>
        /// Reverse of GetTransMoveType: checks the radio for a stored move-type code. An unknown
        /// code leaves every direction radio as it was, so the previous choice stays shown.
        /// </summary>
        private void UpdateMoveType(int move_type)
        {
            switch (move_type)
            {
                case (int)TRANS_MOVE_TYPE.LEFT_2_RIGHT:
                    opt_L2R.Checked = true;
                    break;
                case (int)TRANS_MOVE_TYPE.RIGHT_2_LEFT:
                    opt_R2L.Checked = true;
                    break;
                case (int)TRANS_MOVE_TYPE.UP_2_DOWN:
                    opt_Up2Down.Checked = true;
                    break;
                case (int)TRANS_MOVE_TYPE.DOWN_2_UP:
                    opt_Down2Up.Checked = true;
                    break;
                case (int)TRANS_MOVE_TYPE.DIAGONAL:
                    opt_Diag.Checked = true;
                    break;
                case (int)TRANS_MOVE_TYPE.DIAMOND:
                    opt_Diamond.Checked = true;
                    break;
            }
        }

        /// <summary>
        /// Checks the radio for a stored transition type, and an unknown value changes nothing.
        /// TransChanged repeats these assignments and adds the group visibility.
        /// </summary>
        private void UpdateTrans_Type(int transType)
        {
            switch (transType)
            {
                case TRANS_TYPE_CUT:
                    rad_Cut.Checked = true;
                    break;
                case TRANS_TYPE_FADE:
                    rad_Fade.Checked = true;
                    break;
                case TRANS_TYPE_WIPE:
                    rad_Wipe.Checked = true;
                    break;
                case TRANS_TYPE_PUSH:
                    rad_Push.Checked = true;
                    break;
            }
        }

        /// <summary>
        /// Shows only the groups that apply to the type. Cut hides time, wipe size and direction;
        /// Fade shows time only; Wipe shows all three; Push shows time and direction but not wipe
        /// size. It also checks the matching radio, so it serves both stored data and a click.
        /// </summary>
        private void TransChanged(int transType)
        {
            switch (transType)
            {
                case TRANS_TYPE_CUT:
                    rad_Cut.Checked = true;
                    grpWipeSize.Visible = false;
                    grpMoveType.Visible = false;
                    grpTranTime.Visible = false;
                    break;
                case TRANS_TYPE_FADE:
                    rad_Fade.Checked = true;
                    grpTranTime.Visible = true;
                    grpWipeSize.Visible = false;
                    grpMoveType.Visible = false;
                    break;
                case TRANS_TYPE_WIPE:
                    rad_Wipe.Checked = true;
                    grpTranTime.Visible = true;
                    grpWipeSize.Visible = true;
                    grpMoveType.Visible = true;
                    break;
                case TRANS_TYPE_PUSH:
                    rad_Push.Checked = true;
                    grpTranTime.Visible = true;
                    grpWipeSize.Visible = false;
                    grpMoveType.Visible = true;
                    break;
            }
        }

        #endregion //TRANS

        /// <summary>
        /// Derives the type from all four radios via GetTransType rather than from the sender, so
        /// the groups follow whichever radio ends up checked. TransChanged setting an already
        /// checked radio raises no new CheckedChanged.
        /// </summary>
        private void rad_Cut_CheckedChanged(object sender, EventArgs e)
        {
            TransChanged(GetTransType());
        }

        /// <summary>
        /// Reads the transition radios in Cut, Fade, Wipe, Push order. With none checked it returns
        /// Cut, and TransChanged then hides all three option groups.
        /// </summary>
        private int GetTransType()
        {
            if (rad_Cut.Checked)
            {
                return TRANS_TYPE_CUT;
            }
            else if (rad_Fade.Checked)
            {
                return TRANS_TYPE_FADE;
            }
            else if (rad_Wipe.Checked)
            {
                return TRANS_TYPE_WIPE;
            }
            else if (rad_Push.Checked)
            {
                return TRANS_TYPE_PUSH;
            }
            else return TRANS_TYPE_CUT;
        }

    }
}
