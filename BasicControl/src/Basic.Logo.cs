/*
 * Handles the logo tab of the Basic form. Text boxes, buttons, a trackbar, a layer control and a
 * combo box are turned into write messages sent through cur_scaler, most of them tagged with
 * cur_logo and cur_op_idx. The plus and minus buttons change only the text box on Click, and a
 * MouseUp handler then sends the value. Entering the tab sends a read request, and refresh rereads
 * data and redraws the screen.
 */
using System;

using System.Windows.Forms;
using CommonLib;

namespace BasicControl
{
	public partial class Basic : System.Windows.Forms.Form
	{
        /// <summary>
        /// On release, sends the vertical position now in the text box, clamped to POSMIN..POSMAX.
        /// Text that does not parse as a number sends nothing.
        /// </summary>
        private void btnPosVPlus_Logo_MouseUp(object sender, MouseEventArgs e)
        {
            int pos;
            if (int.TryParse(txtPosV_Logo.Text, out pos))
            {
                pos = Good_val(pos, POSMIN, POSMAX);
                int msg_id = Constants.OUT_WIN_V;
                cur_scaler.sendWriteMessage(msg_id, 0, cur_logo, cur_op_idx, pos);
            }
        }

        private void btnPosVMinus_Logo_Click(object sender, EventArgs e)
        {
            int pos;
            if (int.TryParse(txtPosV_Logo.Text, out pos))
            {
                txtPosV_Logo.Text = Good_val(pos + 1, POSMIN, POSMAX).ToString();
            }
        }

        private void btnPosVMinus_Logo_MouseUp(object sender, MouseEventArgs e)
        {
            int pos;
            if (int.TryParse(txtPosV_Logo.Text, out pos))
            {
                pos = Good_val(pos, POSMIN, POSMAX);
                int msg_id = Constants.OUT_WIN_V;
                cur_scaler.sendWriteMessage(msg_id, 0, cur_logo, cur_op_idx, pos);
            }
        }

        /// <summary>
        /// Only rewrites the text box, clamped to POSMIN..POSMAX. No message is sent here.
        /// </summary>
        private void btnPosHPlus_Logo_Click(object sender, EventArgs e)
        {
            int pos;
            if (int.TryParse(txtPosH_Logo.Text, out pos))
            {
                txtPosH_Logo.Text = Good_val(pos + 1, POSMIN, POSMAX).ToString();
            }
        }

        private void trkFadel_Logo_Scroll(object sender, EventArgs e)
        {
            // Mirrors the slider into the text box while it is dragged. The value is written only
            // on MouseUp, so a drag produces one message rather than one per scroll step.
            txtFadel_Logo.Text = Convert.ToString(trkFadel_Logo.Value);
        }

        private void trkFadel_Logo_MouseUp(object sender, MouseEventArgs e)
        {
            int msg_id = 271;
            cur_scaler.sendWriteMessage(msg_id, 0, cur_logo, cur_op_idx, trkFadel_Logo.Value);
        }

        private void Layer_logo_Click(object sender, EventArgs e)
        {
            // Layer_logo counts from 1 and the message takes a zero-based index, so a shown 3
            // sends 2, clamped to 0..maxLayer.
            int layer = (int)Layer_logo.Value - 1;
            layer = Good_val(layer, 0, maxLayer);
            int msg_id = 324;
            cur_scaler.sendWriteMessage(msg_id, 0, cur_logo, cur_op_idx, layer);
        }

        private void combLogoNum_SelectedIndexChanged(object sender, EventArgs e)
        {
            int logo_num = 1;
            // Sends the number parsed from the combo text, not SelectedIndex. Text that does not
            // parse sends nothing.
            if (int.TryParse(combLogoNum.Text, out logo_num))
            {
                int msg_id = 323;
                cur_scaler.sendWriteMessage(msg_id, 0, cur_logo, cur_op_idx, logo_num);
            }
        }

        private void tabLogo_Enter(object sender, EventArgs e)
        {
            int msg_id = 335;
            // Requests the logo state each time the tab is entered.
            cur_scaler.sendReadMessage(msg_id, 0, 'A', 0);
        }

        private void txtPosH_Logo_KeyUp(object sender, KeyEventArgs e)
        {
            int pos = 0;
            // Runs on every key release, so each keystroke that leaves parseable text writes a
            // clamped position.
            if (int.TryParse(txtPosH_Logo.Text, out pos))
            {
                pos = Good_val(pos, POSMIN, POSMAX);
                int msg_id = Constants.OUT_WIN_H;
                cur_scaler.sendWriteMessage(msg_id, 0, cur_logo, cur_op_idx, pos);
            }
        }

        private void txtPosV_Logo_KeyUp(object sender, KeyEventArgs e)
        {
            int pos = 0;
            if (int.TryParse(txtPosV_Logo.Text, out pos))
            {
                pos = Good_val(pos, POSMIN, POSMAX);
                int msg_id = Constants.OUT_WIN_V;
                cur_scaler.sendWriteMessage(msg_id, 0, cur_logo, cur_op_idx, pos);
            }
        }

        private void txtFadel_Logo_KeyUp(object sender, KeyEventArgs e)
        {
            int value = 100;
            if (int.TryParse(txtFadel_Logo.Text, out value))
            {
                // Clamps the fade level to 0..100 and sends it with the same message id the slider
                // uses.
                value = Good_val(value, 0, 100);
                int msg_id = 271;
                cur_scaler.sendWriteMessage(msg_id, 0, cur_logo, cur_op_idx, value);
            }
        }

        private void btnRefresh_Click(object sender, EventArgs e)
        {
            // Rereads scaler data, then sources, then redraws the screen with both flags set.
            Read_scaler_dt();
            Read_sources();
            UpdateScreen(true, true);
        }

        private void comb_InputType_CV_YC_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Nothing is sent while bStart is true. This write addresses cur_source.iChip and
            // cur_win and sends the selected index.
            if (!bStart)
            {
                int msg_id = 138;
                cur_scaler.sendWriteMessage(msg_id, cur_source.iChip, cur_win, 0, comb_InputType_CV_YC.SelectedIndex);
            }
        }

        /// <summary>
        /// Releases components only when disposing is true, then lets the base form clean up.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                if (components != null)
                {
                    components.Dispose();
                }
            }
            base.Dispose(disposing);
        }
    }
}
