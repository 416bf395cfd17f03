/*
 * Drives either the preset or the macro slots of several scalers, chosen by the name passed to the
 * constructor. The user ticks scalers on the Assignment tab; Run buttons then fire one slot on
 * every scaler flagged for it, and on the preset form Store buttons save a slot on the scaler
 * picked in the combo box. Load reaches init_load either through btnNext_Click or, when a file was
 * loaded, through load_f_data; init_load builds one button, name box and check list per slot.
 * Preset_assigned, the check lists and run_which share one row order, the order of assigning.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using CommonLib;

namespace Presets
{
    public partial class frmPresets : Form
    {
        /// <summary>
        /// Compared with strFormName to pick between preset and macro behaviour; any other name
        /// gets neither settings object nor a slot count from set_form.
        /// </summary>
        private const string PRESET_FORM = "Preset";
        private const string MACRO_FORM = "Macro";
        /// <summary>
        /// Slot counts set by set_form; outside demo mode init_load replaces the preset count with
        /// Get_Max_PresetNum.
        /// </summary>
        private const int MAX_PRESET_NUM = 50;
        private const int MAX_MACRO_NUM = 7;
        /// <summary>
        /// get_X_point and get_Y_point start the Assignment tab grid at this offset.
        /// </summary>
        private const int offset_X_btn = 29;
        private const int offset_Y_btn = 103;
        private const int gap_X_btn = 20;
        private const int gap_Y_btn = 16;
        /// <summary>
        /// Size of each Run and Store button; the label, name box and check list on the Edit panels
        /// share this width.
        /// </summary>
        private const int size_X_btn = 130;
        private const int size_Y_btn = 56;
        private const int gap_Y_lbl = 10;
        private const int offset_Y_lbl = 53;
        private const int size_Y_lbl = 18;
        private const int size_Y_txt = 20;
        private const int size_Y_chklist = 80;

        /// <summary>
        /// Folder of the running program, set in set_form and used to build the help file path.
        /// </summary>
        public static string AppexePath;
        /// <summary>
        /// Created by set_form for the matching form only and filled by Setting_Save or
        /// Macro_Setting_Save; the other one stays null.
        /// </summary>
        public clsAll_in_file.preset_prog preset_setting;
        public clsAll_in_file.macro_prog macro_setting;
        /// <summary>
        /// Number of slots, and so of Run, Store and Edit controls that init_load builds; every
        /// per-slot loop uses it as its bound.
        /// </summary>
        public int P_M_button_num;

        private string strFormName { get; set; }

        /// <summary>
        /// Raised by the Save menu after Check_reading_all passes, and by the Load menu just before
        /// the form closes.
        /// </summary>
        public event userEvent onSave;
        public event userEvent onLoad;

        /// <summary>
        /// Count of boxes in chk_scaler: the tested-scaler count, or 2 in demo mode; set by
        /// init_assign.
        /// </summary>
        private int assigned_scaler_number = 0;
        /// <summary>
        /// Snapshot of Preset_assigned.Count taken after each change of assignment; the save
        /// methods write it and use it as the bound when reading each check list.
        /// </summary>
        private int preset_assigned_number = 0;
        private List<int> lst_not_read = new List<int>();
        private List<int> lst_read = new List<int>();
        /// <summary>
        /// Scalers ticked on the Assignment tab, in the order they were assigned; a scaler's
        /// position here is its item position in every check list, its row in run_which and the
        /// value store_which holds.
        /// </summary>
        private List<Scaler> Preset_assigned = new List<Scaler>();
        /// <summary>
        /// Run tab buttons; each Tag holds its zero-based slot.
        /// </summary>
        private List<Button> btnPresets = new List<Button>();
        private List<Button> btnPresets_Store = new List<Button>();
        /// <summary>
        /// Edit tab panel for each slot, holding in turn its label, its name box and its scaler
        /// check list.
        /// </summary>
        private List<FlowLayoutPanel> panel_edit = new List<FlowLayoutPanel>();
        private List<TextBox> preset_btn_Name = new List<TextBox>();
        private List<Label> preset_label = new List<Label>();
        private List<CheckedListBox> chklist_scaler = new List<CheckedListBox>();
        /// <summary>
        /// Assignment tab boxes, indexed by position in Tested_S_List; init_assign replaces this
        /// array with one sized to the scaler count.
        /// </summary>
        private CheckBox[] chk_scaler = new CheckBox[20];
        /// <summary>
        /// The first index is a scaler's position in Preset_assigned, not in Tested_S_List, and the
        /// second is the button index. The array is sized when the form is created, from the
        /// tested-scaler count by 50 buttons, and again by init_load when there are more buttons.
        /// </summary>
        private bool[,] run_which = new bool[clsGlobal.Tested_S_List.Count, MAX_PRESET_NUM];
        /// <summary>
        /// Position in Preset_assigned of the scaler that Store buttons write to; reset to 0
        /// whenever the assignment changes and set by the combo box.
        /// </summary>
        private int store_which = 0;
        /// <summary>
        /// False until Next is pressed or a file's assignment is restored; until then tab changes
        /// snap back to the Assignment tab and ticking a box does not touch the slot lists.
        /// </summary>
        private bool bAssigned = false;
        /// <summary>
        /// Set by the constructor; together with the file sections in clsGlobal it decides in Load
        /// whether the form restores from file.
        /// </summary>
        private bool bFile = false;
        /// <summary>
        /// Set by the Load menu so that closing skips the lost-changes confirmation.
        /// </summary>
        private bool bClose = false;

        public frmPresets()
        {
            // Builds only the designer controls; strFormName stays unset and set_form is not run.
            InitializeComponent();
        }

        public frmPresets(string formName)
        {
            InitializeComponent();
            strFormName = formName;
            // set_form must run after InitializeComponent because it removes a designer tab page
            // and sets the help provider.
            set_form();
        }

        public frmPresets(string formName, bool file_loaded)
        {
            InitializeComponent();
            // bFile is set before Load reads it to choose between a fresh assignment and a restore
            // from file.
            bFile = file_loaded;
            strFormName = formName;
            set_form();
        }

        private void set_form()
        {
            if (strFormName == PRESET_FORM)
            {
                preset_setting = new clsAll_in_file.preset_prog();
                P_M_button_num = MAX_PRESET_NUM;
            }
            else if (strFormName == MACRO_FORM)
            {
                macro_setting = new clsAll_in_file.macro_prog();
                P_M_button_num = MAX_MACRO_NUM;
                // Macros have no store step, so the Store tab page is taken off the tab control.
                ctlPreset.Controls.Remove(tabStore);
            }
            AppexePath = AppDomain.CurrentDomain.BaseDirectory;
            // The help menu item opens this path through Help.ShowHelp.
            helpProvider1.HelpNamespace = AppexePath + "help/presets_only.html";
        }

        /// <summary>
        /// Returns the largest preset_numbers among the assigned scalers, but never less than 10.
        /// For example, scalers with 8 and 16 presets give 16; scalers with only 6 give 10; no
        /// assigned scalers gives 10. The macro form always has MAX_MACRO_NUM.
        /// </summary>
        private int Get_Max_PresetNum()
        {
            int maxNum = 10;
            int num = 0;
            if (strFormName == MACRO_FORM) return MAX_MACRO_NUM;
            if (Preset_assigned.Count > 0)
            {
                for (int i = 0; i < Preset_assigned.Count; i++)
                {
                    num = Preset_assigned[i].preset_numbers;
                    if (num > maxNum)
                    {
                        maxNum = num;
                    }
                }
            }
            return maxNum;
        }

        private void init_load(bool from_file)
        {
            // Outside demo mode the button count is replaced by the largest preset count among the
            // assigned scalers. This overrides the 50 set in set_form; the macro form keeps its 7.
            if (!clsGlobal.bDemo)
            {
                P_M_button_num = Get_Max_PresetNum();
            }
            // Only growing reallocates; the new array is all false, so earlier run flags are
            // dropped, and outside demo mode the check-list loop below sets them again.
            if (run_which.GetLength(1) < P_M_button_num)
            {
                run_which = new bool[clsGlobal.Tested_S_List.Count, P_M_button_num];
            }
            // A restore takes names and run lists from this form's own section of the file.
            bool restore = from_file && (strFormName == PRESET_FORM ? clsGlobal.prog_preset != null : clsGlobal.prog_macro != null);

            // Run buttons: default text is the form name plus the 1-based slot, for example
            // "Preset1" for slot 0; a restore takes the saved name instead.
            for (int i = 0; i < P_M_button_num; i++)
            {
                Button btn = new Button();
                btnPresets.Add(btn);
                flow_pnlRun.Controls.Add(btnPresets[i]);
                btnPresets[i].Name = "btnpresets" + (i + 1).ToString();
                btnPresets[i].Size = new Size(size_X_btn, size_Y_btn);
                btnPresets[i].BackColor = Color.FromArgb(51, 51, 51);
                btnPresets[i].FlatStyle = FlatStyle.Flat;
                btnPresets[i].FlatAppearance.BorderColor = Color.Gray;
                btnPresets[i].FlatAppearance.MouseDownBackColor = Color.FromArgb(51, 51, 51);
                btnPresets[i].FlatAppearance.MouseOverBackColor = Color.Gray;
                btnPresets[i].TabIndex = i;
                // frmPresets_Click reads this Tag as the run_which column.
                btnPresets[i].Tag = i;
                if (restore)
                {
                    if (strFormName == PRESET_FORM)
                        btnPresets[i].Text = clsGlobal.prog_preset.presets[i].presetName.ToString();
                    else
                        btnPresets[i].Text = clsGlobal.prog_macro.macros[i].macroName.ToString();
                }
                else
                    btnPresets[i].Text = strFormName + (i + 1).ToString();
                btnPresets[i].Click += new EventHandler(frmPresets_Click);
            }

            // Store buttons exist only on the preset form, so btnPresets_Store stays empty on the
            // macro form.
            if (strFormName == PRESET_FORM)
            {
                for (int i = 0; i < P_M_button_num; i++)
                {
                    Button btn = new Button();
                    btnPresets_Store.Add(btn);
                    flow_pnlStore.Controls.Add(btnPresets_Store[i]);
                    btnPresets_Store[i].Name = "btnpresets" + (i + 1).ToString();
                    btnPresets_Store[i].Size = new Size(size_X_btn, size_Y_btn);
                    btnPresets_Store[i].BackColor = Color.FromArgb(51, 51, 51);
                    btnPresets_Store[i].FlatStyle = FlatStyle.Flat;
                    btnPresets_Store[i].FlatAppearance.BorderColor = Color.Gray;
                    btnPresets_Store[i].FlatAppearance.MouseDownBackColor = Color.FromArgb(51, 51, 51);
                    btnPresets_Store[i].FlatAppearance.MouseOverBackColor = Color.Gray;
                    btnPresets_Store[i].TabIndex = i;
                    // frmPresets_Store_Click adds 1 to this Tag, so button 0 stores slot 1.
                    btnPresets_Store[i].Tag = i;
                    if (restore)
                    {
                        btnPresets_Store[i].Text = clsGlobal.prog_preset.presets[i].presetName.ToString();
                    }
                    else
                        btnPresets_Store[i].Text = strFormName + (i + 1).ToString();
                    btnPresets_Store[i].Click += new EventHandler(frmPresets_Store_Click);
                }
            }

            // Panels are created first so the label, name and check list loops below can add into
            // panel_edit[i] in that order, which is their top-to-bottom order in the panel.
            for (int i = 0; i < P_M_button_num; i++)
            {
                FlowLayoutPanel panel = new FlowLayoutPanel();
                panel.Size = new Size(140, 158);
                panel_edit.Add(panel);
            }

            for (int i = 0; i < P_M_button_num; i++)
            {
                Label lbl = new Label();
                preset_label.Add(lbl);
                preset_label[i].Size = new Size(size_X_btn, size_Y_lbl);
                preset_label[i].Tag = i;
                // The label always shows the default slot name, even when the name box holds a
                // restored one.
                preset_label[i].Text = strFormName + (i + 1).ToString();
                panel_edit[i].Controls.Add(preset_label[i]);
            }

            for (int i = 0; i < P_M_button_num; i++)
            {
                TextBox txt = new TextBox();
                preset_btn_Name.Add(txt);
                preset_btn_Name[i].Name = "txtPresetName" + (i + 1).ToString();
                preset_btn_Name[i].Size = new Size(size_X_btn, size_Y_txt);
                preset_btn_Name[i].BackColor = Color.FromArgb(64, 64, 64);
                preset_btn_Name[i].ForeColor = Color.White;
                preset_btn_Name[i].BorderStyle = BorderStyle.None;
                preset_btn_Name[i].TabIndex = i;
                preset_btn_Name[i].Tag = i;
                panel_edit[i].Controls.Add(preset_btn_Name[i]);
                if (restore)
                {
                    if (strFormName == PRESET_FORM)
                        preset_btn_Name[i].Text = clsGlobal.prog_preset.presets[i].presetName.ToString();
                    else
                        preset_btn_Name[i].Text = clsGlobal.prog_macro.macros[i].macroName.ToString();
                }
                else
                    preset_btn_Name[i].Text = strFormName + (i + 1).ToString();
                // Attached after the text is set, so the initial name does not fire
                // frmPresets_TextChanged; later edits are copied to the Run and Store buttons.
                preset_btn_Name[i].TextChanged += new EventHandler(frmPresets_TextChanged);
            }

            for (int i = 0; i < P_M_button_num; i++)
            {
                CheckedListBox chklist = new CheckedListBox();
                chklist.BackColor = Color.Gray;
                chklist.BorderStyle = BorderStyle.None;
                chklist.ForeColor = Color.White;
                chklist_scaler.Add(chklist);
                chklist_scaler[i].Size = new Size(size_X_btn, size_Y_chklist);
                chklist_scaler[i].Tag = i;
                panel_edit[i].Controls.Add(chklist_scaler[i]);
                // Each panel joins flow_pnlEdit here, after its check list, the last of its three
                // controls.
                flow_pnlEdit.Controls.Add(panel_edit[i]);
                // When restoring, an item is checked only if that scaler's index appears in the
                // preset's run_scaler_info, or the macro's scaler_info on the macro form.
                if (restore)
                {
                    List<int> run = new List<int>();
                    if (strFormName == PRESET_FORM)
                    {
                        foreach (clsAll_in_file.preset_prog.scaler_info info in clsGlobal.prog_preset.presets[i].run_scaler_info)
                        {
                            run.Add(info.scaler_index);
                        }
                    }
                    else
                    {
                        foreach (clsAll_in_file.macro_prog.macro_scaler_info info in clsGlobal.prog_macro.macros[i].scaler_info)
                        {
                            run.Add(info.scaler_index);
                        }
                    }
                    for (int s = 0; s < Preset_assigned.Count; s++)
                    {
                        chklist_scaler[i].Items.Add(Preset_assigned[s].scalerName, false);
                        run_which[s, i] = false;
                        for (int r = 0; r < run.Count; r++)
                        {
                            if (Preset_assigned[s].index == run[r])
                            {
                                chklist_scaler[i].SetItemCheckState(s, CheckState.Checked);
                                run_which[s, i] = true;
                            }
                        }
                    }
                }
                else
                {
                    // Fresh lists start with every assigned scaler checked and its run flag true,
                    // so a new slot runs on all assigned scalers. In demo mode two fixed names are
                    // listed unchecked and run_which is left as it is.
                    if (!clsGlobal.bDemo)
                    {
                        for (int s = 0; s < Preset_assigned.Count; s++)
                        {
                            chklist_scaler[i].Items.Add(Preset_assigned[s].scalerName, true);
                            run_which[s, i] = true;
                        }
                    }
                    else
                    {
                        chklist_scaler[i].Items.Add("Scaler 1");
                        chklist_scaler[i].Items.Add("Scaler 2");
                    }
                }
                // Attached only after the items and their states are in place, so filling the list
                // does not go through frmPresets_ItemCheck; the restore path sets run_which by
                // hand for the same reason.
                chklist_scaler[i].ItemCheck += new ItemCheckEventHandler(frmPresets_ItemCheck);
            }
        }

        /// <summary>
        /// Applies the position and size saved in this form's section of the loaded file; with no
        /// such section the form keeps its designer size.
        /// </summary>
        private void Form_Loc_Size(string formName)
        {
            switch (formName)
            {
                case PRESET_FORM:
                    if (clsGlobal.prog_preset != null)
                    {
                        this.Top = clsGlobal.prog_preset.location_Y;
                        this.Left = clsGlobal.prog_preset.location_X;
                        this.Height = clsGlobal.prog_preset.size_H;
                        this.Width = clsGlobal.prog_preset.size_W;
                    }
                    break;
                case MACRO_FORM:
                    if (clsGlobal.prog_macro != null)
                    {
                        this.Top = clsGlobal.prog_macro.location_Y;
                        this.Left = clsGlobal.prog_macro.location_X;
                        this.Height = clsGlobal.prog_macro.size_H;
                        this.Width = clsGlobal.prog_macro.size_W;
                    }
                    break;
            }
        }

        private void load_f_data(string formName)
        {
            // Order matters: the boxes must exist before they are ticked from the file,
            // adding_file_scaler turns the ticks into Preset_assigned, and init_load needs
            // Preset_assigned to size and fill the slots.
            Form_Loc_Size(formName);
            init_assign();
            int scalerIndex = 0;
            if (formName == PRESET_FORM)
            {
                if (clsGlobal.prog_preset != null)
                {
                    // Preset scalers are matched by converting the saved index into a display name
                    // and comparing it with the checkbox text. Macro scalers are compared by their
                    // saved name with the unit's name instead.
                    for (int i = 0; i < clsGlobal.prog_preset.assigned_to_preset_scalers; i++)
                    {
                        for (int j = 0; j < assigned_scaler_number; j++)
                        {
                            scalerIndex = clsGlobal.prog_preset.preset_scalers[i].scaler_index;
                            if (clsGlobal.Get_S_Name(scalerIndex) == chk_scaler[j].Text)
                                chk_scaler[j].Checked = true;
                        }
                    }
                }
            }
            else if (formName == MACRO_FORM)
            {
                if (clsGlobal.prog_macro != null)
                {
                    for (int i = 0; i < clsGlobal.prog_macro.assigned_to_macro_scalers; i++)
                    {
                        for (int j = 0; j < assigned_scaler_number; j++)
                        {
                            if (clsGlobal.prog_macro.macro_scalers[i].scaler_name == clsGlobal.Tested_S_List[j].scalerName)
                                chk_scaler[j].Checked = true;
                        }
                    }
                }
            }
            adding_file_scaler();
            init_load(true);
            // Set last, so the ticks made above do not run update_assigned_list through
            // frmPresets_CheckedChanged.
            bAssigned = true;
        }

        /// <summary>
        /// Lays the Assignment boxes out five to a row at a 150-pixel pitch: index 3 gives 29 + 450
        /// = 479, and index 7 gives 29 + 150 × 2 = 329.
        /// </summary>
        private int get_X_point(int i_index)
        {
            int x;
            if (i_index > 0 && i_index < 5)
            {
                x = offset_X_btn + 150 * i_index;
            }
            else if (i_index >= 5 && i_index < 10)
            {
                x = offset_X_btn + 150 * (i_index - 5);
            }
            else
            {
                x = offset_X_btn;
            }
            return x;
        }

        /// <summary>
        /// Pairs with get_X_point: indices 0 to 4 sit on the first row at y 103, and indices 5 to 9
        /// on the second at y 175.
        /// </summary>
        private int get_Y_point(int i_index)
        {
            int y;
            if (i_index > 0 && i_index < 5)
            {
                y = offset_Y_btn;
            }
            else if (i_index >= 5 && i_index < 10)
            {
                y = 175;
            }
            else
                y = offset_Y_btn;
            return y;
        }

        /// <summary>
        /// Builds one Assignment box per tested scaler, labelled with its display name and placed
        /// by get_X_point and get_Y_point. A box is enabled, and reacts to ticking, only when its
        /// scaler has at least one preset, or one macro on the macro form.
        /// </summary>
        private void init_assign()
        {
            if (!clsGlobal.bDemo)
            {
                assigned_scaler_number = clsGlobal.Tested_S_List.Count;
                if (assigned_scaler_number > 0)
                {
                    chk_scaler = new CheckBox[assigned_scaler_number];
                    for (int i = 0; i < assigned_scaler_number; i++)
                    {
                        chk_scaler[i] = new CheckBox();
                        chk_scaler[i].AutoSize = true;
                        chk_scaler[i].Text = clsGlobal.Tested_S_List[i].scaler_display;
                        chk_scaler[i].Location = new Point(get_X_point(i), get_Y_point(i));
                        tabAssign.Controls.Add(chk_scaler[i]);
                        if (strFormName == PRESET_FORM)
                        {
                            if (clsGlobal.Tested_S_List[i].preset_numbers > 0)
                            {
                                chk_scaler[i].CheckedChanged += new EventHandler(frmPresets_CheckedChanged);
                                chk_scaler[i].Enabled = true;
                            }
                            else
                                chk_scaler[i].Enabled = false;
                        }
                        else if (strFormName == MACRO_FORM)
                        {
                            if (clsGlobal.Tested_S_List[i].macro_numbers > 0)
                            {
                                chk_scaler[i].CheckedChanged += new EventHandler(frmPresets_CheckedChanged);
                                chk_scaler[i].Enabled = true;
                            }
                            else
                                chk_scaler[i].Enabled = false;
                        }
                    }
                }
            }
            else
            {
                // Demo mode shows two fixed boxes named Scaler1 and Scaler2 instead of the tested
                // list.
                assigned_scaler_number = 2;
                chk_scaler = new CheckBox[assigned_scaler_number];
                for (int i = 0; i < assigned_scaler_number; i++)
                {
                    chk_scaler[i] = new CheckBox();
                    tabAssign.Controls.Add(chk_scaler[i]);
                    chk_scaler[i].Text = "Scaler" + (i + 1).ToString();
                    chk_scaler[i].Location = new Point(get_X_point(i), get_Y_point(i));
                    tabAssign.Controls.Add(chk_scaler[i]);
                    if (strFormName == PRESET_FORM)
                    {
                        if (clsGlobal.Tested_S_List[i].preset_numbers > 0)
                        {
                            chk_scaler[i].CheckedChanged += new EventHandler(frmPresets_CheckedChanged);
                            chk_scaler[i].Enabled = true;
                        }
                        else
                            chk_scaler[i].Enabled = false;
                    }
                    else if (strFormName == MACRO_FORM)
                    {
                        if (clsGlobal.Tested_S_List[i].macro_numbers > 0)
                        {
                            chk_scaler[i].CheckedChanged += new EventHandler(frmPresets_CheckedChanged);
                            chk_scaler[i].Enabled = true;
                        }
                        else
                            chk_scaler[i].Enabled = false;
                    }
                }
            }
        }

        /// <summary>
        /// Sets the Assignment help text to name presets or macros; a form name that is neither
        /// gets the preset wording.
        /// </summary>
        private void Init_Help_Tip()
        {
            string kind = "preset";
            if (strFormName == PRESET_FORM)
            {
                kind = "preset";
            }
            else if (strFormName == MACRO_FORM)
            {
                kind = "macro";
            }
            labelHelp_assign.Text = "Press the button to execute the " + kind + " on the assigned scalers";
        }

        /// <summary>
        /// Shows or hides the help text after the global help-tip setting; hiding also undocks the
        /// label.
        /// </summary>
        public void HelpTipsUpdate()
        {
            if (clsGlobal.bHelpTips)
            {
                labelHelp_assign.Visible = true;
            }
            else
            {
                labelHelp_assign.Visible = false;
                labelHelp_assign.Dock = DockStyle.None;
            }
        }

        private void frmPresets_Load(object sender, EventArgs e)
        {
            menuStrip1.ForeColor = Color.White;
            // The Edit page leaves the tab strip, but init_load still builds its controls, and its
            // name boxes and check lists still feed the Run buttons and the saved settings.
            ctlPreset.TabPages.Remove(tabEdit);
            this.Text = strFormName;
            // Whichever settings object this form owns records the version string "1.0.0".
            Version version = new Version(1, 0, 0);
            if (strFormName == PRESET_FORM)
            {
                preset_setting.sw_version = version.ToString();
            }
            else
            {
                macro_setting.sw_version = version.ToString();
            }
            Init_Help_Tip();
            HelpTipsUpdate();
            if (!clsGlobal.bDemo)
            {
                if (!bFile | clsGlobal.prog_preset == null & clsGlobal.prog_macro == null)
                {
                    // Fresh start: only the Assignment boxes are built, and the slot controls wait
                    // for btnNext_Click.
                    init_assign();
                    ctlPreset.SelectedTab = tabAssign;
                }
                else
                {
                    // Restore from file: Next is hidden because load_f_data completes the
                    // assignment itself. set_pro_table gets 1 for presets and 2 for macros, and
                    // frmPresets_FormClosed calls it again with false.
                    btnNext.Visible = false;
                    load_f_data(strFormName);
                    if (strFormName == PRESET_FORM)
                    {
                        clsGlobal.set_pro_table(1, true);
                    }
                    else if (strFormName == MACRO_FORM)
                    {
                        clsGlobal.set_pro_table(2, true);
                    }
                }
            }
            else
            {
                // Demo mode builds the slots at once, puts two placeholder names in the combo box
                // and keeps Next disabled.
                init_load(false);
                combScaler_list.Items.Add("scaler1");
                combScaler_list.Items.Add("scaler2");
                ctlPreset.SelectedTab = tabRun;
                btnNext.Enabled = false;
            }
        }

        /// <summary>
        /// Same walk as update_assigned_list, used while restoring: ticked scalers are appended to
        /// the combo box and Preset_assigned in Tested_S_List order, and the combo Contains check
        /// skips one already listed. An added scaler never reaches update_chklist here, because the
        /// check lists do not exist yet; init_load builds them afterwards.
        /// </summary>
        private void adding_file_scaler()
        {
            for (int i = 0; i < assigned_scaler_number; i++)
            {
                if (chk_scaler[i].Checked)
                {
                    if (!combScaler_list.Items.Contains(clsGlobal.Tested_S_List[i].scaler_display))
                    {
                        combScaler_list.Items.Add(clsGlobal.Tested_S_List[i].scaler_display);
                        Preset_assigned.Add(clsGlobal.Tested_S_List[i]);
                    }
                }
                else
                {
                    if (combScaler_list.Items.Contains(clsGlobal.Tested_S_List[i].scaler_display))
                    {
                        combScaler_list.Items.Remove(clsGlobal.Tested_S_List[i].scaler_display);
                        Preset_assigned.Remove(clsGlobal.Tested_S_List[i]);
                        update_chklist(i, false);
                    }
                }
            }
            preset_assigned_number = Preset_assigned.Count;
        }

        /// <summary>
        /// Keeps the slot controls in step with one scaler joining or leaving Preset_assigned,
        /// which has already been changed when this runs. If the slot count must change, everything
        /// is rebuilt; otherwise one row is appended to, or taken out of, every check list.
        /// </summary>
        private void update_chklist(int s_index, bool isAdding)
        {
            if (Is_Preset_num_Changed(s_index, isAdding))
            {
                Update_btn_num();
            }
            else
            {
                if (isAdding)
                {
                    for (int i = 0; i < P_M_button_num; i++)
                    {
                        // The new row goes at the end, matching the scaler's new last place in
                        // Preset_assigned.
                        chklist_scaler[i].Items.Add(clsGlobal.Tested_S_List[s_index].scalerName, true);
                        chklist_scaler[i].Refresh();
                    }
                }
                else
                {
                    for (int i = 0; i < P_M_button_num; i++)
                    {
                        // The run flags of the scalers after the removed one move up a row with them.
                        int s = chklist_scaler[i].Items.IndexOf(clsGlobal.Tested_S_List[s_index].scalerName);
                        chklist_scaler[i].Items.RemoveAt(s);
                        for (int r = s; r < Preset_assigned.Count; r++)
                        {
                            run_which[r, i] = run_which[r + 1, i];
                        }
                        chklist_scaler[i].Refresh();
                    }
                }
            }
        }

        /// <summary>
        /// Adding raises P_M_button_num at once when the new scaler has more presets: 10 slots and
        /// a 16-preset scaler give 16 and true. Removing compares against Get_Max_PresetNum, so
        /// dropping that scaler from a 16-and-8 pair gives 10, which differs from 16, and returns
        /// true.
        /// </summary>
        private bool Is_Preset_num_Changed(int s_index, bool isAdding)
        {
            bool changed = false;
            if (isAdding)
            {
                if (clsGlobal.Tested_S_List[s_index].preset_numbers > P_M_button_num)
                {
                    P_M_button_num = clsGlobal.Tested_S_List[s_index].preset_numbers;
                    changed = true;
                }
            }
            else
            {
                if (P_M_button_num != Get_Max_PresetNum())
                {
                    changed = true;
                }
            }
            return changed;
        }

        /// <summary>
        /// Empties the per-slot lists as well as the panels, because init_load appends to each list
        /// and then indexes it from 0.
        /// </summary>
        private void Clear_All()
        {
            preset_label.Clear();
            preset_btn_Name.Clear();
            btnPresets.Clear();
            btnPresets_Store.Clear();
            chklist_scaler.Clear();
            panel_edit.Clear();
            flow_pnlEdit.Controls.Clear();
            flow_pnlRun.Controls.Clear();
            flow_pnlStore.Controls.Clear();
        }

        /// <summary>
        /// A rebuild through init_load(false) resets every slot to its default name and an
        /// all-checked run list, so names typed and flags changed before are lost.
        /// </summary>
        private void Update_btn_num()
        {
            P_M_button_num = Get_Max_PresetNum();
            Clear_All();
            init_load(false);
        }

        /// <summary>
        /// e.Index is the item position, which is the scaler's place in Preset_assigned, and the
        /// list's Tag is the slot, giving the run_which cell. e.NewValue is used because the check
        /// state has not changed yet when ItemCheck fires.
        /// </summary>
        private void frmPresets_ItemCheck(object sender, ItemCheckEventArgs e)
        {
            if (!clsGlobal.bDemo)
            {
                CheckedListBox chklist = (CheckedListBox)sender;
                int btnIndex = (int)chklist.Tag;
                int scalerIndex = e.Index;
                if (e.NewValue == CheckState.Checked)
                    run_which[scalerIndex, btnIndex] = true;
                else
                    run_which[scalerIndex, btnIndex] = false;
            }
        }

        /// <summary>
        /// Both branches come to the same rule: ticking a box acts only once bAssigned is true;
        /// before that, btnNext_Click reads all boxes in one pass.
        /// </summary>
        private void frmPresets_CheckedChanged(object sender, EventArgs e)
        {
            if (!bFile)
            {
                if (bAssigned) update_assigned_list(false);
            }
            else if (bAssigned) update_assigned_list(false);
        }

        /// <summary>
        /// Walks every Assignment box: a ticked scaler not yet listed is appended to the combo box
        /// and Preset_assigned, and an unticked one still listed is taken out of both, so the two
        /// keep the same order. With binit true the check lists are left alone, since init_load has
        /// not built them.
        /// </summary>
        private void update_assigned_list(bool binit)
        {
            for (int i = 0; i < assigned_scaler_number; i++)
            {
                if (chk_scaler[i].Checked)
                {
                    if (!combScaler_list.Items.Contains(clsGlobal.Tested_S_List[i].scaler_display))
                    {
                        combScaler_list.Items.Add(clsGlobal.Tested_S_List[i].scaler_display);
                        Preset_assigned.Add(clsGlobal.Tested_S_List[i]);
                        if (!binit)
                        {
                            update_chklist(i, true);
                        }
                    }
                }
                else
                {
                    if (combScaler_list.Items.Contains(clsGlobal.Tested_S_List[i].scaler_display))
                    {
                        combScaler_list.Items.Remove(clsGlobal.Tested_S_List[i].scaler_display);
                        Preset_assigned.Remove(clsGlobal.Tested_S_List[i]);
                        update_chklist(i, false);
                    }
                }
            }
            preset_assigned_number = Preset_assigned.Count;
            Title_update();
            if (combScaler_list.Items.Count > 0)
            {
                // The combo box and Preset_assigned share one order, so item 0 and store_which 0
                // name the same scaler.
                store_which = 0;
                combScaler_list.Text = combScaler_list.Items[0].ToString();
                combScaler_list.SelectAll();
            }
        }

        /// <summary>
        /// Puts the assigned display names in the title, for example "Preset: S1, S2", or just the
        /// form name when none are assigned.
        /// </summary>
        private void Title_update()
        {
            if (Preset_assigned.Count > 0)
            {
                string names = "";
                foreach (Scaler scaler in Preset_assigned)
                {
                    if (names != "")
                    {
                        names += ", ";
                    }
                    names += scaler.scaler_display;
                }
                this.Text = strFormName + ": " + names;
            }
            else
            {
                this.Text = strFormName;
            }
        }

        private void frmPresets_TextChanged(object sender, EventArgs e)
        {
            TextBox txt = (TextBox)sender;
            int index = (int)txt.Tag;
            // The index comes from the Tag set in init_load; the name goes to the Run button and,
            // on the preset form, to the Store button with the same index.
            btnPresets[index].Text = preset_btn_Name[index].Text;
            if (strFormName == PRESET_FORM)
            {
                btnPresets_Store[index].Text = preset_btn_Name[index].Text;
            }
        }

        /// <summary>
        /// Runs the pressed slot on each assigned scaler whose run_which flag for this column is
        /// set; demo mode does nothing.
        /// </summary>
        private void frmPresets_Click(object sender, EventArgs e)
        {
            if (!clsGlobal.bDemo)
            {
                Button btn = (Button)sender;
                int btnIndex = (int)btn.Tag;
                for (int i = 0; i < Preset_assigned.Count; i++)
                {
                    if (run_which[i, btnIndex])
                    {
                        if (strFormName == PRESET_FORM)
                            Run_Preset(i, btnIndex);
                        else
                            Run_Macro(i, btnIndex);
                    }
                }
            }
        }

        private void Run_Preset(int s_index, int btn_index)
        {
            // Slots are 1-based on the scaler: button 0 runs preset 1.
            Preset_assigned[s_index].Run_preset(btn_index + 1);
        }

        private void Run_Macro(int s_index, int btn_index)
        {
            // Sends a write message whose last argument is the 1-based macro number; the other
            // arguments are passed as they stand.
            Preset_assigned[s_index].sendWriteMessage(241, 0, 'A', 0, btn_index + 1);
        }

        private void frmPresets_Store_Click(object sender, EventArgs e)
        {
            // With no scaler assigned there is nothing to store to.
            if (!clsGlobal.bDemo && Preset_assigned.Count > 0)
            {
                Button btn = (Button)sender;
                int btnIndex = (int)btn.Tag;
                if (MessageBox.Show("Are you sure you want to store the preset?", "Store Preset Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                {
                    // Only the scaler picked in the combo box is written, not every assigned one.
                    Preset_assigned[store_which].Store_preset(btnIndex + 1);
                }
            }
        }

        /// <summary>
        /// Outside demo mode, leaving the Assignment tab before assignment is done sends the user
        /// straight back.
        /// </summary>
        private void ctlPreset_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (ctlPreset.SelectedTab != tabAssign && !bAssigned && !clsGlobal.bDemo)
                ctlPreset.SelectedTab = tabAssign;
        }

        private void btnNext_Click(object sender, EventArgs e)
        {
            // Next is hidden after one use; later ticks go through frmPresets_CheckedChanged now
            // that bAssigned is set.
            bAssigned = true;
            btnNext.Visible = false;
            // Preset_assigned must be filled before init_load, which sizes the slots from it and
            // fills every check list from it.
            Add_Assigned_Scaler();
            init_load(false);
            ctlPreset.SelectedTab = tabRun;
        }

        private void Add_Assigned_Scaler()
        {
            update_assigned_list(true);
            preset_assigned_number = Preset_assigned.Count;
        }

        private void combScaler_list_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Mono raises this with no selection when the selected unit is un-assigned.
            if (combScaler_list.SelectedItem == null) return;
            // Maps the chosen display name to its place in Preset_assigned; if none matches,
            // store_which keeps its old value.
            for (int i = 0; i < Preset_assigned.Count; i++)
            {
                if (Preset_assigned[i].scaler_display == combScaler_list.SelectedItem.ToString())
                {
                    store_which = i;
                    return;
                }
            }
        }

        /// <summary>
        /// Matches by the scaler's own index field, not by its position in any list.
        /// </summary>
        private bool Is_Assigned(int s_index)
        {
            foreach (Scaler scaler in Preset_assigned)
            {
                if (scaler.index == s_index)
                {
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// Splits assigned scalers by whether their preset data has been read. If any are unread,
        /// answering Yes only points the user to the configure page and returns false, stopping the
        /// save; No carries on. Read scalers get a note only, and the method returns true. Names
        /// are joined with a bare comma, for example "S1,S2".
        /// </summary>
        private bool Check_reading_all()
        {
            lst_not_read.Clear();
            lst_read.Clear();
            for (int i = 0; i < clsGlobal.Tested_S_List.Count; i++)
            {
                if (Is_Assigned(clsGlobal.Tested_S_List[i].index))
                {
                    if (!clsGlobal.Tested_S_List[i].preset_detail)
                    {
                        lst_not_read.Add(i);
                    }
                    else
                    {
                        lst_read.Add(i);
                    }
                }
            }
            if (lst_not_read.Count > 0)
            {
                string notReadNames = "";
                foreach (int idx in lst_not_read)
                {
                    if (notReadNames != "")
                    {
                        notReadNames += ",";
                    }
                    notReadNames += clsGlobal.Tested_S_List[idx].scalerName;
                }
                if (MessageBox.Show(this, "Would you like to read preset data for " + notReadNames + "?", "Haven't read Preset data", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                {
                    MessageBox.Show(this, "Please read preset in configure page", "Haven't read Preset data", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                    return false;
                }
            }
            if (lst_read.Count > 0)
            {
                string readNames = "";
                foreach (int idx in lst_read)
                {
                    if (readNames != "")
                    {
                        readNames += ",";
                    }
                    readNames += clsGlobal.Tested_S_List[idx].scalerName;
                }
                MessageBox.Show(this, "If you like re-read preset data for " + readNames + ", please cancel saving and back to configure page", "Re-read Preset data?", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
            }
            return true;
        }

        /// <summary>
        /// Clears the flag given to set_pro_table, 1 for presets and 2 for macros, whichever way
        /// the form was opened.
        /// </summary>
        private void frmPresets_FormClosed(object sender, FormClosedEventArgs e)
        {
            if (strFormName == PRESET_FORM)
                clsGlobal.set_pro_table(1, false);
            else if (strFormName == MACRO_FORM)
                clsGlobal.set_pro_table(2, false);
        }

        private void frmPresets_FormClosing(object sender, FormClosingEventArgs e)
        {
            // Outside demo mode, every close except the one from the Load menu asks first, and
            // Cancel keeps the form open.
            if (!clsGlobal.bDemo & !bClose)
            {
                if (MessageBox.Show(this, "Closing this page without first Saving the configuration will cause any Edited changes to be lost, continue?", "Closing Confirm", MessageBoxButtons.OKCancel, MessageBoxIcon.Asterisk) == DialogResult.Cancel)
                    e.Cancel = true;
            }
        }

        /// <summary>
        /// Opens the path set in set_form; the menu item starts hidden in the designer.
        /// </summary>
        private void helpToolStripMenuItem_Click(object sender, EventArgs e)
        {
            Help.ShowHelp(this, helpProvider1.HelpNamespace);
        }

        private void exitToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Goes through frmPresets_FormClosing, so the confirmation still shows.
            Close();
        }

        private void loadToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // onLoad is raised before bClose is set and the form closes, so its handler runs while
            // this form is still open.
            onLoad();
            bClose = true;
            Close();
        }

        private void saveToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Save stops if Check_reading_all returns false; otherwise each assigned scaler's
            // timer is disabled before onSave is raised.
            if (Check_reading_all())
            {
                foreach (Scaler scaler in Preset_assigned)
                {
                    scaler.timer.Enabled = false;
                }
                onSave();
            }
        }

        /// <summary>
        /// Copies this form's state into preset_setting: geometry and window state, the ticked
        /// Assignment boxes in Tested_S_List order, and for each slot its 1-based index, its name
        /// and the scalers its check list runs on.
        /// </summary>
        public void Setting_Save()
        {
            preset_setting.location_X = Location.X;
            preset_setting.location_Y = Location.Y;
            preset_setting.size_H = Size.Height;
            preset_setting.size_W = Size.Width;
            preset_setting.WindowState = WindowState.ToString();
            preset_setting.assigned_to_preset_scalers = preset_assigned_number;
            preset_setting.preset_scalers.Clear();
            for (int i = 0; i < assigned_scaler_number && i < clsGlobal.Tested_S_List.Count; i++)
            {
                // chk_scaler is indexed by position in Tested_S_List and has a box only for the
                // scalers tested when the form opened, not for one added in Configure Scalers since.
                if (chk_scaler[i].Checked)
                {
                    clsAll_in_file.preset_prog.scaler_info info = default(clsAll_in_file.preset_prog.scaler_info);
                    info.scaler_index = clsGlobal.Tested_S_List[i].index;
                    info.scaler_name = clsGlobal.Tested_S_List[i].scalerName;
                    preset_setting.preset_scalers.Add(info);
                }
            }
            // The presets array is rebuilt with P_M_button_num entries on every save, so it
            // matches the current slot count.
            preset_setting.presets = new clsAll_in_file.preset_prog.preset_set[P_M_button_num];
            for (int i = 0; i < P_M_button_num; i++)
            {
                preset_setting.presets[i] = new clsAll_in_file.preset_prog.preset_set();
                preset_setting.presets[i].preset_index = i + 1;
                // Before Next there are no name boxes, so each slot saves its default name, such
                // as "Preset3" for index 2.
                preset_setting.presets[i].presetName = i < preset_btn_Name.Count ? preset_btn_Name[i].Text : strFormName + (i + 1).ToString();
                get_run_scalerinfo(i);
            }
        }

        /// <summary>
        /// The macro counterpart of Setting_Save, always writing MAX_MACRO_NUM slots.
        /// </summary>
        public void Macro_Setting_Save()
        {
            macro_setting.location_X = Location.X;
            macro_setting.location_Y = Location.Y;
            macro_setting.size_H = Size.Height;
            macro_setting.size_W = Size.Width;
            macro_setting.WindowState = WindowState.ToString();
            macro_setting.assigned_to_macro_scalers = preset_assigned_number;
            macro_setting.macro_scalers.Clear();
            for (int i = 0; i < assigned_scaler_number && i < clsGlobal.Tested_S_List.Count; i++)
            {
                if (chk_scaler[i].Checked)
                {
                    clsAll_in_file.macro_prog.macro_scaler_info info = default(clsAll_in_file.macro_prog.macro_scaler_info);
                    info.scaler_index = clsGlobal.Tested_S_List[i].index;
                    info.scaler_name = clsGlobal.Tested_S_List[i].scalerName;
                    macro_setting.macro_scalers.Add(info);
                }
            }
            macro_setting.macros = new clsAll_in_file.macro_prog.macro_set[MAX_MACRO_NUM];
            // Names come from the name boxes; before any unit is assigned there are none, and the
            // default names are saved.
            for (int i = 0; i < MAX_MACRO_NUM; i++)
            {
                macro_setting.macros[i] = new clsAll_in_file.macro_prog.macro_set();
                macro_setting.macros[i].macro_index = i + 1;
                macro_setting.macros[i].macroName = i < preset_btn_Name.Count ? preset_btn_Name[i].Text : strFormName + (i + 1).ToString();
                get_macro_run_scalerinfo(i);
            }
        }

        /// <summary>
        /// Before Next, preset_assigned_number is 0 and no check list is read, so a save then
        /// writes empty run lists.
        /// </summary>
        private void get_macro_run_scalerinfo(int m_index)
        {
            for (int i = 0; i < preset_assigned_number; i++)
            {
                // The item positions in each checked list follow Preset_assigned order, which is
                // the order of assigning, not that of Tested_S_List and macro_scalers, so item i
                // names Preset_assigned[i].
                if (chklist_scaler[m_index].GetItemCheckState(i) == CheckState.Checked)
                {
                    clsAll_in_file.macro_prog.macro_scaler_info info = default(clsAll_in_file.macro_prog.macro_scaler_info);
                    info.scaler_index = Preset_assigned[i].index;
                    info.scaler_name = Preset_assigned[i].scalerName;
                    macro_setting.macros[m_index].scaler_info.Add(info);
                }
            }
        }

        /// <summary>
        /// Appends to the run list of slot p_index, so Setting_Save must create presets[p_index]
        /// before calling it.
        /// </summary>
        private void get_run_scalerinfo(int p_index)
        {
            for (int i = 0; i < preset_assigned_number; i++)
            {
                // Like the macro version, this pairs check-list item i with Preset_assigned[i].
                if (chklist_scaler[p_index].GetItemCheckState(i) == CheckState.Checked)
                {
                    clsAll_in_file.preset_prog.scaler_info info = default(clsAll_in_file.preset_prog.scaler_info);
                    info.scaler_index = Preset_assigned[i].index;
                    info.scaler_name = Preset_assigned[i].scalerName;
                    preset_setting.presets[p_index].run_scaler_info.Add(info);
                }
            }
        }
    }
}
