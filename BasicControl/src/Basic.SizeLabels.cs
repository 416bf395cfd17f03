/*
 * Event handlers for a Windows Forms panel that turn trackbar, text box, button, option and combo
 * box input into write messages, most through cur_scaler.sendWriteMessage, addressed by cur_win,
 * cur_op_idx and sometimes cur_src_chip. Trackbar Scroll handlers only mirror the value into a
 * text box. KeyUp handlers parse the text, bound it with Good_val, move the trackbar and write.
 * Trackbar MouseDown records the control in cur_hold and starts tmrGetDT, and MouseUp stops it,
 * sends the final value and restarts tmrCheckDt. Combo writes are gated by flags (bSetRes,
 * bSetOutputType, bSetFont) that only user mouse or key events set, so index changes made by the
 * Update methods are not echoed back. Label text is queued per source by SendChar, and Write_LBL
 * then blocks the UI thread until the queues drain.
 */
using System;
using System.Drawing;
using System.Threading;
using System.Windows.Forms;


using CommonLib;

namespace BasicControl
{
    public partial class Basic : Form
	{
		/// <summary>
		/// Scroll is raised only by user moves of the trackbar, so this just mirrors the value into
		/// the text box; the write happens in trkBVShrink_MouseUp.
		/// </summary>
		private void trkBVShrink_Scroll(object sender, EventArgs e)
		{
			this.txtVShrink.Text = Convert.ToString(trkBVShrink.Value);
		}
		private void txtHShrink_TextChanged(object sender, EventArgs e)
		{
		}
		private void trkBHZoom_Scroll(object sender, EventArgs e)
		{
			this.txtHZoom.Text = Convert.ToString(this.trkBHZoom.Value);
		}
		private void trkBVZoom_Scroll(object sender, EventArgs e)
		{
			this.txtVZoom.Text = Convert.ToString(this.trkBVZoom.Value);
		}
		private void trkbCropH_Scroll(object sender, EventArgs e)
		{
			this.txtCropH.Text = Convert.ToString(this.trkbCropH.Value);
		}
		private void trkbCropV_Scroll(object sender, EventArgs e)
		{
			this.txtCropV.Text = Convert.ToString(this.trkbCropV.Value);
		}
		/// <summary>
		/// Runs on every key release, so each keystroke that leaves a parseable number writes to
		/// the unit. Values under SHRINKMIN return before anything changes, so the first digits of
		/// a larger number can be typed without the trackbar jumping. Text that does not parse is
		/// ignored.
		/// </summary>
		private void txtVShrink_KeyUp(object sender, KeyEventArgs e)
		{
			int val;
			if (int.TryParse(this.txtVShrink.Text, out val))
			{
				if (val < SHRINKMIN) { return; }

				val = Good_val(val, SHRINKMIN, SHRINKMAX);
				// Setting Value from code raises no Scroll event, so the typed text is left as it
				// is. The bounded value must also lie inside the trackbar's own Minimum..Maximum,
				// or the assignment throws ArgumentOutOfRangeException.
				this.trkBVShrink.Value = val;

				int msg_id = Constants.INPUTVSHRINK;
				// The value sent is read back from the trackbar, so it is the bounded value, not
				// the raw text.
				this.cur_scaler.sendWriteMessage(msg_id, 0, this.cur_win, this.cur_op_idx, this.trkBVShrink.Value);
			}

		}
		/// <summary>
		/// Same flow as txtVShrink_KeyUp, using the ZOOMMIN..ZOOMMAX bounds and the INPUTHZOOM id.
		/// </summary>
		private void txtHZoom_KeyUp(object sender, KeyEventArgs e)
		{
			int val;
			if (int.TryParse(this.txtHZoom.Text, out val))
			{
				if (val < ZOOMMIN) { return; }
				val = Good_val(val, ZOOMMIN, ZOOMMAX);

				this.trkBHZoom.Value = val;

				int msg_id = Constants.INPUTHZOOM;
				this.cur_scaler.sendWriteMessage(msg_id, 0, this.cur_win, this.cur_op_idx, this.trkBHZoom.Value);
			}

		}
		private void txtVZoom_KeyUp(object sender, KeyEventArgs e)
		{
			int val;
			if (int.TryParse(this.txtVZoom.Text, out val))
			{
				if (val < ZOOMMIN) { return; }
				
				val = Good_val(val, ZOOMMIN, ZOOMMAX);

				this.trkBVZoom.Value = val;

				int msg_id = Constants.INPUTVZOOM;
				this.cur_scaler.sendWriteMessage(msg_id, 0, this.cur_win, this.cur_op_idx, this.trkBVZoom.Value);
			}

		}
		/// <summary>
		/// Unlike the zoom and shrink fields, there is no early return below the minimum. Any
		/// parseable keystroke, including a partial number, is bounded by CROPMIN..CROPMAX, copied
		/// to the trackbar and written at once. tmrCheckDt is stopped first.
		/// </summary>
		private void txtCropH_KeyUp(object sender, KeyEventArgs e)
		{
			this.tmrCheckDt.Stop();
			int val;
			if (int.TryParse(this.txtCropH.Text, out val))
			{
				val = Good_val(val, CROPMIN, CROPMAX);
				this.trkbCropH.Value = val;

				int msg_id = Constants.CROP_AMT_H;
				this.cur_scaler.sendWriteMessage(msg_id, 0, this.cur_win, this.cur_op_idx, this.trkbCropH.Value);
			}
		}
		private void txtCropV_KeyUp(object sender, KeyEventArgs e)
		{
			this.tmrCheckDt.Stop();
			int val;
			if (int.TryParse(this.txtCropV.Text, out val))
			{
				val = Good_val(val, CROPMIN, CROPMAX);
				this.trkbCropV.Value = val;
				int msg_id = Constants.CROP_AMT_V;
				this.cur_scaler.sendWriteMessage(msg_id, 0, this.cur_win, this.cur_op_idx, this.trkbCropV.Value);
			}
		}
		/// <summary>
		/// The three option buttons map to mode codes 0, 1 and 2, tested in that order. If none is
		/// checked, shrinkChanged still runs but nothing is written. Because this hangs on MouseUp,
		/// an option changed from the keyboard sends nothing.
		/// </summary>
		private void optShrink_MouseUp(object sender, MouseEventArgs e)
		{
			this.shrinkChanged();
			int msg_id = Constants.SHRINKMODE;
			if (this.optShrink.Checked)
				this.cur_scaler.sendWriteMessage(msg_id, 0, this.cur_win, this.cur_op_idx, 0);
			else if (this.optShrinkAdvanced.Checked)
				this.cur_scaler.sendWriteMessage(msg_id, 0, this.cur_win, this.cur_op_idx, 1);
			else if (this.optShrinkPixel.Checked)
				this.cur_scaler.sendWriteMessage(msg_id, 0, this.cur_win, this.cur_op_idx, 2);
		}
		private void exitToolStripMenuItem_Click(object sender, EventArgs e)
		{
			this.Close();
		}
		/// <summary>
		/// Every selection change, including one made from code, reloads size and position, then
		/// resolution, then output type for the chosen window.
		/// </summary>
		private void combWindow_SelectedIndexChanged(object sender, EventArgs e)
		{
			this.UpdateSizePos(true);
			this.GetResolution();
			this.GetOutputType();
		}
		/// <summary>
		/// Only rewrites txtPanH. Setting Text raises no KeyUp, so nothing is written here; the
		/// write comes from a MouseUp handler such as btnPanHMinus_MouseUp, or from the next key
		/// typed in the box. Text that does not parse leaves the box unchanged.
		/// </summary>
		private void btnPanHPlus_Click(object sender, EventArgs e)
		{
			int val;
			if (Int32.TryParse(this.txtPanH.Text, out val))
				this.txtPanH.Text = this.Good_val(val + 1, PANMIN, PANMAX).ToString();
		}
		private void btnPanHMinus_Click(object sender, EventArgs e)
		{
			int val;
			if (Int32.TryParse(this.txtPanH.Text, out val))
				this.txtPanH.Text = this.Good_val(val - 1, PANMIN, PANMAX).ToString();

		}
		private void btnPanVPlus_Click(object sender, EventArgs e)
		{
			int val;
			if (Int32.TryParse(this.txtPanV.Text, out val))
				this.txtPanV.Text = this.Good_val(val + 1, PANMIN, PANMAX).ToString();
		}

		private void btnPanVMinus_Click(object sender, EventArgs e)
		{
			int val;
			if (Int32.TryParse(this.txtPanV.Text, out val))
				this.txtPanV.Text = this.Good_val(val - 1, PANMIN, PANMAX).ToString();
		}
		/// <summary>
		/// Steps the horizontal position text by one inside POSMIN..POSMAX without writing it.
		/// </summary>
		private void btnPosHPlus_Click(object sender, EventArgs e)
		{
			int val;
			if (Int32.TryParse(this.txtPosH.Text, out val))
				this.txtPosH.Text = this.Good_val(val + 1, POSMIN, POSMAX).ToString();
		}
		private void btnPosHMinus_Click(object sender, EventArgs e)
		{
			int val;
			if (Int32.TryParse(this.txtPosH.Text, out val))
				this.txtPosH.Text = this.Good_val(val - 1, POSMIN, POSMAX).ToString();
		}
		private void btnPosVPlus_Click(object sender, EventArgs e)
		{
			int val;
			if (Int32.TryParse(this.txtPosV.Text, out val))
				this.txtPosV.Text = this.Good_val(val - 1, POSMIN, POSMAX).ToString();
		}
		private void btnPosVMinus_Click(object sender, EventArgs e)
		{
			int val;
			if (Int32.TryParse(this.txtPosV.Text, out val))
				this.txtPosV.Text = this.Good_val(val + 1, POSMIN, POSMAX).ToString();
		}
		private void chkEnableShrink_CheckedChanged(object sender, EventArgs e)
		{
			this.shrinkChanged();

		}
		/// <summary>
		/// Writes the crop start column on each parseable keystroke. Negative numbers go on to
		/// Good_val here, while txtInY returns on them first.
		/// </summary>
		private void txtInX_KeyUp(object sender, KeyEventArgs e)
		{
			this.tmrCheckDt.Stop();
			int val;
			if (Int32.TryParse(this.txtInX.Text, out val))
			{
				val = Good_val(val, PIXELMIN, PIXELMAX);
				int msg_id = Constants.CROP_HSTART;
				this.cur_scaler.sendWriteMessage(msg_id, 0, this.cur_win, this.cur_op_idx, val);
			}
		}
		private void txtInY_KeyUp(object sender, KeyEventArgs e)
		{
			this.tmrCheckDt.Stop();
			int val;
			if (Int32.TryParse(this.txtInY.Text, out val))
			{
				// A parsed negative number such as -5 ends the handler before anything is sent.
				if (val < 0) return;
				val = Good_val(val, PIXELMIN, PIXELMAX);

				int msg_id = Constants.CROP_VSTART;
				this.cur_scaler.sendWriteMessage(msg_id, 0, this.cur_win, this.cur_op_idx, val);
			}

		}
		/// <summary>
		/// End fields use PIXEL_HV_MIN rather than PIXELMIN as the lower bound and pass the raw
		/// text to SendWriteMsg, while the start fields parse and send themselves.
		/// </summary>
		private void txtInH_KeyUp(object sender, KeyEventArgs e)
		{
			this.SendWriteMsg(this.txtInH.Text, Constants.CROP_HEND, PIXEL_HV_MIN, PIXELMAX, true);

		}
		private void txtInV_KeyUp(object sender, KeyEventArgs e)
		{
			this.SendWriteMsg(this.txtInV.Text, Constants.CROP_VEND, PIXEL_HV_MIN, PIXELMAX, true);

		}
		private void txtOutX_KeyUp(object sender, KeyEventArgs e)
		{
			this.tmrCheckDt.Stop();
			int val;
			if (Int32.TryParse(this.txtOutX.Text, out val))
			{
				val = Good_val(val, PIXELMIN, PIXELMAX);
				int msg_id = Constants.CROP_OUTHSTART;
				this.cur_scaler.sendWriteMessage(msg_id, 0, this.cur_win, this.cur_op_idx, val);
			}
		}
		private void txtOutY_KeyUp(object sender, KeyEventArgs e)
		{
			this.tmrCheckDt.Stop();
			int val;
			if (Int32.TryParse(this.txtOutY.Text, out val))
			{
				val = Good_val(val, PIXELMIN, PIXELMAX);

				int msg_id = Constants.CROP_OUTVSTART;

				this.cur_scaler.sendWriteMessage(msg_id, 0, this.cur_win, this.cur_op_idx, val);
			}

		}
		private void txtOutH_KeyUp(object sender, KeyEventArgs e)
		{
			this.SendWriteMsg(this.txtOutH.Text, Constants.CROP_OUTHEND, PIXEL_HV_MIN, PIXELMAX, true);

		}
		private void txtOutV_KeyUp(object sender, KeyEventArgs e)
		{
			this.SendWriteMsg(this.txtOutV.Text, Constants.CROP_OUTVEND, PIXEL_HV_MIN, PIXELMAX, true);

		}
		/// <summary>
		/// shrinkChanged runs on every release, and for a mouse click it may run again after
		/// chkEnableShrink_CheckedChanged. The on/off write (1 checked, 0 unchecked) is skipped
		/// while bStart is true.
		/// </summary>
		private void chkEnableShrink_MouseUp(object sender, MouseEventArgs e)
		{
			this.shrinkChanged();
			if (!this.bStart)
			{
				int msg_id = Constants.SHRINK_ON_OFF;
				if (this.chkEnableShrink.Checked)
					this.cur_scaler.sendWriteMessage(msg_id, 0, this.cur_win, this.cur_op_idx, 1);
				else
					this.cur_scaler.sendWriteMessage(msg_id, 0, this.cur_win, this.cur_op_idx, 0);
			}
		}

		/// <summary>
		/// Backspace does nothing, so deleting digits neither writes a shortened value nor restarts
		/// tmrCheckDt. Any other key writes the bounded value if the text parses, and restarts
		/// tmrCheckDt even when it does not.
		/// </summary>
		private void txtPanH_KeyUp(object sender, KeyEventArgs e)
		{
			if (e.KeyCode == Keys.Back)
			{
			}
			else
			{
				int val;
				if (Int32.TryParse(this.txtPanH.Text, out val))
				{
					val = Good_val(val, PANMIN, PANMAX);
					int msg_id = Constants.INPUT_WINSIZE_H;
					this.cur_scaler.sendWriteMessage(msg_id, 0, this.cur_win, this.cur_op_idx, val);
				}
				this.tmrCheckDt.Start();
			}
		}


		private void txtPanV_KeyUp(object sender, KeyEventArgs e)
		{
			if (e.KeyCode == Keys.Back)
			{
			}
			else
			{
				int val = 0;
				if (Int32.TryParse(this.txtPanV.Text, out val))
				{
					val = Good_val(val, PANMIN, PANMAX);
					int msg_id = Constants.INPUT_WINSIZE_V;
					this.cur_scaler.sendWriteMessage(msg_id, 0, this.cur_win, this.cur_op_idx, val);
				}
				this.tmrCheckDt.Start();
			}
		}

		/// <summary>
		/// Unlike the pan fields, there is no Backspace exception: every key release, deletions
		/// included, writes the parsed value and restarts tmrCheckDt.
		/// </summary>
		private void txtPosH_KeyUp(object sender, KeyEventArgs e)
		{
			int val = 0;
			if (Int32.TryParse(this.txtPosH.Text, out val))
			{
				val = Good_val(val, POSMIN, POSMAX);
				int msg_id = Constants.OUT_WIN_H;
				this.cur_scaler.sendWriteMessage(msg_id, 0, this.cur_win, this.cur_op_idx, val);
			}
			this.tmrCheckDt.Start();
		}

		private void txtPosV_KeyUp(object sender, KeyEventArgs e)
		{
			int val = 0;
			if (Int32.TryParse(this.txtPosV.Text, out val))
			{
				val = Good_val(val, POSMIN, POSMAX);
				int msg_id = Constants.OUT_WIN_V;
				this.cur_scaler.sendWriteMessage(msg_id, 0, this.cur_win, this.cur_op_idx, val);
			}
			this.tmrCheckDt.Start();
		}
		/// <summary>
		/// Shared MouseDown pattern for trackbars: stop tmrCheckDt, store the held control's Name
		/// in cur_hold, then enable and start tmrGetDT. The sender must be a TrackBar or the cast
		/// throws InvalidCastException.
		/// </summary>
		private void TrackMouseDown(object sender, System.Windows.Forms.MouseEventArgs e)
		{
			this.tmrCheckDt.Stop();
			System.Windows.Forms.TrackBar tmpTrack = (System.Windows.Forms.TrackBar)sender;
			this.cur_hold = tmpTrack.Name;
			this.tmrGetDT.Enabled = true;
			this.tmrGetDT.Start();
		}
		private void trkBHShrink_MouseDown(object sender, System.Windows.Forms.MouseEventArgs e)
		{
			this.tmrCheckDt.Stop();
			System.Windows.Forms.TrackBar tmpTrack = (System.Windows.Forms.TrackBar)sender;
			this.cur_hold = tmpTrack.Name;
			this.tmrGetDT.Enabled = true;
			this.tmrGetDT.Start();
		}
		/// <summary>
		/// Ends the hold begun in MouseDown. tmrGetDT is stopped before the final trackbar value is
		/// sent, then tmrCheckDt is started again. The other trackbar MouseUp handlers below keep
		/// the same order, each with its own message id.
		/// </summary>
		private void trkBHShrink_MouseUp(object sender, System.Windows.Forms.MouseEventArgs e)
		{
			this.tmrGetDT.Stop();
			this.tmrGetDT.Enabled = false;
			int msg_id = Constants.INPUTHSHRINK;
			this.cur_scaler.sendWriteMessage(msg_id, 0, this.cur_win, this.cur_op_idx, this.trkBHShrink.Value);

			this.tmrCheckDt.Start();
		}
		private void trkBVShrink_MouseDown(object sender, System.Windows.Forms.MouseEventArgs e)
		{
			this.tmrCheckDt.Stop();
			System.Windows.Forms.TrackBar tmpTrack = (System.Windows.Forms.TrackBar)sender;
			this.cur_hold = tmpTrack.Name;
			this.tmrGetDT.Enabled = true;
			this.tmrGetDT.Start();
		}
		private void trkBVShrink_MouseUp(object sender, System.Windows.Forms.MouseEventArgs e)
		{
			this.tmrGetDT.Stop();
			this.tmrGetDT.Enabled = false;
			int msg_id = Constants.INPUTVSHRINK;
			this.cur_scaler.sendWriteMessage(msg_id, 0, this.cur_win, this.cur_op_idx, this.trkBVShrink.Value);

			this.tmrCheckDt.Start();
		}
		private void trkBHZoom_MouseDown(object sender, System.Windows.Forms.MouseEventArgs e)
		{
			this.tmrCheckDt.Stop();
			System.Windows.Forms.TrackBar tmpTrack = (System.Windows.Forms.TrackBar)sender;
			this.cur_hold = tmpTrack.Name;
			this.tmrGetDT.Enabled = true;
			this.tmrGetDT.Start();
		}
		private void trkBHZoom_MouseUp(object sender, System.Windows.Forms.MouseEventArgs e)
		{
			this.tmrGetDT.Stop();
			this.tmrGetDT.Enabled = false;
			int msg_id = Constants.INPUTHZOOM;
			this.cur_scaler.sendWriteMessage(msg_id, 0, this.cur_win, this.cur_op_idx, this.trkBHZoom.Value);

			this.tmrCheckDt.Start();
		}

		private void trkBVZoom_MouseDown(object sender, System.Windows.Forms.MouseEventArgs e)
		{
			this.tmrCheckDt.Stop();
			System.Windows.Forms.TrackBar tmpTrack = (System.Windows.Forms.TrackBar)sender;
			this.cur_hold = tmpTrack.Name;
			this.tmrGetDT.Enabled = true;
			this.tmrGetDT.Start();
		}
		private void trkBVZoom_MouseUp(object sender, System.Windows.Forms.MouseEventArgs e)
		{
			this.tmrGetDT.Stop();
			this.tmrGetDT.Enabled = false;
			int msg_id = Constants.INPUTVZOOM;
			this.cur_scaler.sendWriteMessage(msg_id, 0, this.cur_win, this.cur_op_idx, this.trkBVZoom.Value);

			this.tmrCheckDt.Start();
		}
		private void trkbCropH_MouseDown(object sender, MouseEventArgs e)
		{
			this.tmrCheckDt.Stop();
			System.Windows.Forms.TrackBar tmpTrack = (System.Windows.Forms.TrackBar)sender;
			this.cur_hold = tmpTrack.Name;
			this.tmrGetDT.Enabled = true;
			this.tmrGetDT.Start();
		}
		private void trkbCropH_MouseUp(object sender, MouseEventArgs e)
		{
			this.tmrGetDT.Stop();
			this.tmrGetDT.Enabled = false;

			int msg_id = Constants.CROP_AMT_H;
			this.cur_scaler.sendWriteMessage(msg_id, 0, this.cur_win, this.cur_op_idx, this.trkbCropH.Value);

			this.tmrCheckDt.Start();
		}
		private void trkbCropV_MouseDown(object sender, MouseEventArgs e)
		{
			this.tmrCheckDt.Stop();
			System.Windows.Forms.TrackBar tmpTrack = (System.Windows.Forms.TrackBar)sender;
			this.cur_hold = tmpTrack.Name;
			this.tmrGetDT.Enabled = true;
			this.tmrGetDT.Start();
		}
		private void trkbCropV_MouseUp(object sender, MouseEventArgs e)
		{
			this.tmrGetDT.Stop();
			this.tmrGetDT.Enabled = false;

			int msg_id = Constants.CROP_AMT_V;
			this.cur_scaler.sendWriteMessage(msg_id, 0, this.cur_win, this.cur_op_idx, this.trkbCropV.Value);

			this.tmrCheckDt.Start();
		}
		/// <summary>
		/// Sends whatever txtPanH holds when the button is released, bounded by PANMIN..PANMAX.
		/// Text that does not parse sends nothing, but tmrCheckDt is still restarted.
		/// </summary>
		private void btnPanHMinus_MouseUp(object sender, System.Windows.Forms.MouseEventArgs e)
		{
			this.tmrGetDT.Stop();
			this.tmrGetDT.Enabled = false;
			int val;

			if (Int32.TryParse(this.txtPanH.Text, out val))
			{
				val = Good_val(val, PANMIN, PANMAX);
				int msg_id = Constants.INPUT_WINSIZE_H;
				this.cur_scaler.sendWriteMessage(msg_id, 0, this.cur_win, this.cur_op_idx, val);
			}

			this.tmrCheckDt.Start();
		}
		private void btnPanVMinus_MouseUp(object sender, System.Windows.Forms.MouseEventArgs e)
		{
			this.tmrGetDT.Stop();
			this.tmrGetDT.Enabled = false;
			int val;

			if (Int32.TryParse(this.txtPanV.Text, out val))
			{
				val = Good_val(val, PANMIN, PANMAX);
				int msg_id = Constants.INPUT_WINSIZE_V;
				this.cur_scaler.sendWriteMessage(msg_id, 0, this.cur_win, this.cur_op_idx, val);
			}

			this.tmrCheckDt.Start();
		}
		private void btnPosHMinus_MouseUp(object sender, System.Windows.Forms.MouseEventArgs e)
		{
			this.tmrGetDT.Stop();
			this.tmrGetDT.Enabled = false;
			int val;
			if (Int32.TryParse(this.txtPosH.Text, out val))
			{
				val = Good_val(val, POSMIN, POSMAX);

				int msg_id = Constants.OUT_WIN_H;
				this.cur_scaler.sendWriteMessage(msg_id, 0, this.cur_win, this.cur_op_idx, val);
			}
			this.tmrCheckDt.Start();
		}
		/// <summary>
		/// Besides the usual write, this handler also stores the button's Name in cur_hold.
		/// </summary>
		private void btnPosVMinus_MouseUp(object sender, System.Windows.Forms.MouseEventArgs e)
		{
			System.Windows.Forms.Button tmpButton = (System.Windows.Forms.Button)sender;
			this.cur_hold = tmpButton.Name;

			this.tmrGetDT.Stop();
			this.tmrGetDT.Enabled = false;
			int val;
			if (Int32.TryParse(this.txtPosV.Text, out val))
			{
				val = Good_val(val, POSMIN, POSMAX);

				int msg_id = Constants.OUT_WIN_V;
				this.cur_scaler.sendWriteMessage(msg_id, 0, this.cur_win, this.cur_op_idx, val);
			}
			this.tmrCheckDt.Start();
		}


		/// <summary>
		/// For b7000 units Mode_winDisplay is called before cur_op_idx changes, so at that moment
		/// the field still holds the old output and the argument holds the new one. UpdateScreen
		/// then runs against the new output.
		/// </summary>
		private void combOutput_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			if (this.cur_scaler.b7000)
			{
				this.Mode_winDisplay(cur_scaler.mode, this.combOutput.SelectedIndex);
			}
			this.cur_op_idx = this.combOutput.SelectedIndex;
			this.UpdateScreen(true, false);

			// The single & evaluates both sides, so productLabel.Contains runs even for output 0.
			// Only outputs above 0 on a unit whose label contains "2375A" disable the tab control;
			// every other case enables it again.
			if (this.cur_op_idx > 0 & cur_scaler.productLabel.Contains("2375A"))
			{
				this.tabControl1.Enabled = false;
			}
			else
			{
				this.tabControl1.Enabled = true;
			}

		}
		private void tmrCheckDt_Tick(object sender, EventArgs e)
		{

		}


		/// <summary>
		/// Screen first, then labels only when bHasLabels is set, then, only with bHasAudio, the
		/// two channel getters followed by UpdateAudio.
		/// </summary>
		private void UpdateAll()
		{
			UpdateScreen(false, false);

			if (this.cur_scaler.bHasLabels)
				UpdateLabels();

			if (this.cur_scaler.bHasAudio)
			{
				this.Get_Active_Ch();
				this.Get_Audio_Ch();

				this.UpdateAudio();
			}
		}

		/// <summary>
		/// The MouseUp flag marks the next SelectedIndexChanged as a user choice, so only that
		/// change is written to the unit. Index changes made by code while the flag is false send
		/// nothing.
		/// </summary>
		private void combOutputResolution_MouseUp(object sender, MouseEventArgs e)
		{
			this.bSetRes = true;
		}

		/// <summary>
		/// Reads the resolution from window 0 of the current output. The unit's value is one-based:
		/// for example, val 3 selects combo index 2. Only values from 1 to Items.Count - 1 are
		/// taken. Anything else leaves cur_res_idx alone, so it is compared again on the next call.
		/// bSetRes is false here unless the user just clicked, so the selection is not written
		/// back.
		/// </summary>
		private void UpdateResolution()
		{
			int val = cur_scaler.s_output[cur_op_idx].s_win[0].dt_win[Constants.DT_OUT_RES];
			if (val != this.cur_res_idx)
			{
				if (val > 0 & val < this.combOutputResolution.Items.Count)
				{
					this.cur_res_idx = val;
					this.combOutputResolution.SelectedIndex = this.cur_res_idx - 1;
				}
			}
		}

		/// <summary>
		/// The output type is used as a zero-based combo index without a range check, unlike the
		/// resolution.
		/// </summary>
		private void UpdateOutputType()
		{
			int val = cur_scaler.s_output[cur_op_idx].s_win[0].dt_win[Constants.DT_OUT_TYP];

			if (val != this.cur_res_type)
			{
				this.cur_res_type = val;
				this.combOutputType.SelectedIndex = this.cur_res_type;
			}
		}
		/// <summary>
		/// Scans every source whose iChip equals cur_src_chip; there is no break, so if several
		/// match, the last one wins. The index is looked up in cboSources even for audio, so
		/// combSrcAudio must list sources in the same order. combSource_Source is only re-indexed
		/// while bStart is false.
		/// </summary>
		private void get_src_index(bool bAudio)
		{
			foreach (clsSource tsrc in cur_scaler.lst_Src)
			{
				if ((tsrc.iChip == this.cur_src_chip))
				{
					if (bAudio)
						this.combSrcAudio.Text = tsrc.src;
					else
					{
						this.cboSources.Text = tsrc.src;
						this.combSource_Source.Text = tsrc.src;
					}
					this.cur_source = tsrc;
					for (int i = 0; i < this.cboSources.Items.Count; i++)
					{
						if ((tsrc.src == this.cboSources.Items[i].ToString()))
						{
							this.cur_src_idx = i;
							if (bAudio)
								this.combSrcAudio.SelectedIndex = this.cur_src_idx;
							else
							{
								this.cboSources.SelectedIndex = this.cur_src_idx;
								if (!this.bStart)
								{
									this.combSource_Source.SelectedIndex = this.cur_src_idx;
								}
							}
						}
					}
				}
			}

		}
		/// <summary>
		/// get_src_index runs only when the value at index 150 differs from cur_src_chip, which
		/// avoids re-selecting the combos on every refresh.
		/// </summary>
		private void UpdateSource(bool bAudio)
		{
			int val = cur_scaler.s_output[cur_op_idx].s_win[0].dt_win[150];

			if (cur_src_chip != val)
			{
				this.cur_src_chip = val;
				this.get_src_index(bAudio);
			}
		}
		/// <summary>
		/// The flag is cleared after one write, so later index changes made from code send nothing
		/// until the next MouseUp.
		/// </summary>
		private void combOutputResolution_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			if (this.bSetRes)
			{
				this.SetResolution();
				this.bSetRes = false;
			}
		}

		/// <summary>
		/// Same one-shot gating as combOutputResolution_MouseUp, for the output type.
		/// </summary>
		private void combOutputType_MouseUp(object sender, MouseEventArgs e)
		{
			this.bSetOutputType = true;
		}
		private void combOutputType_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			if (this.bSetOutputType)
			{
				this.SetOutputType();
				this.bSetOutputType = false;
			}
		}
		private void trk_HSize_Scroll(object sender, EventArgs e)
		{
			this.txtHSize.Text = Good_val(trk_HSize.Value, LBL_SIZEMIN, LBL_SIZEMAX).ToString();
		}

		/// <summary>
		/// ValueChanged also fires when code sets Value, as txtHSize_KeyUp does, so the text box is
		/// rewritten with the bounded number while the user types.
		/// </summary>
		private void trk_HSize_ValueChanged(object sender, EventArgs e)
		{
			this.txtHSize.Text = Good_val(trk_HSize.Value, LBL_SIZEMIN, LBL_SIZEMAX).ToString();
		}
		private void trk_VSize_ValueChanged(object sender, EventArgs e)
		{
			this.txtVSize.Text = Good_val(trk_VSize.Value, LBL_SIZEMIN, LBL_SIZEMAX).ToString();
		}
		private void trk_VSize_Scroll(object sender, EventArgs e)
		{
			this.txtVSize.Text = Good_val(trk_VSize.Value, LBL_SIZEMIN, LBL_SIZEMAX).ToString();
		}
		/// <summary>
		/// The starting value is replaced by TryParse, which sets val to 0 on failure. Typing 5
		/// gives trk_HSize 5, and ValueChanged rewrites the text as "5". The unit receives 4,
		/// because it counts from 0. The window argument is 'A' rather than cur_win.
		/// </summary>
		private void txtHSize_KeyUp(object sender, KeyEventArgs e)
		{
			int val = trk_HSize.Value;
			if (int.TryParse(this.txtHSize.Text, out val))
			{
				// valid fine tune values are 1-9
				val = Good_val(val, LBL_SIZEMIN, LBL_SIZEMAX);

				this.trk_HSize.Value = val;

				int msg_id = Constants.CHR_SIZE_H;

				this.cur_scaler.sendWriteMessage(msg_id, this.cur_src_chip, 'A', this.cur_op_idx, this.trk_HSize.Value - 1);
			}

		}
		/// <summary>
		/// Vertical twin of txtHSize_KeyUp: sends trk_VSize.Value - 1 under CHR_SIZE_V.
		/// </summary>
		private void txtVSize_KeyUp(object sender, KeyEventArgs e)
		{
			int val = trk_VSize.Value;
			if (int.TryParse(this.txtVSize.Text, out val))
			{
				// valid fine tune values are 1-9
				val = Good_val(val, LBL_SIZEMIN, LBL_SIZEMAX);

				this.trk_VSize.Value = val;

				int msg_id = Constants.CHR_SIZE_V;

				this.cur_scaler.sendWriteMessage(msg_id, this.cur_src_chip, 'A', this.cur_op_idx, this.trk_VSize.Value - 1);

			}

		}

		/// <summary>
		/// Resets every foreground swatch to ControlDark before one is highlighted. A null array is
		/// skipped.
		/// </summary>
		private void Clear_ForColor()
		{
			if (pic_ForeColor != null)
			{

				foreach (PictureBox pbox in pic_ForeColor)
				{
					pbox.BackColor = System.Drawing.SystemColors.ControlDark;

				}
			}
		}
		private void Clear_BackColor()
		{
			if (pic_BackColor != null)
			{
				foreach (PictureBox pbox in pic_BackColor)
				{
					pbox.BackColor = System.Drawing.SystemColors.ControlDark;

				}
			}
		}
		/// <summary>
		/// The button's Tag holds the swatch index, which is used both to highlight pic_BackColor
		/// and as the colour code sent. A Tag that is not numeric makes Convert.ToInt16 throw.
		/// </summary>
		private void Get_BackColor(object sender, System.EventArgs e)
		{
			Button btn = (Button)sender;
			int indx1 = System.Convert.ToInt16(btn.Tag.ToString());
			this.Clear_BackColor();

			this.cur_B_Color = indx1;
			pic_BackColor[indx1].BackColor = System.Drawing.SystemColors.HotTrack;

			this.cur_scaler.sendWriteMessage(Constants.LBL_BGATTR, this.cur_src_chip, this.cur_win, this.cur_op_idx, this.cur_B_Color);
		}
		/// <summary>
		/// bEditing stays true for the send plus a 100 ms Thread.Sleep, which blocks the UI thread,
		/// and tmrCheckDt is stopped for the same span.
		/// </summary>
		private void Get_ForeColor(object sender, System.EventArgs e)
		{
			this.tmrCheckDt.Stop();
			this.bEditing = true;
			Button btn = (Button)sender;
			int indx1 = System.Convert.ToInt16(btn.Tag.ToString());
			this.Clear_ForColor();

			this.cur_F_Color = indx1;
			pic_ForeColor[indx1].BackColor = System.Drawing.SystemColors.HotTrack;

			this.cur_scaler.sendWriteMessage(Constants.LBL_FGATTR, this.cur_src_chip, this.cur_win, this.cur_op_idx, this.cur_F_Color);

			Thread.Sleep(100);
			this.bEditing = false;
			this.tmrCheckDt.Start();
		}
		/// <summary>
		/// Polls msg_back until it equals cmd. cnt1 is tested before each sleep, so the loop gives
		/// up after six sleeps, about 600 ms, and the caller cannot tell a timeout from an answer.
		/// </summary>
		private void wait(int cmd)
		{
			int cnt1 = 0;
			while (true)
			{

				if (cmd == this.cur_scaler.msg_back | cnt1 > 5) return;
				Thread.Sleep(100);
				cnt1++;
			}
		}
		private void SendFont()
		{

			this.cur_scaler.sendWriteMessage(Constants.FONTSEL, this.cur_src_chip, this.cur_win, this.cur_op_idx, this.cur_font);

		}
		/// <summary>
		/// bSetMode is true for the whole send, so btnPos_Click ignores clicks in that time. The
		/// vertical position is sent only after wait returns for the horizontal one.
		/// </summary>
		private void SendPos()
		{
			this.bSetMode = true;
			this.cur_scaler.sendWriteMessage(Constants.LBLHPOS, this.cur_src_chip, this.cur_win, this.cur_op_idx, this.cur_H_pos);
			wait(Constants.LBLHPOS);
			this.cur_scaler.sendWriteMessage(Constants.LBLVPOS, this.cur_src_chip, this.cur_win, this.cur_op_idx, this.cur_V_pos);
			this.bSetMode = false;
		}
		/// <summary>
		/// Queues a pointer/data pair for every one of the LBL_CHR_ADJ_MAX character slots on the
		/// current source. Slots past the typed text are filled with 32, the space code, so older
		/// characters are overwritten. Only the first pair is sent directly; the rest are left for
		/// the source's own queue to send.
		/// </summary>
		private void SendChar()
		{
			string mystring = this.txtLabel.Text;

			char[] charArray = mystring.ToCharArray(0, mystring.Length);
			// The length is clamped to at least 1, so an empty label still enters the first loop
			// at index 0 and sends a space there. Text longer than LBL_CHR_ADJ_MAX is cut off at
			// that length.
			int len1 = Good_val(mystring.Length, LBL_CHR_ADJ_MIN, LBL_CHR_ADJ_MAX);

			if (len1 > 0)
			{
				int cmd;
				// With label "ABC", slots 0, 1 and 2 get 65, 66 and 67, and each slot's pointer is
				// queued just before its data.
				for (int i = 0; i < len1; i++)
				{
					// progWrite's range is set by Write_LBL, which shows the bar before calling
					// SendChar.
					this.progWrite.Value = i;
					cmd = Constants.LBLCHRPTR;
					this.cur_source.addtoWrite(cmd, i);// msg_id, dt
					cmd = Constants.LBLCHRDT;
					// Convert.ToByte throws OverflowException for any character above code 255, so
					// the label must be 8-bit text.
					this.cur_source.addtoWrite(cmd, (int)Convert.ToByte(i < charArray.Length ? charArray[i] : ' '));
					if (i == 0) this.cur_source.sendNextMsg();
				}
				for (int i = len1; i < LBL_CHR_ADJ_MAX; i++)
				{
					this.progWrite.Value = i;
					cmd = Constants.LBLCHRPTR;
					this.cur_source.addtoWrite(cmd, i);
					cmd = Constants.LBLCHRDT;
					this.cur_source.addtoWrite(cmd, 32);
					if (i == 0) this.cur_source.sendNextMsg();
				}
				this.progWrite.Visible = false;
			}

		}
		/// <summary>
		/// Blocking variant: each pointer and data write goes straight through
		/// cur_scaler.sendWriteMessage and waits for its echo through wait, up to about 600 ms per
		/// message, instead of queuing on cur_source.
		/// </summary>
		private void SendChar_old()
		{
			string mystring = this.txtLabel.Text;

			char[] charArray = mystring.ToCharArray(0, mystring.Length);
			int len1 = Good_val(mystring.Length, LBL_CHR_ADJ_MIN, LBL_CHR_ADJ_MAX);

			if (len1 > 0)
			{

				for (int i = 0; i < len1; i++)
				{
					this.progWrite.Value = i;
					this.cur_scaler.sendWriteMessage(Constants.LBLCHRPTR, this.cur_src_chip, this.cur_win, this.cur_op_idx, i);
					wait(Constants.LBLCHRPTR);

					this.cur_scaler.sendWriteMessage(Constants.LBLCHRDT, this.cur_src_chip, this.cur_win, this.cur_op_idx, (int)Convert.ToByte(i < charArray.Length ? charArray[i] : ' '));

					wait(Constants.LBLCHRDT);
				}
				for (int i = len1; i < LBL_CHR_ADJ_MAX; i++)
				{
					this.progWrite.Value = i;
					this.cur_scaler.sendWriteMessage(Constants.LBLCHRPTR, this.cur_src_chip, this.cur_win, this.cur_op_idx, i);
					wait(Constants.LBLCHRPTR);

					this.cur_scaler.sendWriteMessage(Constants.LBLCHRDT, this.cur_src_chip, this.cur_win, this.cur_op_idx, 32);

					wait(Constants.LBLCHRDT);
				}
				this.progWrite.Visible = false;
			}

		}
		private void btnWrite_Click(object sender, EventArgs e)
		{
			Write_LBL();
		}
		/// <summary>
		/// Sets position (0, 0) and clears the position text; nothing is sent.
		/// </summary>
		private void Set_Label_Off()
		{
			cur_H_pos = 0;
			cur_V_pos = 0;
			lblPosition.Text = "";
		}
		/// <summary>
		/// Sets the fixed position (2, 3) and shows it; nothing is sent.
		/// </summary>
		private void Set_Def_LabelOn()
		{
			cur_H_pos = 2;
			cur_V_pos = 3;
			lblPosition.Text = "( " + cur_H_pos.ToString() + " , " + cur_V_pos.ToString() + " )";

		}

		/// <summary>
		/// Maps a 0-8 button index onto a 3 by 3 grid counted from 1: pos 5 gives H = 5 / 3 + 1 = 2
		/// and V = 5 % 3 + 1 = 3, and pos 8 gives (3, 3).
		/// </summary>
		private void Set_Position(int pos)
		{
			cur_H_pos = (pos / 3) + 1;
			cur_V_pos = (pos % 3) + 1;
			lblPosition.Text = "( " + cur_H_pos.ToString() + " , " + cur_V_pos.ToString() + " )";
		}
		/// <summary>
		/// The radio button's Tag is the grid index. Clicks that arrive while SendPos is running
		/// are ignored.
		/// </summary>
		private void btnPos_Click(object sender, EventArgs e)
		{
			if (!bSetMode)
			{
				RadioButton rbtn = (RadioButton)sender;
				int indx1 = System.Convert.ToInt16(rbtn.Tag.ToString());
				Set_Position(indx1);
				SendPos();
			}
		}
		/// <summary>
		/// Writes only after combFont_MouseUp or combFont_KeyUp has set bSetFont. A SelectedIndex
		/// of -1, meaning no item, is not sent. The flag is cleared and tmrCheckDt restarted either
		/// way.
		/// </summary>
		private void combFont_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			if (bSetFont)
			{
				this.cur_font = this.combFont.SelectedIndex;

				if (cur_font >= 0)
				{
					this.SendFont();
				}

				bSetFont = false;
				this.tmrCheckDt.Start();
			}

		}
		/// <summary>
		/// Matches sources by display name and stops at the first match, loading that source's last
		/// written label into txtLabel. UpdateLabels runs even when no source matches.
		/// </summary>
		private void cboSources_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			foreach (clsSource tsrc in cur_scaler.lst_Src)
			{
				if ((tsrc.src == this.cboSources.Text))
				{
					this.cur_src_chip = tsrc.iChip;
					this.cur_source = tsrc;
					this.txtLabel.Text = this.cur_source.strDisplay_Label;
					this.cur_src_idx = this.cboSources.SelectedIndex;
					break;
				}
			}
			UpdateLabels();

		}

		private void btnBlue_F_Click(object sender, EventArgs e)
		{
			Get_ForeColor(sender, e);
		}
		/// <summary>
		/// A value of 0 skips everything, including stopping tmrGetDT. Otherwise the horizontal
		/// size is sent as Value - 1 and wait holds for its echo before tmrCheckDt restarts; the
		/// vertical handler below does not wait.
		/// </summary>
		private void trk_HSize_MouseUp(object sender, MouseEventArgs e)
		{

			if (trk_HSize.Value > 0)
			{
				this.tmrGetDT.Stop();
				this.tmrGetDT.Enabled = false;
				int msg_id = Constants.CHR_SIZE_H;

				this.cur_scaler.sendWriteMessage(msg_id, this.cur_src_chip, this.cur_win, this.cur_op_idx, trk_HSize.Value - 1);

				wait(msg_id);
				tmrCheckDt.Start();
			}

		}
		private void trk_VSize_MouseUp(object sender, MouseEventArgs e)
		{
			if (trk_VSize.Value > 0)
			{
				this.tmrGetDT.Stop();
				this.tmrGetDT.Enabled = false;
				int msg_id = Constants.CHR_SIZE_V;
				this.cur_scaler.sendWriteMessage(msg_id, this.cur_src_chip, this.cur_win, this.cur_op_idx, trk_VSize.Value - 1);
				tmrCheckDt.Start();
			}
		}
		private void combFont_MouseUp(object sender, MouseEventArgs e)
		{
			this.bSetFont = true;
		}

		private void combFont_KeyUp(object sender, KeyEventArgs e)
		{
			this.bSetFont = true;
		}

		/// <summary>
		/// Highlights a checked position button with HotTrack and returns an unchecked one to
		/// Control.
		/// </summary>
		private void PosChanged(object sender, System.EventArgs e)
		{
			RadioButton rbtn = (RadioButton)sender;
			if (rbtn.Checked)
			{
				rbtn.BackColor = System.Drawing.SystemColors.HotTrack;
			}
			else
			{
				rbtn.BackColor = System.Drawing.SystemColors.Control;
			}
		}

		/// <summary>
		/// Blocks the UI thread: sets writing, queues the label through SendChar, then polls every
		/// 10 ms until cur_source's MsgRead and MsgWrite are both empty. Only then is the text
		/// stored as strDisplay_Label and bEditing cleared. progWrite's 0..23 range must cover
		/// every slot index SendChar assigns to it.
		/// </summary>
		private void Write_LBL()
		{
			bool bBlink = true;
			int cnt1 = 0;
			this.progWrite.Visible = true;
			this.progWrite.Minimum = 0;
			this.progWrite.Maximum = 23;
			cur_scaler.writing = true;
			SendChar();
			Cursor.Current = Cursors.WaitCursor;

			while (bBlink)
			{

				if (cur_source.MsgRead.Count == 0 && cur_source.MsgWrite.Count == 0)
				{
					this.cur_source.strDisplay_Label = txtLabel.Text;
					cur_scaler.writing = false;
					this.bEditing = false;

					Cursor.Current = Cursors.Default;

					bBlink = false;
				}
				// A unit that does not answer leaves the queue standing, so the wait gives up after
				// about 10 s and the label is not taken as written.
				else if (++cnt1 > 1000)
				{
					cur_scaler.writing = false;
					Cursor.Current = Cursors.Default;
					bBlink = false;
				}
				Thread.Sleep(10);
			}

		}
		/// <summary>
		/// Enter asks for confirmation. Yes writes the label, and No restores the last written text
		/// from cur_source. Any other key marks the label as being edited.
		/// </summary>
		private void txtLabel_KeyDown(object sender, KeyEventArgs e)
		{
			if (e.KeyCode == Keys.Return)
			{
				DialogResult rtn;
				rtn = MessageBox.Show(this, "Do you want write label text to unit?", "Writing confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question);

				if (rtn == DialogResult.Yes)
				{
					Write_LBL();
				}
				else
				{
					txtLabel.Text = this.cur_source.strDisplay_Label;
				}
			}
			else
			{
				this.bEditing = true;
			}
		}
		private void txtLabel_Leave(object sender, EventArgs e)
		{
		}

		private void combFont_MouseDown(object sender, MouseEventArgs e)
		{

		}

		private void txtPanH_KeyDown(object sender, KeyEventArgs e)
		{

		}
		private void txtPanV_KeyDown(object sender, KeyEventArgs e)
		{
		}

		/// <summary>
		/// Mirrors the Y colour trackbar into its text box without writing; the U and V handlers
		/// below do the same.
		/// </summary>
		private void trk_Y_bColor_Scroll(object sender, EventArgs e)
		{

			this.txt_Y_bColor.Text = Convert.ToString(trk_Y_bColor.Value);
		}

		private void trk_U_bColor_Scroll(object sender, EventArgs e)
		{

			this.txt_U_bColor.Text = Convert.ToString(trk_U_bColor.Value);
		}

		private void trk_V_bColor_Scroll(object sender, EventArgs e)
		{

			this.txt_V_bColor.Text = Convert.ToString(trk_V_bColor.Value);
		}
		private void trk_Y_bColor_ValueChanged(object sender, EventArgs e)
		{
			this.txt_Y_bColor.Text = Convert.ToString(trk_Y_bColor.Value);
		}
		/// <summary>
		/// Stops tmrGetDT and sends the Y value with source chip 0 and window 'A'.
		/// </summary>
		private void trk_Y_bColor_MouseUp(object sender, MouseEventArgs e)
		{
			tmrGetDT.Stop();
			tmrGetDT.Enabled = false;
			int msg_id = Constants.FB_Y_COLOR;
			this.cur_scaler.sendWriteMessage(msg_id, 0, 'A', this.cur_op_idx, trk_Y_bColor.Value);
		}
	}
}
