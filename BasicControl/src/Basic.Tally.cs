/*
 * Keeps the tally and UMD settings on the form in step with the current scaler. Tally mode and
 * per-input presets are read from the scaler's stored data and shown in radio buttons and eight
 * combo boxes. User changes go back as write messages with codes 0x0260 to 0x0262. Preset writes
 * only go out while bSetMode is set, which a combo mouse-up sets and each send clears. For UMD,
 * GetUMDSrc adds a label and a digit-only text box for each source; Update_src_UMD fills the boxes
 * from stored 0x0263 values, and key-up writes them back.
 */
using System;	
using System.Linq;
using System.Threading;
using System.Windows.Forms;
using System.Drawing;
using System.Net.Sockets;
using BasicControl;
using CommonLib;

namespace BasicControl
{
    public partial class Basic : System.Windows.Forms.Form
    {
		#region Panel Controls
		
		public enum LOCK_TYPE
        {
            LOCK_OFF = 0,
            GENLOCK = 1,
            LOCK_MIX = 2,
            FRAME_LOCK = 4
        }
		public enum BLEND_GUIDE_LINE
        {
            GUIDE_LINE_OFF = 0,
            GUIDE_LINE_AUTO = 1,
            GUIDE_LINE_ON = 2
        }
        public enum TRANS_MOVE_TYPE
        {
            LEFT_2_RIGHT = 0x00000000,
            RIGHT_2_LEFT = 0x00000001,
            UP_2_DOWN = 0x00000002,
            DOWN_2_UP = 0x00000003,
            DIAGONAL = 0x00000004,
            DIAMOND = 0x00000005,
        }
		
		//
        // Summary:
        //     Specifies values that specify tally display modes
        
        public enum TALLY_MODE
        {
            // Summary:
            //     Tally Off
            OFF = 0,
            // Summary:
            //     Borders mode
            BORDERS = 1,
            // Summary:
            //     Presets mode
            PRESETS = 2
        }

        private delegate void DTChanged_Basic();

        #endregion
		/////////////////////TALLY
        private void Load_Tally()
        {
            // Clearing first keeps repeated loads from piling up duplicate entries.
            combTallyInput1.Items.Clear();
            combTallyInput2.Items.Clear();
            combTallyInput3.Items.Clear();
            combTallyInput4.Items.Clear();
            combTallyInput5.Items.Clear();
            combTallyInput6.Items.Clear();
            combTallyInput7.Items.Clear();
            combTallyInput8.Items.Clear();
            string preset1;
            // Item index i stands for preset number i + 1. For example, preset_numbers = 3 gives
            // Preset1 to Preset3 at indexes 0 to 2. With 0 presets the combos stay empty and
            // Get_Tally_presets does nothing.
            for (int f = 0; f < cur_scaler.preset_numbers; f++)
            {
                preset1 = "Preset" + (f + 1).ToString();
                combTallyInput1.Items.Add(preset1);
                combTallyInput2.Items.Add(preset1);
                combTallyInput3.Items.Add(preset1);
                combTallyInput4.Items.Add(preset1);
                combTallyInput5.Items.Add(preset1);
                combTallyInput6.Items.Add(preset1);
                combTallyInput7.Items.Add(preset1);
                combTallyInput8.Items.Add(preset1);
            }
        }
        private void Get_TallyMode()
        {
            // With no outputs, cur_TallyMode keeps its previous value. Otherwise the mode is slot
            // 480 of window 0 on output 0, passed through Good_val with the mode bounds.
            if (cur_scaler.s_output.Count > 0)
            {
                cur_TallyMode = Good_val(cur_scaler.s_output[0].s_win[0].dt_win[480], TALLYMODE_MIN, TALLYMODE_MAX);
            }
        }
        private void Update_TallyMode()
        {
            // A value outside 0 to 2 matches no case and leaves the radio buttons as they were.
            switch (cur_TallyMode)
            {
                case (int)TALLY_MODE.OFF:
                    radOff.Checked = true;
                    break;
                case (int)TALLY_MODE.BORDERS:
                    radBorders.Checked = true;
                    break;
                case (int)TALLY_MODE.PRESETS:
                    radPresets.Checked = true;
                    break;
            }
        }
        private void Get_Tally_presets()
        {
            // The array holds 1-based preset numbers per input, and 0 means none and leaves that
            // combo's text alone. For example, a stored 2 shows Items[1], "Preset2".
            if (combTallyInput1.Items.Count > 0)
            {
                int m = cur_scaler.Tally_Input_array[0];
                if (m > 0) combTallyInput1.Text = combTallyInput1.Items[m - 1].ToString();

                m = cur_scaler.Tally_Input_array[1];
                if (m > 0) combTallyInput2.Text = combTallyInput2.Items[m - 1].ToString();

                m = cur_scaler.Tally_Input_array[2];
                if (m > 0) combTallyInput3.Text = combTallyInput3.Items[m - 1].ToString();

                m = cur_scaler.Tally_Input_array[3];
                if (m > 0) combTallyInput4.Text = combTallyInput4.Items[m - 1].ToString();
                
                m = cur_scaler.Tally_Input_array[4];
                if (m > 0) combTallyInput5.Text = combTallyInput5.Items[m - 1].ToString();

                m = cur_scaler.Tally_Input_array[5];
                if (m > 0) combTallyInput6.Text = combTallyInput6.Items[m - 1].ToString();

                m = cur_scaler.Tally_Input_array[6];
                if (m > 0) combTallyInput7.Text = combTallyInput7.Items[m - 1].ToString();

                m = cur_scaler.Tally_Input_array[7];
                if (m > 0) combTallyInput8.Text = combTallyInput8.Items[m - 1].ToString();
            }
        }
        /// <summary>
        /// All three radio handlers recompute the mode from whichever button is checked; none of
        /// them sends it.
        /// </summary>
        private void radPresets_CheckedChanged(object sender, EventArgs e)
        {
            Get_Current_Tally_mode();
        }
        private void Get_Current_Tally_mode()
        {
            // The preset panel is shown only in presets mode.
            if (radPresets.Checked)
            {
                pnl_Tally_presets.Visible = true;
                cur_TallyMode = (int)TALLY_MODE.PRESETS;
            }
            else
            {
                pnl_Tally_presets.Visible = false;
                if (radBorders.Checked)
                {
                    cur_TallyMode = (int)TALLY_MODE.BORDERS;
                }
                else
                {
                    cur_TallyMode = (int)TALLY_MODE.OFF;
                }
            }
        }
        private void Send_TallyMode()
        {
            // The mode is written with code 0x0260, using the same argument pattern as the other
            // writes here.
            int code = 0x0260;
            cur_scaler.sendWriteMessage(code, 0, 'A', 0, cur_TallyMode);
        }
        private void radBorders_CheckedChanged(object sender, EventArgs e)
        {
            Get_Current_Tally_mode();
        }
        private void radOff_CheckedChanged(object sender, EventArgs e)
        {
            Get_Current_Tally_mode();
        }
        private void combTallyInput1_MouseUp(object sender, MouseEventArgs e)
        {
            // Arms a single preset write; the next SetTallyPreset call consumes it.
            bSetMode = true;
        }
        private void SetTallyPreset(int input_num, int preset_num)
        {
            // Without the flag nothing is sent, so selection changes made without a mouse-up
            // produce no write.
            if (bSetMode)
            {
                int code = 0x0261;
                cur_scaler.sendWriteMessage(code, 0, 'A', 0, input_num);
                // The input number and the preset are two separate writes, 0x0261 then 0x0262.
                // They are 200 ms apart, and the UI thread is blocked during the pause.
                Thread.Sleep(200);
                code = 0x0262;
                // Turns the 0-based combo index into the 1-based preset number that
                // Tally_Input_array uses. For example, index 2 sends 3.
                cur_scaler.sendWriteMessage(code, 0, 'A', 0, preset_num + 1);
                bSetMode = false;
            }
        }
        private void combTallyInput_SelectedIndexChanged(object sender, EventArgs e)
        {
            int preset_num = ((ComboBox)sender).SelectedIndex;
            int input_num = 1;
		    // Tag holds the input number. If parsing fails, TryParse overwrites input_num with 0,
		    // so the initial 1 is not kept.
		    Int32.TryParse(((ComboBox)sender).Tag.ToString(), out input_num);
            SetTallyPreset(input_num, preset_num);
        }
        private void UpdateTally()
        {
            // Order matters: the mode must be read before it is shown, and then the presets are
            // filled in.
            Get_TallyMode();
            Update_TallyMode();
            Get_Tally_presets();
        }
        private void radOff_MouseUp(object sender, MouseEventArgs e)
        {
            // Recomputing before sending makes the write carry the radio state as it is at
            // mouse-up.
            Get_Current_Tally_mode();
            Send_TallyMode();
        }
		/////////////////////UMD names
        private void GetUMDSrc(int src_idx)
        {
            // Skips sources whose name contains "SIS" and locked sources. The single & evaluates
            // both tests.
            if (!cur_scaler.lst_Src[src_idx].src.Contains("SIS") & !cur_scaler.lst_Src[src_idx].b_lock_src)
            {
                Label uMD_scr = new Label();
                uMD_scr.AutoSize = false;
                uMD_scr.TextAlign = ContentAlignment.MiddleLeft;
                uMD_scr.Width = BTN_W;
                uMD_scr.Height = BTN_H;
                uMD_scr.BackColor = Color.FromArgb(34, 34, 34);
                uMD_scr.ForeColor = Color.White;
                uMD_scr.Text = cur_scaler.lst_Src[src_idx].src.ToString();
                if (!pnl_UMD_lbl.Controls.Contains(uMD_scr))
                {
                    // Label and text box share the source index as Tag. The text box Name is the
                    // source name, which Update_src_UMD matches on.
                    uMD_scr.Tag = src_idx;
                    pnl_UMD_lbl.Controls.Add(uMD_scr);

                    TextBox UMD_addr = new TextBox();
                    UMD_addr.Name = cur_scaler.lst_Src[src_idx].src;
                    UMD_addr.Width = BTN_W;
                    UMD_addr.Height = BTN_H;
                    UMD_addr.BackColor = System.Drawing.Color.FromArgb(64, 64, 64);
                    UMD_addr.ForeColor = System.Drawing.Color.White;
                    UMD_addr.TextAlign = HorizontalAlignment.Center;
                    UMD_addr.BorderStyle = BorderStyle.None;
                    UMD_addr.Tag = src_idx;
                    UMD_addr.KeyUp += new KeyEventHandler(UMD_Addr_KeyUp);
                    UMD_addr.KeyPress += new KeyPressEventHandler(UMD_Addr_KeyPress);
                    pnl_UMD_lbl.Controls.Add(UMD_addr);
                }
                
            }
        }
        private void UMD_Addr_KeyPress(object sender, KeyPressEventArgs e)
        {
            // Only digits and backspace reach the box; every other key is swallowed.
            if (e.KeyChar < '0' || e.KeyChar > '9')
            {
                e.Handled = true;
                if (e.KeyChar == '\b') e.Handled = false;
            }
        }
        private void Update_src_UMD()
        {
            int scr_num = cur_scaler.lst_Src.Count;

            for (int i = 0; i < scr_num; i++)
            {
                // Only "SIS" sources are filtered here, not locked ones. Each stored 0x0263 value
                // is copied into the first control whose Name equals the source name.
                if (!cur_scaler.lst_Src[i].src.Contains("SIS"))
                {
					int dt_num = cur_scaler.lst_Src[i].lst_src_dt.Count;
					for (int ii = 0; ii < dt_num; ii++)
					{
						if (cur_scaler.lst_Src[i].lst_src_dt[ii].dt_cmd == 0x0263) // UMD names
						{
							foreach (Control ctrl in pnl_UMD_lbl.Controls)
							{
								if (ctrl.Name == cur_scaler.lst_Src[i].src)
								{
									ctrl.Text = cur_scaler.lst_Src[i].lst_src_dt[ii].dt_val.ToString(); 
									break;
								}
							}
						}
					}
                }    
            }
        }
        private void UMD_Addr_KeyUp(object sender, KeyEventArgs e)
        {
            int src_pos = 0;
            int UMD_Addr = 0;
            int iCode = 0x0263;

            // An empty or non-numeric box parses to 0, so clearing it sends address 0.
            Int32.TryParse(((TextBox)sender).Tag.ToString(), out src_pos);
            Int32.TryParse(((TextBox)sender).Text, out UMD_Addr);

            // Only 0 to 126 inclusive is sent; for example, "127" sends nothing. Because this runs
            // on every key-up, typing "12" sends 1 and then 12.
            if (UMD_Addr >= 0 & UMD_Addr <= 126)
            {
                // The write goes to the chip recorded for that source, iChip.
                cur_scaler.sendWriteMessage(iCode, cur_scaler.lst_Src[src_pos].iChip, 'A', 0, UMD_Addr);
            }
        }
    }
}
