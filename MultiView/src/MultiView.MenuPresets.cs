/*
 * Handles the form's menu commands, help lookup, full refresh and the five preset store and run
 * buttons. Store and run take the preset id from the clicked button's Tag and send numeric write
 * requests carrying that id to every entry in MultiView_assigned. Running a preset only starts
 * timer1; its tick stops the timer, reloads data through Refresh_after_preset and then rebuilds
 * the display canvas through Update_display. Both reload sequences keep bRefresh true until their
 * last step has run.
 */
using System;
using System.Windows.Forms;
using CommonLib;

namespace MultiView
{
    public partial class MultiView : Form
    {
        #region function section

        private void saveAsToolStripMenuItem_Click(object sender, EventArgs e)
        {
            onSave();
        }

        private void exitToolStripMenuItem_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        private void Init_Help_Tip()
        {
            // The help page path is built from the application's base directory;
            // helpToolStripMenuItem1_Click reads HelpNamespace, so this must run before help is
            // opened.
            helpProvider1.HelpNamespace = AppDomain.CurrentDomain.BaseDirectory + "help/Multiviewer.html";
        }

        private void helpToolStripMenuItem1_Click(object sender, EventArgs e)
        {
            Help.ShowHelp(this, helpProvider1.HelpNamespace);
        }

        private void btnRefresh_Click(object sender, EventArgs e)
        {
            // bRefresh is set before any reload step and cleared only after Update_resolution
            // returns.
            bRefresh = true;
            ctlMultiViewer.SelectedTab = tabAdjust;
            Check_io_data();
            Get_lstDts();
            Set_WinZ_last();
            init_load();
            Update_resolution();
            // btnConfig is enabled only once the whole reload sequence has completed.
            btnConfig.Enabled = true;
            bRefresh = false;
        }

        private void preset_store_Click(object sender, EventArgs e)
        {
            Button b = (Button)sender;
            int id = Convert.ToInt32(b.Tag);
            // The clicked store button is highlighted while the confirmation dialog is open; the
            // call after the dialog resets every store button.
            preset_store_button_color_update(false, b);
            if (MessageBox.Show(this, "Click OK to store current settings to " + b.Text, "Store Preset", MessageBoxButtons.OKCancel, MessageBoxIcon.Asterisk) == DialogResult.OK)
            {
                for (int i = 0; i < MultiView_assigned.Count; i++)
                {
                    // Each write is followed by its own sendNextMessage, so 549 and then 551 go
                    // out as two separate sends per assigned entry. Run instead queues two writes
                    // before a single send.
                    MultiView_assigned[i].addtoWrite(549, id);
                    MultiView_assigned[i].sendNextMessage();
                    MultiView_assigned[i].addtoWrite(551, id);
                    MultiView_assigned[i].sendNextMessage();
                }
            }
            pnl_display.Refresh();
            // Passing null is valid only because all=true skips the btnClicked branch.
            preset_store_button_color_update(true, null);
        }

        private void preset_run_button_color_update(Button btnClicked)
        {
            //update preset run button clicked color
            preset1_run.BackColor = preset_run_unclicked;
            preset2_run.BackColor = preset_run_unclicked;
            preset3_run.BackColor = preset_run_unclicked;
            preset4_run.BackColor = preset_run_unclicked;
            preset5_run.BackColor = preset_run_unclicked;
            // The clicked button is coloured after the reset, so clicking preset3_run leaves only
            // preset3_run in the clicked colour.
            btnClicked.BackColor = preset_run_clicked;
        }

        private void preset_store_button_color_update(bool all, Button btnClicked)
        {
            //update preset store button clicked color
            preset1_store.BackColor = preset_store_unclicked;
            preset2_store.BackColor = preset_store_unclicked;
            preset3_store.BackColor = preset_store_unclicked;
            preset4_store.BackColor = preset_store_unclicked;
            preset5_store.BackColor = preset_store_unclicked;
            // When all is false, btnClicked must be non-null.
            if (!all)
            {
                btnClicked.BackColor = preset_store_clicked;
            }
        }

        private void preset_run_Click(object sender, EventArgs e)
        {
            Button b = (Button)sender;
            int id = Convert.ToInt32(b.Tag);
            if (MessageBox.Show(this, "Click OK to run " + b.Text + ".\n\nThis may few seconds to update the display canvas.", "Run Preset", MessageBoxButtons.OKCancel, MessageBoxIcon.Asterisk) == DialogResult.OK)
            {
                for (int i = 0; i < MultiView_assigned.Count; i++)
                {
                    MultiView_assigned[i].addtoWrite(549, id);
                    MultiView_assigned[i].addtoWrite(550, id);
                    MultiView_assigned[i].sendNextMessage();
                }
                // The display is not rebuilt here; the timer tick performs the reload after its
                // interval.
                timer1.Enabled = true;
                //update preset run button clicked color
                preset_run_button_color_update(b);
            }
            // The form is repainted whether or not OK was chosen.
            this.Refresh();
        }

        /// <summary>
        /// Reloads through Get_MultiviewDts rather than the Check_io_data, Get_lstDts and
        /// Set_WinZ_last steps used by btnRefresh_Click.
        /// </summary>
        private void Refresh_after_preset()
        {
            bRefresh = true;
            Get_MultiviewDts();
            init_load();
            Update_resolution();
            bRefresh = false;
        }

        private void Update_display()
        {
            Get_lstScaler();
            Get_Scaler_res();
            // A failed input resolution read closes the form, while a failed Set_Pixel only
            // returns, leaving the steps after it undone.
            if (!Get_Input_Resolution())
            {
                this.Close();
            }
            else
            {
                Get_lstWin();
                if (!Set_Pixel())
                {
                    return;
                }
                Create_InputList();
                Display_Source();
                Get_Display_Area();
                Get_Window_Size();
                Get_size_ratio();
                Display_Window();
                // Each panel control is wired to Wins_box, and every pass also adds another
                // subscription of the three change handlers.
                foreach (System.Windows.Forms.Control ctl in pnl_display.Controls)
                {
                    Wins_box.WireControl(ctl);
                    Wins_box.ActiveChangeEvent +=new ActiveChanged(Wins_box_ActiveChangeEvent);
                    Wins_box.WindowSizeChangeEvent += new WindowSizeChanged(Wins_box_WindowSizeChangeEvent);
                    Wins_box.WindowLocationChangeEvent += new WindowLocationChanged(Wins_box_WindowLocationChangeEvent);
                }
                UpdateAll(true);
                Update_display_size();
                init_all_window_display();
            }
        }

        private void timer1_Tick(object sender, EventArgs e)
        {
            // The timer is disabled first, so each started run produces a single tick.
            timer1.Enabled = false;
            Refresh_after_preset();
            Update_display();
        }

        #endregion

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }
    }
}
