/*
 * Reads the current scaler's cached per-window data (the dt_win array on each window of each
 * output) into the form's controls, and sends some user edits back to the scaler. UpdateScreen is
 * the refresh entry point. It resolves cur_op_idx first and then runs a fixed sequence of per-area
 * update methods, several of which index s_output[cur_op_idx].s_win[win_idx], so both indices must
 * be valid before it runs. The window radio-button handlers set win_idx, cur_win and related
 * fields and refresh one area each, while the scaler combo switches cur_scaler and rebuilds the
 * tab set. Values read from dt_win mostly pass through Good_val, which clamps them to the named
 * min/max constants before they reach trackbars and text boxes.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using System.Net.Sockets;
using System.IO.Ports;
using System.Drawing;

namespace BasicControl
{
    public partial class Basic : System.Windows.Forms.Form
    {
        /// <summary>
        /// Rebuilds the four per-window selector panels from output 0's window list. A window with
        /// ID 'Z' sets b_winZ instead of being counted, other upper-case IDs are counted, and
        /// lower-case IDs are skipped. Example: IDs A, B, C, Z give w_count 3 and iTotal 4. Any
        /// exception inside the try, such as an empty output list, is swallowed, which leaves the
        /// panels cleared.
        /// </summary>
        private void Get_lstWindows()
        {
            // The panels are cleared before the try, so even when reading the window list fails
            // they hold nothing from the previous scaler.
            pnl_win_Size.Controls.Clear();
            pnl_win_Keyer.Controls.Clear();
            pnl_win_Borders.Controls.Clear();
            pnl_win_EdgeBlend.Controls.Clear();
            try
            {
                // Window IDs always come from output 0, matching Get_win_char, whatever output is
                // currently selected.
                if (cur_scaler.s_output[0].s_win != null)
                {
                    int w_count = 0;
                    foreach (CommonLib.clsS_Window w in cur_scaler.s_output[0].s_win)
                    {
                        if (w.winID == 'Z')
                        {
                            cur_scaler.b_winZ = true;
                        }
                        else if (Char.IsUpper(w.winID))
                        {
                            w_count++;
                        }

                    }
                    // Size and keyer selectors get one extra entry for the 'Z' window when b_winZ
                    // is set.
                    int iTotal = w_count + ((cur_scaler.b_winZ) ? 1 : 0);
                    Get_lstWin_Size(iTotal);
                    Get_lstWin_Keyer(iTotal);
                    // Borders and edge blend receive only the count of upper-case non-'Z' windows.
                    Get_lstWin_Borders(w_count);
                    Get_lstWin_EdgeBlend(w_count);
                }
            }
            catch
            {
            }
        }

        /// <summary>
        /// Shared CheckedChanged handler for the size-tab window radio buttons, whose Tag holds the
        /// window's position in output 0's list. It acts only on the button that became checked,
        /// because unchecking the previous button raises this event too. For window 'Z' the size
        /// panel is disabled, and then size/position, resolution and output type are reloaded for
        /// the chosen window.
        /// </summary>
        private void bt_win_CheckedChanged(object sender, EventArgs e)
        {
            RadioButton c = (RadioButton) sender;
            if (c.Checked)
            {
                // Tag must be a numeric string, or Convert.ToInt16 throws.
                win_idx = System.Convert.ToInt16(c.Tag.ToString());
                cur_win = Get_win_char(win_idx);
                if (cur_win == 'Z')
                {
                    pnl_size.Enabled = false;
                }
                else
                {
                    pnl_size.Enabled = true;
                }
                // Passing true also refreshes the text boxes beside the zoom, shrink and volume
                // trackbars.
                UpdateSizePos(true);
                GetResolution();
                GetOutputType();
            }
        }

        /// <summary>
        /// Same pattern as the size handler, but it writes the keyer-specific index and ID, so the
        /// keyer tab can point at a different window from the size tab.
        /// </summary>
        private void bt_win_Keyer_CheckedChanged(object sender, EventArgs e)
        {
            RadioButton c = (RadioButton) sender;
            if (c.Checked)
            {
                win_idx_Keyer = System.Convert.ToInt16(c.Tag.ToString());
                cur_keyer_win = Get_win_char(win_idx_Keyer);
                UpdateKeyer(true);
            }
        }

        /// <summary>
        /// Same pattern again for the borders tab, using its own index and ID fields.
        /// </summary>
        private void bt_win_Borders_CheckedChanged(object sender, EventArgs e)
        {
            RadioButton c = (RadioButton) sender;
            if (c.Checked)
            {
                win_idx_Borders = System.Convert.ToInt16(c.Tag.ToString());
                cur_border_win = Get_win_char(win_idx_Borders);
                UpdateBorder(true);
            }
        }

        /// <summary>
        /// Shows the name of the first source whose iChip equals the current window's dt_win[150].
        /// If no source matches, combInputSrc keeps its previous text.
        /// </summary>
        private void Get_cur_inputSource()
        {
            // This local shadows the win_idx field, and Get_win_index throws when cur_win matches
            // no window or more than one.
            int win_idx = Get_win_index(this.cur_win);
            // The found index field is used directly as a list position in s_win, so this relies
            // on each window's index equalling its place in the list.
            int chip_ID = cur_scaler.s_output[0].s_win[win_idx].dt_win[150];
            foreach (CommonLib.clsSource s_src in cur_scaler.lst_Src)
            {
                if (s_src.iChip == chip_ID)
                {
                    combInputSrc.Text = s_src.src;
                    break;
                }
            }
        }

        /// <summary>
        /// Reads output 0 regardless of cur_op_idx, and throws if win_idx is outside the window
        /// list.
        /// </summary>
        private char Get_win_char(int win_idx)
        {
            return cur_scaler.s_output[0].s_win[win_idx].winID;
        }

        /// <summary>
        /// Inverse of Get_win_char. Single throws InvalidOperationException when no window, or more
        /// than one, carries the ID.
        /// </summary>
        private int Get_win_index(char win_ID)
        {
            return cur_scaler.s_output[0].s_win.Single(w => w.winID == win_ID).index;
        }

        /// <summary>
        /// With one output the output and mode selectors are hidden. With several, the output combo
        /// is filled with 1..Count, for example items 1, 2, 3 for three outputs. The mode selector
        /// stays hidden when productLabel contains the literal checked below. With zero outputs
        /// only the item list is cleared and visibility is left as it was.
        /// </summary>
        private void Get_lstOutputs()
        {
            combOutput.Items.Clear();
            if (cur_scaler.s_output.Count == 1)
            {
                combOutput.Visible = false;
                lblOutput.Visible = false;
                combMode.Visible = false;
                lblMode.Visible = false;
            }
            else if (cur_scaler.s_output.Count > 1)
            {
                combOutput.Visible = true;
                lblOutput.Visible = true;
                if (cur_scaler.productLabel.Contains("2375A"))
                {
                    combMode.Visible = false;
                    lblMode.Visible = false;
                }
                else
                {
                    combMode.Visible = true;
                    lblMode.Visible = true;
                }
                for (int i = 0; i <= cur_scaler.s_output.Count - 1; i++)
                {
                    // Items are 1-based labels, while GetOutputIndex uses the 0-based
                    // SelectedIndex as the output index, so item "1" is output 0.
                    combOutput.Items.Add(i + 1);
                }
            }
        }

        private void Title_update(string s_name)
        {
            this.Text = "Basic Control: " + s_name;
        }

        /// <summary>
        /// Adds each tested scaler's display name once, skipping names already in the combo, then
        /// selects the first item and shows it in the title.
        /// </summary>
        private void Get_lstScaler()
        {
            for (int i = 0; i <= CommonLib.clsGlobal.Tested_S_List.Count - 1; i++)
            {
                if (!combScaler_list.Items.Contains(CommonLib.clsGlobal.Tested_S_List[i].scaler_display))
                {
                    combScaler_list.Items.Add(CommonLib.clsGlobal.Tested_S_List[i].scaler_display);
                }
            }
            if (combScaler_list.Items.Count > 0)
            {
                // cur_scaler is set before the selection changes, because the selection handler
                // unsubscribes from cur_scaler first and would fail on a null scaler.
                cur_scaler = CommonLib.clsGlobal.Tested_S_List[0];
                combScaler_list.SelectedItem = combScaler_list.Items[0];
                Title_update(combScaler_list.Items[0].ToString());
            }
        }

        /// <summary>
        /// Reads the resolution table from the scaler only when it is empty, then refills the
        /// combo. If the table is still empty after reading, the combo keeps its old items.
        /// </summary>
        private void Get_lstResolutions()
        {
            if (cur_scaler.res_datas.Count == 0)
            {
                Read_scaler_resolutions();
            }

            if (cur_scaler.res_datas.Count > 0)
            {
                if (combOutputResolution.Items.Count > 0)
                {
                    combOutputResolution.Items.Clear();
                }
                for (int i = 0; i <= cur_scaler.res_datas.Count - 1; i++)
                {
                    // Entries with a null Name are skipped, so combo positions differ from
                    // res_datas positions once any name is null.
                    if (cur_scaler.res_datas[i].Name != null)
                    {
                        combOutputResolution.Items.Add(cur_scaler.res_datas[i].Name);
                    }
                }
            }
        }

        /// <summary>
        /// Clamps val into the inclusive range min..max. Examples: Good_val(150, 0, 100) gives 100,
        /// Good_val(-5, 0, 100) gives 0, and Good_val(40, 0, 100) gives 40. Trackbar and
        /// NumericUpDown Value setters throw when the value is out of range, so callers clamp
        /// through this method before assigning.
        /// </summary>
        public int Good_val(int val, int min, int max)
        {
            if (val <= max & val >= min)
            {
                return val;
            }
            else
            {
                if (val < min)
                {
                    return min;
                }
                else if (val > max)
                {
                    return max;
                }
                else
                {
                    return max;
                }
            }
        }

        /// <summary>
        /// Same inclusive test as Good_val's first branch, returning the result instead of
        /// clamping. Values equal to min or max count as good.
        /// </summary>
        public Boolean IsGoodVal(int val, int min, int max)
        {
            if (val <= max & val >= min)
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        /// <summary>
        /// Reads the current output's resolution code from window 0. The code is 1-based with 0
        /// meaning none, so the combo index is the code minus one: code 3 selects index 2.
        /// </summary>
        public void GetResolution()
        {
            // Resolution is stored per output, so window 0 stands for the whole output.
            cur_res_idx = cur_scaler.s_output[cur_op_idx].s_win[0].dt_win[Constants.DT_OUT_RES];
            if (cur_res_idx > 0)
            {
                // The selection changes only when the combo holds more items than the code's
                // value. Otherwise the previous selection stays.
                if (combOutputResolution.Items.Count > cur_res_idx)
                {
                    combOutputResolution.SelectedIndex = cur_res_idx - 1;
                }
            }
        }

        /// <summary>
        /// Inverse of GetResolution: sends the selected index plus one as the resolution code,
        /// using command 131 on window 'A' of the current output.
        /// </summary>
        public void SetResolution()
        {
            if (combOutputResolution.Items.Count > 0)
            {
                int new_res_idx = combOutputResolution.SelectedIndex;
                int cmd = 131;
                // With nothing selected, SelectedIndex is -1 and the value sent is 0.
                cur_scaler.sendWriteMessage(cmd, 0, 'A', cur_op_idx, new_res_idx + 1);
            }
        }

        /// <summary>
        /// The stored type is clamped to str_output_type's bounds, so the array lookup stays in
        /// range. For example, with four names a stored 7 shows the last name.
        /// </summary>
        public void GetOutputType()
        {
            cur_res_type = Good_val(cur_scaler.s_output[cur_op_idx].s_win[0].dt_win[Constants.DT_OUT_TYP], 0, str_output_type.Length - 1);
            combOutputType.Text = str_output_type[cur_res_type];
        }

        /// <summary>
        /// Queues writes on the current window and then sends them. Command 129 carries the
        /// DT_OUT_RES value and is queued only when that value differs from dt_win[1]. Command 226
        /// carries the output-type combo's SelectedIndex. The comparison reads window 0, but the
        /// writes go to window win_idx. sendNextMsg is called once, after all addtoWrite calls.
        /// </summary>
        public void SetOutputType()
        {
            int cmd = 0;
            int new_res = cur_scaler.s_output[cur_op_idx].s_win[0].dt_win[Constants.DT_OUT_RES];
            int old_res = cur_scaler.s_output[cur_op_idx].s_win[0].dt_win[1];
            if (new_res != old_res)
            {
                cmd = 129;
                int iValue = new_res;
                // win_idx is the chosen window's position in the list, so 'A' gives 0 and a 'Z'
                // after 'D' gives 4.
                cur_scaler.s_output[cur_op_idx].s_win[win_idx].addtoWrite(cmd, iValue);
            }
            cmd = 226;
            int iVal = combOutputType.SelectedIndex;
            cur_scaler.s_output[cur_op_idx].s_win[win_idx].addtoWrite(cmd, iVal);
            cur_scaler.s_output[cur_op_idx].s_win[win_idx].sendNextMsg();
        }

        /// <summary>
        /// Copies the current window's shrink, zoom, pixel in/out, pan, position and crop values
        /// from dt_win into the size tab, clamping each to its named range. When UpdateAll is false
        /// the trackbars still move, but their matching text boxes keep their current text. The
        /// window-enable and shrink-enable boxes are ticked for any positive stored value.
        /// </summary>
        private void UpdateSizePos(Boolean UpdateAll)
        {
            // win_idx and cur_op_idx must already be valid. GetOutputIndex and the window handlers
            // set them.
            CommonLib.clsS_Window win_new = cur_scaler.s_output[cur_op_idx].s_win[win_idx];
            if (cur_scaler.s_output[cur_op_idx].s_win != null)
            {
                trkBHShrink.Value = Good_val(win_new.dt_win[132], SHRINKMIN, SHRINKMAX);
                trkBVShrink.Value = Good_val(win_new.dt_win[134], SHRINKMIN, SHRINKMAX);
                trkBHZoom.Value = Good_val(win_new.dt_win[131], ZOOMMIN, ZOOMMAX);
                trkBVZoom.Value = Good_val(win_new.dt_win[133], ZOOMMIN, ZOOMMAX);

                txtInH.Text = Good_val(win_new.dt_win[412], PIXELMIN, PIXELMAX).ToString();
                txtInV.Text = Good_val(win_new.dt_win[414], PIXELMIN, PIXELMAX).ToString();
                txtInX.Text = Good_val(win_new.dt_win[411], PIXELMIN, PIXELMAX).ToString();
                txtInY.Text = Good_val(win_new.dt_win[413], PIXELMIN, PIXELMAX).ToString();
                txtOutH.Text = Good_val(win_new.dt_win[416], PIXELMIN, PIXELMAX).ToString();
                txtOutV.Text = Good_val(win_new.dt_win[418], PIXELMIN, PIXELMAX).ToString();
                txtOutX.Text = Good_val(win_new.dt_win[415], PIXELMIN, PIXELMAX).ToString();
                txtOutY.Text = Good_val(win_new.dt_win[417], PIXELMIN, PIXELMAX).ToString();
                txtPanH.Text = Good_val(win_new.dt_win[31], PANMIN, PANMAX).ToString();
                txtPanV.Text = Good_val(win_new.dt_win[32], PANMIN, PANMAX).ToString();
                txtPosH.Text = Good_val(win_new.dt_win[90], POSMIN, POSMAX).ToString();
                txtPosV.Text = Good_val(win_new.dt_win[91], POSMIN, POSMAX).ToString();
                txtCropH.Text = Good_val(win_new.dt_win[419], CROPMIN, CROPMAX).ToString();
                txtCropV.Text = Good_val(win_new.dt_win[420], CROPMIN, CROPMAX).ToString();

                // Stored values 0, 1 and 2 pick the shrink-mode radio button, and any other value
                // leaves the current choice.
                Get_aspect(win_new.dt_win[130]);
                if (UpdateAll == true)
                {
                    txtHZoom.Text = System.Convert.ToString(trkBHZoom.Value);
                    txtVZoom.Text = System.Convert.ToString(trkBVZoom.Value);
                    txtHShrink.Text = System.Convert.ToString(trkBHShrink.Value);
                    txtVShrink.Text = System.Convert.ToString(trkBVShrink.Value);
                }

                // Only a positive value counts as enabled. Zero or a negative value clears the
                // box.
                if (win_new.dt_win[171] > 0)
                {
                    chkWindowEnable.Checked = true;
                }
                else
                {
                    chkWindowEnable.Checked = false;
                }

                if (win_new.dt_win[270] > 0)
                {
                    chkEnableShrink.Checked = true;
                }
                else
                {
                    chkEnableShrink.Checked = false;
                }

                // The layer control is updated only when the scaler has more than one window.
                // Otherwise numLayer keeps its value.
                if (cur_scaler.win_numbers > 1)
                {
                    // The stored layer is 0-based and shown 1-based, clamped to 1–maxLayer, so a
                    // stored 2 shows 3.
                    int val = Good_val(win_new.dt_win[196] + 1, 1, maxLayer);

                    numLayer.Value = val;
                }

                // Audio controls exist only on units with audio. The volume is clamped to
                // AUDIO_VOLUME_MIN–AUDIO_VOLUME_MAX.
                if (cur_scaler.bHasAudio)
                {
                    trkVol_win.Value = Good_val(win_new.dt_win[390], AUDIO_VOLUME_MIN, AUDIO_VOLUME_MAX);
                    if (UpdateAll == true)
                    {
                        txtVol_win.Text = System.Convert.ToString(trkVol_win.Value);
                    }

                    // Audio is ticked for any positive stored value.
                    if (win_new.dt_win[391] > 0)
                    {
                        chkAudio.Checked = true;
                    }
                    else
                    {
                        chkAudio.Checked = false;
                    }
                }
            }
        }

        /// <summary>
        /// With several outputs the output index comes from the combo. With one output, cur_op_idx
        /// keeps its value. A negative index (no selection) is reset to 0, and the first combo item
        /// is selected, which can raise the combo's own change event.
        /// </summary>
        private void GetOutputIndex()
        {
            if (cur_scaler.s_output.Count > 1)
            {
                cur_op_idx = combOutput.SelectedIndex;
            }
            if (cur_op_idx < 0)
            {
                cur_op_idx = 0;
                if (combOutput.Items.Count > 0)
                {
                    combOutput.SelectedIndex = cur_op_idx;
                }
            }
        }

        /// <summary>
        /// Acts only when the scaler has flagged a mode change. The flag is cleared here so the
        /// next refresh does not apply the same change again.
        /// </summary>
        private void UpdateMode()
        {
            if (cur_scaler.mode_changed)
            {
                // mode is used directly as the combo index, so it must be below combMode's item
                // count.
                combMode.SelectedIndex = cur_scaler.mode;
                cur_scaler.mode_changed = false;
                Update_ModeChnaged();
            }
        }

        /// <summary>
        /// While bStart is set, shows the source matching window 0 of output 0 in three source
        /// combos, stopping at the first match. The embedded-audio source is then always set from
        /// the current window's dt_win[489].
        /// </summary>
        private void UpdateSelectedSource()
        {
            if (bStart)
            {
                int chip_ID = cur_scaler.s_output[0].s_win[0].dt_win[150];
                foreach (CommonLib.clsSource s_src in cur_scaler.lst_Src)
                {
                    if (s_src.iChip == chip_ID)
                    {
                        combSource_Source.Text = s_src.src;
                        cboSources.Text = s_src.src;
                        combInputSrc.Text = s_src.src;
                        break;
                    }
                }
            }
            // This loop has no break, so when several sources share the chip value the last match
            // is shown.
            int chip_AudioEmb = cur_scaler.s_output[cur_op_idx].s_win[win_idx].dt_win[489];
            foreach (CommonLib.clsSource s_src in cur_scaler.lst_Src)
            {
                if (s_src.iChip == chip_AudioEmb)
                {
                    combAudioEmbSrc.Text = s_src.src;
                }
            }
        }

        /// <summary>
        /// Only for version 340 and later. Reads dt_win at the command number minus DT_ADJ and uses
        /// that value directly as the combo index, so it must be within combAudioEmb's items.
        /// </summary>
        private void UpdateAudioEmb()
        {
            int cmd = 616;
            if (cur_scaler.version >= 340)
            {
                int iVal = cur_scaler.s_output[cur_op_idx].s_win[win_idx].dt_win[cmd - DT_ADJ];
                combAudioEmb.SelectedIndex = iVal;
            }
        }

        /// <summary>
        /// Finds the source whose iChip equals cur_src_chip and walks its stored (dt_cmd, dt_val)
        /// pairs, routing each recognised command to its control and ignoring the rest. Most values
        /// go straight into SelectedIndex, so a stored value past a combo's item count throws.
        /// Commands 616 and 579, and the EDID capture combo at the end, are applied only for
        /// version 340 and later. With no outputs it returns early, since the last step reads
        /// output 0.
        /// </summary>
        private void UpdateSource()
        {
            if(cur_scaler.s_output.Count  == 0)
                return;

            foreach(CommonLib.clsSource s_src in cur_scaler.lst_Src)
            {
                if(s_src.iChip == cur_src_chip)
                {
                    for(int j = 0; j <= s_src.lst_src_dt.Count - 1; j++)
                    {
                        switch(s_src.lst_src_dt[j].dt_cmd)
                        {
                            case 576:
                                int aspect_val = s_src.lst_src_dt[j].dt_val;
                                comb_Aspect.SelectedIndex = aspect_val;
                                break;

                            case 254:
                                int autoset_val = s_src.lst_src_dt[j].dt_val;
                                combAutoset.SelectedIndex = autoset_val;
                                break;

                            case 163:
                                int loss_val = s_src.lst_src_dt[j].dt_val;
                                comb_SrcLoss.SelectedIndex = loss_val;
                                break;

                            case 138:
                                comb_InputType_CV_YC.SelectedIndex = s_src.lst_src_dt[j].dt_val;
                                break;

                            case 193:
                                int input_type = s_src.lst_src_dt[j].dt_val;
                                int input_type_idx = 0;
                                // Raw input-type codes are mapped to combo positions, and any
                                // position past the last item falls back to 0.
                                input_type_idx = GetInputType_Index(input_type);
                                if (input_type_idx >= comb_InputType.Items.Count)
                                {
                                    input_type_idx = 0;
                                }
                                comb_InputType.SelectedIndex = input_type_idx;
                                break;

                            case 182:
                                int tl_h = s_src.lst_src_dt[j].dt_val;
                                txtTL_H.Text = tl_h.ToString();
                                break;

                            case 183:
                                int tl_v = s_src.lst_src_dt[j].dt_val;
                                txtTL_V.Text = tl_v.ToString();
                                break;

                            case 222:
                                int br_h = s_src.lst_src_dt[j].dt_val;
                                txtBR_H.Text = br_h.ToString();
                                break;

                            case 223:
                                int br_v = s_src.lst_src_dt[j].dt_val;
                                txtBR_V.Text = br_v.ToString();
                                break;

                            case 220:
                                int still_val = s_src.lst_src_dt[j].dt_val;
                                // Still-image values are 1-based with 0 meaning none: 2 selects
                                // index 1, 0 leaves the selection alone, and a value above the
                                // item count is ignored.
                                if (still_val > 0 & combStillImage.Items.Count >= still_val)
                                {
                                    combStillImage.SelectedIndex = still_val - 1;
                                }
                                break;

                            case 616:
                                if (cur_scaler.version >= 340)
                                {
                                    int  emb_val = s_src.lst_src_dt[j].dt_val;
                                    combAudioEmb.SelectedIndex = emb_val;
                                }
                                break;

                            case 579:
                                if (cur_scaler.version >= 340)
                                {
                                    int  edid_val = s_src.lst_src_dt[j].dt_val;
                                    comb_Disp_EDID.SelectedIndex = edid_val;
                                }
                                break;
                        }
                    }  //end for lst_src_dt
                }
            }
            if (cur_scaler.version >= 340)
            {
                // EDID capture is read from window 0 of output 0, not from the selected source.
                int e_capture = cur_scaler.s_output[0].s_win[0].dt_win[452];
                combEDID_Capture.SelectedIndex = e_capture;
            }
        }

        /// <summary>
        /// Maps the stored input-type code to comb_InputType's position. Code 8 gives 0 and code 6
        /// gives 1. Codes above 9 give code minus 8, so 12 gives 4. Every other code, including 9,
        /// gives 0.
        /// </summary>
        private int GetInputType_Index(int input_type_val)
        {
            switch (input_type_val)
            {
                case 8:
                    return 0;
                case 6:
                    return 1;
                default:
                    if (input_type_val > 9)
                    {
                        return input_type_val - 8;
                    }
                    else
                        return 0;
            }
        }

        /// <summary>
        /// Reverse mapping used for writing. Index 1 gives 6, and every other index gives index
        /// plus 8, so 0 gives 8 and 4 gives 12. This round-trips with GetInputType_Index for
        /// indices 0 and up.
        /// </summary>
        private int SetInputTypeVal(int input_type_index)
        {
            int val = 8;
            switch (input_type_index)
            {
                case 1:
                    val = 6;
                    break;
                default:
                    val = input_type_index + 8;
                    break;
            }
            return val;
        }

        /// <summary>
        /// Shows version, product-type index, board type and the software date, with the parts
        /// joined by dashes and no zero padding. The bus-mode box is updated only when the scaler
        /// supports it, and is ticked for any non-zero value.
        /// </summary>
        public void UpdateSystemInfo()
        {
            lblSW.Text = cur_scaler.version.ToString();
            lblPT.Text = cur_scaler.pro_type_index.ToString();
            lblBT.Text = cur_scaler.BoardType.ToString();
            lblDate.Text = cur_scaler.SW_Year.ToString() + "-" + cur_scaler.SW_Month.ToString() + "-" + cur_scaler.SW_Day.ToString();
            if (cur_scaler.bHasABBusMode)
            {
                int busmode = cur_scaler.s_output[0].s_win[0].dt_win[386];
                if (busmode == 0)
                {
                    chkBusMode.Checked = false;
                }
                else
                {
                    chkBusMode.Checked = true;
                }
            }
        }

        /// <summary>
        /// Full refresh of the form from the current scaler's cached data, skipped entirely in demo
        /// mode. GetOutputIndex must run first because the later steps index s_output[cur_op_idx].
        /// bUpdateAll is forwarded to the steps that also refresh the text boxes beside trackbars.
        /// bNewScaler is not read here.
        /// </summary>
        public void UpdateScreen(Boolean bUpdateAll, Boolean bNewScaler)
        {
            if (CommonLib.clsGlobal.bDemo)
            {
                return;
            }
            GetOutputIndex();
            UpdateMode();
            UpdateSizePos(bUpdateAll);
            UpdateLockBG(bUpdateAll);
            UpdateKeyer(bUpdateAll);
            UpdateBorder(bUpdateAll);
            UpdateTrans(bUpdateAll);
            Update_HDCP();
            UpdateAudio();
            UpdateSystemInfo();
            UpdateTally();
            Update_BlendSettings();
            Update_src_UMD();
            UpdateResolution();
            UpdateOutputType();
            UpdateAudioBars();
            UpdateSelectedSource();
            UpdateSource();
            // UpdateSource can also set combAudioEmb from the source's data. Because this call
            // runs after it, the window's stored value is what is shown in the end.
            UpdateAudioEmb();
            UpdateLogo();
        }

        /// <summary>
        /// Scans the current output's windows for every one whose ID equals cur_logo and fills the
        /// logo controls from it. With no match, the controls keep their values. Position uses the
        /// same dt_win slots and ranges as the size tab, and the on/off state comes from
        /// dt_win[171] being zero or not.
        /// </summary>
        private void UpdateLogo()
        {
            CommonLib.clsS_Window win_new;
            for (int i = 0; i < cur_scaler.s_output[cur_op_idx].s_win.Count; i++)
            {
                if (cur_scaler.s_output[cur_op_idx].s_win[i].winID == cur_logo)
                {
                    win_new = cur_scaler.s_output[cur_op_idx].s_win[i];
                    if (cur_scaler.s_output[cur_op_idx].s_win != null)
                    {
                        txtPosH_Logo.Text = Good_val(win_new.dt_win[90], POSMIN, POSMAX).ToString();
                        txtPosV_Logo.Text = Good_val(win_new.dt_win[91], POSMIN, POSMAX).ToString();
                        if (win_new.dt_win[171] == 0)
                        {
                            radOff_Logo.Checked = true;
                        }
                        else
                        {
                            radOn_Logo.Checked = true;
                        }
                        // Fade is clamped to 0–100 before it reaches the trackbar.
                        trkFadel_Logo.Value = Good_val(win_new.dt_win[143], 0, 100);
                        // The logo number is written as text, so a value not in combLogoNum's list
                        // is still shown.
                        combLogoNum.Text = win_new.dt_win[195].ToString();
                        // The layer is clamped to 0–(maxLayer - 1) while still 0-based, then shown
                        // 1-based.
                        int logo_layerVal = Good_val(win_new.dt_win[196], 0, maxLayer - 1);
                        this.Layer_logo.Value = logo_layerVal + 1;
                    }
                }
            }
        }

        /// <summary>
        /// Returns the name of the first source whose iChip equals locksrc, or an empty string when
        /// none matches or the list is empty. UpdateLockBG treats the empty string as no lock
        /// source.
        /// </summary>
        private string Get_lock_source(int locksrc)
        {
            if (cur_scaler.lst_Src.Count > 0)
            {
                for(int i = 0; i <= cur_scaler.lst_Src.Count - 1; i++)
                {
                    if(cur_scaler.lst_Src[i].iChip == locksrc)
                    {
                        return cur_scaler.lst_Src[i].src;
                    }
                }
            }
            return "";
        }

        /// <summary>
        /// Returns the position of the first combo item whose text equals the name, or 0 when none
        /// does, so an unknown name selects the first item.
        /// </summary>
        private int Get_lock_idx(string str_locksrc)
        {
            for (int i = 0; i < comb_LockSrc.Items.Count; i++)
            {
                if (comb_LockSrc.Items[i].ToString() == str_locksrc)
                    return i;
            }
            return 0;

        }

        /// <summary>
        /// Runs only for scalers with lock/background support. It reads output-wide values from
        /// window 0: the background Y/U/V levels clamped to the BKCOLOR range, the lock-source chip
        /// at dt_win[201] mapped to a name and then to a combo position, and the lock mode passed
        /// to UpdateLockMode.
        /// </summary>
        private void UpdateLockBG(Boolean bUpdateAll)
        {
            if (!cur_scaler.bHasLockBG)
            {
                return;
            }

            CommonLib.clsS_Window win_new = cur_scaler.s_output[cur_op_idx].s_win[0];
            trk_Y_bColor.Value = Good_val(win_new.dt_win[187], BKCOLOR_YUV_MIN, BKCOLOR_YUV_MAX);
            trk_U_bColor.Value = Good_val(win_new.dt_win[188], BKCOLOR_YUV_MIN, BKCOLOR_YUV_MAX);
            trk_V_bColor.Value = Good_val(win_new.dt_win[189], BKCOLOR_YUV_MIN, BKCOLOR_YUV_MAX);

            int locksrc = win_new.dt_win[201];
            string locksrcstr = Get_lock_source(locksrc);
            // An empty name means no source matched the stored chip, and the lock-source combo is
            // left as it is.
            if (locksrcstr != "")
            {
                if (comb_LockSrc.SelectedText != locksrcstr)
                {
                    if (comb_LockSrc.Items.Count > 0)
                    {
                        int comb_idx = Get_lock_idx(locksrcstr);
                        if (comb_idx >= 0)
                        {
                            comb_LockSrc.SelectedIndex = comb_idx;
                        }
                    }
                }
            }

            int lockMode = win_new.dt_win[138];
            UpdateLockMode(lockMode);

            // The Y/U/V text boxes follow the clamped trackbar values, not the raw stored ones.
            if (bUpdateAll == true)
            {
                txt_Y_bColor.Text = System.Convert.ToString(trk_Y_bColor.Value);
                txt_U_bColor.Text = System.Convert.ToString(trk_U_bColor.Value);
                txt_V_bColor.Text = System.Convert.ToString(trk_V_bColor.Value);
            }
        }

        /// <summary>
        /// Fills the label tab from the current source's stored values unless bEditing is set. Size
        /// values are stored 0-based and shown plus one. Colour values pick one of the
        /// pic_ForeColor or pic_BackColor boxes, which is highlighted after the others are cleared.
        /// The background highlight is redrawn only when it differs from cur_B_Color.
        /// </summary>
        public void UpdateLabels()
        {
            foreach(CommonLib.clsSource srcLabel in cur_scaler.lst_Src)
            {
                if (srcLabel.iChip == cur_src_chip)
                {
                    if (bEditing == false)
                    {
                        txtLabel.Text = srcLabel.strDisplay_Label;
                        for(int j = 0; j <= srcLabel.lst_src_dt.Count - 1; j++)
                        {
                            switch(srcLabel.lst_src_dt[j].dt_cmd)
                            {
                                case Constants.CHR_SIZE_H:
                                    // A stored 0 shows as size 1 after the +1, and the result is
                                    // clamped to LBL_SIZEMIN–LBL_SIZEMAX.
                                    trk_HSize.Value = Good_val(srcLabel.lst_src_dt[j].dt_val + 1,LBL_SIZEMIN,LBL_SIZEMAX);
                                    break;
                                case Constants.CHR_SIZE_V:
                                    trk_VSize.Value = Good_val(srcLabel.lst_src_dt[j].dt_val + 1,LBL_SIZEMIN,LBL_SIZEMAX);
                                    break;
                                case Constants.FONTSEL:
                                    if(combFont.Items.Count > 0)
                                        combFont.SelectedIndex = Good_val(srcLabel.lst_src_dt[j].dt_val,0, combFont.Items.Count - 1);
                                    break;
                                case Constants.LBL_FGATTR:
                                    int for_color = Good_val(srcLabel.lst_src_dt[j].dt_val,LBL_COLOR_MIN,LBL_COLOR_MAX);
                                    Clear_ForColor();
                                    // The clamped value indexes pic_ForeColor directly, so the
                                    // array needs an element for every value up to LBL_COLOR_MAX.
                                    pic_ForeColor[for_color].BackColor =  SystemColors.HotTrack;
                                    break;
                                case Constants.LBL_BGATTR:
                                    int bgColor = Good_val(srcLabel.lst_src_dt[j].dt_val,LBL_COLOR_MIN,LBL_COLOR_MAX);
                                    if (bgColor != cur_B_Color)
                                    {
                                        Clear_BackColor();
                                        pic_BackColor[bgColor].BackColor =  SystemColors.HotTrack;
                                    }
                                    break;
                                case Constants.LBLHPOS:
                                    // The horizontal value is only stored here. The position is
                                    // applied when the vertical entry arrives.
                                    cur_H_pos = Good_val(srcLabel.lst_src_dt[j].dt_val, 0, 100);
                                    break;
                                case Constants.LBLVPOS:
                                    cur_V_pos = Good_val(srcLabel.lst_src_dt[j].dt_val, 0, 100);
                                    // Update_pos uses whichever cur_H_pos is current at this
                                    // point, so if the horizontal entry comes later in the list,
                                    // the previous horizontal value is used.
                                    Update_pos(cur_H_pos, cur_V_pos);
                                    break;
                            }
                        }
                        // Stops after the first matching source. While editing, the loop goes on
                        // through the remaining sources without changing anything.
                        break;  
                    }
                }
            }
        }

        /// <summary>
        /// Converts column H (1 left, 2 middle, 3 right) and row V into a 0-based position index.
        /// Left gives V-1, middle V+2 and right V+5, so H 2 with V 3 gives 5. With V from 1 to 3
        /// this covers 0–8. A zero in either value turns the label position off, and an H above 3
        /// leaves iPos at 0.
        /// </summary>
        private void Update_pos(int H, int V)
        {
            int iPos = 0;
            if(H > 0 & V > 0)
            {
                chkPosition.Checked = true;
                switch (H)
                {
                    case 1:
                        iPos = V - 1;    //LEFT
                        break; 
                    case 2:
                        iPos = V + 2;  //Middle
                        break; 
                    case 3:   //RIGHT
                        iPos = V + 5;
                        break; 
                    default:
                        break; 
                }
                Set_Position(iPos);
                setPosButton(iPos);
            }
            else
            {
                Set_Label_Off();
                chkPosition.Checked = false;
            }
        }

        /// <summary>
        /// Checks the first of the nine position buttons whose numeric Tag equals pos. If none
        /// matches, no button changes. Every Tag that is reached must parse as an integer, or
        /// Convert.ToInt16 throws.
        /// </summary>
        private void setPosButton(int pos)
        {
            if (System.Convert.ToInt16(btnPos.Tag.ToString()) == pos)
            {
                btnPos.Checked = true;
            }
            else if (System.Convert.ToInt16(btnPos_3.Tag.ToString()) == pos)
            {
                btnPos_3.Checked = true;
            }
            else if (System.Convert.ToInt16(btnPos_6.Tag.ToString()) == pos)
            {
                btnPos_6.Checked = true;
            }
            else if (System.Convert.ToInt16(btnPos_7.Tag.ToString()) == pos)
            {
                btnPos_7.Checked = true;
            }
            else if (System.Convert.ToInt16(btnPos_4.Tag.ToString()) == pos)
            {
                btnPos_4.Checked = true;
            }
            else if (System.Convert.ToInt16(btnPos_1.Tag.ToString()) == pos)
            {
                btnPos_1.Checked = true;
            }
            else if (System.Convert.ToInt16(btnPos_8.Tag.ToString()) == pos)
            {
                btnPos_8.Checked = true;
            }
            else if (System.Convert.ToInt16(btnPos_5.Tag.ToString()) == pos)
            {
                btnPos_5.Checked = true;
            }
            else if (System.Convert.ToInt16(btnPos_2.Tag.ToString()) == pos)
            {
                btnPos_2.Checked = true;
            }

        }

        /// <summary>
        /// Converts the number to its character, for example 65 to 'A'. Convert.ToChar throws for
        /// values outside the char range. Contains compares against char items, so the three window
        /// combos are touched only when combWindow holds the char itself. The character is returned
        /// either way.
        /// </summary>
        private char Get_active_win(int val)
        {
            char win_ID = Convert.ToChar(val);

            if (combWindow.Items.Contains(win_ID))
            {
                combWindow.SelectedText = win_ID.ToString();
                combWin_Keyer.SelectedText = win_ID.ToString();
                combWin_Border.SelectedText = win_ID.ToString();
            }
            return win_ID;
        }

        /// <summary>
        /// 0, 1 and 2 check the standard, advanced and pixel shrink options. Any other value leaves
        /// the current option.
        /// </summary>
        private void Get_aspect(int val)
        {
            switch (val)
            {
                case 0:
                    optShrink.Checked = true;
                    break;
                case 1:
                    optShrinkAdvanced.Checked = true;
                    break;
                case 2:
                    optShrinkPixel.Checked = true;
                    break;
                default:
                    break; 
            }
        }

        /// <summary>
        /// Switches cur_scaler to the tested scaler whose display name matches the selection,
        /// stopping at the first match, so duplicate names resolve to the earliest. DTChangedEvent
        /// is detached from the old scaler before it is replaced. The labels, audio and tally tabs
        /// are then added or removed to match the new scaler's flags, and newScaler runs last, once
        /// the tabs are in place.
        /// </summary>
        private void combScaler_list_SelectedIndexChanged(object sender, EventArgs e)
        {
            for(int i = 0; i <= CommonLib.clsGlobal.Tested_S_List.Count - 1; i++)
            {
                if(combScaler_list.SelectedItem.ToString() == CommonLib.clsGlobal.Tested_S_List[i].scaler_display)
                {
                    cur_scaler.DTChangedEvent -= DTChangedEvent;
                    cur_scaler = CommonLib.clsGlobal.Tested_S_List[i];
                    Title_update(cur_scaler.scaler_display);
                    cur_scaler.cur_statue = 8;
                    BlendTab_Update();
                    if (cur_scaler.bHasLabels)
                    {
                        if (!(tabControl1.Controls.Contains(tabLabels)))
                        {
                            tabControl1.Controls.Add(tabLabels);
                        }
                    }
                    else
                    {
                        if (tabControl1.Controls.Contains(tabLabels))
                        {
                            tabControl1.Controls.Remove(tabLabels);
                        }
                    }

                    if (cur_scaler.bHasAudio)
                    {
                        if (!(tabControl1.Controls.Contains(tabAudio)))
                        {
                            tabControl1.Controls.Add(tabAudio);
                        }
                    }
                    else
                    {
                        if (tabControl1.Controls.Contains(tabAudio))
                        {
                            tabControl1.Controls.Remove(tabAudio);
                        }
                    }

                    if (cur_scaler.bHasTally)
                    {
                        if (!(tabControl1.Controls.Contains(tabTally)))
                        {
                            // tabSystem is removed and re-added after tabTally, so the tally tab
                            // appears before the system tab and the system tab stays last.
                            tabControl1.Controls.Remove(tabSystem);
                            tabControl1.Controls.Add(tabTally);
                            tabControl1.Controls.Add(tabSystem);
                        }
                    }
                    else
                    {
                        if (tabControl1.Controls.Contains(tabTally))
                        {
                            tabControl1.Controls.Remove(tabTally);
                        }
                    }

                    tabControl1.Refresh();
                    newScaler();
                    break; 
                }
            }
        }

        /// <summary>
        /// On each tick, resends the current value of the control whose name is in cur_hold to the
        /// current window and output. An unknown or empty name sends nothing. The U and V colour
        /// commands come from the ROM enum rather than from Constants.
        /// </summary>
        private void tmrGetDT_Tick(object sender, EventArgs e)
        {
            int cmd;
            switch (cur_hold)
            {
                case "trkBHShrink":
                    cmd = Constants.INPUTHSHRINK;
                    cur_scaler.sendWriteMessage(cmd, 0, cur_win, cur_op_idx, trkBHShrink.Value);
                    break;
                case "trkBVShrink":
                    cmd = Constants.INPUTVSHRINK;
                    cur_scaler.sendWriteMessage(cmd, 0, cur_win, cur_op_idx, trkBVShrink.Value);
                    break;
                case "trkBHZoom":
                    cmd = Constants.INPUTHZOOM;
                    cur_scaler.sendWriteMessage(cmd, 0, cur_win, cur_op_idx, trkBHZoom.Value);
                    break;
                case "trkBVZoom":
                    cmd = Constants.INPUTVZOOM;
                    cur_scaler.sendWriteMessage(cmd, 0, cur_win, cur_op_idx, trkBVZoom.Value);
                    break;
                case "trkbCropH":
                    cmd = Constants.CROP_AMT_H;
                    cur_scaler.sendWriteMessage(cmd, 0, cur_win, cur_op_idx, trkbCropH.Value);
                    break;
                case "trkbCropV":
                    cmd = Constants.CROP_AMT_V;
                    cur_scaler.sendWriteMessage(cmd, 0, cur_win, cur_op_idx, trkbCropV.Value);
                    break;
                case "trk_Y_bColor":
                    cmd = Constants.FB_Y_COLOR;
                    cur_scaler.sendWriteMessage(cmd, 0, cur_win, cur_op_idx, trk_Y_bColor.Value);
                    break;
                case "trk_U_bColor":
                    cmd = (int)clsUpdateApp.ROM.Main.Screen_B_U1;
                    cur_scaler.sendWriteMessage(cmd, 0, cur_win, cur_op_idx, trk_U_bColor.Value);
                    break;
                case "trk_V_bColor":
                    cmd = (int)clsUpdateApp.ROM.Main.Screen_B_V1;
                    cur_scaler.sendWriteMessage(cmd, 0, cur_win, cur_op_idx, trk_V_bColor.Value);
                    break;
            }

        }

        /// <summary>
        /// Only mirrors the trackbar value into the text box. Nothing is sent from here.
        /// </summary>
        private void trkBHShrink_Scroll(object sender, EventArgs e)
        {
            txtHShrink.Text = System.Convert.ToString(trkBHShrink.Value);
        }

        /// <summary>
        /// Sends on every key release once the text parses as a number of at least SHRINKMIN.
        /// Values above SHRINKMAX are clamped before the trackbar is set and sent with command 135.
        /// Smaller or non-numeric text is ignored, so a partly typed number sends nothing.
        /// </summary>
        private void txtHShrink_KeyUp(object sender, KeyEventArgs e)
        {
            int shrink_val;
            if (Int32.TryParse(this.txtHShrink.Text, out shrink_val))
            {
                if (shrink_val >= SHRINKMIN)
                {
                    shrink_val = Good_val(shrink_val, SHRINKMIN, SHRINKMAX);
                    trkBHShrink.Value = shrink_val;
                    int cmd = 135;
                    cur_scaler.sendWriteMessage(cmd, 0, cur_win, cur_op_idx, trkBHShrink.Value);
                }
            }
        }

        private void helpToolStripMenuItem1_Click(object sender, EventArgs e)
        {
            // Opens the help source set on helpProvider1's HelpNamespace.
            Help.ShowHelp(this, helpProvider1.HelpNamespace);
        }

        /// <summary>
        /// Enables the size-tab controls that belong to the checked shrink mode. Standard mode uses
        /// one shrink and one zoom slider plus position and crop. Pixel mode uses only the
        /// input/output pixel boxes. Advanced mode uses separate H and V shrink and zoom, plus pan
        /// and position. The standard branch does not touch the pan controls, so they keep whatever
        /// state the previous mode left. With no option checked, nothing changes.
        /// </summary>
        private void shrinkChanged()
        {
            if (optShrink.Checked == true)
            {
                if (!(chkEnableShrink.Checked))
                {
                    trkBHShrink.Enabled = true;
                    lblShrinkH.Text = "Shrink";
                    txtHShrink.Enabled = true;
                    trkBVShrink.Enabled = false;
                    txtVShrink.Enabled = false;
                }
                else
                {
                    trkBHShrink.Enabled = true;
                    lblShrinkH.Text = "Shrink";
                    txtHShrink.Enabled = true;
                    trkBVShrink.Enabled = false;
                    txtVShrink.Enabled = false;
                }
                
                txtInH.Enabled = false;
                txtInV.Enabled = false;
                txtInX.Enabled = false;
                txtInY.Enabled = false;
                txtOutH.Enabled = false;
                txtOutV.Enabled = false;
                txtOutX.Enabled = false;
                txtOutY.Enabled = false;

                trkBHZoom.Enabled = true;
                // In standard mode one slider drives both directions, so the label drops the "H".
                lbl_zoomh.Text = "Zoom";
                txtHZoom.Enabled = true;
                trkBVZoom.Enabled = false;
                txtVZoom.Enabled = false;

                txtPosH.Enabled = true;
                txtPosV.Enabled = true;
                btnPosHMinus.Enabled = true;
                btnPosHPlus.Enabled = true;
                btnPosVPlus.Enabled = true;
                btnPosVMinus.Enabled = true;

                txtCropH.Enabled = true;
                txtCropV.Enabled = true;
                trkbCropH.Enabled = true;
                trkbCropV.Enabled = true;
            }
            else if (optShrinkPixel.Checked == true)
            {
                trkBHShrink.Enabled = false;
                lblShrinkH.Text = "Shrink";
                txtHShrink.Enabled = false;
                trkBVShrink.Enabled = false;
                txtVShrink.Enabled = false;

                trkBHZoom.Enabled = false;
                lbl_zoomh.Text = "Zoom";
                txtHZoom.Enabled = false;
                trkBVZoom.Enabled = false;
                txtVZoom.Enabled = false;

                txtInH.Enabled = true;
                txtInV.Enabled = true;
                txtInX.Enabled = true;
                txtInY.Enabled = true;
                txtOutH.Enabled = true;
                txtOutV.Enabled = true;
                txtOutX.Enabled = true;
                txtOutY.Enabled = true;

                txtPanH.Enabled = false;
                txtPanV.Enabled = false;
                btnPanHMinus.Enabled = false;
                btnPanHPlus.Enabled = false;
                btnPanVPlus.Enabled = false;
                btnPanVMinus.Enabled = false;

                txtPosH.Enabled = false;
                txtPosV.Enabled = false;
                btnPosHMinus.Enabled = false;
                btnPosHPlus.Enabled = false;
                btnPosVPlus.Enabled = false;
                btnPosVMinus.Enabled = false;

                txtCropH.Enabled = false;
                txtCropV.Enabled = false;
                trkbCropH.Enabled = false;
                trkbCropV.Enabled = false;
           }
           else if (optShrinkAdvanced.Checked == true)
           {
                trkBHShrink.Enabled = true;
                // Advanced mode enables the vertical sliders, so the labels name the horizontal
                // one explicitly.
                lblShrinkH.Text = "Shrink H";
                txtHShrink.Enabled = true;
                trkBVShrink.Enabled = true;
                txtVShrink.Enabled = true;

                trkBHZoom.Enabled = true;
                lbl_zoomh.Text = "Zoom H";
                txtHZoom.Enabled = true;
                trkBVZoom.Enabled = true;
                txtVZoom.Enabled = true;

                txtInH.Enabled = false;
                txtInV.Enabled = false;
                txtInX.Enabled = false;
                txtInY.Enabled = false;
                txtOutH.Enabled = false;
                txtOutV.Enabled = false;
                txtOutX.Enabled = false;
                txtOutY.Enabled = false;

                txtPanH.Enabled = true;
                txtPanV.Enabled = true;
                btnPanHMinus.Enabled = true;
                btnPanHPlus.Enabled = true;
                btnPanVPlus.Enabled = true;
                btnPanVMinus.Enabled = true;

                txtPosH.Enabled = true;
                txtPosV.Enabled = true;
                btnPosHMinus.Enabled = true;
                btnPosHPlus.Enabled = true;
                btnPosVPlus.Enabled = true;
                btnPosVMinus.Enabled = true;

                txtCropH.Enabled = false;
                txtCropV.Enabled = false;
                trkbCropH.Enabled = false;
                trkbCropV.Enabled = false;
           }
        }
    }
}
