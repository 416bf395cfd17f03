/*
 * Event handlers for the Basic form turn user actions on its controls into numbered commands for
 * cur_scaler, mostly through sendWriteMessage, with reads queued through sendReadMessage or
 * addtoRead. Most inputs are passed through Good_val with a pair of MIN/MAX constants before
 * sending, and track bars and text boxes are kept in step so that the value sent is the one shown.
 * The tmrCheckDt timer is stopped when an interaction begins (MouseDown, KeyUp) and started again
 * once the command has gone out. Combo boxes use flags (bSetLocksrc, bSetMode, bSetAudio,
 * bSrcPressed) that are armed on MouseUp, KeyUp, MouseDown or Click, so their SelectedIndexChanged
 * handlers send only changes the user made. While bStart is true, many handlers skip their writes
 * but still update the form. The mode handlers enable, disable and check window radio buttons
 * inside three panels by matching each child control's Text.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

using CommonLib;

namespace BasicControl
{
    public partial class Basic : Form
    {

        private void rad_Cut_MouseUp(object sender, MouseEventArgs e)
        {
            // Both timers are stopped before the write. Only tmrCheckDt is started again at the
            // end, so tmrGetDT stays disabled after this handler.
            this.tmrCheckDt.Stop();
            this.tmrGetDT.Stop();
            this.tmrGetDT.Enabled = false;
            // The value sent under command 274 is also passed to TransChanged, which keeps the
            // form in step with what was sent.
            int val = GetTransType();
            int cmd = 274;
            cur_scaler.sendWriteMessage(cmd, 0, 'A', cur_op_idx, val);
            TransChanged(val);

            tmrCheckDt.Start();
        }
        private void trk_Trans_Time_Scroll(object sender, EventArgs e)
        {
            // The track bar holds tenths, so a Value of 25 shows as "2.5".
            double time = (Convert.ToDouble(trk_Trans_Time.Value) / 10);
            this.txt_Trans_Time.Text = time.ToString("0.0");

        }
        private void trk_Trans_Time_MouseUp(object sender, MouseEventArgs e)
        {
            tmrGetDT.Stop();
            tmrGetDT.Enabled = false;
            int cmd = 245;
            // The raw track bar Value in tenths is sent, not the decimal text, so 2.5 goes out as
            // 25.
            cur_scaler.sendWriteMessage(cmd, 0, 'A', cur_op_idx, trk_Trans_Time.Value);

            tmrCheckDt.Start();
        }
        private void txt_Trans_Time_KeyUp(object sender, KeyEventArgs e)
        {
            double time = 0;
            if (double.TryParse(txt_Trans_Time.Text, out time))
            {
                // Text is turned back into tenths and cut toward zero: "2.5" gives 25 and "2.57"
                // gives 25.
                int item = (int)(time * 10);
                // The value goes through Good_val with the transition-time bounds before it is
                // assigned to the track bar.
                item = Good_val(item, TRANS_TIME_MIN, TRANS_TIME_MAX);
                trk_Trans_Time.Value = item;
                int cmd = 245;
                // Sends on every key release that yields a number, so typing "2.5" sends once
                // after "2" and again after "5".
                cur_scaler.sendWriteMessage(cmd, 0, 'A', cur_op_idx, trk_Trans_Time.Value);
            }
        }
        private void opt_L2R_CheckedChanged(object sender, EventArgs e)
        {
        }

        private void trk_Wipe_Size_Scroll(object sender, EventArgs e)
        {
            // Shows the track bar position as a whole number while dragging. Nothing is sent until
            // MouseUp.
            this.txt_Wipe_Size.Text = Convert.ToString(trk_Wipe_Size.Value);

        }
        private void trk_Wipe_Size_MouseUp(object sender, MouseEventArgs e)
        {
            tmrGetDT.Stop();
            tmrGetDT.Enabled = false;
            int cmd = 326;
            // Command 326 carries the wipe size from the track bar and goes to window 'A'.
            cur_scaler.sendWriteMessage(cmd, 0, 'A', cur_op_idx, trk_Wipe_Size.Value);

            tmrCheckDt.Start();
        }
        private void txt_Wipe_Size_KeyUp(object sender, KeyEventArgs e)
        {
            double size = 0;
            if (double.TryParse(txt_Wipe_Size.Text, out size))
            {
                // The parsed double is cut toward zero, so "12.9" becomes 12.
                int item = (int)size;
                // KeyUp fires after each key, so a partly typed number below WIPE_SIZE_MIN is left
                // as typed and nothing is sent. txt_Wipe_Size_Leave applies the bounds later
                // without this early exit.
                if (item < WIPE_SIZE_MIN)
                {
                    return;
                }
                item = Good_val(item, WIPE_SIZE_MIN, WIPE_SIZE_MAX);
                trk_Wipe_Size.Value = item;
                int cmd = 326;
                cur_scaler.sendWriteMessage(cmd, 0, 'A', cur_op_idx, trk_Wipe_Size.Value);
            }
        }

        private void opt_L2R_MouseUp(object sender, MouseEventArgs e)
        {
            // Sends the value from GetTransMoveType under command 325. This handler does not touch
            // either timer.
            int val = GetTransMoveType();
            int cmd = 325;
            cur_scaler.sendWriteMessage(cmd, 0, 'A', cur_op_idx, val);

        }


        // Lock

        private int GetLockType()
        {
            if (rad_Off.Checked) { return (int)LOCK_TYPE.LOCK_OFF; }
            else if (rad_Genlock.Checked) { return (int)LOCK_TYPE.GENLOCK; }
            else if (rad_Mix.Checked) { return (int)LOCK_TYPE.LOCK_MIX; }
            else if (rad_FrameLock.Checked) { return (int)LOCK_TYPE.FRAME_LOCK; }
            else return (int)LOCK_TYPE.LOCK_OFF;
        }

        private void LockChanged(int lockVal)
        {
        }

        private void UpdateLockMode(int lockVal)
        {
            // A lockVal that matches no case leaves every lock radio button as it is.
            switch (lockVal)
            {
                case (int)LOCK_TYPE.LOCK_OFF:
                    rad_Off.Checked = true;
                    break;
                case (int)LOCK_TYPE.GENLOCK:
                    rad_Genlock.Checked = true;
                    break;
                case (int)LOCK_TYPE.LOCK_MIX:
                    rad_Mix.Checked = true;
                    break;
                case (int)LOCK_TYPE.FRAME_LOCK:
                    rad_FrameLock.Checked = true;
                    break;
            }
        }

        private void rad_Off_CheckedChanged(object sender, EventArgs e)
        {
           

        }

        private void rad_Off_MouseUp(object sender, MouseEventArgs e)
        {
            // The lock type is read back from the radio buttons on MouseUp, after the click has
            // changed which one is checked.
            int val = GetLockType();
            int cmd = 266;
            cur_scaler.sendWriteMessage(cmd, 0, 'A', cur_op_idx, val);
        }

        private void chkBorber_MouseDown(object sender, MouseEventArgs e)
        {
            // Pauses the polling timer. It stays stopped until a handler calls tmrCheckDt.Start(),
            // as the Leave handlers in this form do.
            this.tmrCheckDt.Stop();
        }

        private void comb_LockSrc_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Only runs when comb_LockSrc_MouseUp has armed bSetLocksrc, so index changes made in
            // code send nothing.
            if (bSetLocksrc)
            {
                int iChip = GetLockSrc_val(comb_LockSrc.Text);
                int cmd = 329;
                // A name with no match in lst_Src gives 0, and then nothing is sent. The flag is
                // still cleared and the timer still restarted.
                if (iChip > 0) { cur_scaler.sendWriteMessage(cmd, 0, 'A', cur_op_idx, iChip); }
                bSetLocksrc = false;

                tmrCheckDt.Start();
            }
        }

        private int GetLockSrc_val(string lockSrc_name)
        {
            // Linear search of lst_Src by exact source name. It returns the iChip of the first
            // match, or 0 when there is none.
            for (int i = 0; i < cur_scaler.lst_Src.Count; i++)
            {
                if (cur_scaler.lst_Src[i].src == lockSrc_name) { return cur_scaler.lst_Src[i].iChip; }
            }
            return 0;

        }

        private void comb_LockSrc_MouseUp(object sender, MouseEventArgs e)
        {
            // Arms the next SelectedIndexChanged to send the chosen lock source.
            bSetLocksrc = true;

        }

        private void comb_LockSrc_MouseDown(object sender, MouseEventArgs e)
        {
            // Stops polling while the drop-down is open. comb_LockSrc_SelectedIndexChanged
            // restarts it.
            tmrCheckDt.Stop();

        }

        private void txt_V_Offset_KeyUp(object sender, KeyEventArgs e)
        {
            // The initial track bar value is overwritten by TryParse, which sets item to 0 on
            // failure. It is used only when parsing succeeds.
            int item = trk_V_Offset.Value;

            if (int.TryParse(txt_V_Offset.Text, out item))
            {
                item = Good_val(item, BOARD_OFFSET_MIN, BOARD_OFFSET_MAX);
                trk_V_Offset.Value = item;
                // The command code comes from the clsUpdateApp.ROM.Main enum rather than a
                // literal, and the target window is cur_border_win.
                int cmd = (int)clsUpdateApp.ROM.Main.Border_V_Offset;
                cur_scaler.sendWriteMessage(cmd, 0, cur_border_win, cur_op_idx, trk_V_Offset.Value);
            }
        }

        private void txt_Opacity_KeyUp(object sender, KeyEventArgs e)
        {
            int item = trk_Opacity.Value;

            if (int.TryParse(txt_Opacity.Text, out item))
            {
                item = Good_val(item, BOARD_OPACITY_MIN, BOARD_OPACITY_MAX);
                trk_Opacity.Value = item;
                // Border opacity uses the same pattern as the vertical offset above, with the
                // opacity bounds.
                int cmd = (int)clsUpdateApp.ROM.Main.Border_Opacity;
                cur_scaler.sendWriteMessage(cmd, 0, cur_border_win, cur_op_idx, trk_Opacity.Value);
            }
        }

        private void chkPosition_MouseUp(object sender, MouseEventArgs e)
        {
            // Skipped while bStart is true. Otherwise the label is turned off or set to its
            // default, and then the position is sent in both cases.
            if (!bStart)
            {
                tmrGetDT.Stop();
                tmrGetDT.Enabled = false;
                if (chkPosition.Checked == false) { Set_Label_Off(); SendPos(); }
                else { Set_Def_LabelOn(); SendPos(); }
                tmrCheckDt.Start();
            }
        }

        private void chkPosition_CheckStateChanged(object sender, EventArgs e)
        {
            // Keeps off_Lbl as the opposite of chkPosition whenever chkPosition's check state
            // changes.
            if (chkPosition.Checked == true) { off_Lbl.Checked = false; }
            else { off_Lbl.Checked = true; }
        }

        private void txtInX_Leave(object sender, EventArgs e)
        {
            // Resumes polling when focus leaves the X input.
            tmrCheckDt.Start();
        }

        private void numLayer_Click(object sender, EventArgs e)
        {
            // numLayer shows layers counted from 1 and the command takes them counted from 0, so a
            // shown 3 is sent as 2 after Good_val with 0 and maxLayer.
            int val = Convert.ToInt32(numLayer.Value) - 1;
            val = Good_val(val, 0, maxLayer);
            int cmd = 324;
            cur_scaler.sendWriteMessage(cmd, 0, cur_win, cur_op_idx, val);
        }

        private void txt_Y_bColor_Leave(object sender, EventArgs e)
        {
            tmrCheckDt.Start();
        }

        private void combMode_SelectedIndexChanged(object sender, EventArgs e)
        {
            // bSetMode is armed by MouseUp or KeyUp on the combo box. With it set, the new index
            // is sent as the mode and the flag is cleared.
            if (bSetMode)
            {
                int cmd = 265;
                int val = combMode.SelectedIndex;
                // Mode is sent with index 0 and window 'A', not cur_op_idx.
                cur_scaler.sendWriteMessage(cmd, 0, 'A', 0, val);
                bSetMode = false;
                tmrCheckDt.Start();
            }
            else { Update_ModeChnaged(); }
        }
        private void Update_ModeChnaged()
        {
            // Does nothing while combOutput has no items.
            if (combOutput.Items.Count > 0)
            {
                // A product label containing "2375A" always gets output 0 with the combo box
                // enabled, whatever the mode, and Mode_winDisplay is not called.
                if (cur_scaler.productLabel.Contains("2375A"))
                {
                    combOutput.SelectedIndex = 0;
                    combOutput.Enabled = true;
                }
                else
                {
                    switch (cur_scaler.mode)
                    {
                        // Mode 0 fixes output to index 0 and locks the combo box. Mode 1 uses the
                        // selected output. Mode 2 ignores it. Any other mode changes nothing.
                        case 0:
                            {

                                combOutput.SelectedIndex = 0;
                                combOutput.Enabled = false;
                                Mode_winDisplay(0, 0);
                                break;
                            }
                        case 1:
                            {
                                combOutput.Enabled = true;
                                Mode_winDisplay(1, combOutput.SelectedIndex);
                                break;
                            }

                        case 2:
                            {
                                combOutput.Enabled = true;
                                Mode_winDisplay(2, 0);
                                break;
                            }
                    }
                }
            }
        }

        /// <summary>
        /// Enables or disables the window radio buttons in the size, border and edge-blend panels
        /// by matching each child's Text against "A", "B" or "C". For mode 1 it can also send a
        /// window selection.
        /// </summary>
        private void Mode_winDisplay(int mode, int output_index)
        {
            switch (mode)
            {
                case 0:
                    foreach (Control o in pnl_win_Size.Controls)
                    {
                        // Mode 0 disables the "B" window and enables every other child, and it
                        // checks nothing.
                        if (o.Text == ('B').ToString()) { o.Enabled = false; }
                        else { o.Enabled = true; }
                    }
                    foreach (Control o in pnl_win_Borders.Controls)
                    {
                        if (o.Text == ('B').ToString()) { o.Enabled = false; }
                        else { o.Enabled = true; }
                    }
                    foreach (Control o in pnl_win_EdgeBlend.Controls)
                    {
                        if (o.Text == ('B').ToString()) { o.Enabled = false; }
                        else { o.Enabled = true; }
                    }


                    break;
                case 1:
                    // Output 0 selects window 'A'. The 65 sent is the character code of 'A'.
                    if (output_index == 0)
                    {
                        if (!bStart)
                        {
                            int cmd = 267;
                            cur_scaler.sendWriteMessage(cmd, 0, 'A', 0, 65);
                        }
                        foreach (Control o in pnl_win_Size.Controls)
                        {
                            if (o.Text == ('B').ToString()) { o.Enabled = false; }
                            else
                            {
                                o.Enabled = true;
                                // The child whose Text is "A" is cast to RadioButton, so a control
                                // with that Text that is not a RadioButton throws
                                // InvalidCastException here.
                                if (o.Text == ('A').ToString()) { ((RadioButton)o).Checked = true; }
                            }
                        }
                        foreach (Control o in pnl_win_Borders.Controls)
                        {
                            if (o.Text == ('B').ToString()) { o.Enabled = false; }
                            else
                            {
                                o.Enabled = true;
                                if (o.Text == ('A').ToString()) { ((RadioButton)o).Checked = true; }
                            }
                        }
                        foreach (Control o in pnl_win_EdgeBlend.Controls)
                        {
                            if (o.Text == ('B').ToString()) { o.Enabled = false; }
                            else
                            {
                                o.Enabled = true;
                                if (o.Text == ('A').ToString()) { ((RadioButton)o).Checked = true; }
                            }
                        }
                    }
                    else
                    {
                        // Any other output index selects window 'B'. The command goes to window
                        // 'B' with index 1, and 66 is the character code of 'B'.
                        if (!bStart)
                        {
                            int cmd = 267;
                            cur_scaler.sendWriteMessage(cmd, 0, 'B', 1, 66);
                        }
                        foreach (Control o in pnl_win_Size.Controls)
                        {
                            // In the size panel both "A" and "C" are disabled. In the border and
                            // edge-blend panels only "A" is.
                            if ((o.Text == ('A').ToString()) | (o.Text == ('C').ToString())) { o.Enabled = false; }
                            else
                            {
                                o.Enabled = true;
                                if (o.Text == ('B').ToString()) { ((RadioButton)o).Checked = true; }
                            }
                        }
                        foreach (Control o in pnl_win_Borders.Controls)
                        {
                            if (o.Text == ('A').ToString()) { o.Enabled = false; }
                            else
                            {
                                o.Enabled = true;
                                if (o.Text == ('B').ToString()) { ((RadioButton)o).Checked = true; }
                            }
                        }
                        foreach (Control o in pnl_win_EdgeBlend.Controls)
                        {
                            if (o.Text == ('A').ToString()) { o.Enabled = false; }
                            else
                            {
                                o.Enabled = true;
                                if (o.Text == ('B').ToString()) { ((RadioButton)o).Checked = true; }
                            }
                        }
                    }
                    break;
                case 2:
                    // Mode 2 enables every child in all three panels and checks nothing.
                    foreach (Control o in pnl_win_Size.Controls) { o.Enabled = true; }
                    foreach (Control o in pnl_win_Borders.Controls) { o.Enabled = true; }
                    foreach (Control o in pnl_win_EdgeBlend.Controls) { o.Enabled = true; }
                    break;
            }
        }

        private void combMode_MouseUp(object sender, MouseEventArgs e)
        {
            // Arms combMode_SelectedIndexChanged to send the mode instead of refreshing the form.
            bSetMode = true;
        }

        private void combMode_MouseDown(object sender, MouseEventArgs e)
        {
            tmrCheckDt.Stop();
        }

        private void combMode_KeyUp(object sender, KeyEventArgs e)
        {
            // A keyboard change arms the send as well, because a mouse release does not follow it.
            bSetMode = true;
        }
       

        private void chkAudio_MouseUp(object sender, MouseEventArgs e)
        {
            if (!bStart)
            {
                int cmd = 519;
                // Sends 1 when the box is checked and 0 when it is not, for the current window and
                // output index.
                if (chkAudio.Checked) { cur_scaler.sendWriteMessage(cmd, 0, cur_win, cur_op_idx, 1); }
                else { cur_scaler.sendWriteMessage(cmd, 0, cur_win, cur_op_idx, 0); }
            }
        }

        private void trkVol_win_MouseUp(object sender, MouseEventArgs e)
        {

            // Only sends when trkVol_win_MouseDown has armed bSetAudio. Then it clears the flag
            // and resumes polling.
            if (bSetAudio)
            {
                int cmd = 518;
                cur_scaler.sendWriteMessage(cmd, 0, cur_win, cur_op_idx, trkVol_win.Value);
                bSetAudio = false;
                tmrCheckDt.Start();
            }
        }

        private void trkVol_win_MouseDown(object sender, MouseEventArgs e)
        {
            // bSetAudio is also the flag that combAudioBar uses, so a press on either control arms
            // a send from the other.
            bSetAudio = true;
            tmrCheckDt.Stop();
        }

        private void trkVol_win_Scroll(object sender, EventArgs e)
        {
            // Only mirrors the value while dragging. The command is sent on MouseUp.
            txtVol_win.Text = trkVol_win.Value.ToString();
        }

        private void btnStore_Click(object sender, EventArgs e)
        {
            cur_scaler.store();
        }

        private void Basic_Activated(object sender, EventArgs e)
        {
            // Writes 8 to cur_scaler.cur_statue each time this form is activated.
            cur_scaler.cur_statue = 8; //basic windows
        }

      


        // Tab Lock

        private void btnLock_Click(object sender, EventArgs e)
        {
            tmrCheckDt.Stop();
            int cmd = 252;
            // Lock and unlock share command 252 and differ only in the value, 1 or 0.
            cur_scaler.sendWriteMessage(cmd, 0, 'A', 0, 1);

            tmrCheckDt.Start();
        }

        private void btnUnlock_Click(object sender, EventArgs e)
        {
            tmrCheckDt.Stop();
            int cmd = 252;
            cur_scaler.sendWriteMessage(cmd, 0, 'A', 0, 0);

            tmrCheckDt.Start();
        }


        // Tab Audio

        private void txtVol_win_KeyUp(object sender, KeyEventArgs e)
        {
            tmrCheckDt.Stop();

            // Empty text is skipped, and so is text that does not fit an Int16, such as "40000",
            // so nothing is sent. The timer is restarted either way.
            if (txtVol_win.Text != "")
            {
                short val;
                if (Int16.TryParse(txtVol_win.Text, out val))
                {
                    // The parsed short is passed through Good_val with the audio volume bounds,
                    // and the track bar is set before the write so the value sent is what it now
                    // holds.
                    trkVol_win.Value = Good_val(val, AUDIO_VOLUME_MIN, AUDIO_VOLUME_MAX);
                    int cmd = 518;
                    cur_scaler.sendWriteMessage(cmd, 0, cur_win, cur_op_idx, trkVol_win.Value);
                }
            }

            tmrCheckDt.Start();
        }

        private void combAudioBar_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Only user changes armed by combAudioBar_MouseUp are applied. cur_audioBar is updated
            // even when cur_font is negative and nothing is sent.
            if (bSetAudio)
            {
                cur_audioBar = combAudioBar.SelectedIndex;
                if (cur_font >= 0) { SendAudioBar(); }
                bSetAudio = false;
                tmrCheckDt.Start();
            }
        }

        public void SendAudioBar()
        {
            // Sends cur_audioBar under command 594 for the current window. It is public, so it can
            // be called outside the combo box handler.
            int cmd = 594;
            cur_scaler.sendWriteMessage(cmd, 0, cur_win, cur_op_idx, cur_audioBar);
        }


        private void combAudioBar_MouseDown(object sender, MouseEventArgs e)
        {
            tmrCheckDt.Stop();
        }

        private void combAudioBar_MouseUp(object sender, MouseEventArgs e)
        {
            // Arms combAudioBar_SelectedIndexChanged for the selection that follows.
            bSetAudio = true;
        }



        // Component Event Method

        private void KeyPress_NumberOnly(object sender, KeyPressEventArgs e)
        {

            // Control characters below 32 (backspace is 8) and the digits '0' to '9' (48 to 57)
            // pass through. Every other printable key is blocked except '-' (45), so '.' (46) is
            // rejected.
            if (e.KeyChar > 31 && (e.KeyChar < 48 || e.KeyChar > 57))
            {
                e.Handled = true;
                if (e.KeyChar == 45) { e.Handled = false; }
            }
        }


        private void txtInH_Leave(object sender, EventArgs e)
        {
            // All four crop Leave handlers pass false for bMinCheck, so empty text asks the unit
            // for the current value and values below the minimum are passed through Good_val
            // rather than dropped.
            SendWriteMsg(txtInH.Text, Constants.CROP_HEND, PIXEL_HV_MIN, PIXELMAX, false);
        }

        private void txtInV_Leave(object sender, EventArgs e)
        {
            SendWriteMsg(txtInV.Text, Constants.CROP_VEND, PIXEL_HV_MIN, PIXELMAX, false);
        }

        private void txtOutH_Leave(object sender, EventArgs e)
        {
            SendWriteMsg(txtOutH.Text, Constants.CROP_OUTHEND, PIXEL_HV_MIN, PIXELMAX, false);
        }

        private void txtOutV_Leave(object sender, EventArgs e)
        {
            SendWriteMsg(txtOutV.Text, Constants.CROP_OUTVEND, PIXEL_HV_MIN, PIXELMAX, false);
        }

        private void SendWriteMsg(string strObject, int cmd, int const_min, int const_max, bool bMinCheck)
        {
            // With bMinCheck false and empty text, a read is queued for the command. TryParse then
            // fails on "", so no write follows.
            if (!bMinCheck & (strObject == ""))
            {
                cur_scaler.sendReadMessage(cmd, 0, cur_win, cur_op_idx);
            }

            int val;
            if (int.TryParse(strObject, out val))
            {
                // With bMinCheck true, a value below const_min is dropped without sending, instead
                // of being raised to the minimum.
                if ((bMinCheck) && (val < const_min)) { return; }
                val = Good_val(val, const_min, const_max);
                cur_scaler.sendWriteMessage(cmd, 0, cur_win, cur_op_idx, val);
            }
        }

        private void SendWriteMsg(int val, int cmd, bool bWriteNow)
        {
            // When bWriteNow is false, val is ignored and the current value is read back instead.
            if (!bWriteNow)
            {
                cur_scaler.sendReadMessage(cmd, 0, cur_win, cur_op_idx);
            }
            else
            {
                cur_scaler.sendWriteMessage(cmd, 0, cur_win, cur_op_idx, val);
            }
        }
        private void Basic_FormClosed(object sender, FormClosedEventArgs e)
        {
           // Removes this form's handler from cur_scaler's DTChangedEvent, so the scaler object no
           // longer holds a reference to it or calls it after the form has closed.
           cur_scaler.DTChangedEvent-=DTChangedEvent;

        }



        private void txt_Wipe_Size_Leave(object sender, EventArgs e)
        {
            // Unlike the KeyUp handler, this has no early exit below WIPE_SIZE_MIN, so the value
            // is passed through Good_val and sent once focus leaves.
            double size = 0;
            if (double.TryParse(txt_Wipe_Size.Text, out size))
            {
                int item = (int)size;
                item = Good_val(item, WIPE_SIZE_MIN, WIPE_SIZE_MAX);
                trk_Wipe_Size.Value = item;
                int cmd = 326;
                cur_scaler.sendWriteMessage(cmd, 0, 'A', cur_op_idx, trk_Wipe_Size.Value);
            }
        }


        private void chkWindowEnable_MouseUp(object sender, MouseEventArgs e)
        {
            int cmd = 299;
            // Sends 1 or 0 under command 299 for cur_win. radOn_Logo_CheckedChanged uses the same
            // command for the logo window.
            if (chkWindowEnable.Checked) { cur_scaler.sendWriteMessage(cmd, 0, cur_win, cur_op_idx, 1); }
            else { cur_scaler.sendWriteMessage(cmd, 0, cur_win, cur_op_idx, 0); }
        }

        private void combSource_Source_SelectedIndexChanged(object sender, EventArgs e)
        {
            // The CV/YC input-type controls are hidden first and shown again only by the CV or YC
            // branch below.
            lbl_CV_YC.Visible = false;
            comb_InputType_CV_YC.Visible = false;
            // The selected text is looked up in lst_Src only after a user click (bSrcPressed) or
            // while bStart is set. Otherwise cur_src_chip and cur_source keep their previous
            // values.
            if (bSrcPressed | bStart)
            {
                for (int i = 0; i < cur_scaler.lst_Src.Count; i++)
                {
                    if (cur_scaler.lst_Src[i].src == combSource_Source.Text)
                    {
                        cur_src_chip = cur_scaler.lst_Src[i].iChip;
                        cur_source = cur_scaler.lst_Src[i];
                        cur_src_idx = combSource_Source.SelectedIndex;
                        break;
                    }
                }
                bSrcPressed = false;
            }

            if (!bStart)
            {
                int cmd = 278;
                // The chip is sent both as the second argument and as the value.
                cur_scaler.sendWriteMessage(cmd, cur_src_chip, 'A', 0, cur_src_chip);

            }
            // Reads queued for the chosen chip: 576 and the crop-corner commands 182, 183, 222 and
            // 223 that the TL and BR handlers below write.
            cur_scaler.addtoRead(576, cur_src_chip, 'A', 0);
            cur_scaler.addtoRead(182, cur_src_chip, 'A', 0);
            cur_scaler.addtoRead(183, cur_src_chip, 'A', 0);
            cur_scaler.addtoRead(222, cur_src_chip, 'A', 0);
            cur_scaler.addtoRead(223, cur_src_chip, 'A', 0);
            // Names containing "SIS" or "TC" show the still-image panel and queue its read (220).
            // Other sources queue the source-loss read (163) and may show the EDID or CV/YC
            // controls.
            if (cur_source.src.Contains("SIS") | cur_source.src.Contains("TC"))
            {
                pnlEDID.Visible = false;
                pnlStillImage.Visible = true;
                pnlStillImage.Enabled = true;
                cur_scaler.addtoRead(220, cur_src_chip, 'A', 0); //still Image
            }
            else
            {
                pnlStillImage.Enabled = false;
                pnlStillImage.Visible = false;
                pnlEDID.Visible = false;

                cur_scaler.addtoRead(163, cur_src_chip, 'A', 0);// src loss Get
                if (cur_source.src.Contains("DVI"))
                {
                    pnlEDID.Visible = true;
                    lbl_CV_YC.Visible = false;
                    comb_InputType_CV_YC.Visible = false;
                    cur_scaler.addtoRead(193, cur_src_chip, 'A', 0);
                    cur_scaler.addtoRead(579, cur_src_chip, 'A', 0);// edidDisp
                }
                else if ((cur_source.src.Contains("CV")) | (cur_source.src.Contains("YC")))
                {
                    pnlEDID.Visible = false;
                    lbl_CV_YC.Visible = true;
                    comb_InputType_CV_YC.Visible = true;
                    cur_scaler.addtoRead(193, cur_src_chip, 'A', 0);
                    // Only the CV/YC branch calls sendNextMessage after queueing reads.
                    cur_scaler.sendNextMessage();
                }
            }
            // UpdateSource runs on every path, including when no source was looked up.
            UpdateSource();
        }

        private void btnGrab_Click(object sender, EventArgs e)
        {
            int cmd = 581;
            // These source-level commands use cur_source.iChip with window 'A' and index 0, not
            // the current window.
            cur_scaler.sendWriteMessage(cmd, cur_source.iChip, 'A', 0, 1);
        }

        private void comb_Aspect_SelectedIndexChanged(object sender, EventArgs e)
        {
            int cmd = 576;
            cur_scaler.sendWriteMessage(cmd, cur_source.iChip, 'A', 0, comb_Aspect.SelectedIndex);
        }

        private void comb_SrcLoss_SelectedIndexChanged(object sender, EventArgs e)
        {
            int cmd = 163;
            cur_scaler.sendWriteMessage(cmd, cur_source.iChip, 'A', 0, comb_SrcLoss.SelectedIndex);
        }



        private void comb_Disp_EDID_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (!bStart)
            {
                int cmd = 579;
                cur_scaler.sendWriteMessage(cmd, cur_source.iChip, 'A', 0, comb_Disp_EDID.SelectedIndex);
            }
        }

        private void combEDID_Capture_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (!bStart)
            {
                int cmd = 580;
                cur_scaler.sendWriteMessage(cmd, cur_source.iChip, 'A', 0, combEDID_Capture.SelectedIndex);
            }
        }

        private void comb_InputType_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (!bStart)
            {
                int cmd = 193;
                // The combo box index goes through SetInputTypeVal before it is sent, so the value
                // sent need not equal the index.
                cur_scaler.sendWriteMessage(cmd, cur_source.iChip, cur_win, 0, SetInputTypeVal(comb_InputType.SelectedIndex));
            }
        }

        private void combAudioEmb_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (!bStart)
            {
                int cmd = 616;
                cur_scaler.sendWriteMessage(cmd, cur_source.iChip, cur_win, cur_op_idx, combAudioEmb.SelectedIndex);
            }
        }

        private void combAudioEmbSrc_SelectedIndexChanged(object sender, EventArgs e)
        {
            int cmd = 617;
            // 16 is used as the chip value when the selected text matches no entry in lst_Src.
            int iChip = 16;

            foreach (clsSource dSrc in cur_scaler.lst_Src)
            {
                if (dSrc.src == combAudioEmbSrc.Text)
                {
                    iChip = dSrc.iChip;
                    break;

                }
            }
            if (!bStart)
            {
                cur_scaler.sendWriteMessage(cmd, 0, cur_win, cur_op_idx, iChip);
            }

        }

        private void combStillImage_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (!bStart)
            {
                int cmd = 220;
                // The index is sent plus one, so the first still image is sent as 1.
                cur_scaler.sendWriteMessage(cmd, cur_src_chip, cur_win, cur_op_idx, combStillImage.SelectedIndex + 1);
            }
        }

        private void comb_ONOFF_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (!bStart)
            {
                int cmd = 324;
                // Uses the same command number, 324, as numLayer_Click but targets window 'A'
                // instead of cur_win.
                cur_scaler.sendWriteMessage(cmd, 0, 'A', cur_op_idx, comb_ONOFF.SelectedIndex);
            }
        }

        /// <summary>
        /// The corner buttons only change the text by one step within TLBRMIN..TLBRMAX. The "UP"
        /// buttons subtract 1, and "DOWN" and "RIGHT" add 1.
        /// </summary>
        private void btnTL_V_UP_Click(object sender, EventArgs e)
        {
            int val;
            if (int.TryParse(txtTL_V.Text, out val))
            {
                txtTL_V.Text = Good_val(val - 1, TLBRMIN, TLBRMAX).ToString();
            }
        }

        /// <summary>
        /// WinForms raises Click before MouseUp on a button, so the text has already been stepped
        /// and this sends the new value under command 183.
        /// </summary>
        private void btnTL_V_UP_MouseUp(object sender, MouseEventArgs e)
        {
            int val;
            if (int.TryParse(txtTL_V.Text, out val))
            {
                val = Good_val(val, TLBRMIN, TLBRMAX);
                int cmd = 183;
                cur_scaler.sendWriteMessage(cmd, cur_src_chip, 'A', cur_op_idx, val);
            }
        }

        private void btnTL_V_DOWN_Click(object sender, EventArgs e)
        {
            int val;
            if (int.TryParse(txtTL_V.Text, out val))
            {
                txtTL_V.Text = Good_val(val + 1, TLBRMIN, TLBRMAX).ToString();
            }
        }

        private void txtTL_H_KeyUp(object sender, KeyEventArgs e)
        {

            // Backspace sends nothing, so deleting digits does not push a partial number. Every
            // other key release sends the parsed value.
            if (e.KeyCode == Keys.Back)
            {
            }
            else
            {
                int val;
                if (int.TryParse(txtTL_H.Text, out val))
                {
                    val = Good_val(val, TLBRMIN, TLBRMAX);
                    int cmd = 182;
                    cur_scaler.sendWriteMessage(cmd, cur_src_chip, 'A', cur_op_idx, val);
                }
            }
        }

        private void txtTL_V_KeyUp(object sender, KeyEventArgs e)
        {

            if (e.KeyCode == Keys.Back)
            {
            }
            else
            {
                int val;
                if (int.TryParse(txtTL_V.Text, out val))
                {
                    val = Good_val(val, TLBRMIN, TLBRMAX);
                    int cmd = 183;
                    cur_scaler.sendWriteMessage(cmd, cur_src_chip, 'A', cur_op_idx, val);
                }
            }
        }

        /// <summary>
        /// Steps the top-left horizontal value down by one and leaves the send to
        /// btnTL_H_LEFT_MouseUp.
        /// </summary>
        private void btnTL_H_LEFT_Click(object sender, EventArgs e)
        {
            int val;
            if (int.TryParse(txtTL_H.Text, out val))
            {
                txtTL_H.Text = Good_val(val - 1, TLBRMIN, TLBRMAX).ToString();
            }
        }

        private void btnTL_H_RIGHT_Click(object sender, EventArgs e)
        {
            int val;
            if (int.TryParse(txtTL_H.Text, out val))
            {
                txtTL_H.Text = Good_val(val + 1, TLBRMIN, TLBRMAX).ToString();
            }
        }

        /// <summary>
        /// Sends the top-left horizontal value under command 182, after the Click handler has
        /// stepped it.
        /// </summary>
        private void btnTL_H_LEFT_MouseUp(object sender, MouseEventArgs e)
        {

            int val;
            if (int.TryParse(txtTL_H.Text, out val))
            {
                val = Good_val(val, TLBRMIN, TLBRMAX);
                int cmd = 182;
                cur_scaler.sendWriteMessage(cmd, cur_src_chip, 'A', cur_op_idx, val);
            }
        }

        /// <summary>
        /// The bottom-right handlers mirror the top-left ones, using commands 223 (vertical) and
        /// 222 (horizontal).
        /// </summary>
        private void btnBR_V_UP_Click(object sender, EventArgs e)
        {
            int val;
            if (int.TryParse(txtBR_V.Text, out val))
            {
                txtBR_V.Text = Good_val(val - 1, TLBRMIN, TLBRMAX).ToString();
            }
        }

        private void btnBR_V_DOWN_Click(object sender, EventArgs e)
        {
            int val;
            if (int.TryParse(txtBR_V.Text, out val))
            {
                txtBR_V.Text = Good_val(val + 1, TLBRMIN, TLBRMAX).ToString();
            }
        }

        private void btnBR_V_UP_MouseUp(object sender, MouseEventArgs e)
        {
            int val;
            if (int.TryParse(txtBR_V.Text, out val))
            {
                val = Good_val(val, TLBRMIN, TLBRMAX);
                int cmd = 223;
                cur_scaler.sendWriteMessage(cmd, cur_src_chip, 'A', cur_op_idx, val);
            }
        }

        private void txtBR_V_KeyUp(object sender, KeyEventArgs e)
        {

            if (e.KeyCode == Keys.Back)
            {
            }
            else
            {
                int val;
                if (int.TryParse(txtBR_V.Text, out val))
                {
                    val = Good_val(val, TLBRMIN, TLBRMAX);
                    int cmd = 223;
                    cur_scaler.sendWriteMessage(cmd, cur_src_chip, 'A', cur_op_idx, val);
                }
            }
        }

        private void txtBR_H_KeyUp(object sender, KeyEventArgs e)
        {

            if (e.KeyCode == Keys.Back)
            {
            }
            else
            {
                int val;
                if (int.TryParse(txtBR_H.Text, out val))
                {
                    val = Good_val(val, TLBRMIN, TLBRMAX);
                    int cmd = 222;
                    cur_scaler.sendWriteMessage(cmd, cur_src_chip, 'A', cur_op_idx, val);
                }
            }
        }

        private void btnBR_H_LEFT_Click(object sender, EventArgs e)
        {
            int val;
            if (int.TryParse(txtBR_H.Text, out val))
            {
                txtBR_H.Text = Good_val(val - 1, TLBRMIN, TLBRMAX).ToString();
            }
        }

        private void btnBR_H_RIGHT_Click(object sender, EventArgs e)
        {
            int val;
            if (int.TryParse(txtBR_H.Text, out val))
            {
                txtBR_H.Text = Good_val(val + 1, TLBRMIN, TLBRMAX).ToString();
            }
        }

        private void btnBR_H_LEFT_MouseUp(object sender, MouseEventArgs e)
        {

            int val;
            if (int.TryParse(txtBR_H.Text, out val))
            {
                val = Good_val(val, TLBRMIN, TLBRMAX);
                int cmd = 222;
                cur_scaler.sendWriteMessage(cmd, cur_src_chip, 'A', cur_op_idx, val);
            }
        }

        private void chk_4Way_CheckedChanged(object sender, EventArgs e)
        {
            // Copies the check state into b4WayChecked on every change.
            if (chk_4Way.Checked == true) { b4WayChecked = true; } 
            else { b4WayChecked = false; }
        }

        private void btnReset_Click(object sender, EventArgs e)
        {

            // Only Yes resets the unit. No and Cancel both leave it unchanged.
            if (MessageBox.Show(this, "Reset will lose unsaved settings. Are you sure you want reset the unit?", "Reset Unit Warning!", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning) == DialogResult.Yes)
            {
                cur_scaler.Reset();
            }

        }

        private void combSource_Source_Click(object sender, EventArgs e)
        {
            // Arms the source lookup in combSource_Source_SelectedIndexChanged and records the
            // text shown before the new selection.
            bSrcPressed = true;
            sel_source = combSource_Source.Text;
        }

        private void combAutoset_SelectedIndexChanged(object sender, EventArgs e)
        {
            int cmd = 254;
            // Sends the autoset index under command 254 for the current source chip.
            cur_scaler.sendWriteMessage(cmd, cur_source.iChip, 'A', 0, combAutoset.SelectedIndex);
        }

        private void radOn_Logo_CheckedChanged(object sender, EventArgs e)
        {
            int cmd = 299;
            // CheckedChanged fires on both check and uncheck. The value sent depends on which logo
            // radio button is checked at that moment, and nothing is sent if neither is.
            if (radOn_Logo.Checked)
            {
                cur_scaler.sendWriteMessage(cmd, 0, cur_logo, cur_op_idx, 1);

            }
            else if (radOff_Logo.Checked)
            {
                cur_scaler.sendWriteMessage(cmd, 0, cur_logo, cur_op_idx, 0);

            }
        }

        private void btnPosHMinus_Logo_Click(object sender, EventArgs e)
        {
            int item;
            if (int.TryParse(txtPosH_Logo.Text, out item))
            {
                // Lowers the horizontal logo position by one within POSMIN..POSMAX.
                // btnPosHMinus_Logo_MouseUp sends it afterwards.
                txtPosH_Logo.Text = Good_val(item - 1, POSMIN, POSMAX).ToString();

            }
        }

        private void btnPosHMinus_Logo_MouseUp(object sender, MouseEventArgs e)
        {
            int item;
            if (int.TryParse(txtPosH_Logo.Text, out item))
            {
                item = Good_val(item, POSMIN, POSMAX);
                // The horizontal position goes out under Constants.OUT_WIN_H with cur_logo as the
                // window.
                int cmd = Constants.OUT_WIN_H;
                cur_scaler.sendWriteMessage(cmd, 0, cur_logo, cur_op_idx, item);
            }
        }

        private void combLogoWin_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Trimmed text "a", "b" or "c" selects the logo window. Any other text leaves cur_logo
            // unchanged, but UpdateLogo still runs.
            switch (combLogoWin.Text.Trim())
            {
                case ("a"):
                    cur_logo = 'a';
                    break;
                case ("b"):
                    cur_logo = 'b';
                    break;
                case ("c"):
                    cur_logo = 'c';
                    break;
            }
            UpdateLogo();
        }

     

        private void btnPosVPlus_Logo_Click(object sender, EventArgs e)
        {
            int item;
            if (int.TryParse(txtPosV_Logo.Text, out item))
            {
                // Subtracts one from the vertical logo position within POSMIN..POSMAX. Nothing is
                // sent here.
                txtPosV_Logo.Text = Good_val(item - 1, POSMIN, POSMAX).ToString();
            }
        }


    }
}
