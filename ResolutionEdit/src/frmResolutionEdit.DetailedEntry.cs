/*
 * Keeps a display timing's horizontal and vertical parameters consistent as the user types, and
 * handles the form's grid, write, clear and polarity controls. Each horizontal part is held twice
 * in d_res: as a pixel count, and as a time found by dividing by the pixel clock. Each vertical
 * part is held as a line count and as a time found by dividing by the horizontal scan rate. KeyUp
 * handlers parse a box, store the value through ref parameters into d_res, write the partner box
 * and update totals, scan rate or refresh, while detailed_calc_pixelclk derives the clock and
 * totals once enough parts are present. Writes to the total boxes fire TextChanged handlers in
 * turn, and the vrefresh_busing flag, raised by the refresh box and by set_partner, holds them
 * off.
 */
using System;
using System.Windows.Forms;
using CommonLib;

namespace ResolutionEdit
{
    public partial class frmResolutionEdit : System.Windows.Forms.Form
    {
        #region basic
        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            // disposing is false when this is called from a finalizer; then the components
            // container is left alone and only the base class cleans up.
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }
  
        #endregion
        #region Resolution Calculation
        /// <summary>
        /// Fills in whatever the parts already entered allow. A zero horizontal or vertical total
        /// becomes the sum of its four parts once all four are positive. The pixel clock is total
        /// pixels times scan rate over 1000, and the horizontal total time is pixels over clock.
        /// Example: 2200 pixels at 67.5 gives 2200 * 67.5 / 1000 = 148.5, and 2200 / 148.5 =
        /// 14.815. A non-zero total is kept as it is, so a typed total wins over the sum.
        /// </summary>
        void detailed_calc_pixelclk()
        {
            if (d_res.d_htotalp == 0)
            {
                // and total horionztal length
                if (d_res.d_hactivep > 0 & d_res.d_hfrontp > 0 & d_res.d_hsyncp > 0 & d_res.d_hbackp > 0)
                {
                    d_res.d_htotalp = d_res.d_hactivep + d_res.d_hfrontp + d_res.d_hsyncp + d_res.d_hbackp;
                    // Writing this box fires txt_htotalp_TextChanged. Unless vrefresh_busing is
                    // set, that handler re-reads the rounded text into d_htotalp and, given a
                    // pixel clock, derives the total time and scan rate from it.
                    txt_htotalp.Text = Math.Round(d_res.d_htotalp).ToString();
                }
            }
            if (d_res.d_vtotall == 0)
            {
                // and total vertical length
                if (d_res.d_vactivel > 0 & d_res.d_vfrontl > 0 & d_res.d_vsyncl > 0 & d_res.d_vbackl > 0)
                {
                    d_res.d_vtotall = d_res.d_vactivel + d_res.d_vfrontl + d_res.d_vsyncl + d_res.d_vbackl;
                    // Likewise fires txt_vtotall_TextChanged, which, given a scan rate, derives
                    // the total time and the refresh from the rounded line count.
                    txt_vtotall.Text = Math.Round(d_res.d_vtotall).ToString();
                }
            }
            // Plain & evaluates both sides; with a zero total or a zero scan rate the previous
            // clock is kept.
            if (d_res.d_htotalp != 0 & d_res.d_hscanrate != 0)
            {
                // Pixel clock = total number of pixels on screen * horizontal scan rate
                d_res.d_pixelclk = d_res.d_htotalp * d_res.d_hscanrate / 1000;
                txtPixelclock.Text = d_res.d_pixelclk.ToString("##0.000");
            }
            if (d_res.d_pixelclk != 0)
            {
                // Skipped while no clock exists, which avoids dividing by zero; a zero horizontal
                // total here gives a zero time.
                d_res.d_htotalu = d_res.d_htotalp * (1 / d_res.d_pixelclk);
                txt_htotalu.Text = d_res.d_htotalu.ToString("##0.000");
            }
        }
        /// <summary>
        /// TryParse writes straight into d_vrefresh and sets it to 0 on text that does not parse,
        /// which also makes the clock-from-refresh block at the end skip. With a vertical total,
        /// the clock is refreshed first and each vertical line count is turned into milliseconds.
        /// </summary>
        private void txt_vrefresh_KeyUp(object sender, System.Windows.Forms.KeyEventArgs e)
        {
            if (double.TryParse(txt_vrefresh.Text,out d_res.d_vrefresh))
            {

                if (d_res.d_vtotall != 0)
                {
                    // May first fill the horizontal total and the clock from their parts, before
                    // the vertical times and the frame-based clock below.
                    detailed_calc_pixelclk();
                    // Lines / kHz gives ms, so the times need a line rate, as does the block below.
                    if (d_res.d_hscanrate == 0) return;
                    if (d_res.d_vactivel != 0)
                    {
                        d_res.d_vactivem = d_res.d_vactivel / d_res.d_hscanrate;
                        txt_vactivem.Text = d_res.d_vactivem.ToString("##0.000");
                    }
                    if (d_res.d_vfrontl != 0)
                    {
                        d_res.d_vfrontm = d_res.d_vfrontl * (1 / d_res.d_hscanrate);
                        txt_vfrontm.Text = d_res.d_vfrontm.ToString("##0.000");
                    }
                    if (d_res.d_vsyncl != 0)
                    {
                        d_res.d_vsyncm = d_res.d_vsyncl * (1 / d_res.d_hscanrate);
                        txt_vsyncm.Text = d_res.d_vsyncm.ToString("##0.000");
                    }
                    if (d_res.d_vbackl != 0)
                    {
                        d_res.d_vbackm = d_res.d_vbackl * (1 / d_res.d_hscanrate);
                        txt_vbackm.Text = d_res.d_vbackm.ToString("##0.000");
                    }
                    if (d_res.d_vtotall != 0)
                    {
                        // Example: 1125 lines at 67.5 give 1125 / 67.5 = 16.667 ms.
                        d_res.d_vtotalm = d_res.d_vtotall / d_res.d_hscanrate;
                        txt_vtotalm.Text = d_res.d_vtotalm.ToString("##0.000");
                    }
                }
            }
            // Reached even when the parse above failed, but then d_vrefresh is 0 and the condition
            // is false.
            if (d_res.d_hscanrate != 0 & d_res.d_vrefresh != 0 & d_res.d_htotalp != 0)
            {
                if (d_res.d_vtotall > 0)
                {
                    // Derives the clock from the whole frame instead: lines times pixels per line
                    // times refresh, over one million. Example: 1125 * 2200 * 60 / 1000000 =
                    // 148.5. This replaces any value detailed_calc_pixelclk set above.
                    d_res.d_pixelclk = d_res.d_vtotall * d_res.d_htotalp * d_res.d_vrefresh / 1000000;
                    txtPixelclock.Text = d_res.d_pixelclk.ToString("##0.000");
                    if (txtPixelclock.Text != "") pixelclockcalc();
                }
            }
        }

        /// <summary>
        /// Active pixels: with a clock, stores the value, sets the time as pixels over clock and
        /// re-sums d_htotalp. Without a clock, the value is only stored, and detailed_calc_pixelclk
        /// then tries to derive the totals and clock from the parts.
        /// </summary>
        private void txt_hactivep_KeyUp(object sender, System.Windows.Forms.KeyEventArgs e)
        {
            // Plain & means TryParse runs whatever the clock is; its result is discarded and the
            // text is parsed again below.
            if (double.TryParse(txt_hactivep.Text, out _) & d_res.d_pixelclk != 0)
            {
                d_res.d_hactivep = Convert.ToDouble(txt_hactivep.Text);
                // & binds tighter than |, so this reads value > 0 and partner time >= 0. A zero or
                // negative entry leaves the partner box untouched.
                if (d_res.d_hactivep > 0 & d_res.d_hactiveu == 0 | d_res.d_hactivep > 0 & d_res.d_hactiveu > 0)
                {
                    d_res.d_hactiveu = d_res.d_hactivep / d_res.d_pixelclk;
                    txt_hactiveu.Text = d_res.d_hactiveu.ToString("##0.000");
                }
                // Re-summed only in d_res; txt_htotalp is not rewritten, so its TextChanged
                // handler does not run here.
                d_res.d_htotalp = d_res.d_hactivep + d_res.d_hfrontp + d_res.d_hsyncp + d_res.d_hbackp;
            }
            else if (double.TryParse(txt_hactivep.Text, out _))
            {
                d_res.d_hactivep = Convert.ToDouble(txt_hactivep.Text);
            }
            // While the clock is still zero, a complete set of parts can now produce the totals
            // and a clock.
            if (d_res.d_pixelclk == 0)
            {
                detailed_calc_pixelclk();
            }
        }

        private void txt_hactivep_Leave(object sender, System.EventArgs e)
        {
            Format_detailed_paramaeters();
        }

        /// <summary>
        /// Front porch: the same steps as txt_hactivep_KeyUp.
        /// </summary>
        private void txt_hfrontp_KeyUp(object sender, System.Windows.Forms.KeyEventArgs e)
        {
            if (double.TryParse(txt_hfrontp.Text, out _) & d_res.d_pixelclk != 0)
            {
                d_res.d_hfrontp = Convert.ToDouble(txt_hfrontp.Text);
                if (d_res.d_hfrontp > 0 & d_res.d_hfrontu == 0 | d_res.d_hfrontp > 0 & d_res.d_hfrontu > 0)
                {
                    d_res.d_hfrontu = d_res.d_hfrontp / d_res.d_pixelclk;
                    txt_hfrontu.Text = d_res.d_hfrontu.ToString("##0.000");
                }
                d_res.d_htotalp = d_res.d_hactivep + d_res.d_hfrontp + d_res.d_hsyncp + d_res.d_hbackp;
            }
            else if (double.TryParse(txt_hfrontp.Text, out _))
            {
                d_res.d_hfrontp = Convert.ToDouble(txt_hfrontp.Text);
            }
            if (d_res.d_pixelclk == 0)
            {
                detailed_calc_pixelclk();
            }

        }

        /// <summary>
        /// Sync width: the same steps as txt_hactivep_KeyUp.
        /// </summary>
        private void txt_hsyncp_KeyUp(object sender, System.Windows.Forms.KeyEventArgs e)
        {
            if (double.TryParse(txt_hsyncp.Text, out _) & d_res.d_pixelclk != 0)
            {
                d_res.d_hsyncp = Convert.ToDouble(txt_hsyncp.Text);
                if (d_res.d_hsyncp > 0 & d_res.d_hsyncu == 0 | d_res.d_hsyncp > 0 & d_res.d_hsyncu > 0)
                {
                    d_res.d_hsyncu = d_res.d_hsyncp / d_res.d_pixelclk;
                    txt_hsyncu.Text = d_res.d_hsyncu.ToString("##0.000");
                }
                d_res.d_htotalp = d_res.d_hactivep + d_res.d_hfrontp + d_res.d_hsyncp + d_res.d_hbackp;
            }
            else if (double.TryParse(txt_hsyncp.Text, out _))
            {
                d_res.d_hsyncp = Convert.ToDouble(txt_hsyncp.Text);
            }
            if (d_res.d_pixelclk == 0)
            {
                detailed_calc_pixelclk();
            }

        }

        private void txt_hbackp_KeyUp(object sender, System.Windows.Forms.KeyEventArgs e)
        {
            // The back porch goes through the shared helper instead, in pixel mode (true) and as a
            // part rather than a total (false).
            screen_update_on_change(ref txt_hbackp, ref txt_hbacku, ref (d_res.d_hbackp), ref (d_res.d_hbacku), true, false);
        }

        /// <summary>
        /// Each of these four re-sums a total from its four parts in d_res only; no box is written.
        /// </summary>
        void totol_p()
        {
            d_res.d_htotalp = d_res.d_hactivep + d_res.d_hfrontp + d_res.d_hsyncp + d_res.d_hbackp;
        }
        void totol_u()
        {
            d_res.d_htotalu = d_res.d_hactiveu + d_res.d_hfrontu + d_res.d_hsyncu + d_res.d_hbacku;
        }
        void totol_l()
        {
            d_res.d_vtotall = d_res.d_vactivel + d_res.d_vfrontl + d_res.d_vsyncl + d_res.d_vbackl;
        }
        void totol_m()
        {
            d_res.d_vtotalm = d_res.d_vactivem + d_res.d_vfrontm + d_res.d_vsyncm + d_res.d_vbackm;
        }

        /// <summary>
        /// Shared handler for a horizontal pixel/time pair. txt_obj and res_data are the edited box
        /// and its d_res field; txt_obj_2 and res_data_2 are its partner. mode_p says the edited
        /// box holds pixels. b_total says the pair is the total, whose time sets the scan rate
        /// instead of being summed.
        /// </summary>
        void screen_update_on_change(ref TextBox txt_obj, ref TextBox txt_obj_2, ref double res_data, ref double res_data_2, bool mode_p,bool b_total)
        {
            double temp_value;
            // Empty text returns before parsing, so clearing a box keeps its old d_res value.
            if (txt_obj.Text == "") return;
            // A lone sign or point, or a letter, is not a number yet and is left as typed.
            if (!double.TryParse(txt_obj.Text, out temp_value)) return;
            // The text is known to be non-empty here, so only the clock decides: with a clock the
            // value is converted, and without one it is just stored.
            if (txt_obj.Text != "" & d_res.d_pixelclk != 0)
            {
                res_data = temp_value;
                if (mode_p)
                {
                    // & binds tighter than |: the partner changes only when the new value is
                    // positive and the partner is not negative.
                    if (res_data > 0 & res_data_2 == 0 | res_data > 0 & res_data_2 > 0)
                    {
                        // Pixels over MHz give microseconds, e.g. 2200 / 148.5 = 14.815.
                        res_data_2 = res_data / d_res.d_pixelclk;
                        txt_obj_2.Text = res_data_2.ToString("##0.000");
                    }
                    if (b_total)
                    {
                        // A line lasting res_data_2 microseconds repeats at 1000 / res_data_2 kHz,
                        // e.g. 1000 / 14.815 = 67.5. This uses res_data_2 even when the check
                        // above left it unchanged.
                        d_res.d_hscanrate = 1000 / res_data_2;
                        txt_hscanrate.Text = d_res.d_hscanrate.ToString("##0.000");
                    }
                    else
                    {
                        // Only the pixel sum is refreshed here; the time total is left as it was.
                        totol_p();
                    }
                }
                else
                {
                    if (res_data > 0 & res_data_2 == 0 | res_data > 0 & res_data_2 > 0)
                    {
                        // Microseconds times MHz give pixels, e.g. 14.815 * 148.5 ≈ 2200. The box
                        // shows the rounded count while d_res keeps the unrounded product.
                        // set_partner stops txt_htotalp_TextChanged from reacting when the partner
                        // is the pixel total.
                        res_data_2 = res_data * d_res.d_pixelclk;
                        set_partner(txt_obj_2, Math.Round(res_data_2).ToString());
                    }
                    if (b_total)
                    {
                        // Here the edited value is itself the line time, so it sets the scan rate
                        // directly.
                        d_res.d_hscanrate = 1000 / res_data;
                        txt_hscanrate.Text = d_res.d_hscanrate.ToString("##0.000");
                    }
                    else
                    {
                        totol_u();
                    }
                }
            }
            else if (txt_obj.Text != "")
            {
                // Reached only without a clock; the value is stored so that detailed_calc_pixelclk
                // below can use it.
                res_data = Convert.ToDouble(txt_obj.Text);       // use for pixel clock calculation.
            }
            // Tried after every accepted edit while the clock is zero.
            if (d_res.d_pixelclk == 0)
            {
                detailed_calc_pixelclk();
            }

        }


        /// <summary>
        /// Writes the partner of the box being typed in with the totals' TextChanged handlers held
        /// off, so they do not recompute the partner's value and rewrite the box being typed in.
        /// </summary>
        void set_partner(TextBox txt_obj_2, string text)
        {
            // The old flag is saved and restored rather than cleared, so a write made while the
            // refresh box is being edited leaves the flag set.
            bool busy = vrefresh_busing;
            vrefresh_busing = true;
            txt_obj_2.Text = text;
            vrefresh_busing = busy;
        }

        private void txt_hactiveu_KeyUp(object sender, System.Windows.Forms.KeyEventArgs e)
        {
            // Time-to-pixels mode for the active period; the three handlers after it do the same
            // for their own parts.
            screen_update_on_change(ref txt_hactiveu, ref txt_hactivep, ref (d_res.d_hactiveu), ref (d_res.d_hactivep), false,false);
        }

        private void txt_hfrontu_KeyUp(object sender, System.Windows.Forms.KeyEventArgs e)
        {
            screen_update_on_change(ref txt_hfrontu, ref txt_hfrontp, ref (d_res.d_hfrontu), ref (d_res.d_hfrontp), false,false);
        }

        private void txt_hsyncu_KeyUp(object sender, System.Windows.Forms.KeyEventArgs e)
        {
            screen_update_on_change(ref txt_hsyncu, ref txt_hsyncp, ref (d_res.d_hsyncu), ref (d_res.d_hsyncp), false,false);
        }

        private void txt_hbacku_KeyUp(object sender, System.Windows.Forms.KeyEventArgs e)
        {
            screen_update_on_change(ref txt_hbacku, ref txt_hbackp, ref (d_res.d_hbacku), ref (d_res.d_hbackp), false,false);
        }


        private void txt_htotalp_KeyUp(object sender, System.Windows.Forms.KeyEventArgs e)
        {
            // Pixel total in total mode: the new line time sets the scan rate rather than being
            // summed.
            screen_update_on_change(ref txt_htotalp, ref txt_htotalu, ref (d_res.d_htotalp), ref (d_res.d_htotalu), true, true);
        }

        private void txt_htotalu_KeyUp(object sender, System.Windows.Forms.KeyEventArgs e)
        {
            // Time total: the typed microseconds set the scan rate directly, and the pixel total
            // is written through set_partner.
            screen_update_on_change(ref txt_htotalu, ref txt_htotalp, ref (d_res.d_htotalu), ref (d_res.d_htotalp), false, true);
        }
        /// <summary>
        /// Vertical counterpart of screen_update_on_change: lines and milliseconds are linked
        /// through the scan rate rather than the pixel clock, and a total sets the refresh. It does
        /// not call detailed_calc_pixelclk, so while the scan rate is zero the value is only
        /// stored.
        /// </summary>
        void screen_update_on_change_l_m(ref TextBox txt_obj, ref TextBox txt_obj_2, ref double res_data, ref double res_data_2, bool mode_l,bool b_total)
        {
            double temp_value;
            if (txt_obj.Text == "") return;
            // A lone sign or point, or a letter, is not a number yet and is left as typed.
            if (!double.TryParse(txt_obj.Text, out temp_value)) return;
            if (txt_obj.Text != "" & d_res.d_hscanrate != 0)
            {
                res_data = temp_value;
                if (mode_l)
                {
                    if (res_data > 0 & res_data_2 == 0 | res_data > 0 & res_data_2 > 0)
                    {
                        // Lines over kHz give milliseconds, e.g. 1125 / 67.5 = 16.667.
                        res_data_2 = res_data / d_res.d_hscanrate;
                        set_partner(txt_obj_2, res_data_2.ToString("##0.000"));
                    }
                    if (b_total)
                    {
                        // A frame of res_data_2 ms repeats at 1000 / res_data_2 Hz, e.g. 1000 /
                        // 16.667 = 60.
                        d_res.d_vrefresh = 1000 / res_data_2;
                        txt_vrefresh.Text = d_res.d_vrefresh.ToString("##0.000");
                    }
                    else
                    {
                        totol_l();
                    }
                }
                else
                {
                    if (res_data > 0 & res_data_2 == 0 | res_data > 0 & res_data_2 > 0)
                    {
                        // Milliseconds times kHz give lines, shown rounded, e.g. 16.667 * 67.5 ≈
                        // 1125.
                        res_data_2 = res_data * d_res.d_hscanrate;
                        set_partner(txt_obj_2, Math.Round(res_data_2).ToString());
                    }
                    if (b_total)
                    {
                        // The edited value is the frame time itself, so it sets the refresh
                        // directly.
                        d_res.d_vrefresh = 1000 / res_data;
                        txt_vrefresh.Text = d_res.d_vrefresh.ToString("##0.000");
                    }
                    else
                    {
                        totol_m();
                    }
                }
            }
            else if (txt_obj.Text != "")
            {
                res_data = Convert.ToDouble(txt_obj.Text);       // use for pixel clock calculation.
            }

        }

        private void txt_vactivel_KeyUp(object sender, System.Windows.Forms.KeyEventArgs e)
        {
            // Lines mode for the vertical parts; the handlers from txt_vactivem_KeyUp on go the
            // other way, from milliseconds.
            screen_update_on_change_l_m(ref txt_vactivel, ref txt_vactivem, ref (d_res.d_vactivel), ref (d_res.d_vactivem), true,false);
        }

        private void txt_vfrontl_KeyUp(object sender, System.Windows.Forms.KeyEventArgs e)
        {
            screen_update_on_change_l_m(ref txt_vfrontl, ref txt_vfrontm, ref (d_res.d_vfrontl), ref (d_res.d_vfrontm), true,false);
        }

        private void txt_vsyncl_KeyUp(object sender, System.Windows.Forms.KeyEventArgs e)
        {
            screen_update_on_change_l_m(ref txt_vsyncl, ref txt_vsyncm, ref (d_res.d_vsyncl), ref (d_res.d_vsyncm), true,false);
        }

        private void txt_vbackl_KeyUp(object sender, System.Windows.Forms.KeyEventArgs e)
        {
            screen_update_on_change_l_m(ref txt_vbackl, ref txt_vbackm, ref (d_res.d_vbackl), ref (d_res.d_vbackm), true,false);
        }

        private void txt_vactivem_KeyUp(object sender, System.Windows.Forms.KeyEventArgs e)
        {
            screen_update_on_change_l_m(ref txt_vactivem, ref txt_vactivel, ref (d_res.d_vactivem), ref (d_res.d_vactivel), false,false);
        }

        private void txt_vfrontm_KeyUp(object sender, System.Windows.Forms.KeyEventArgs e)
        {
            screen_update_on_change_l_m(ref txt_vfrontm, ref txt_vfrontl, ref (d_res.d_vfrontm), ref (d_res.d_vfrontl), false,false);
        }

        private void txt_vsyncm_KeyUp(object sender, System.Windows.Forms.KeyEventArgs e)
        {
            screen_update_on_change_l_m(ref txt_vsyncm, ref txt_vsyncl, ref (d_res.d_vsyncm), ref (d_res.d_vsyncl), false,false);
        }

        private void txt_vbackm_KeyUp(object sender, System.Windows.Forms.KeyEventArgs e)
        {
            screen_update_on_change_l_m(ref txt_vbackm, ref txt_vbackl, ref (d_res.d_vbackm), ref (d_res.d_vbackl), false,false);
        }

        /// <summary>
        /// TextChanged fires on programmatic updates too, so this also reacts when other handlers
        /// write the total. The vrefresh_busing flag suppresses that while the refresh box is being
        /// edited, so the total's handler does not rewrite the refresh the user is typing, and
        /// while set_partner writes the partner of the box being typed in.
        /// </summary>
        private void txt_htotalp_TextChanged(object sender, System.EventArgs e)
        {
            if (vrefresh_busing == false) screen_update_on_change(ref txt_htotalp, ref txt_htotalu, ref (d_res.d_htotalp), ref (d_res.d_htotalu), true, true);
        }

        private void txt_vtotall_KeyUp(object sender, System.Windows.Forms.KeyEventArgs e)
        {
            // Total lines: the derived frame time sets the refresh rather than being summed.
            screen_update_on_change_l_m(ref txt_vtotall, ref txt_vtotalm, ref (d_res.d_vtotall), ref (d_res.d_vtotalm), true, true);
        }

        private void txt_vtotalm_KeyUp(object sender, System.Windows.Forms.KeyEventArgs e)
        {
            screen_update_on_change_l_m(ref txt_vtotalm, ref txt_vtotall, ref (d_res.d_vtotalm), ref (d_res.d_vtotall), false, true);
        }

        /// <summary>
        /// Lets programmatic writes to the vertical total boxes, such as those in
        /// detailed_calc_pixelclk and txt_hscanrate_KeyUp, re-derive the refresh. The same
        /// vrefresh_busing guard as txt_htotalp_TextChanged applies.
        /// </summary>
        private void txt_vtotall_TextChanged(object sender, System.EventArgs e)
        {
            if (vrefresh_busing == false) screen_update_on_change_l_m(ref txt_vtotall, ref txt_vtotalm, ref (d_res.d_vtotall), ref (d_res.d_vtotalm), true, true);
        }

        private void txt_vtotalm_TextChanged(object sender, System.EventArgs e)
        {
            if (vrefresh_busing == false) screen_update_on_change_l_m(ref txt_vtotalm, ref txt_vtotall, ref (d_res.d_vtotalm), ref (d_res.d_vtotall), false, true);
        }

        /// <summary>
        /// A scan-rate edit re-derives everything that depends on it. With a pixel total, that is
        /// the clock and every horizontal time. Then come each vertical time and the refresh. If
        /// the horizontal total time is still zero, the line time is set, and from it the pixel
        /// total.
        /// </summary>
        private void txt_hscanrate_KeyUp(object sender, System.Windows.Forms.KeyEventArgs e)
        {
            // update horizontal paramaters
            if (double.TryParse(txt_hscanrate.Text, out _))
            {
                d_res.d_hscanrate = Convert.ToDouble(txt_hscanrate.Text);
                if (d_res.d_htotalp != 0)
                {
                    // The new clock is needed before the horizontal times below, which divide by
                    // it.
                    detailed_calc_pixelclk();
                    if (d_res.d_hactivep != 0)
                    {
                        d_res.d_hactiveu = d_res.d_hactivep / d_res.d_pixelclk;
                        txt_hactiveu.Text = d_res.d_hactiveu.ToString("##0.000");
                    }
                    if (d_res.d_hfrontp != 0)
                    {
                        d_res.d_hfrontu = d_res.d_hfrontp / d_res.d_pixelclk;
                        txt_hfrontu.Text = d_res.d_hfrontu.ToString("##0.000");
                    }
                    if (d_res.d_hsyncp != 0)
                    {
                        d_res.d_hsyncu = d_res.d_hsyncp * (1 / d_res.d_pixelclk);
                        txt_hsyncu.Text = d_res.d_hsyncu.ToString("##0.000");
                    }
                    if (d_res.d_hbackp != 0)
                    {
                        d_res.d_hbacku = d_res.d_hbackp * (1 / d_res.d_pixelclk);
                        txt_hbacku.Text = d_res.d_hbacku.ToString("##0.000");
                    }
                    if (d_res.d_htotalp != 0)
                    {
                        d_res.d_htotalu = d_res.d_htotalp / d_res.d_pixelclk;
                        txt_htotalu.Text = d_res.d_htotalu.ToString("##0.000");
                    }
                }
                //update veritcal paramaters
                if (d_res.d_vactivel != 0)
                {
                    d_res.d_vactivem = d_res.d_vactivel / d_res.d_hscanrate;
                    txt_vactivem.Text = d_res.d_vactivem.ToString("##0.000");
                }
                if (d_res.d_vfrontl != 0)
                {
                    d_res.d_vfrontm = d_res.d_vfrontl * (1 / d_res.d_hscanrate);
                    txt_vfrontm.Text = d_res.d_vfrontm.ToString("##0.000");
                }
                if (d_res.d_vsyncl != 0)
                {
                    d_res.d_vsyncm = d_res.d_vsyncl * (1 / d_res.d_hscanrate);
                    txt_vsyncm.Text = d_res.d_vsyncm.ToString("##0.000");
                }
                if (d_res.d_vbackl != 0)
                {
                    d_res.d_vbackm = d_res.d_vbackl * (1 / d_res.d_hscanrate);
                    txt_vbackm.Text = d_res.d_vbackm.ToString("##0.000");
                }
                if (d_res.d_vtotall != 0)
                {
                    d_res.d_vtotalm = d_res.d_vtotall / d_res.d_hscanrate;
                    // Fires txt_vtotalm_TextChanged. Unless vrefresh_busing is set, that handler
                    // re-reads this three-decimal text and rewrites the line total and the refresh
                    // from it.
                    txt_vtotalm.Text = d_res.d_vtotalm.ToString("##0.000");
                }
                if (d_res.d_vtotalm != 0)
                {
                    // Example: 1000 / 16.667 ms = 60 Hz.
                    d_res.d_vrefresh = 1000 / d_res.d_vtotalm;
                    txt_vrefresh.Text = d_res.d_vrefresh.ToString("##0.000");
                }
                // in order to calculate pixel clock, horizontal paramater will be calculated latest and divided with pixel clock.
                if (d_res.d_htotalu == 0)
                {
                    // One line lasts 1000 / kHz microseconds, e.g. 1000 / 67.5 = 14.815. Times the
                    // clock, that gives the pixel total: 14.815 * 148.5 ≈ 2200.
                    d_res.d_htotalu = 1000 / d_res.d_hscanrate;
                    if (d_res.d_pixelclk != 0)
                    {
                        d_res.d_htotalp = d_res.d_htotalu / (1 / d_res.d_pixelclk);
                        // This write fires txt_htotalp_TextChanged in turn.
                        txt_htotalp.Text = Math.Round(d_res.d_htotalp).ToString();
                    }
                }
            }
        }
        #endregion
        #region Control Function
        private void btnWrite_Click(object sender, System.EventArgs e)
        {
            Write_res();
        }

        private void txt_vrefresh_KeyDown(object sender, System.Windows.Forms.KeyEventArgs e)
        {
            // KeyDown comes before KeyUp, so the flag is up before txt_vrefresh_KeyUp writes the
            // totals. Only leaving the box lowers it, so for that whole span the total boxes'
            // TextChanged handlers stay idle.
            vrefresh_busing = true;
        }

        private void txt_vrefresh_Leave(object sender, System.EventArgs e)
        {
            vrefresh_busing = false;
        }
        #endregion

        private void btnWrite_2_Click(object sender, EventArgs e)
        {
            Write_res();
        }

        public void Write_res()
        {
            // writing stays set for as long as the modal progress dialog is open, since ShowDialog
            // returns only when the dialog closes.
            cur_scaler.writing = true;
            frmProgress fprogress = new frmProgress(cur_scaler, true, false, true, false, false, false);
            fprogress.ShowDialog();
            cur_scaler.writing = false;
        }

        private void resView_KeyUp(object sender, System.Windows.Forms.KeyEventArgs e)
        {
            // The Delete key removes the selected rows from the stored timings by their grid
            // index, highest first so the lower indices stay valid, then redraws the grid.
            if (e.KeyCode.Equals(Keys.Delete))
            {
                if (resView.SelectedRows.Count > 0)
                {
                    for (int i = resView.Rows.Count - 1; i >= 0; i--)
                    {
                        if (resView.Rows[i].Selected)
                        {
                            cur_scaler.res_datas.RemoveAt(i);
                        }
                    }
                    update_screen();
                }
            }
        }

        #region
        /// <summary>
        /// Empties every detail box. The TextChanged handlers on the total boxes see empty text and
        /// return at once, and the d_res values are not reset here.
        /// </summary>
        void Clear_all()
        {
            txtPixelclock.Text = "";
            txt_hscanrate.Text = "";
            txt_title_2.Text = "";
            txt_vrefresh.Text = "";
            txt_hactivep.Text = "";
            txt_hactiveu.Text = "";
            txt_hfrontp.Text = "";
            txt_hfrontu.Text = "";
            txt_hsyncp.Text = "";
            txt_hsyncu.Text = "";
            txt_hbackp.Text = "";
            txt_hbacku.Text = "";
            txt_htotalp.Text = "";
            txt_htotalu.Text = "";
            txt_vactivel.Text = "";
            txt_vactivem.Text = "";
            txt_vfrontl.Text = "";
            txt_vfrontm.Text = "";
            txt_vsyncl.Text = "";
            txt_vsyncm.Text = "";
            txt_vbackl.Text = "";
            txt_vbackm.Text = "";
            txt_vtotall.Text = "";
            txt_vtotalm.Text = "";
        }
        #endregion

        private void btnClear_Click(object sender, EventArgs e)
        {
            Clear_all();
        }

        private void opt_GTF_CheckedChanged(object sender, EventArgs e)
        {
            // Keeps the two options opposite: unchecking GTF checks CVT.
            if (opt_GTF.Checked == true) { opt_CVT.Checked = false; }
            else { opt_CVT.Checked = true; } 
        }

        #region Help ToolStrip

        private void helpToolStripMenuItem1_Click(object sender, System.EventArgs e)
        {
            // Opens the help file named by the help provider's HelpNamespace.
            Help.ShowHelp(this, this.helpProvider1.HelpNamespace);
        }

        private void exitToolStripMenuItem_Click(object sender, System.EventArgs e)
        {
            this.Close();
        }

        #endregion

        #region
        private void resView_CellStateChanged(object sender, DataGridViewCellStateChangedEventArgs e)
        {
            // Reloads the detail boxes on every cell state change, which includes selection
            // changes.
            fill_detail();
        }

        private void opt_dhpolp_CheckedChanged(object sender, EventArgs e)
        {
            // opt_dhpolp sets b_hpol to its own checked state and opt_dhpoln sets it to the
            // opposite of its own. With the two buttons exclusive, the flag comes out the same
            // whichever one raises the event.
            if (opt_dhpolp.Checked == true)
            {
                s_res.b_hpol = true;
            }
            else
            {
                s_res.b_hpol = false;
            }
        }

        private void opt_dhpoln_CheckedChanged(object sender, EventArgs e)
        {
           if (opt_dhpoln.Checked == true)
            {
                s_res.b_hpol = false;
            }
            else
            {
                s_res.b_hpol = true;
            }
        }

        private void opt_dvpolp_CheckedChanged(object sender, EventArgs e)
        {
            // Same scheme for vertical polarity in b_vpol.
            if (opt_dvpolp.Checked == true)
            {
                s_res.b_vpol = true;
            }
            else
            {
                s_res.b_vpol = false;
            }
        }

        private void opt_dvpoln_CheckedChanged(object sender, EventArgs e)
        {
            if (opt_dvpoln.Checked == true)
            {
                s_res.b_vpol = false;
            }
            else
            {
                s_res.b_vpol = true;
            }
        }
        #endregion
    }
}
