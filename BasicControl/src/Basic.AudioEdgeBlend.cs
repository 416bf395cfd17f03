/*
 * Drives the audio routing and edge-blend panels of the Basic form. It fills the audio combo
 * boxes, copies values held in cur_scaler's source, audio-source and window data into the
 * controls, and turns user edits into numbered commands sent through cur_scaler.sendWriteMessage.
 * Combo edits share a handshake: a MouseDown handler stops tmrCheckDt, a MouseUp handler sets
 * bSetAudio, the next SelectedIndexChanged sends one command and clears the flag, and then the
 * timer is restarted. The refresh methods set SelectedIndex while bSetAudio is false, so the same
 * handlers fire during a refresh without sending. Trackbars send only on MouseUp or on a text
 * KeyUp, and in four-way blend mode paired edges are copied to each other until b4WayChecked is
 * set.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using CommonLib;

namespace BasicControl
{
    public partial class Basic : Form
    {
        // sdi tab


        public void load_Audio_items()
        {
            // Fills the lists only once: the Items.Count check makes repeated calls harmless,
            // because the SDI and per-channel lists are filled together in this block.
            if (combSDIAESCh1.Items.Count == 0)
            {
                // The eight SDI AES combos each receive every entry of clsGlobal.str_Audio.
                combSDIAESCh1.Items.AddRange(clsGlobal.str_Audio);
                combSDIAESCh2.Items.AddRange(clsGlobal.str_Audio);
                combSDIAESCh3.Items.AddRange(clsGlobal.str_Audio);
                combSDIAESCh4.Items.AddRange(clsGlobal.str_Audio);
                combSDIAESCh5.Items.AddRange(clsGlobal.str_Audio);
                combSDIAESCh6.Items.AddRange(clsGlobal.str_Audio);
                combSDIAESCh7.Items.AddRange(clsGlobal.str_Audio);
                combSDIAESCh8.Items.AddRange(clsGlobal.str_Audio);

                // The per-channel combos stop at Length - 1 and so leave out the last entry. With
                // a 33-entry array, the SDI lists would hold 33 items and these would hold 32,
                // indices 0 to 31.
                for (int i = 0; i < clsGlobal.str_Audio.Length - 1; i++)
                {
                    combAudioCh1.Items.Add(clsGlobal.str_Audio[i]);
                    combAudioCh2.Items.Add(clsGlobal.str_Audio[i]);
                    combAudioCh3.Items.Add(clsGlobal.str_Audio[i]);
                    combAudioCh4.Items.Add(clsGlobal.str_Audio[i]);
                    combAudioCh5.Items.Add(clsGlobal.str_Audio[i]);
                    combAudioCh6.Items.Add(clsGlobal.str_Audio[i]);
                    combAudioCh7.Items.Add(clsGlobal.str_Audio[i]);
                    combAudioCh8.Items.Add(clsGlobal.str_Audio[i]);
                }
            }

            // Gets the same all-but-last list, guarded by its own count so it is filled even if
            // the channel combos were already populated.
            if (combAudioSrc.Items.Count == 0)
            {
                for (int i = 0; i < clsGlobal.str_Audio.Length - 1; i++)
                {
                    combAudioSrc.Items.Add(clsGlobal.str_Audio[i]);
                }
            }
            // Lists source names from cur_scaler.lst_Src in list order.
            // combSrcAudio_SelectedIndexChanged later maps the selected text back to a source by
            // comparing these names.
            if (combSrcAudio.Items.Count == 0)
            {
                if (cur_scaler.lst_Src.Count > 0)
                {
                    for (int i = 0; i < cur_scaler.lst_Src.Count; i++)
                    {
                        combSrcAudio.Items.Add(cur_scaler.lst_Src[i].src);
                    }
                }
            }

        }


        #region SDI AUdio

        /// <summary>
        /// Sends SDI AES channel 1 only for a user pick. bSetAudio is set by the MouseUp handler
        /// and cleared here, so a SelectedIndex set by Update_output_Audio fires this handler
        /// without sending. The selected index is the value, the second argument is fixed at 0, and
        /// tmrCheckDt, stopped on MouseDown, is restarted after the write.
        /// </summary>
        private void combSDIAESCh1_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (bSetAudio)
            {
                int i = ((ComboBox)sender).SelectedIndex;
                int dt_cmd = 523;   // SDI AES CH 1

                cur_scaler.sendWriteMessage(dt_cmd, 0, cur_win, cur_op_idx, i);


                bSetAudio = false;
                tmrCheckDt.Start();
            }

        }


        /// <summary>
        /// Same handshake as channel 1 with command 524. SDI channels 1 to 8 use the consecutive
        /// commands 523 to 530.
        /// </summary>
        private void combSDIAESCh2_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (bSetAudio)
            {
                int i = ((ComboBox)sender).SelectedIndex;
                int dt_cmd = 524;   // SDI AES CH 2

                cur_scaler.sendWriteMessage(dt_cmd, 0, cur_win, cur_op_idx, i);


                bSetAudio = false;
                tmrCheckDt.Start();
            }
        }

        /// <summary>
        /// Channel 3, command 525, same flag and timer handling.
        /// </summary>
        private void combSDIAESCh3_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (bSetAudio)
            {
                int i = ((ComboBox)sender).SelectedIndex;
                int dt_cmd = 525;   // SDI AES CH 3

                cur_scaler.sendWriteMessage(dt_cmd, 0, cur_win, cur_op_idx, i);


                bSetAudio = false;
                tmrCheckDt.Start();
            }
        }

        /// <summary>
        /// Channel 4, command 526.
        /// </summary>
        private void combSDIAESCh4_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (bSetAudio)
            {
                int i = ((ComboBox)sender).SelectedIndex;
                int dt_cmd = 526;   // SDI AES CH 4

                cur_scaler.sendWriteMessage(dt_cmd, 0, cur_win, cur_op_idx, i);


                bSetAudio = false;
                tmrCheckDt.Start();
            }
        }

        /// <summary>
        /// Channel 5, command 527.
        /// </summary>
        private void combSDIAESCh5_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (bSetAudio)
            {
                int i = ((ComboBox)sender).SelectedIndex;
                int dt_cmd = 527;   // SDI AES CH 5

                cur_scaler.sendWriteMessage(dt_cmd, 0, cur_win, cur_op_idx, i);


                bSetAudio = false;
                tmrCheckDt.Start();
            }
        }

        /// <summary>
        /// Channel 6, command 528.
        /// </summary>
        private void combSDIAESCh6_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (bSetAudio)
            {
                int i = ((ComboBox)sender).SelectedIndex;
                int dt_cmd = 528;   // SDI AES CH 6

                cur_scaler.sendWriteMessage(dt_cmd, 0, cur_win, cur_op_idx, i);


                bSetAudio = false;
                tmrCheckDt.Start();
            }
        }

        /// <summary>
        /// Channel 7, command 529.
        /// </summary>
        private void combSDIAESCh7_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (bSetAudio)
            {
                int i = ((ComboBox)sender).SelectedIndex;
                int dt_cmd = 529;   // SDI AES CH 7

                cur_scaler.sendWriteMessage(dt_cmd, 0, cur_win, cur_op_idx, i);


                bSetAudio = false;
                tmrCheckDt.Start();
            }

        }

        /// <summary>
        /// Channel 8, command 530.
        /// </summary>
        private void combSDIAESCh8_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (bSetAudio)
            {
                int i = ((ComboBox)sender).SelectedIndex;
                int dt_cmd = 530;   // SDI AES CH 8

                cur_scaler.sendWriteMessage(dt_cmd, 0, cur_win, cur_op_idx, i);


                bSetAudio = false;
                tmrCheckDt.Start();
            }
        }

        /// <summary>
        /// Stops tmrCheckDt while the list is pressed open, so its tick does not run between the
        /// press and the selection. The SelectedIndexChanged handler restarts it after sending.
        /// </summary>
        private void combSDIAESCh1_MouseDown(object sender, MouseEventArgs e)
        {
            tmrCheckDt.Stop();
            return;
        }

        /// <summary>
        /// Arms bSetAudio so the next index change is treated as a user edit and sent.
        /// </summary>
        private void combSDIAESCh1_MouseUp(object sender, MouseEventArgs e)
        {
            bSetAudio = true;
        }
        #endregion

        // Audio tab

        #region Audio one
        private void combAudioCh1_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Per-channel routing for the current source. Unlike the SDI handlers, the second
            // argument is cur_src_chip, so the write targets whichever source combSrcAudio last
            // selected. Commands run from 531 to 538 for channels 1 to 8, the same numbers
            // UpdateAudio reads back from the source's lst_src_dt.
            if (bSetAudio)
            {
                int i = ((ComboBox)sender).SelectedIndex;
                int dt_cmd = 531;   // Audio_Ch 1
                
                cur_scaler.sendWriteMessage(dt_cmd, cur_src_chip, cur_win, cur_op_idx, i);
                
                
                bSetAudio = false;
                tmrCheckDt.Start();
            }
        }

        /// <summary>
        /// Channel 2, command 532, with the same flag and timer handshake.
        /// </summary>
        private void combAudioCh2_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (bSetAudio)
            {
                int i = ((ComboBox)sender).SelectedIndex;
                int dt_cmd = 532;   // Audio_Ch 2
                               
                cur_scaler.sendWriteMessage(dt_cmd, cur_src_chip, cur_win, cur_op_idx, i);


                bSetAudio = false;
                tmrCheckDt.Start();
            }
        }

        /// <summary>
        /// Channel 3, command 533.
        /// </summary>
        private void combAudioCh3_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (bSetAudio)
            {
                int i = ((ComboBox)sender).SelectedIndex;
                int dt_cmd = 533;   // Audio_Ch 3

                cur_scaler.sendWriteMessage(dt_cmd, cur_src_chip, cur_win, cur_op_idx, i);


                bSetAudio = false;
                tmrCheckDt.Start();
            }
        }

        /// <summary>
        /// Channel 4, command 534.
        /// </summary>
        private void combAudioCh4_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (bSetAudio)
            {
                int i = ((ComboBox)sender).SelectedIndex;
                int dt_cmd = 534;   // Audio_Ch 4

                cur_scaler.sendWriteMessage(dt_cmd, cur_src_chip, cur_win, cur_op_idx, i);


                bSetAudio = false;
                tmrCheckDt.Start();
            }
        }

        /// <summary>
        /// Channel 5, command 535.
        /// </summary>
        private void combAudioCh5_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (bSetAudio)
            {
                int i = ((ComboBox)sender).SelectedIndex;
                int dt_cmd = 535;   // Audio_Ch 5

                cur_scaler.sendWriteMessage(dt_cmd, cur_src_chip, cur_win, cur_op_idx, i);


                bSetAudio = false;
                tmrCheckDt.Start();
            }
        }

        /// <summary>
        /// Channel 6, command 536.
        /// </summary>
        private void combAudioCh6_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (bSetAudio)
            {
                int i = ((ComboBox)sender).SelectedIndex;
                int dt_cmd = 536;   // Audio_Ch 6

                cur_scaler.sendWriteMessage(dt_cmd, cur_src_chip, cur_win, cur_op_idx, i);


                bSetAudio = false;
                tmrCheckDt.Start();
            }
        }

        /// <summary>
        /// Channel 7, command 537.
        /// </summary>
        private void combAudioCh7_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (bSetAudio)
            {
                int i = ((ComboBox)sender).SelectedIndex;
                int dt_cmd = 537;   // Audio_Ch 7

                cur_scaler.sendWriteMessage(dt_cmd, cur_src_chip, cur_win, cur_op_idx, i);


                bSetAudio = false;
                tmrCheckDt.Start();
            }
        }

        /// <summary>
        /// Channel 8, command 538.
        /// </summary>
        private void combAudioCh8_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (bSetAudio)
            {
                int i = ((ComboBox)sender).SelectedIndex;
                int dt_cmd = 538;   // Audio_Ch 8

                cur_scaler.sendWriteMessage(dt_cmd, cur_src_chip, cur_win, cur_op_idx, i);


                bSetAudio = false;
                tmrCheckDt.Start();
            }
        }


        /// <summary>
        /// Pauses tmrCheckDt when the audio-source combo is pressed; the send in
        /// SelectedIndexChanged starts it again.
        /// </summary>
        private void combAudioSrc_MouseDown(object sender, MouseEventArgs e)
        {
            tmrCheckDt.Stop();
        }

        /// <summary>
        /// Arms the flag so the following index change is sent.
        /// </summary>
        private void combAudioSrc_MouseUp(object sender, MouseEventArgs e)
        {
            bSetAudio = true;
        }
        #endregion

        #region Audio Src

        /// <summary>
        /// Records the chosen audio source before the flag check, so cur_src_audio follows the
        /// combo even when Get_Audio_Ch sets the index. The volume and delay writes below all use
        /// it as their second argument.
        /// </summary>
        private void combAudioSrc_SelectedIndexChanged(object sender, EventArgs e)
        {
            cur_src_audio = ((ComboBox)sender).SelectedIndex;
            if (bSetAudio)
            {
                // Command 515 carries the source index as its value, with 0 in both the second and
                // fourth arguments.
                int dt_cmd = 515;   // Audio_Src_Idx

                cur_scaler.sendWriteMessage(dt_cmd, 0, cur_win, 0, cur_src_audio);


                bSetAudio = false;
                tmrCheckDt.Start();
            }

            // Runs on every change, flagged or not, so the volume and delay controls always show
            // the newly selected source.
            UpdateAudioSrc();
        }
        /// <summary>
        /// Finds each entry of lst_AudioSrc whose iAddr equals cur_src_audio and copies its stored
        /// values into the controls. Command 517 sets volume and 516 sets delay, the same numbers
        /// the trackbar and text handlers send. If no entry matches, the controls keep their
        /// previous values. If several items carry the same command, the last one in the list wins.
        /// </summary>
        private void UpdateAudioSrc()
        {
            foreach (clsAudioSrc aud in cur_scaler.lst_AudioSrc)
            {
                if (aud.iAddr == cur_src_audio)
                {
                    for (int i = 0; i < aud.lst_src_dt.Count; i++)
                    {
                        switch (aud.lst_src_dt[i].dt_cmd)
                        {
                            case 517:
                                // Assigning TrackBar.Value outside Minimum..Maximum throws, so the
                                // stored value first goes through Good_val with the volume bounds.
                                // The text box then shows the resulting trackbar value.
                                trkVolume.Value = Good_val(aud.lst_src_dt[i].dt_val, AUDIO_VOLUME_MIN, AUDIO_VOLUME_MAX);
                                txtVolume.Text = trkVolume.Value.ToString();
                                break;


                            case 516:
                                trkDelay.Value = Good_val(aud.lst_src_dt[i].dt_val, AUDIO_DELAY_MIN, AUDIO_DELAY_MAX);
                                txtDelay.Text = trkDelay.Value.ToString();
                                break;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Only mirrors the trackbar into the text box while dragging; nothing is sent until
        /// MouseUp.
        /// </summary>
        private void trkVolume_Scroll(object sender, EventArgs e)
        {
            txtVolume.Text = System.Convert.ToString(trkVolume.Value);
        }

        /// <summary>
        /// Sends the final volume once the mouse is released, with cur_src_audio as the second
        /// argument and 0 as the fourth, then restarts the tmrCheckDt that MouseDown stopped.
        /// </summary>
        private void trkVolume_MouseUp(object sender, MouseEventArgs e)
        {
            int dt_cmd = 517;   // Audio_Volume_Src
            cur_scaler.sendWriteMessage(dt_cmd, cur_src_audio, cur_win, 0, trkVolume.Value);
            tmrCheckDt.Start();

        }

        /// <summary>
        /// Pauses tmrCheckDt for the length of the drag.
        /// </summary>
        private void trkVolume_MouseDown(object sender, MouseEventArgs e)
        {
            tmrCheckDt.Stop();
        }

        /// <summary>
        /// Display-only mirror of the delay trackbar during a drag.
        /// </summary>
        private void trkDelay_Scroll(object sender, EventArgs e)
        {
            txtDelay.Text = System.Convert.ToString(trkDelay.Value);
        }

        /// <summary>
        /// Pauses tmrCheckDt while the delay slider is held.
        /// </summary>
        private void trkDelay_MouseDown(object sender, MouseEventArgs e)
        {
            tmrCheckDt.Stop();
        }

        /// <summary>
        /// Delay counterpart of the volume release: command 516 with the trackbar value.
        /// </summary>
        private void trkDelay_MouseUp(object sender, MouseEventArgs e)
        {
            int dt_cmd = 516;   // Audio_Delay_Src
            cur_scaler.sendWriteMessage(dt_cmd, cur_src_audio, cur_win, 0, trkDelay.Value);
            tmrCheckDt.Start();

        }

        /// <summary>
        /// Sends on every key release that leaves a parseable integer, so typing 250 writes 2, 25
        /// and 250 in turn. Text that does not parse, such as an empty box or a lone minus sign,
        /// sends nothing and leaves tmrCheckDt stopped until the box loses focus.
        /// </summary>
        private void txtVolume_KeyUp(object sender, KeyEventArgs e)
        {
            tmrCheckDt.Stop();
            int iVal;
            if (int.TryParse(txtVolume.Text, out iVal))
            {
                // The typed value goes through Good_val with the volume bounds before it reaches
                // the trackbar and the command. The text box keeps the digits as typed.
                iVal = Good_val(iVal, AUDIO_VOLUME_MIN, AUDIO_VOLUME_MAX);
                trkVolume.Value = iVal;
                int dt_cmd = 517;   // Audio_Volume_Src
                cur_scaler.sendWriteMessage(dt_cmd, cur_src_audio, cur_win, cur_op_idx, iVal);
                tmrCheckDt.Start();
            }

        }

        /// <summary>
        /// Restarts tmrCheckDt when focus leaves the box. This covers the case where the last key
        /// left unparseable text and KeyUp did not restart it.
        /// </summary>
        private void txtVolume_Leave(object sender, EventArgs e)
        {
            tmrCheckDt.Start();
        }


        /// <summary>
        /// Delay version of txtVolume_KeyUp, using command 516 and the delay bounds.
        /// </summary>
        private void txtDelay_KeyUp(object sender, KeyEventArgs e)
        {
            tmrCheckDt.Stop();
            int iVal;
            if (int.TryParse(txtDelay.Text, out iVal))
            {
                iVal = Good_val(iVal, AUDIO_DELAY_MIN, AUDIO_DELAY_MAX);
                trkDelay.Value = iVal;
                int dt_cmd = 516;   // Audio_Delay_Src
                cur_scaler.sendWriteMessage(dt_cmd, cur_src_audio, cur_win, cur_op_idx, iVal);
                tmrCheckDt.Start();
            }
        }
        #endregion

        /// <summary>
        /// Reads a chip number from slot 150 of the first window of output 0 and shows the name of
        /// the source with that chip in combSrcAudio. With several matches the last wins; with none
        /// the text is left as it was.
        /// </summary>
        private void Get_Active_Ch()
        {
            int chip_ID = cur_scaler.s_output[0].s_win[0].dt_win[150];
            foreach (clsSource src in cur_scaler.lst_Src)
            {
                if (src.iChip == chip_ID)
                {
                    combSrcAudio.Text = src.src;
                }
            }
        }

        /// <summary>
        /// Runs only for scalers whose productLabel contains "6204". It selects the audio-bar entry
        /// stored in slot 466 of window win_idx, with the combo's last index as Good_val's upper
        /// bound. An empty combo is skipped because that bound would be -1.
        /// </summary>
        public void UpdateAudioBars()
        {
            if(cur_scaler.productLabel.Contains("6204"))
            {
              if(combAudioBar.Items.Count > 0)
              {
                combAudioBar.SelectedIndex = Good_val(cur_scaler.s_output[0].s_win[win_idx].dt_win[466], 0, combAudioBar.Items.Count - 1);
              }
            }
        }

        /// <summary>
        /// Selects the stored audio-source index from slot 387 of the first window. Assigning
        /// SelectedIndex raises combAudioSrc_SelectedIndexChanged when the index changes, which
        /// refreshes the volume and delay controls. Nothing is sent unless bSetAudio is armed.
        /// </summary>
        private void Get_Audio_Ch()
        {
            if (combAudioSrc.Items.Count > 0)
            {
                cur_src_audio = Good_val(cur_scaler.s_output[0].s_win[0].dt_win[387], 0, combAudioSrc.Items.Count - 1);
                combAudioSrc.SelectedIndex = cur_src_audio;
            }

        }
        /// <summary>
        /// Refreshes the audio tab in order: per-channel routing from the lst_Src entry whose iChip
        /// equals cur_src_chip, then the SDI outputs, then volume and delay. It exits early when
        /// the scaler reports no audio, or when load_Audio_items has not filled the channel combos,
        /// since setting SelectedIndex on an empty list throws.
        /// </summary>
        public void UpdateAudio()
        {
            if (!cur_scaler.bHasAudio) return;
            if (combAudioCh1.Items.Count == 0) return;
            foreach (clsSource src in cur_scaler.lst_Src)
            {
                if (src.iChip == cur_src_chip)
                {
                    for (int i = 0; i < src.lst_src_dt.Count; i++)
                    {
                        switch (src.lst_src_dt[i].dt_cmd)
                        {
                            case 531:   // Audio_Ch1
                                // The stored value goes through Good_val with bounds 0 and 31.
                                // This assumes at least 32 items in each channel combo, because a
                                // SelectedIndex past the last item throws.
                                combAudioCh1.SelectedIndex = Good_val(src.lst_src_dt[i].dt_val, 0, 31);
                                break;
                            case 532:   // Audio_Ch2
                                combAudioCh2.SelectedIndex = Good_val(src.lst_src_dt[i].dt_val, 0, 31);
                                break;
                            case 533:   // Audio_Ch3
                                combAudioCh3.SelectedIndex = Good_val(src.lst_src_dt[i].dt_val, 0, 31);
                                break;
                            case 534:   // Audio_Ch4
                                combAudioCh4.SelectedIndex = Good_val(src.lst_src_dt[i].dt_val, 0, 31);
                                break;
                            case 535:   // Audio_Ch5
                                combAudioCh5.SelectedIndex = Good_val(src.lst_src_dt[i].dt_val, 0, 31);
                                break;
                            case 536:   // Audio_Ch6
                                combAudioCh6.SelectedIndex = Good_val(src.lst_src_dt[i].dt_val, 0, 31);
                                break;
                            case 537:   // Audio_Ch7
                                combAudioCh7.SelectedIndex = Good_val(src.lst_src_dt[i].dt_val, 0, 31);
                                break;
                            case 538:   // Audio_Ch8
                                combAudioCh8.SelectedIndex = Good_val(src.lst_src_dt[i].dt_val, 0, 31);
                                break;
                        }
                    }
                }
            }
            // Runs after the source loop whether or not any source matched cur_src_chip.
            Update_output_Audio();
            UpdateAudioSrc();
        }

        /// <summary>
        /// Copies SDI AES routing for channels 1 to 8 from slots 395 to 402 of the first window of
        /// output 0, using the AUDIO_CH bounds. Writes for these channels use commands 523 to 530,
        /// so the slot numbers and the command numbers are not the same values.
        /// </summary>
        private void Update_output_Audio()
        {
            clsS_Window win = cur_scaler.s_output[0].s_win[0];
            if (cur_scaler.s_output[0].s_win != null)
            {
                combSDIAESCh1.SelectedIndex = Good_val(win.dt_win[395], AUDIO_CH_MIN, AUDIO_CH_MAX);
                combSDIAESCh2.SelectedIndex = Good_val(win.dt_win[396], AUDIO_CH_MIN, AUDIO_CH_MAX);
                combSDIAESCh3.SelectedIndex = Good_val(win.dt_win[397], AUDIO_CH_MIN, AUDIO_CH_MAX);
                combSDIAESCh4.SelectedIndex = Good_val(win.dt_win[398], AUDIO_CH_MIN, AUDIO_CH_MAX);
                combSDIAESCh5.SelectedIndex = Good_val(win.dt_win[399], AUDIO_CH_MIN, AUDIO_CH_MAX);
                combSDIAESCh6.SelectedIndex = Good_val(win.dt_win[400], AUDIO_CH_MIN, AUDIO_CH_MAX);
                combSDIAESCh7.SelectedIndex = Good_val(win.dt_win[401], AUDIO_CH_MIN, AUDIO_CH_MAX);
                combSDIAESCh8.SelectedIndex = Good_val(win.dt_win[402], AUDIO_CH_MIN, AUDIO_CH_MAX);
            }
        }
        /// <summary>
        /// Sends command 278 with the fixed character 'A' in the window argument instead of
        /// cur_win, and the chosen source's chip as the value.
        /// </summary>
        private void SetAudio()
        {
            int dt_cmd = 278;   // Audio
            cur_scaler.sendWriteMessage(dt_cmd, 0, 'A', 0, cur_src_chip);
        }

        #region Get Audio

        /// <summary>
        /// Handles a user source pick. It looks up the source by its displayed name to set
        /// cur_src_chip and cur_source, then calls SetAudio. Names are compared exactly and the
        /// last matching source wins. If none matches, the previous chip is kept and SetAudio still
        /// sends it.
        /// </summary>
        private void combSrcAudio_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (bSetAudio)
            {
                cur_src_idx = combSrcAudio.SelectedIndex;
                foreach (clsSource src in cur_scaler.lst_Src)
                {
                    if (src.src == combSrcAudio.Text)
                    {
                        cur_src_chip = src.iChip;
                        cur_source = src;
                    }
                }
                // SelectedIndex is -1 when nothing is selected; then no command is sent, though
                // the flag is still cleared.
                if (cur_src_idx >= 0)
                {
                    SetAudio();
                }
                bSetAudio = false;
                tmrCheckDt.Start();
            }
        }

        #endregion

        private void combSrcAudio_MouseDown(object sender, MouseEventArgs e)
        {
            tmrCheckDt.Stop();
        }

        private void combSrcAudio_MouseUp(object sender, MouseEventArgs e)
        {
            bSetAudio = true;
        }

        /// <summary>
        /// Disarms the flag when focus leaves, so a later index change, for example from
        /// Get_Active_Ch setting the text, is not sent.
        /// </summary>
        private void combSrcAudio_Leave(object sender, EventArgs e)
        {
            bSetAudio = false;
        }

        #region Blend
        /// <summary>
        /// Clears before adding so repeated calls do not duplicate the str_Blend entries. The
        /// resulting -1 selection is ignored by combBlendEdge_SelectedIndexChanged.
        /// </summary>
        private void LoadBlendSettings()
        {

            combBlendEdge.Items.Clear();
            combBlendEdge.Items.AddRange(str_Blend);

        }

        /// <summary>
        /// Chooses between two-edge and four-edge blending. The four-way layout, with separate
        /// right and bottom size and gamma controls, is used only when pro_type_index is 106 and
        /// version is at least 355; for example, version 354 of that type stays two-way. The
        /// b4Way_Blend flag set here picks the command numbers in the MouseUp handlers and the
        /// slots read by Update_BlendSettings, so it needs to be current before either runs.
        /// </summary>
        private void BlendTab_Update()
        {

            // On two bools, & evaluates both sides but gives the same result as &&.
            if (cur_scaler.pro_type_index == 106 & cur_scaler.version >= 355)
            {
                b4Way_Blend = true;
                label_S_H.Text = strEBUnit;
                label_S_V.Text = strEBUnit_V;

                chk_4Way.Visible = true;

                trk_B_SizeH_Right.Enabled = true;
                txt_B_SizeH_Right.Enabled = true;

                trk_B_GammaH_Right.Enabled = true;
                txt_B_GammaH_Right.Enabled = true;

                trk_B_SizeV_Bottom.Enabled = true;
                txt_B_SizeV_Bottom.Enabled = true;

                trk_B_GammaV_Bottom.Enabled = true;
                txt_B_GammaV_Bottom.Enabled = true;
            }
            else
            {
                // In two-way mode the right and bottom controls are disabled, so their handlers,
                // which send fixed four-way commands, cannot be reached by the user.
                b4Way_Blend = false;
                label_S_H.Text = strNoneEBUnit;
                label_S_V.Text = strNoneEBUnit_V;
                chk_4Way.Visible = false;

                trk_B_SizeH_Right.Enabled = false;
                txt_B_SizeH_Right.Enabled = false;

                trk_B_GammaH_Right.Enabled = false;
                txt_B_GammaH_Right.Enabled = false;

                trk_B_SizeV_Bottom.Enabled = false;
                txt_B_SizeV_Bottom.Enabled = false;

                trk_B_GammaV_Bottom.Enabled = false;
                txt_B_GammaV_Bottom.Enabled = false;
            }

        }
        /// <summary>
        /// Loads the blend tab from the blend window's data. It is skipped when the scaler has no
        /// edge blend or when clsGlobal.bDemo is set. GetOutputIndex runs first and cur_blend_win
        /// is taken from win_idx_blend. Every blend handler below sends to that window on output
        /// cur_op_idx.
        /// </summary>
        private void Update_BlendSettings()
        {
            if (!cur_scaler.bHasEdgeBlend) return;
            if (!clsGlobal.bDemo)
            {
                GetOutputIndex();
                cur_blend_win = Get_win_char(win_idx_blend);
                clsS_Window win = cur_scaler.s_output[cur_op_idx].s_win[win_idx_blend];
                if (cur_scaler.s_output[cur_op_idx].s_win != null)
                {
                    // The edge index goes through Good_val with the last str_Blend index as the
                    // bound before the array lookup. Setting the combo's text can select an item
                    // and raise combBlendEdge_SelectedIndexChanged, which has no flag check and
                    // sends command 384 for that index.
                    int edge_idx = Good_val(win.dt_win[256], 0, str_Blend.Length - 1);
                    combBlendEdge.Text = str_Blend[edge_idx];

                    // Slot 271 holds the guide-line mode. It goes through Good_val with bounds 0
                    // to 2 and is matched against the BLEND_GUIDE_LINE values.
                    switch (Good_val(win.dt_win[271], 0, 2))
                    {
                        case (int)BLEND_GUIDE_LINE.GUIDE_LINE_OFF:
                            rad_Guide_Off.Checked = true;
                            break;
                        case (int)BLEND_GUIDE_LINE.GUIDE_LINE_AUTO:
                            rad_Guide_Auto.Checked = true;
                            break;
                        case (int)BLEND_GUIDE_LINE.GUIDE_LINE_ON:
                            rad_Guide_On.Checked = true;
                            break;

                    }
                    // Four-way mode reads left, right, top and bottom sizes and gammas from slots
                    // 503 to 510. Two-way mode reads sizes from 267 and 268 and gammas from 264
                    // and 269. Both modes fill the left and top variables, so the shared controls
                    // below work either way.
                    int H, H_Right, V_Top, V_Bottom, GammaH, GammaH_Right, GammaV_Top, GammaV_Bottom;

                    if (b4Way_Blend)
                    {
                        H = Good_val(win.dt_win[503], BLEND_SIZE_MIN, BLEND_SIZE_MAX);
                        H_Right = Good_val(win.dt_win[504], BLEND_SIZE_MIN, BLEND_SIZE_MAX);
                        V_Top = Good_val(win.dt_win[505], BLEND_SIZE_MIN, BLEND_SIZE_MAX);
                        V_Bottom = Good_val(win.dt_win[506], BLEND_SIZE_MIN, BLEND_SIZE_MAX);
                        GammaH = Good_val(win.dt_win[507], BLEND_GAMMA_MIN, BLEND_GAMMA_MAX);
                        GammaH_Right = Good_val(win.dt_win[508], BLEND_GAMMA_MIN, BLEND_GAMMA_MAX);
                        GammaV_Top = Good_val(win.dt_win[509], BLEND_GAMMA_MIN, BLEND_GAMMA_MAX);
                        GammaV_Bottom = Good_val(win.dt_win[510], BLEND_GAMMA_MIN, BLEND_GAMMA_MAX);
                        trk_B_SizeH_Right.Value = H_Right;
                        trk_B_SizeV_Bottom.Value = V_Bottom;
                        trk_B_GammaH_Right.Value = GammaH_Right;
                        trk_B_GammaV_Bottom.Value = GammaV_Bottom;
                    }
                    else
                    {
                        H = Good_val(win.dt_win[267], BLEND_SIZE_MIN, BLEND_SIZE_MAX);
                        V_Top = Good_val(win.dt_win[268], BLEND_SIZE_MIN, BLEND_SIZE_MAX);
                        GammaH = Good_val(win.dt_win[264], BLEND_GAMMA_MIN, BLEND_GAMMA_MAX);
                        GammaV_Top = Good_val(win.dt_win[269], BLEND_GAMMA_MIN, BLEND_GAMMA_MAX);
                    }
                    // Centre and side compensation come from slots 280 and 285 in both modes.
                    int Comp_C = Good_val(win.dt_win[280], BLEND_COMP_MIN, BLEND_COMP_MAX);
                    int Comp_S = Good_val(win.dt_win[285], BLEND_COMP_MIN, BLEND_COMP_MAX);
                    trk_B_SizeH.Value = H;
                    trk_B_SizeV.Value = V_Top;
                    txt_B_SizeH.Text = H.ToString();
                    txt_B_SizeV.Text = V_Top.ToString();


                    trk_B_GammaH.Value = GammaH;
                    trk_B_GammaV.Value = GammaV_Top;
                    // Gamma is kept on the trackbar as an integer in hundredths and shown divided
                    // by 100, so a stored 220 displays as 2.2.
                    txt_B_GammaH.Text = (GammaH / 100F).ToString();
                    txt_B_GammaV.Text = (GammaV_Top / 100F).ToString();


                    trk_Comp_Center.Value = Comp_C;
                    trk_Comp_Side.Value = Comp_S;
                    txt_Comp_Center.Text = Comp_C.ToString();
                    txt_Comp_Side.Text = Comp_S.ToString();

                }
            }
        }



        /// <summary>
        /// Shows the new size and, in four-way mode while b4WayChecked is false, copies it to the
        /// right edge so both sides move together. Setting Value from code does not raise Scroll,
        /// so the copy does not trigger another handler.
        /// </summary>
        private void trk_B_SizeH_Scroll(object sender, EventArgs e)
        {
            txt_B_SizeH.Text = System.Convert.ToString(trk_B_SizeH.Value);
            if (b4Way_Blend & !b4WayChecked)
            {
                trk_B_SizeH_Right.Value = trk_B_SizeH.Value;
                txt_B_SizeH_Right.Text = txt_B_SizeH.Text;
            }

        }

        /// <summary>
        /// Reverse copy from the right edge to the left trackbar, under the same condition.
        /// </summary>
        private void trk_B_SizeH_Right_Scroll(object sender, EventArgs e)
        {
            txt_B_SizeH_Right.Text = System.Convert.ToString(trk_B_SizeH_Right.Value);
            if (b4Way_Blend & !b4WayChecked)
            {
                trk_B_SizeH.Value = trk_B_SizeH_Right.Value;
            }
        }

        /// <summary>
        /// Copies the top size to the bottom trackbar while four-way edges are linked.
        /// </summary>
        private void trk_B_SizeV_Scroll(object sender, EventArgs e)
        {
            txt_B_SizeV.Text = System.Convert.ToString(trk_B_SizeV.Value);
            if (b4Way_Blend & !b4WayChecked)
            {
                trk_B_SizeV_Bottom.Value = trk_B_SizeV.Value;
            }
        }

        private void trk_B_SizeV_Bottom_Scroll(object sender, EventArgs e)
        {
            txt_B_SizeV_Bottom.Text = System.Convert.ToString(trk_B_SizeV_Bottom.Value);
        }

        /// <summary>
        /// Converts the integer trackbar value to the displayed factor, for example 185 becomes
        /// 1.85. Convert.ToString uses the current culture, so the decimal separator follows system
        /// settings.
        /// </summary>
        private void trk_B_GammaH_Scroll(object sender, EventArgs e)
        {
            float fVal = trk_B_GammaH.Value;
            fVal = fVal / 100;
            txt_B_GammaH.Text = System.Convert.ToString(fVal);
        }

        /// <summary>
        /// Same hundredths display for the right-edge gamma.
        /// </summary>
        private void trk_B_GammaH_Right_Scroll(object sender, EventArgs e)
        {
            float fVal = trk_B_GammaH_Right.Value;
            fVal = fVal / 100;
            txt_B_GammaH_Right.Text = System.Convert.ToString(fVal);
        }

        /// <summary>
        /// Same hundredths display for the bottom gamma.
        /// </summary>
        private void trk_B_GammaV_Bottom_Scroll(object sender, EventArgs e)
        {
            float fVal = trk_B_GammaV_Bottom.Value;
            fVal = fVal / 100;
            txt_B_GammaV_Bottom.Text = System.Convert.ToString(fVal);
        }

        /// <summary>
        /// Same hundredths display for the top gamma.
        /// </summary>
        private void trk_B_GammaV_Scroll(object sender, EventArgs e)
        {
            float fVal = trk_B_GammaV.Value;
            fVal = fVal / 100;
            txt_B_GammaV.Text = System.Convert.ToString(fVal);
        }

        /// <summary>
        /// Display only; the centre value is sent on MouseUp.
        /// </summary>
        private void trk_Comp_Center_Scroll(object sender, EventArgs e)
        {
            txt_Comp_Center.Text = System.Convert.ToString(trk_Comp_Center.Value);
        }

        private void trk_Comp_Side_Scroll(object sender, EventArgs e)
        {
            txt_Comp_Side.Text = System.Convert.ToString(trk_Comp_Side.Value);
        }

        /// <summary>
        /// Sends command 399 with the guide-line mode read from the radio buttons after the click
        /// has checked one.
        /// </summary>
        private void rad_Guide_On_MouseUp(object sender, MouseEventArgs e)
        {
            int idx = GetGuideLine();
            int dt_cmd = 399;

            cur_scaler.sendWriteMessage(dt_cmd, 0, cur_blend_win, cur_op_idx, idx);
        }
        /// <summary>
        /// Maps the checked radio button to its BLEND_GUIDE_LINE value, testing off, auto and on in
        /// that order, and falls back to off when none is checked.
        /// </summary>
        private int GetGuideLine()
        {
            if (rad_Guide_Off.Checked)
            {
                return (int)BLEND_GUIDE_LINE.GUIDE_LINE_OFF;
            }
            else if (rad_Guide_Auto.Checked)
            {
                return (int)BLEND_GUIDE_LINE.GUIDE_LINE_AUTO;
            }
            else if (rad_Guide_On.Checked)
            {
                return (int)BLEND_GUIDE_LINE.GUIDE_LINE_ON;
            }
            else return (int)BLEND_GUIDE_LINE.GUIDE_LINE_OFF;
        }

        /// <summary>
        /// Sends command 384 with the edge index whenever the selection is valid. A value of -1,
        /// meaning nothing is selected, sends nothing.
        /// </summary>
        private void combBlendEdge_SelectedIndexChanged(object sender, EventArgs e)
        {
            int idx = combBlendEdge.SelectedIndex;
            if (idx >= 0)
            {
                int dt_cmd = 384;
                cur_scaler.sendWriteMessage(dt_cmd, 0, cur_blend_win, cur_op_idx, idx);
            }
        }

        /// <summary>
        /// Sends the left horizontal size: command 631 in four-way mode, 395 in two-way. When
        /// four-way edges are linked, the same value is also given to command 632, the right edge.
        /// That second value goes through addtoWrite on the window that Get_win_index returns for
        /// cur_blend_win, not through a direct send.
        /// </summary>
        private void trk_B_SizeH_MouseUp(object sender, MouseEventArgs e)
        {
            int dt_cmd;
            if (b4Way_Blend)
            {
                dt_cmd = 631;
            }
            else
            {
                dt_cmd = 395;
            }
            cur_scaler.sendWriteMessage(dt_cmd, 0, cur_blend_win, cur_op_idx, trk_B_SizeH.Value);
            if (b4Way_Blend & !b4WayChecked)
            {
                dt_cmd = 632;
                int idxW = Get_win_index(cur_blend_win);
                cur_scaler.s_output[cur_op_idx].s_win[idxW].addtoWrite(dt_cmd, trk_B_SizeH.Value);
            }
        }

        /// <summary>
        /// Right-edge size uses command 632; when linked, the left command 631 gets the same value
        /// through addtoWrite. The control is enabled only in four-way mode.
        /// </summary>
        private void trk_B_SizeH_Right_MouseUp(object sender, MouseEventArgs e)
        {
            int dt_cmd = 632;
            cur_scaler.sendWriteMessage(dt_cmd, 0, cur_blend_win, cur_op_idx, trk_B_SizeH_Right.Value);
            if (b4Way_Blend & !b4WayChecked)
            {
                dt_cmd = 631;
                int idxW = Get_win_index(cur_blend_win);
                cur_scaler.s_output[cur_op_idx].s_win[idxW].addtoWrite(dt_cmd, trk_B_SizeH_Right.Value);
            }
        }

        /// <summary>
        /// Bottom size uses command 634, paired with top 633 when linked.
        /// </summary>
        private void trk_B_SizeV_Bottom_MouseUp(object sender, MouseEventArgs e)
        {
            int dt_cmd = 634;
            cur_scaler.sendWriteMessage(dt_cmd, 0, cur_blend_win, cur_op_idx, trk_B_SizeV_Bottom.Value);
            if (b4Way_Blend & !b4WayChecked)
            {
                dt_cmd = 633;
                int idxW = Get_win_index(cur_blend_win);
                cur_scaler.s_output[cur_op_idx].s_win[idxW].addtoWrite(dt_cmd, trk_B_SizeV_Bottom.Value);
            }
        }

        /// <summary>
        /// Right gamma uses command 636, paired with left 635. The value sent is the raw hundredths
        /// integer, not the displayed factor.
        /// </summary>
        private void trk_B_GammaH_Right_MouseUp(object sender, MouseEventArgs e)
        {
            int dt_cmd = 636;
            cur_scaler.sendWriteMessage(dt_cmd, 0, cur_blend_win, cur_op_idx, trk_B_GammaH_Right.Value);
            if (b4Way_Blend & !b4WayChecked)
            {
                dt_cmd = 635;
                int idxW = Get_win_index(cur_blend_win);
                cur_scaler.s_output[cur_op_idx].s_win[idxW].addtoWrite(dt_cmd, trk_B_GammaH_Right.Value);
            }
        }

        /// <summary>
        /// Bottom gamma uses command 638, paired with top 637 when linked.
        /// </summary>
        private void trk_B_GammaV_Bottom_MouseUp(object sender, MouseEventArgs e)
        {
            int dt_cmd = 638;
            cur_scaler.sendWriteMessage(dt_cmd, 0, cur_blend_win, cur_op_idx, trk_B_GammaV_Bottom.Value);
            if (b4Way_Blend & !b4WayChecked)
            {
                dt_cmd = 637;
                int idxW = Get_win_index(cur_blend_win);
                cur_scaler.s_output[cur_op_idx].s_win[idxW].addtoWrite(dt_cmd, trk_B_GammaV_Bottom.Value);
            }
        }

        /// <summary>
        /// Top size uses 633 in four-way mode and 396 in two-way, with bottom 634 queued when
        /// linked.
        /// </summary>
        private void trk_B_SizeV_MouseUp(object sender, MouseEventArgs e)
        {
            int dt_cmd;
            if (b4Way_Blend)
            {
                dt_cmd = 633;
            }
            else
            {
                dt_cmd = 396;
            }
            cur_scaler.sendWriteMessage(dt_cmd, 0, cur_blend_win, cur_op_idx, trk_B_SizeV.Value);
            if (b4Way_Blend & !b4WayChecked)
            {
                dt_cmd = 634;
                int idxW = Get_win_index(cur_blend_win);
                cur_scaler.s_output[cur_op_idx].s_win[idxW].addtoWrite(dt_cmd, trk_B_SizeV.Value);
            }
        }

        /// <summary>
        /// Left gamma uses 635 or 392, with 636 queued when linked.
        /// </summary>
        private void trk_B_GammaH_MouseUp(object sender, MouseEventArgs e)
        {
            int dt_cmd;
            if (b4Way_Blend)
            {
                dt_cmd = 635;
            }
            else
            {
                dt_cmd = 392;
            }

            cur_scaler.sendWriteMessage(dt_cmd, 0, cur_blend_win, cur_op_idx, trk_B_GammaH.Value);
            if (b4Way_Blend & !b4WayChecked)
            {
                dt_cmd = 636;
                int idxW = Get_win_index(cur_blend_win);
                cur_scaler.s_output[cur_op_idx].s_win[idxW].addtoWrite(dt_cmd, trk_B_GammaH.Value);
            }
        }

        /// <summary>
        /// Top gamma uses 637 or 397, with 638 queued when linked.
        /// </summary>
        private void trk_B_GammaV_MouseUp(object sender, MouseEventArgs e)
        {
            int dt_cmd;
            if (b4Way_Blend)
            {

                dt_cmd = 637;

            }
            else
            {
                dt_cmd = 397;

            }

            cur_scaler.sendWriteMessage(dt_cmd, 0, cur_blend_win, cur_op_idx, trk_B_GammaV.Value);
            if (b4Way_Blend & !b4WayChecked)
            {
                dt_cmd = 638;
                int idxW = Get_win_index(cur_blend_win);
                cur_scaler.s_output[cur_op_idx].s_win[idxW].addtoWrite(dt_cmd, trk_B_GammaV.Value);
            }
        }

        /// <summary>
        /// Centre compensation is command 408 in both modes.
        /// </summary>
        private void trk_Comp_Center_MouseUp(object sender, MouseEventArgs e)
        {
            int dt_cmd = 408;
            cur_scaler.sendWriteMessage(dt_cmd, 0, cur_blend_win, cur_op_idx, trk_Comp_Center.Value);
        }

        /// <summary>
        /// Side compensation is command 413 in both modes.
        /// </summary>
        private void trk_Comp_Side_MouseUp(object sender, MouseEventArgs e)
        {
            int dt_cmd = 413;
            cur_scaler.sendWriteMessage(dt_cmd, 0, cur_blend_win, cur_op_idx, trk_Comp_Side.Value);
        }



        /// <summary>
        /// Writes a typed right-edge size on each key release. Text that fails to parse or is
        /// negative sends nothing. Other values go through Good_val with the size bounds, are
        /// applied to the trackbar, and are sent as command 632 using the trackbar value.
        /// tmrCheckDt is not touched here.
        /// </summary>
        private void txt_B_SizeH_Right_KeyUp(object sender, KeyEventArgs e)
        {
            int iVal;
            if (int.TryParse(txt_B_SizeH_Right.Text, out iVal))
            {
                if (iVal < 0) return;
                iVal = Good_val(iVal, BLEND_SIZE_MIN, BLEND_SIZE_MAX);
                trk_B_SizeH_Right.Value = iVal;
                int dt_cmd = 632;

                cur_scaler.sendWriteMessage(dt_cmd, 0, cur_blend_win, cur_op_idx, trk_B_SizeH_Right.Value);

            }
        }

        /// <summary>
        /// Bottom-edge counterpart of the right-edge box, using command 634.
        /// </summary>
        private void txt_B_SizeV_Bottom_KeyUp(object sender, KeyEventArgs e)
        {
            int iVal;
            if (int.TryParse(txt_B_SizeV_Bottom.Text, out iVal))
            {
                if (iVal < 0) return;
                iVal = Good_val(iVal, BLEND_SIZE_MIN, BLEND_SIZE_MAX);
                trk_B_SizeV_Bottom.Value = iVal;
                int dt_cmd = 634;

                cur_scaler.sendWriteMessage(dt_cmd, 0, cur_blend_win, cur_op_idx, trk_B_SizeV_Bottom.Value);

            }
        }

        /// <summary>
        /// Left size from the text box, with the same parse and bounds as the right edge. The
        /// command is chosen by b4Way_Blend, as in trk_B_SizeH_MouseUp.
        /// </summary>
        private void txt_B_SizeH_KeyUp(object sender, KeyEventArgs e)
        {
            int iVal;
            if (int.TryParse(txt_B_SizeH.Text, out iVal))
            {
                if (iVal < 0) return;
                iVal = Good_val(iVal, BLEND_SIZE_MIN, BLEND_SIZE_MAX);
                trk_B_SizeH.Value = iVal;
                int dt_cmd;
                if (b4Way_Blend)
                {
                    dt_cmd = 631;
                }
                else
                {
                    dt_cmd = 395;
                }
                cur_scaler.sendWriteMessage(dt_cmd, 0, cur_blend_win, cur_op_idx, trk_B_SizeH.Value);

            }
        }

        #endregion
    }
}
