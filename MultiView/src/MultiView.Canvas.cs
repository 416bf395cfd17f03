/*
 * Drives the multiviewer canvas of the form. Get_Window_Size reads each assigned scaler's window
 * position and size registers into out_win, and Display_Window turns those entries, in the same
 * scaler-then-window order, into transparent window controls on pnl_display and layer buttons on
 * pnl_Layer and pnl_Layer2. A source button dragged onto a window of the same colour writes the
 * source selection to the unit. It then queues a read, and a one-shot timer picks up the input
 * resolution and refreshes that window's aspect ratio. The label editor loads a source's label
 * settings, maps the stored horizontal and vertical position onto a 3 by 3 button grid, and writes
 * the label text one character at a time while the UI thread waits for the unit's message queues
 * to drain. Drag fields (drag_string, drop_color, cur_src_scaler) are set on mouse down and read
 * on drop, and cur_input and cur_H_pos/cur_V_pos are shared across the label handlers.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using System.Threading;
using CommonLib;
using System.Resources;

namespace MultiView
{
    public partial class MultiView : Form
    {
        /// <summary>
        /// Rebuilds out_win from scratch, one entry per window of each assigned scaler, always from
        /// output 0. The order of entries (scaler order, then window order) is the order
        /// Display_Window relies on when it indexes out_win by a running counter.
        /// </summary>
        public void Get_Window_Size()
        {
            // Clearing first means a repeated call never leaves stale or duplicated entries, for
            // example after a scaler was removed from MultiView_assigned.
            out_win.Clear();
            foreach (Scaler scaler in MultiView_assigned)
            {
                for (int win_idx = 0; win_idx < scaler.win_numbers; win_idx++)
                {
                    Output_Pixel Out_win = new Output_Pixel();
                    Out_win.scaler_index = scaler.index;
                    Out_win.window_index = win_idx;
                    // Each entry copies four window registers: horizontal start, vertical start,
                    // horizontal size and vertical size.
                    Out_win.OUT_H_Start = scaler.s_output[0].s_win[win_idx].dt_win[SubAddress.ADDR_SW_OUTHSTART];
                    Out_win.OUT_V_Start = scaler.s_output[0].s_win[win_idx].dt_win[SubAddress.ADDR_SW_OUTVSTART];
                    Out_win.OUT_H_Size = scaler.s_output[0].s_win[win_idx].dt_win[SubAddress.ADDR_SW_OUTHSIZE];
                    Out_win.OUT_V_Size = scaler.s_output[0].s_win[win_idx].dt_win[SubAddress.ADDR_SW_OUTVSIZE];
                    out_win.Add(Out_win);
                }
            }
        }
        /// <summary>
        /// Refreshes the existing out_win entries in place from the current register values.
        /// Entries are neither added nor removed, so a change in the number of scalers or windows
        /// needs Get_Window_Size instead.
        /// </summary>
        public void Update_Window_Size()
        {
            foreach (Output_Pixel item in out_win)
            {
                foreach (Scaler scaler in MultiView_assigned)
                {
                    // Entries are tied to a scaler by its index, not by list position. The inner
                    // loop stops at the first scaler with that index.
                    if (item.scaler_index == scaler.index)
                    {
                        item.OUT_H_Start = scaler.s_output[0].s_win[item.window_index].dt_win[SubAddress.ADDR_SW_OUTHSTART];
                        item.OUT_V_Start = scaler.s_output[0].s_win[item.window_index].dt_win[SubAddress.ADDR_SW_OUTVSTART];
                        item.OUT_H_Size = scaler.s_output[0].s_win[item.window_index].dt_win[SubAddress.ADDR_SW_OUTHSIZE];
                        item.OUT_V_Size = scaler.s_output[0].s_win[item.window_index].dt_win[SubAddress.ADDR_SW_OUTVSIZE];
                        break;
                    }
                }
            }
        }
        /// <summary>
        /// Applies a new position and size to the one display window that belongs to scaler s and
        /// window win_idx, then resizes the control. Only the first matching control is updated
        /// because of the break.
        /// </summary>
        public void Update_Display_Window(Scaler s, int win_idx, int out_X, int out_Y, int out_H, int out_V)
        {
            foreach (Control win in pnl_display.Controls)
            {
                if (win.GetType().ToString() == "MultiView.TranspControl")
                {
                    TranspControl t_win = win as TranspControl;
                    if (t_win.link_scaler.index == s.index)
                    {
                        // A window is matched by its label character, which Get_cur_win produces
                        // from the window number given as text.
                        if (t_win.lbl_win == Get_cur_win(win_idx.ToString()))
                        {
                            Output_Pixel item_result;
                            item_result = t_win.out_win_pixel;
                            // The new values go into the window's out_win_pixel, the object that
                            // Set_Update_Size works from.
                            item_result.OUT_H_Start = out_X;
                            item_result.OUT_V_Start = out_Y;
                            item_result.OUT_H_Size = out_H;
                            item_result.OUT_V_Size = out_V;

                            bool IsShrink;
                            // The shrink flag is true when the window is no wider than
                            // output_res_W. For example, with output_res_W 1920, a width of 1920
                            // gives true and a width of 1921 gives false.
                            if (item_result.OUT_H_Size <= output_res_W)
                            {
                                IsShrink = true;
                            }
                            else
                                IsShrink = false;

                            // The aspect ratio is the input width over the input height as
                            // doubles, for example 1920 / 1080 ≈ 1.78.
                            t_win.cur_Aspect_ratio = (double)s.s_output[0].s_win[win_idx].input_res_H / (double)s.s_output[0].s_win[win_idx].input_res_V;
                            // Get_size_ratio is called before ratio_width and ratio_height are
                            // handed to Set_Update_Size.
                            Get_size_ratio();
                            t_win.Set_Update_Size(ratio_width, ratio_height, IsShrink);
                            break;
                        }
                    }
                }
            }
        }
        /// <summary>
        /// Rebuilds all display windows and layer buttons from out_win and the assigned scalers.
        /// Get_Window_Size must have run first, because out_win must hold at least one entry per
        /// window across all scalers, in the same order; a shorter list makes
        /// out_win[out_win_index] throw.
        /// </summary>
        public void Display_Window()
        {
            bool IsShrink;
            double win_Aspect_ratio = 1.25;

            // All three panels are emptied first so that calling this again replaces the controls
            // instead of stacking duplicates.
            pnl_display.Controls.Clear();
            pnl_Layer.Controls.Clear();
            pnl_Layer2.Controls.Clear();

            int out_win_index = 0;
            // One tooltip object is shared by every layer button created in this pass.
            ToolTip layer_toolTip = new ToolTip();
            layer_toolTip.AutoPopDelay = 5000;
            layer_toolTip.InitialDelay = 1000;
            layer_toolTip.ReshowDelay = 500;
            layer_toolTip.ShowAlways = true;

            // s_idx selects both the scaler and its colour, so display_color needs at least as
            // many entries as MultiView_assigned.
            for (int s_idx = 0; s_idx < MultiView_assigned.Count; s_idx++)
            {
                Scaler s = MultiView_assigned[s_idx];

                // Each scaler's position in the list is stored as MultiViewer_index, which
                // Update_Layer_Display later uses to count the windows of scalers listed after it.
                s.MultiViewer_index = s_idx;
                for (int win_idx = 0; win_idx < s.win_numbers; win_idx++)
                {
                    TranspControl win = new TranspControl(true);
                    win.link_scaler = s;

                    // Layer indexes count down across all windows. With 4 windows in total, the
                    // first window gets 4, the next 3, and the last 1.
                    if ((out_win.Count - out_win_index) >= 0)
                    {
                        win.layer_index = out_win.Count - out_win_index;
                    }
                    // The window control shares its out_win entry, so later size updates made
                    // through out_win_pixel act on that entry.
                    win.out_win_pixel = out_win[out_win_index];

                    // The shrink flag uses the same rule as in Update_Display_Window: a width up
                    // to output_res_W counts as shrinking.
                    if (out_win[out_win_index].OUT_H_Size <= output_res_W)
                    {
                        IsShrink = true;
                    }
                    else
                    {
                        IsShrink = false;
                    }
                    // The counter is advanced before Add_Layer/Add_Layer2 are called, so the Tag
                    // of a layer button is 1-based: the first window overall gets Tag 1.
                    out_win_index++;

                    // The aspect ratio is taken from the stored input resolution of this window.
                    // It becomes both the default and the current ratio before the control is
                    // sized.
                    win_Aspect_ratio = ((double)s.s_output[0].s_win[win_idx].input_res_H / (double)s.s_output[0].s_win[win_idx].input_res_V);
                    win.Aspect_ratio_def = win.cur_Aspect_ratio = win_Aspect_ratio;
                    win.Set_Update_Size(ratio_width, ratio_height, IsShrink);
                    // A zero in the window's enable register marks the control disabled, and any
                    // other value enables it.
                    if (s.s_output[0].s_win[win_idx].dt_win[SubAddress.ADDR_ENABLE] == 0)
                    {
                        win.bEnable = false;
                    }
                    else
                    {
                        win.bEnable = true;
                    }
                    // Control names combine the scaler name and the window number, for example a
                    // scaler named S1 gives S10 for its first window.
                    win.Name = s.scalerName + win_idx;
                    // A window takes its scaler's colour. pnl_win_DragOver only accepts a drop
                    // when this colour equals the colour of the dragged source button, which ties
                    // sources to windows of the matching scaler.
                    win.BackColor = display_color[s_idx];
                    win.Opacity = 60;

                    win.AllowDrop = true;
                    // The window ID character is what Update_src_display and the register index
                    // arithmetic (lbl_win - SCRNCHAR) work from.
                    win.lbl_win = s.s_output[0].s_win[win_idx].winID;

                    win.DragOver += new DragEventHandler(this.pnl_win_DragOver);
                    win.DragDrop += new DragEventHandler(this.pnl_win_DragDrop);
                    // The window's active source chip comes from its register.
                    win.Selected_src_chip = Get_active_src(s, win_idx);
                    // The label shows the scaler name and, on a second line, the first source of
                    // this scaler whose chip matches. If none matches, lbl_src keeps whatever the
                    // new control set.
                    for (int src_count = 0; src_count < s.lst_Src.Count; src_count++)
                    {
                        if (s.lst_Src[src_count].iChip == win.Selected_src_chip)
                        {
                            win.lbl_src = s.scalerName + "\r\n" + s.lst_Src[src_count].src;
                            break;
                        }
                    }
                    pnl_display.Controls.Add(win);

                    // Layer buttons of the first scaler go to pnl_Layer, and those of every other
                    // scaler go to pnl_Layer2.
                    if (s_idx == 0)
                    {
                        Add_Layer(s, out_win_index, s_idx, win_idx, layer_toolTip);
                    }
                    else
                    {
                        Add_Layer2(s, out_win_index, s_idx, win_idx, layer_toolTip);
                    }
                }
            }
        }
        /// <summary>
        /// Creates one push-button style radio button in pnl_Layer for a window of the first
        /// scaler. It carries the window's ID as text, the scaler colour, the linked scaler and
        /// window index, and the 1-based out_win position in Tag.
        /// </summary>
        private void Add_Layer(Scaler s, int out_win_index, int s_idx, int win_idx, ToolTip layer_toolTip)
        {
            Layer_ctl rdo_layer = new Layer_ctl();
            // Tag holds the already-advanced counter, so it is 1-based; LayerWin_CheckedChanged
            // parses it back.
            rdo_layer.Tag = out_win_index;
            rdo_layer.Appearance = Appearance.Button;
            rdo_layer.AutoSize = false;
            rdo_layer.Margin = new System.Windows.Forms.Padding(2, 0, 4, 0);
            // The width is 6 pixels less than the panel, which leaves room for the 2 px left and 4
            // px right margin set above.
            rdo_layer.Width = this.pnl_Layer.Size.Width - 6;
            rdo_layer.Text = s.s_output[0].s_win[win_idx].winID.ToString();
            rdo_layer.TextAlign = ContentAlignment.MiddleCenter;
            rdo_layer.BackColor = display_color[s_idx];
            rdo_layer.CheckedChanged += new System.EventHandler(this.LayerWin_CheckedChanged);

            rdo_layer.MouseDown += new MouseEventHandler(this.LayerWin_MouseDown);

            rdo_layer.linked_scaler = s;
            rdo_layer.window_index = win_idx;
            int layer_idx = s.s_output[0].s_win[win_idx].dt_win[196];
            layer_toolTip.SetToolTip(rdo_layer, "Dragdrop to Adjust layer");
            pnl_Layer.Controls.Add(rdo_layer);
        }
        /// <summary>
        /// Builds the same layer button as Add_Layer, with the same wiring, but places it in
        /// pnl_Layer2 for windows of the second and later scalers.
        /// </summary>
        private void Add_Layer2(Scaler s, int out_win_index, int s_idx, int win_idx, ToolTip layer_toolTip)
        {
            Layer_ctl rdo_layer = new Layer_ctl();
            rdo_layer.Tag = out_win_index;
            rdo_layer.Appearance = Appearance.Button;
            rdo_layer.AutoSize = false;
            rdo_layer.Margin = new System.Windows.Forms.Padding(2, 0, 4, 0);
            rdo_layer.Width = this.pnl_Layer2.Size.Width - 6;
            rdo_layer.Text = s.s_output[0].s_win[win_idx].winID.ToString();
            rdo_layer.TextAlign = ContentAlignment.MiddleCenter;
            rdo_layer.BackColor = display_color[s_idx];
            rdo_layer.CheckedChanged += new System.EventHandler(this.LayerWin_CheckedChanged);

            rdo_layer.MouseDown += new MouseEventHandler(this.LayerWin_MouseDown);

            rdo_layer.linked_scaler = s;
            rdo_layer.window_index = win_idx;
            int layer_idx = s.s_output[0].s_win[win_idx].dt_win[196];
            layer_toolTip.SetToolTip(rdo_layer, "Dragdrop to Adjust layer");
            pnl_Layer2.Controls.Add(rdo_layer);
        }
        /// <summary>
        /// Recomputes each pnl_Layer button's layer index and reorders the panel's children to
        /// match. Only pnl_Layer is reordered.
        /// </summary>
        private void Update_Layer_Display()
        {
            int layer_index = 0;
            foreach (Layer_ctl item in pnl_Layer.Controls)
            {
                // The starting value is the window's layer register, which is local to its scaler.
                layer_index = item.linked_scaler.s_output[0].s_win[item.window_index].dt_win[196];
                // For every scaler except the last in MultiViewer order, the windows of all
                // scalers with a higher MultiViewer_index are added. For example, with two scalers
                // of 4 windows each, a first-scaler window whose register holds 2 gets 2 + 4 = 6.
                if (item.linked_scaler.MultiViewer_index < MultiView_assigned.Count - 1)
                {
                    int wins_behind = 0;
                    for (int s_idx = 0; s_idx < MultiView_assigned.Count; s_idx++)
                    {
                        if (MultiView_assigned[s_idx].MultiViewer_index > item.linked_scaler.MultiViewer_index)
                            wins_behind = wins_behind + MultiView_assigned[s_idx].win_numbers;
                    }
                    layer_index = layer_index + wins_behind;
                }
                item.layer_index = layer_index;
            }
            // For each child position i, the first button whose layer index equals i is moved to
            // position i. Buttons whose index falls outside 0 to Count-1 keep their current place.
            for (int i = 0; i < pnl_Layer.Controls.Count; i++)
            {
                foreach (Layer_ctl item in pnl_Layer.Controls)
                {
                    if (i == item.layer_index)
                    {
                        pnl_Layer.Controls.SetChildIndex(item, i);
                        break;
                    }
                }
            }
        }
        /// <summary>
        /// Pressing a layer button starts a move drag that carries the button itself as data.
        /// </summary>
        private void LayerWin_MouseDown(object sender, MouseEventArgs e)
        {
            Layer_ctl selectedValue = (Layer_ctl)sender;
            selectedValue.DoDragDrop(selectedValue, DragDropEffects.Move);

        }
        /// <summary>
        /// Marks the checked layer button in red and the unchecked ones in black. TryParse leaves
        /// the parsed index at 0 when Tag is not a number.
        /// </summary>
        private void LayerWin_CheckedChanged(object sender, EventArgs e)
        {
            int out_win_index = 0;
            if (((RadioButton)sender).Checked)
            {
                ((RadioButton)sender).ForeColor = Color.Red;
                int.TryParse(((RadioButton)sender).Tag.ToString(), out out_win_index);
            }
            else
            {
                ((RadioButton)sender).ForeColor = Color.Black;
            }
        }
        /// <summary>
        /// Register 2 of the window is read as the window's active source chip. It is compared with
        /// the iChip values of lst_Src and of the source buttons.
        /// </summary>
        private int Get_active_src(Scaler s, int win_index)
        {
            return s.s_output[0].s_win[win_index].dt_win[2];
        }
        /// <summary>
        /// bInputBG chooses between a translucent green output panel (alpha 80 of 255) with lblBG
        /// shown, and a transparent panel with lblBG removed.
        /// </summary>
        private void GetInputBG()
        {
            if (bInputBG)
            {
                pnl_Output.BackColor = Color.FromArgb(80, 192, 255, 192);
                pnl_Output.Controls.Add(lblBG);
            }
            else
            {
                pnl_Output.BackColor = Color.Transparent;
                pnl_Output.Controls.Remove(lblBG);
            }
        }
        /// <summary>
        /// Handles a source dropped on a display window. It writes the new source selection, queues
        /// a read of the input resolution, and starts a one-shot timer whose tick applies the
        /// result.
        /// </summary>
        private void pnl_win_DragDrop(object sender, DragEventArgs e)
        {
            string scaler_name, src_name;
            TranspControl win = (TranspControl)sender;
            // The colour check repeats the DragOver rule, and the Copy effect is only set by
            // pnl_win_DragOver, so drops that DragOver rejected do nothing here.
            if (win.BackColor == drop_color)
            {
                if (e.Effect == DragDropEffects.Copy)
                {
                    // The window label becomes the dragged button text at once, in the form scaler
                    // name, CR LF, source label.
                    win.lbl_src = drag_string;
                    win.Focus();
                    scaler_name = Get_scaler_name();
                    src_name = Get_Src_name();
                    Set_Selected_Src(win.lbl_win, scaler_name, src_name);
                    // get input resolution.
                    Thread.Sleep(300);
                    // The UI thread sleeps 300 ms after the selection write before queuing a read
                    // of register 248 on the same window; sendNextMessage starts the queued
                    // message.
                    int cmd = 248;
                    cur_src_scaler.s_output[0].s_win[win.lbl_win - SCRNCHAR].addtoRead(cmd, 0);
                    cur_src_scaler.sendNextMessage();
                    // The window index is the label character minus SCRNCHAR, the same arithmetic
                    // Set_Selected_Src uses.
                    input_res_win_idx = win.lbl_win - SCRNCHAR;
                    input_res_c = win;
                    // input_res_c is the dropped control itself, so its link_scaler and lbl_win
                    // are replaced with cur_scaler and cur_win. Auto_Update_aspect later finds the
                    // window by these two values.
                    input_res_c.link_scaler = cur_scaler;
                    input_res_c.lbl_win = cur_win;
                    InputRes_timer.Interval = 1000;
                    // A handler is added on every drop and removed again in InputRes_timer_Tick,
                    // which makes each tick a one-shot pass for the latest drop.
                    InputRes_timer.Tick += new EventHandler(InputRes_timer_Tick);
                    win.Invalidate();
                    InputRes_timer.Enabled = true;
                }
            }
        }
        /// <summary>
        /// Runs one second after a drop. It stops the timer first, then reads the selected input
        /// resolution index from the window registers, resolves it to a width and height, and
        /// refreshes the window's aspect ratio.
        /// </summary>
        private void InputRes_timer_Tick(object sender, EventArgs e)
        {
            int input_res_H = 0;
            int input_res_V = 0;
            // Disabling the timer before anything else keeps the tick from repeating while this
            // pass runs.
            InputRes_timer.Enabled = false;
            if (input_res_c != null)
            {
                cur_src_scaler.s_output[0].s_win[input_res_win_idx].input_res_index = cur_src_scaler.s_output[0].s_win[input_res_win_idx].dt_win[SubAddress.ADDR_IN_SELECTED_RESOLUTION];
                // An index of 0 leaves the stored resolution and aspect ratio unchanged.
                if (cur_src_scaler.s_output[0].s_win[input_res_win_idx].input_res_index > 0)
                {
                    Get_resolution_info(cur_src_scaler, cur_src_scaler.s_output[0].s_win[input_res_win_idx].input_res_index, out input_res_H, out input_res_V);
                    cur_src_scaler.s_output[0].s_win[input_res_win_idx].input_res_H = input_res_H;
                    cur_src_scaler.s_output[0].s_win[input_res_win_idx].input_res_V = input_res_V;
                    // The new ratio, width over height, replaces both the current and the default
                    // aspect ratio of the dropped control, for example 1280 / 720 ≈ 1.78.
                    input_res_c.cur_Aspect_ratio = input_res_c.Aspect_ratio_def = (double)input_res_H / (double)input_res_V;
                    Auto_Update_aspect();
                }
            }
            // Removing a new delegate for the same method and target unsubscribes the handler
            // added in pnl_win_DragDrop. This runs whether or not a resolution was found.
            InputRes_timer.Tick -= new EventHandler(InputRes_timer_Tick);
        }
        /// <summary>
        /// Tells the display window that matches cur_scaler and cur_win to refit its aspect ratio.
        /// It then updates the window size through Update_win_size_aspect and sets _update_winbox.
        /// </summary>
        private void Auto_Update_aspect()
        {
            TranspControl ctl = null;
            foreach (Control win in pnl_display.Controls)
            {
                if (win.GetType().ToString() == "MultiView.TranspControl")
                {
                    if (((TranspControl)win).link_scaler == cur_scaler)
                    {
                        if (((TranspControl)win).lbl_win == cur_win)
                        {
                            ((TranspControl)win).Update_Aspect_ratio(true);
                            ctl = win as TranspControl;
                            break;
                        }
                    }
                }
            }
            // This call runs even when no matching control was found. It uses the form's win_idx
            // field together with cur_scaler and cur_win.
            Update_win_size_aspect(cur_scaler, cur_win, win_idx);
            _update_winbox = true;
        }
        /// <summary>
        /// Returns the text before the first CR. For "S1\r\nHDMI" this gives "S1".
        /// </summary>
        private string Get_scaler_name()
        {
            string[] result = new string[2];
            result = drag_string.Split('\r');
            return result[0];
        }
        /// <summary>
        /// Returns the trimmed text after the first LF. For "S1\r\nHDMI" this gives "HDMI".
        /// drag_string must contain a line feed, or result[1] is out of range.
        /// </summary>
        private string Get_Src_name()
        {
            string[] result = new string[2];
            result = drag_string.Split('\n');
            return result[1].Trim();
        }
        /// <summary>
        /// Finds the chip of the first input in Lst_input whose trimmed label equals src_name,
        /// searching across all scalers.
        /// </summary>
        private int Get_iChip_fromName(string src_name)
        {
            // If no label matches, the first input's chip is returned. Lst_input must not be
            // empty.
            int iChip = Lst_input[0].cur_source.iChip;
            for (int i = 0; i < Lst_input.Count; i++)
            {
                if (Lst_input[i].strLabel.Trim() == src_name)
                {
                    iChip = Lst_input[i].cur_source.iChip;
                    return iChip;
                }
            }
            return iChip;
        }
        /// <summary>
        /// Like Get_iChip_fromName in reverse, but limited to inputs of scaler s. If none matches,
        /// it falls back to the first input's label.
        /// </summary>
        private string Get_Name_fromiChip(Scaler s, int iChip)
        {
            string src_name = Lst_input[0].strLabel.Trim();
            for (int i = 0; i < Lst_input.Count; i++)
            {
                if (Lst_input[i].cur_scaler == s)
                {
                    if (Lst_input[i].cur_source.iChip == iChip)
                    {
                        src_name = Lst_input[i].strLabel.Trim();
                        return src_name;
                    }
                }
            }
            return src_name;
        }
        /// <summary>
        /// Reads every window's active source chip and refreshes the matching display labels.
        /// </summary>
        private void UpdateInputSelect()
        {
            int src_chip;
            foreach (Scaler s in MultiView_assigned)
            {
                // A scaler with no windows on output 0 ends the whole method, so scalers after it
                // in MultiView_assigned are not refreshed either.
                if (s.s_output[0].s_win.Count == 0)
                    return;
                for (int win_idx = 0; win_idx < s.win_numbers; win_idx++)
                {
                    src_chip = Get_active_src(s, win_idx);
                    Update_src_display(s, win_idx, src_chip);
                }
            }
        }
        /// <summary>
        /// Rewrites the source line of every display window whose label contains the scaler name,
        /// whatever its window letter. win_idx does not narrow the match here.
        /// </summary>
        private void Update_src_display_1(Scaler s, int win_idx, int src_chip)
        {
            TranspControl win;
            foreach (Control c in pnl_display.Controls)
            {
                if (c.GetType().ToString() == "MultiView.TranspControl")
                {
                    win = c as TranspControl;
                    if (win != null)
                    {
                        if (win.lbl_src.Contains(s.scalerName))
                        {
                            win.lbl_src = s.scalerName + "\r\n" + Get_Name_fromiChip(s, src_chip);
                        }
                    }
                }
            }
        }
        /// <summary>
        /// Rewrites the source line only on windows whose label contains the scaler name (a
        /// substring match) and whose letter matches win_idx.
        /// </summary>
        private void Update_src_display(Scaler s, int win_idx, int src_chip)
        {
            TranspControl win;
            foreach (Control c in pnl_display.Controls)
            {
                if (c.GetType().ToString() == "MultiView.TranspControl")
                {
                    win = c as TranspControl;
                    if (win != null)
                    {
                        // Any exception while matching or rewriting a label, for example from a
                        // null lbl_src, is swallowed and that window is skipped.
                        try
                        {
                            if (win.lbl_src.Contains(s.scalerName))
                            {
                                // Letters A to D map to window indexes 0 to 3, so windows with any
                                // other letter are never updated here.
                                switch (win.lbl_win)
                                {
                                    case 'A':
                                        if (win_idx == 0)
                                        {
                                            win.lbl_src = s.scalerName + "\r\n" + Get_Name_fromiChip(s, src_chip);
                                        }
                                        break;
                                    case 'B':
                                        if (win_idx == 1)
                                        {
                                            win.lbl_src = s.scalerName + "\r\n" + Get_Name_fromiChip(s, src_chip);
                                        }
                                        break;
                                    case 'C':
                                        if (win_idx == 2)
                                        {
                                            win.lbl_src = s.scalerName + "\r\n" + Get_Name_fromiChip(s, src_chip);
                                        }
                                        break;
                                    case 'D':
                                        if (win_idx == 3)
                                        {
                                            win.lbl_src = s.scalerName + "\r\n" + Get_Name_fromiChip(s, src_chip);
                                        }
                                        break;
                                }
                            }
                        }
                        catch { }
                    }
                }
            }
        }
        /// <summary>
        /// Queues a write of the chip that matches source_name to register 130 of the window. The
        /// window index is the window character minus SCRNCHAR.
        /// </summary>
        private void Set_Selected_Src(char window, string scaler_name, string source_name)
        {
            int reg_src;
            reg_src = 130;
            // Get_iChip_fromName falls back to the first input's chip when the name is not found,
            // so an unknown name still writes a value.
            cur_src_scaler.s_output[0].s_win[window - SCRNCHAR].addtoWrite(reg_src, Get_iChip_fromName(source_name));
            cur_src_scaler.sendNextMessage();
        }
        /// <summary>
        /// Allows a copy drop only when string data is dragged and the window's colour equals
        /// drop_color, the colour of the source button that was pressed. Every other case shows no
        /// drop.
        /// </summary>
        private void pnl_win_DragOver(object sender, DragEventArgs e)
        {
            TranspControl pnl = (TranspControl)sender;
            if (!e.Data.GetDataPresent(typeof(string)))
            {
                e.Effect = DragDropEffects.None;
            }
            else if (pnl.BackColor == drop_color)
            {
                e.Effect = DragDropEffects.Copy;
            }
            else
                e.Effect = DragDropEffects.None;
        }
        /// <summary>
        /// Builds one flat button per entry of Lst_input. Its text is the scaler name and the
        /// source label on two lines, and its name is the source ID. The button is wired for drag
        /// start.
        /// </summary>
        public void Display_Source()
        {
            pnl_src.Controls.Clear();
            ToolTip src_toolTip = new ToolTip();
            src_toolTip.AutoPopDelay = 5000;
            src_toolTip.InitialDelay = 1000;
            src_toolTip.ReshowDelay = 500;
            src_toolTip.ShowAlways = true;
            foreach (clsInput input in Lst_input)
            {
                Button pnlAdd = new Button();

                // The button name is the source ID. UpdateSource, Update_Src_BtnText and
                // Update_Label find the button again by this name.
                pnlAdd.Name = input.cur_source.src;
 
                pnlAdd.Size = lbl_size;
                pnlAdd.Anchor = AnchorStyles.None;
                pnlAdd.BackColor = input.Display_Color;
                pnlAdd.TextAlign = ContentAlignment.MiddleCenter;
                pnlAdd.FlatStyle = FlatStyle.Flat;
                pnlAdd.ForeColor = Color.White;

                input.Update_Label();
                // Update_Label on the input runs first, so the button shows the current label. The
                // CR LF split in this text is what Get_scaler_name and Get_Src_name parse.
                pnlAdd.Text = input.cur_scaler.scalerName + "\r\n" + input.strLabel.Trim();
                
                pnlAdd.MouseDown += new MouseEventHandler(this.src_MouseDown);
                pnlAdd.MouseMove += new MouseEventHandler(this.src_MouseMove);
                pnlAdd.MouseUp += new MouseEventHandler(this.src_MouseUp);

                src_toolTip.SetToolTip(pnlAdd, "Dragdrop to Display window");
                pnl_src.Controls.Add(pnlAdd);
            }

        }
        /// <summary>
        /// Clearing the drag box on release means a later mouse move without a new press cannot
        /// start a drag.
        /// </summary>
        private void src_MouseUp(object sender, MouseEventArgs e)
        {
            dragBoxFromMouseDown = Rectangle.Empty;
        }
        /// <summary>
        /// Starts the drag only while the left button is held and the pointer has left the drag box
        /// set on mouse down, so a small jitter of a click does not start one.
        /// </summary>
        private void src_MouseMove(object sender, MouseEventArgs e)
        {
            Button src_ctl = (Button)sender;
            if ((e.Button & MouseButtons.Left) == MouseButtons.Left)
            {
                // The allowed effects include Copy, which is the one pnl_win_DragOver grants.
                if (dragBoxFromMouseDown != Rectangle.Empty && !dragBoxFromMouseDown.Contains(e.X, e.Y))
                {
                    string data = drag_string;
                    DragDropEffects dropEffect = src_ctl.DoDragDrop(data, DragDropEffects.Copy | DragDropEffects.Move | DragDropEffects.Link | DragDropEffects.Scroll);
                }
            }
        }
        /// <summary>
        /// Records everything a later drop needs: the drag box, the button text and name, the
        /// scaler name, and the button colour. It then selects the pressed source for label
        /// editing.
        /// </summary>
        private void src_MouseDown(object sender, MouseEventArgs e)
        {
            Size dragSize = SystemInformation.DragSize;
            // The box is SystemInformation.DragSize centred on the press point. With a 4 by 4 drag
            // size and a press at (10, 10), the box spans from (8, 8) with size 4 by 4.
            dragBoxFromMouseDown = new Rectangle(new Point(e.X - (dragSize.Width / 2), e.Y - (dragSize.Height / 2)), dragSize);
            drag_string = (sender as Button).Text;
            drop_string_Name = (sender as Button).Name;
            string[] result = new string[2];
            result = drag_string.Split('\r');
            str_src_scaler = result[0];
            // drop_color is what DragOver and DragDrop compare window colours against.
            drop_color = (sender as Button).BackColor;
            UpdateSource();
        }
        /// <summary>
        /// Finds the pressed source among the inputs of the scaler named before the CR, makes it
        /// cur_input and loads its label settings.
        /// </summary>
        private void UpdateSource()
        {
            string strLbl;
            foreach (clsInput input in Lst_input)
            {
                if (input.cur_scaler.scalerName == str_src_scaler)
                {
                    // cur_src_scaler is set for any input of the named scaler, before the label or
                    // name check. The drop handlers therefore address this scaler.
                    cur_src_scaler = input.cur_scaler;
                    input.Update_Label();
                    strLbl = input.cur_scaler.scalerName + "\r\n" + input.strLabel;
                    // The first check matches the pressed button by its full text against a
                    // freshly refreshed label.
                    if (drag_string == strLbl)
                    {
                        // Sources whose ID contains SIS or TC disable the label group and leave
                        // cur_input as it was.
                        if (input.cur_source.src.Contains("SIS") | input.cur_source.src.Contains("TC"))
                        {
                            grp_Label.Enabled = false;
                            return;
                        }
                        cur_input = input;
                        cur_src_chip = input.cur_source.iChip;
                        UpdateLable();
                        return;
                    }
                    // The second check matches by source ID when the button text no longer equals
                    // the refreshed label. The button text is then rewritten so it shows the new
                    // label.
                    if (drop_string_Name == input.cur_source.src)
                    {
                        cur_input = input;
                        cur_src_chip = input.cur_source.iChip;
                        UpdateLable();
                        Update_Src_BtnText(input);
                        return;
                    }
                }
            }
        }
        /// <summary>
        /// Rewrites the text of every source button whose name equals the input's source ID.
        /// </summary>
        private void Update_Src_BtnText(clsInput scaler_input_src)
        {
            foreach (Control c in pnl_src.Controls)
            {
                if (c.GetType().ToString() == "System.Windows.Forms.Button")
                {
                    if (c.Name == scaler_input_src.cur_source.src)
                    {
                        c.Text = scaler_input_src.cur_scaler.scalerName + "\r\n" + scaler_input_src.strLabel;
                    }
                }
            }
        }
        /// <summary>
        /// Turns stored position values into the position grid. (0, 0) means the label is off. When
        /// both values are positive, the 3 by 3 grid cell is chosen and its button is checked. Any
        /// other pair, for example (0, 2), changes nothing.
        /// </summary>
        private void Update_pos(int H, int V)
        {
            if (H == 0 & V == 0)
            {
                Set_Label_Off();
                chkPosition.Checked = false;
            }
            else
            {
                // The cell number is (H - 1) × 3 + (V - 1) for H from 1 to 3. For example, H 2 and
                // V 3 give pos 5. An H above 3 leaves pos at 0.
                if (H > 0 & V > 0)
                {
                    chkPosition.Checked = true;
                    int pos = 0;
                    switch (H)
                    {
                        case 1:
                            pos = V - 1;
                            break;
                        case 2:
                            pos = V + 2;
                            break;
                        case 3:
                            pos = V + 5;
                            break;
                    }
                    Set_Position(pos);
                    setPosButton(pos);
                }
            }
        }
        /// <summary>
        /// The inverse of the mapping in Update_pos: pos 5 gives H 5 / 3 + 1 = 2 and V 5 % 3 + 1 =
        /// 3, shown as "( 2 , 3 )".
        /// </summary>
        private void Set_Position(int pos)
        {
            cur_H_pos = pos / 3 + 1;
            cur_V_pos = pos % 3 + 1;
            lblPosition.Text = "( " + cur_H_pos.ToString() + " , " + cur_V_pos.ToString() + " )";
        }
        /// <summary>
        /// Writes the horizontal and then the vertical position of the label for cur_src_chip in
        /// cur_win. Before the second write it waits up to about 600 ms for the unit to answer the
        /// first.
        /// </summary>
        private void SendPos()
        {
            // bSetMode makes btnPos_Click ignore clicks while the two writes are in progress.
            bSetMode = true;
            cur_src_scaler.sendWriteMessage(589, cur_src_chip, cur_win, 0, cur_H_pos);
            wait(589);
            cur_src_scaler.sendWriteMessage(590, cur_src_chip, cur_win, 0, cur_V_pos);
            bSetMode = false;
        }
        /// <summary>
        /// Polls msg_back every 100 ms on the calling thread. It returns as soon as the expected
        /// command comes back, or after six sleeps (about 600 ms) if it never does.
        /// </summary>
        private void wait(int cmd)
        {
            int delay = 0;
            while (true)
            {
                if (cur_src_scaler.msg_back == cmd | delay > 5)
                    return;
                Thread.Sleep(100);
                delay++;
            }
        }
        /// <summary>
        /// A grid button's Tag holds its cell number 0 to 8. It sets cur_H_pos/cur_V_pos and sends
        /// them, unless a send is already running.
        /// </summary>
        private void btnPos_Click(object sender, EventArgs e)
        {
            if (!bSetMode)
            {
                RadioButton thisRdoBtn = (RadioButton)sender;
                int pos = Convert.ToInt16(thisRdoBtn.Tag.ToString());
                Set_Position(pos);
                SendPos();
            }
        }
        /// <summary>
        /// Unchecking sends (0, 0), which turns the label off, and checking sends the default (2,
        /// 3). Both paths write to the unit.
        /// </summary>
        private void chkPosition_MouseUp(object sender, MouseEventArgs e)
        {
            if (!chkPosition.Checked)
            {
                Set_Label_Off();
                SendPos();
            }
            else
            {
                Set_Def_LabelOn();
                SendPos();
            }
        }
        /// <summary>
        /// The default position (2, 3) corresponds to grid cell 5 in the Update_pos mapping.
        /// </summary>
        private void Set_Def_LabelOn()
        {
            cur_H_pos = 2;
            cur_V_pos = 3;
            lblPosition.Text = "( " + cur_H_pos.ToString() + " , " + cur_V_pos.ToString() + " )";
        }
        /// <summary>
        /// Keeps off_Lbl checked exactly when chkPosition is not.
        /// </summary>
        private void chkPosition_CheckStateChanged(object sender, EventArgs e)
        {
            if (chkPosition.Checked)
            {
                off_Lbl.Checked = false;
            }
            else
            {
                off_Lbl.Checked = true;
            }
             
        }
        /// <summary>
        /// A checked position button is highlighted, and an unchecked one returns to the normal
        /// control colour.
        /// </summary>
        private void PosChanged(object sender, EventArgs e)
        {
            RadioButton rdo_Btn = (RadioButton)sender;
            if (rdo_Btn.Checked)
            {
                rdo_Btn.BackColor = SystemColors.HotTrack;
            }
            else
            {
                rdo_Btn.BackColor = SystemColors.Control;
            }

        }
        /// <summary>
        /// (0, 0) is the off state, and Update_pos reads it back the same way.
        /// </summary>
        private void Set_Label_Off()
        {
            cur_H_pos = 0;
            cur_V_pos = 0;
            lblPosition.Text = "";
        }
        /// <summary>
        /// Method for mapping cur_pos to button tag
        /// </summary>
        /// <param name="pos">Actually, pos is cur_pos</param>
        private void setPosButton(int pos)
        {
            // Checks the first of the nine grid buttons whose numeric Tag equals pos. If no Tag
            // matches, no button is checked. A Tag that is not a number makes Convert.ToInt16
            // throw.
            if (Convert.ToInt16(btnPos.Tag.ToString()) == pos)
            {
                btnPos.Checked = true;
            }
            else if (Convert.ToInt16(btnPos_3.Tag.ToString()) == pos)
            {
                btnPos_3.Checked = true;
            }
            else if (Convert.ToInt16(btnPos_6.Tag.ToString()) == pos)
            {
                btnPos_6.Checked = true;
            }
            else if (Convert.ToInt16(btnPos_7.Tag.ToString()) == pos)
            {
                btnPos_7.Checked = true;
            }
            else if (Convert.ToInt16(btnPos_4.Tag.ToString()) == pos)
            {
                btnPos_4.Checked = true;
            }
            else if (Convert.ToInt16(btnPos_1.Tag.ToString()) == pos)
            {
                btnPos_1.Checked = true;
            }
            else if (Convert.ToInt16(btnPos_8.Tag.ToString()) == pos)
            {
                btnPos_8.Checked = true;
            }
            else if (Convert.ToInt16(btnPos_5.Tag.ToString()) == pos)
            {
                btnPos_5.Checked = true;
            }
            else if (Convert.ToInt16(btnPos_2.Tag.ToString()) == pos)
            {
                btnPos_2.Checked = true;
            }
        }
        /// <summary>
        /// Enter asks for confirmation before writing. Declining restores the text to the label
        /// stored for cur_input. Any other key only marks the text as being edited.
        /// </summary>
        private void txtLabel_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Enter)
            {
                if (MessageBox.Show(this, "Do you want write label text to unit?", "Writing confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                {
                    Write_LBL();
                }
                else
                {
                    txtLabel.Text = cur_input.cur_source.strDisplay_Label;
                }
            }
            else
                bEditing = true;
        }
        private void btnWrite_Click(object sender, EventArgs e)
        {
            Write_LBL();
        }
        /// <summary>
        /// Queues the label text as pairs of writes: register 587 gets the character index and
        /// register 588 gets the character code. "AB" becomes (0, 'A'), (1, 'B'), and every
        /// remaining index up to LBL_CHR_ADJ_MAX - 1 is then filled with a space (32).
        /// </summary>
        private void SendChar()
        {
            // An empty text is padded to one space, so it writes a blank label.
            string LblIn = txtLabel.Text.PadRight(1);
            char[] cLabel = LblIn.ToCharArray(0, LblIn.Length);
            // The character count is clamped to 1..LBL_CHR_ADJ_MAX, so longer text is cut off.
            int chr_cnt = Good_val(LblIn.Length, 1, LBL_CHR_ADJ_MAX);
            if (chr_cnt > 0)
            {
                int reg;
                for (int i = 0; i < chr_cnt; i++)
                {
                    progWrite.Value = i;
                    reg = 587;
                    // Convert.ToByte on a character above 255 throws OverflowException, so the
                    // text must stay within single-byte characters.
                    cur_input.cur_source.addtoWrite(reg, i);
                    reg = 588;
                    cur_input.cur_source.addtoWrite(reg, System.Convert.ToByte(cLabel[i]));
                    // Only the first pair triggers sendNextMsg. This starts sending the queued
                    // messages, and Write_LBL then waits for both queues to empty.
                    if (i == 0)
                        cur_input.cur_source.sendNextMsg();
                }
                // The padding overwrites any characters of a longer earlier label that lay beyond
                // the new text.
                for (int i = chr_cnt; i < LBL_CHR_ADJ_MAX; i++)
                {
                    progWrite.Value = i;
                    reg = 587;
                    cur_input.cur_source.addtoWrite(reg, i);
                    reg = 588;
                    cur_input.cur_source.addtoWrite(reg, 32);
                    if (i == 0)
                        cur_input.cur_source.sendNextMsg();
                }
                progWrite.Visible = false;
            }
        }
        /// <summary>
        /// Writes the current label text to the unit and blocks, with a wait cursor, until the
        /// queues drain or the wait gives up. On success it commits the text locally and refreshes
        /// every button and window that shows it.
        /// </summary>
        private void Write_LBL()
        {
            bool loop = true;
            int tries = 0;
            progWrite.Visible = true;
            progWrite.Minimum = 0;
            // The progress bar's range is fixed at 0 to 23, and SendChar sets its value to each
            // character index.
            progWrite.Maximum = 23;
            // The scaler's writing flag stays set for the whole write and is cleared on both the
            // success path and the timeout path.
            cur_input.cur_scaler.writing = true;
            SendChar();
            Cursor.Current = Cursors.WaitCursor;
            while (loop)
            {
                // This spins on the UI thread, pumping messages with DoEvents until both the read
                // queue and the write queue are empty. The local strings are only committed after
                // the unit has consumed every queued message. A unit that does not answer leaves
                // the queue standing, so the wait gives up after about 10 s and the label is not
                // taken as written.
                if (cur_input.cur_source.MsgRead.Count == 0 & cur_input.cur_source.MsgWrite.Count == 0)
                {
                    // The trimmed text becomes both the stored display label and the label of
                    // cur_input.
                    cur_input.cur_source.strDisplay_Label = cur_input.strLabel = txtLabel.Text.Trim();
                    cur_input.cur_scaler.writing = false;
                    bEditing = false;
                    Update_Label();
                    Cursor.Current = Cursors.Default;
                    loop = false;
                }
                else if (++tries > 1000)
                {
                    cur_input.cur_scaler.writing = false;
                    Cursor.Current = Cursors.Default;
                    loop = false;
                }
                Application.DoEvents();
                System.Threading.Thread.Sleep(10);
            }
        }
        /// <summary>
        /// Refreshes the text shown for cur_input: on the source button with the input's colour and
        /// source ID, and on every display window of the same scaler whose selected chip is this
        /// input's chip.
        /// </summary>
        private void Update_Label()
        {
            TranspControl win;

            // A source button must match the input on both colour and name before its text is
            // rewritten.
            foreach (Control c in pnl_src.Controls)
            {
                if (c.GetType().ToString().Contains("Button"))
                {
                    if (((Button)c).BackColor == cur_input.Display_Color)
                    {
                        if (((Button)c).Name == cur_input.cur_source.src)
                        {
                            ((Button)c).Text = cur_input.cur_scaler.scalerName + "\r\n" + cur_input.strLabel.Trim();
                        }
                    }
                }
            }

            foreach (Control c in pnl_display.Controls)
            {
                if (c.GetType().ToString() == "MultiView.TranspControl")
                {
                    win = c as TranspControl;
                    if (win != null)
                    {
                        // Windows are matched to the input by scaler name and selected chip. Their
                        // source line is rebuilt from Get_Name_fromiChip so it shows the new
                        // label.
                        if (cur_input.cur_scaler.scalerName == win.link_scaler.scalerName)
                        {
                            if (cur_input.cur_source.iChip == win.Selected_src_chip)
                            {
                                win.lbl_src = win.link_scaler.scalerName + "\r\n" + Get_Name_fromiChip(cur_input.cur_scaler, win.Selected_src_chip);
                            }
                        }
                    }
                }
            }
        }
        /// <summary>
        /// For example, index 12 gets FLASHING, index 10 gets OPAQUE, and index 9 gets no suffix.
        /// </summary>
        private string Get_strColor_extra(int color_idx)
        {
            string extra = "";
            // Colour indexes from 10 up get a suffix. Those above 11 are flashing, and the
            // others are opaque.
            if (color_idx >= 10)
            {
                if (color_idx > 11)
                {
                    extra += FLASHING;
                }
                else
                {
                    extra += OPAQUE;
                }
            }
            return extra;
        }
        /// <summary>
        /// Loads the label group from cur_input's stored data. It does nothing when the input has
        /// no scaler, and it disables the group when the scaler has no labels.
        /// </summary>
        private void UpdateLable()
        {
            if (cur_input.cur_scaler == null)
            {
                return;
            }

            if (cur_input.cur_scaler.bHasLabels)
            {
                grp_Label.Enabled = true;
                string selectedLbl = cur_input.cur_source.strDisplay_Label;
                txtLabel.Text = selectedLbl;
                CommonLib.clsSource input_src = cur_input.cur_source;
                for (int i = 0; i < input_src.lst_src_dt.Count; i++)
                {
                    int color;
                    switch (input_src.lst_src_dt[i].dt_cmd)
                    {
                        // Sizes are kept zero-based in the unit and shown one-based, then clamped
                        // to LBL_SIZEMIN..LBL_SIZEMAX by Good_val. For example, a stored 7 is
                        // shown as 8.
                        case 585:
                            txtHSize.Text = Good_val(input_src.lst_src_dt[i].dt_val + 1, LBL_SIZEMIN, LBL_SIZEMAX).ToString();
                            break;
                        case 586:
                            txtVSize.Text = Good_val(input_src.lst_src_dt[i].dt_val + 1, LBL_SIZEMIN, LBL_SIZEMAX).ToString();
                            break;
                        case 582:                            
                            // The font value is shown one-based as well, clamped to 1..9.
                            txtFont.Text = Good_val(input_src.lst_src_dt[i].dt_val + 1, 1, 9).ToString();
                            break;
                        // The colour value is clamped to 0..LBL_COLOR_MAX and used directly as the
                        // combo box index, so the combo box needs at least LBL_COLOR_MAX + 1
                        // items.
                        case SubAddress.ADDR_WIN_FORE_COLOR:
                            color = Good_val(input_src.lst_src_dt[i].dt_val, 0, LBL_COLOR_MAX);
                            comb_ForeColor.SelectedIndex = color;
                            comb_ForeColor.Text = comb_ForeColor.SelectedItem.ToString() + Get_strColor_extra(color);
                            break;
                        case SubAddress.ADDR_WIN_BACK_COLOR:
                            color = Good_val(input_src.lst_src_dt[i].dt_val, 0, LBL_COLOR_MAX);
                            comb_BackColor.SelectedIndex = color;
                            comb_BackColor.Text = comb_BackColor.SelectedItem.ToString() + Get_strColor_extra(color);
                            break;
                        // Update_pos runs when the 589 entry is met and uses whatever cur_V_pos
                        // holds at that moment. A 590 entry later in the list only stores the new
                        // vertical value without updating the grid.
                        case 589:
                            cur_H_pos = Good_val(input_src.lst_src_dt[i].dt_val, 0, 100);
                            Update_pos(cur_H_pos, cur_V_pos);
                            break;
                        case 590:
                            cur_V_pos = Good_val(input_src.lst_src_dt[i].dt_val, 0, 100);
                            break;
                    }
                }
            }
            else
            {
                grp_Label.Enabled = false;
            }
        }
        /// <summary>
        /// When the tab is entered with clsGlobal.bFile set, it adds the assigned scalers. If there
        /// are any, it hides btnNext and runs the loading steps in this fixed order.
        /// </summary>
        private void tabAdjust_Enter(object sender, EventArgs e)
        {
            if (clsGlobal.bFile)
            {
                Add_Assigned_Scaler();
                if (MultiView_assigned.Count > 0)
                {
                    btnNext.Visible = false;
                    Get_all_Resolutions();
                    Check_io_data();
                    Get_lstDts();
                    Set_WinZ_last();
                    init_load();
                }
            }
            
        }
        /// <summary>
        /// Builds resolution lists only for scalers that have none yet but do have valid data.
        /// </summary>
        private void Get_all_Resolutions()
        {
            foreach (Scaler s in MultiView_assigned)
            {
                if (s.res_datas.Count == 0)
                {
                    if (s.valid_Dt.Count != 0)
                    {
                        s.create_res_list();
                        frmProgress prg = new frmProgress(s, false, false, true, false, false, false);
                        prg.event_index = 0;
                        prg.scaler = s;
                        // ShowDialog is modal, so scalers are processed one at a time and the next
                        // begins only after the progress dialog closes.
                        prg.ShowDialog();
                    }
                }
            }
        }
        /// <summary>
        /// Register 138 of the first unit's first window is stored as cur_lock_mode.
        /// </summary>
        private void Update_BGInput()
        {
            cur_lock_mode = First_unit.s_output[0].s_win[0].dt_win[138];
            // Only the value 2 checks chkBGInput, and any other value clears it.
            if (cur_lock_mode == 2)
            {
                chkBGInput.Checked = true;
            }
            else
            {
                chkBGInput.Checked = false;
            }
        }
    }
}
