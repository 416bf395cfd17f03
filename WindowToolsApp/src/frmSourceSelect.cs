using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using CommonLib;

namespace SourceSelector
{
    /// <summary>
    /// The Sources tool: one button per input of the assigned scalers. A press makes that input
    /// the main connector (command 130) of window A on each scaler that has it.
    /// </summary>
    public partial class frmSourceSelect : Form
    {
        private const int size_X_btn = 130;
        private const int size_Y_btn = 56;
        private const int size_Y_txt = 20;

        public clsAll_in_file.source_prog source_setting = new clsAll_in_file.source_prog();

        public event userEvent onSave;
        public event userEvent onLoad;

        private bool bFile = false;
        private List<CheckBox> chk_scaler = new List<CheckBox>();
        private List<Scaler> Source_assigned = new List<Scaler>();
        /// <summary>
        /// source_index holds the input's chip (source address), the value command 130 takes, and
        /// run_scaler_info the assigned scalers that have that input.
        /// </summary>
        private List<clsAll_in_file.source_prog.source_set> sources = new List<clsAll_in_file.source_prog.source_set>();
        private List<Button> btnSources = new List<Button>();

        public frmSourceSelect(bool fromFile)
        {
            InitializeComponent();
            bFile = fromFile;
        }

        private void frmSourceSelect_Load(object sender, EventArgs e)
        {
            menuStrip1.ForeColor = Color.White;
            HelpTipsUpdate();
            init_assign();
            if (bFile && clsGlobal.prog_source != null)
            {
                load_f_data(clsGlobal.prog_source);
            }
            else
            {
                ctlSource.SelectedTab = tabAssign;
            }
        }

        public void HelpTipsUpdate()
        {
            labelHelp_assign.Visible = clsGlobal.bHelpTips;
        }

        /// <summary>
        /// One check box per tested scaler, five to a row.
        /// </summary>
        private void init_assign()
        {
            for (int i = 0; i < clsGlobal.Tested_S_List.Count; i++)
            {
                CheckBox chk = new CheckBox();
                chk.AutoSize = true;
                chk.Text = clsGlobal.Tested_S_List[i].scaler_display;
                chk.Location = new Point(29 + 150 * (i % 5), 103 + 72 * (i / 5));
                chk_scaler.Add(chk);
                tabAssign.Controls.Add(chk);
            }
        }

        /// <summary>
        /// Restores placement, assigned scalers and sources from a loaded file; scalers are matched
        /// by name, because a loaded file creates new scaler objects.
        /// </summary>
        private void load_f_data(clsAll_in_file.source_prog prog)
        {
            Top = prog.location_Y;
            Left = prog.location_X;
            Height = prog.size_H;
            Width = prog.size_W;
            for (int i = 0; i < chk_scaler.Count; i++)
            {
                foreach (clsAll_in_file.source_prog.input_scaler_info info in prog.source_scalers)
                {
                    if (info.scaler_name == clsGlobal.Tested_S_List[i].scalerName)
                        chk_scaler[i].Checked = true;
                }
            }
            Add_Assigned_Scaler();
            sources.Clear();
            foreach (clsAll_in_file.source_prog.source_set saved in prog.sources)
            {
                clsAll_in_file.source_prog.source_set set = new clsAll_in_file.source_prog.source_set();
                set.source_index = saved.source_index;
                set.sourceName = saved.sourceName;
                foreach (clsAll_in_file.source_prog.input_scaler_info info in saved.run_scaler_info)
                {
                    foreach (Scaler s in Source_assigned)
                    {
                        if (s.scalerName == info.scaler_name)
                        {
                            set.run_scaler_info.Add(Get_info(s));
                            break;
                        }
                    }
                }
                sources.Add(set);
            }
            init_load();
            ctlSource.SelectedTab = tabRun;
        }

        private clsAll_in_file.source_prog.input_scaler_info Get_info(Scaler s)
        {
            clsAll_in_file.source_prog.input_scaler_info info = default(clsAll_in_file.source_prog.input_scaler_info);
            info.scaler_index = s.index;
            info.scaler_name = s.scalerName;
            return info;
        }

        private static bool Has_scaler(clsAll_in_file.source_prog.source_set set, Scaler s)
        {
            foreach (clsAll_in_file.source_prog.input_scaler_info info in set.run_scaler_info)
            {
                if (info.scaler_index == s.index) return true;
            }
            return false;
        }

        private void Add_Assigned_Scaler()
        {
            Source_assigned.Clear();
            for (int i = 0; i < chk_scaler.Count; i++)
            {
                if (chk_scaler[i].Checked) Source_assigned.Add(clsGlobal.Tested_S_List[i]);
            }
        }

        /// <summary>
        /// One entry per input chip found on the assigned scalers, named from the first scaler's
        /// connector text, in the order the scalers and their inputs are listed.
        /// </summary>
        private void build_sources()
        {
            sources.Clear();
            foreach (Scaler s in Source_assigned)
            {
                foreach (clsSource src in s.lst_Src)
                {
                    clsAll_in_file.source_prog.source_set set = null;
                    foreach (clsAll_in_file.source_prog.source_set found in sources)
                    {
                        if (found.source_index == src.iChip)
                        {
                            set = found;
                            break;
                        }
                    }
                    if (set == null)
                    {
                        set = new clsAll_in_file.source_prog.source_set();
                        set.source_index = src.iChip;
                        set.sourceName = src.src;
                        sources.Add(set);
                    }
                    if (!Has_scaler(set, s)) set.run_scaler_info.Add(Get_info(s));
                }
            }
        }

        /// <summary>
        /// Builds the run buttons and, on the Edit tab, a name box for each source.
        /// </summary>
        private void init_load()
        {
            btnSources.Clear();
            flow_pnlRun.Controls.Clear();
            flow_pnlEdit.Controls.Clear();
            for (int i = 0; i < sources.Count; i++)
            {
                Button btn = new Button();
                btn.Name = "btnSource" + (i + 1).ToString();
                btn.Size = new Size(size_X_btn, size_Y_btn);
                btn.BackColor = Color.FromArgb(51, 51, 51);
                btn.FlatStyle = FlatStyle.Flat;
                btn.FlatAppearance.BorderColor = Color.Gray;
                btn.FlatAppearance.MouseDownBackColor = Color.FromArgb(51, 51, 51);
                btn.FlatAppearance.MouseOverBackColor = Color.Gray;
                btn.Tag = i;
                btn.Text = sources[i].sourceName;
                btn.Click += new EventHandler(frmSourceSelect_Click);
                btnSources.Add(btn);
                flow_pnlRun.Controls.Add(btn);

                TextBox txt = new TextBox();
                txt.Name = "txtSourceName" + (i + 1).ToString();
                txt.Size = new Size(size_X_btn, size_Y_txt);
                txt.BackColor = Color.FromArgb(64, 64, 64);
                txt.ForeColor = Color.White;
                txt.BorderStyle = BorderStyle.None;
                txt.Tag = i;
                txt.Text = sources[i].sourceName;
                txt.TextChanged += new EventHandler(frmSourceSelect_TextChanged);
                flow_pnlEdit.Controls.Add(txt);
            }
        }

        private void frmSourceSelect_TextChanged(object sender, EventArgs e)
        {
            TextBox txt = (TextBox)sender;
            int index = (int)txt.Tag;
            sources[index].sourceName = txt.Text;
            btnSources[index].Text = txt.Text;
        }

        /// <summary>
        /// Queues the source write on window A of the first output of each scaler the source runs
        /// on; state 2 lets the window queue go out and keeps the echoed source in dt_win. A unit
        /// loaded from a file without window data has no window objects and gets the write
        /// directly.
        /// </summary>
        private void frmSourceSelect_Click(object sender, EventArgs e)
        {
            clsAll_in_file.source_prog.source_set set = sources[(int)((Button)sender).Tag];
            foreach (Scaler s in Source_assigned)
            {
                if (!Has_scaler(set, s)) continue;
                if (s.s_output.Count > 0 && s.s_output[0].s_win.Count > 0)
                {
                    s.cur_statue = 2;
                    s.s_output[0].s_win[0].source = set.source_index;
                }
                else
                    s.sendWriteMessage((int)dtCommand.win1_connsrc, 0, 'A', 0, set.source_index);
            }
        }

        /// <summary>
        /// Scans the inputs of assigned scalers not scanned yet (a loaded file brings them), then
        /// rebuilds the sources; pressing it again after a new assignment starts afresh.
        /// </summary>
        private void btnNext_Click(object sender, EventArgs e)
        {
            Add_Assigned_Scaler();
            foreach (Scaler s in Source_assigned)
            {
                if (!s.bIO_finished & !clsGlobal.bFile)
                {
                    frmProgress frm = new frmProgress(s, false, true, false, false, false, false);
                    frm.ShowDialog();
                }
            }
            build_sources();
            init_load();
            ctlSource.SelectedTab = tabRun;
        }

        private void saveToolStripMenuItem_Click(object sender, EventArgs e)
        {
            onSave();
        }

        private void loadToolStripMenuItem_Click(object sender, EventArgs e)
        {
            onLoad();
            Close();
        }

        private void exitToolStripMenuItem_Click(object sender, EventArgs e)
        {
            Close();
        }

        public void setting_save()
        {
            source_setting.sw_version = new Version(1, 0, 0).ToString();
            source_setting.location_X = Location.X;
            source_setting.location_Y = Location.Y;
            source_setting.size_H = Size.Height;
            source_setting.size_W = Size.Width;
            source_setting.WindowState = WindowState.ToString();
            source_setting.source_scalers.Clear();
            foreach (Scaler s in Source_assigned)
            {
                source_setting.source_scalers.Add(Get_info(s));
            }
            source_setting.sources = new List<clsAll_in_file.source_prog.source_set>(sources);
        }
    }
}
