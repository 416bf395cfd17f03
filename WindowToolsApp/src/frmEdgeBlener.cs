/*
 * Maps the displays of a wall grid to scaler output windows and works out, for each display, which
 * part of the input it shows, where it sits in its output and, on an edge blend, which edges fade.
 * The user ticks scalers and presses Next, which reads resolutions, gathers one channel per output
 * window into channel_win, builds the display combos and computes the channels. Later edits
 * recompute through Wall_Changed. comb_display and display_ch are indexed by display number, so
 * Build_Mapping runs before Calc_Channels. Send writes the values into the windows. A loaded file
 * replays these steps with the change handlers held off.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using CommonLib;

namespace EdgeBlender
{
    /// <summary>
    /// EdgeBlend and Video Wall tool: the wall's displays are mapped to channels (one per output of
    /// each assigned scaler, on its window A), and each channel gets its share of the input.
    /// </summary>
    public partial class frmEdgeBlener : Form
    {
        /// <summary>
        /// Edge bits of the edge blend value, in the order of the blend names None, L, R, LR, T ...
        /// </summary>
        private const int EDGE_L = 1;
        /// <summary>
        /// The bits are laid out so that their sum indexes str_Blend: a middle column of three gets
        /// EDGE_L | EDGE_R = 3, which reads "LR".
        /// </summary>
        private const int EDGE_R = 2;
        private const int EDGE_T = 4;
        private const int EDGE_B = 8;
        /// <summary>
        /// Scaler state for this tool: replies update the window values as in the other live tools.
        /// </summary>
        private const int EB_STATUE = 15;

        /// <summary>
        /// Filled by Setting_Save. The form loads its settings from clsGlobal.prog_EdgeBlender
        /// instead, copying only Mediawallsource into this object.
        /// </summary>
        public clsAll_in_file.EdgeBlender_prog EdgeBlender_setting = new clsAll_in_file.EdgeBlender_prog();

        public event userEvent onSave;
        public event userEvent onLoad;

        /// <summary>
        /// bFile and bVideoWall are fixed by the constructor: the first decides whether Load
        /// restores clsGlobal.prog_EdgeBlender, the second whether gaps are bezels (video wall) or
        /// blend overlaps (edge blend).
        /// </summary>
        private bool bFile = false;
        private bool bVideoWall = false;
        /// <summary>
        /// Set once channels exist, after Next or a load; until then Wall_Changed does nothing and
        /// the tab control stays on the assign tab.
        /// </summary>
        private bool bAssigned = false;
        /// <summary>
        /// True while load_f_data sets controls, so that Wall_Changed and
        /// combOutRes_SelectedIndexChanged return at once instead of recomputing or overwriting the
        /// output size partway through.
        /// </summary>
        private bool bLoading = false;
        /// <summary>
        /// Index i matches clsGlobal.Tested_S_List[i]; Read_resolutions and Add_Assigned_Scaler
        /// rely on that.
        /// </summary>
        private CheckBox[] chk_scaler = new CheckBox[0];
        private List<Scaler> EB_assigned = new List<Scaler>();
        /// <summary>
        /// Channel number to the window that shows it.
        /// </summary>
        private List<clsS_Window> channel_win = new List<clsS_Window>();
        /// <summary>
        /// Display number (row by row) to its channel combo, and to the values computed for it.
        /// </summary>
        private List<ComboBox> comb_display = new List<ComboBox>();
        /// <summary>
        /// display_ch[d] belongs to comb_display[d]. Calc_Channels rebuilds it whole, and a .dmc
        /// file load then replaces the entries of mapped displays with the file's stored channels.
        /// </summary>
        private List<Channel> display_ch = new List<Channel>();
        private string[] str_output_type = { "RGBHV", "RGBS", "RGsB", "YUV", "tlYUV" };
        /// <summary>
        /// Indexed by the sum of the edge bits, so 5 (EDGE_L | EDGE_T) reads "LT" and 15 reads
        /// "LRTB".
        /// </summary>
        private string[] str_Blend = { "None", "L", "R", "LR", "T", "LT", "RT", "LRT", "B", "LB", "RB", "LRB", "TB", "LTB", "RTB", "LRTB" };

        public frmEdgeBlener(bool fromFile, bool videoWall)
        {
            InitializeComponent();
            bFile = fromFile;
            bVideoWall = videoWall;
        }

        #region Channel computation

        /// <summary>
        /// The channel of the display at col, row. Each display shows a window of the output size less
        /// the margins on both sides; the windows lie side by side, apart by the bezel on a video wall
        /// and overlapping by the blend on an edge blend, and the (cropped) input is spread over them.
        /// On an edge blend only the inner edges are blended, with the blend size and gamma.
        /// </summary>
        private static Channel Calc_Channel(clsAll_in_file.EdgeBlender_prog wall, int col, int row, int gamma)
        {
            // Fields not set here, such as source, output resolution, aspect, guides and
            // compensation, keep what a new Channel holds. Calc_Channels adds source and
            // resolution afterwards.
            Channel ch = new Channel();
            // A crop size of 0 means up to the input's far edge: an input 1920 wide with cropLeft
            // 100 gives cropW 1820.
            int cropW = wall.cropWidth > 0 ? wall.cropWidth : wall.inputX - wall.cropLeft;
            int cropH = wall.cropHeight > 0 ? wall.cropHeight : wall.inputY - wall.cropTop;
            // The gap is the bezel on a video wall but minus the blend on an edge blend, so
            // neighbouring windows overlap in the input by the blend.
            Calc_Axis(wall.X, col, wall.outputX, wall.marginX, wall.VideoWall ? wall.bezelX : -wall.blendX, wall.cropLeft, cropW,
                out ch.inHStart, out ch.inHSize, out ch.outHStart, out ch.outHSize);
            Calc_Axis(wall.Y, row, wall.outputY, wall.marginY, wall.VideoWall ? wall.bezelY : -wall.blendY, wall.cropTop, cropH,
                out ch.inVStart, out ch.inVSize, out ch.outVStart, out ch.outVSize);
            if (!wall.VideoWall)
            {
                // Only inner edges blend: in a row three wide, column 0 gets R, column 1 gets L
                // and R, and column 2 gets L; a 1 x 1 wall gets none.
                if (col > 0) ch.edgeBlend |= EDGE_L;
                if (col < wall.X - 1) ch.edgeBlend |= EDGE_R;
                if (row > 0) ch.edgeBlend |= EDGE_T;
                if (row < wall.Y - 1) ch.edgeBlend |= EDGE_B;
                // An axis gets the blend size and gamma as soon as either of its edges is blended;
                // on a single row the vertical values keep their default.
                if ((ch.edgeBlend & (EDGE_L | EDGE_R)) != 0)
                {
                    ch.ebHSize = wall.blendX;
                    ch.ebHGamma = gamma;
                }
                if ((ch.edgeBlend & (EDGE_T | EDGE_B)) != 0)
                {
                    ch.ebVSize = wall.blendY;
                    ch.ebVGamma = gamma;
                }
            }
            return ch;
        }

        /// <summary>
        /// One axis: gap is the bezel, or less than 0 by the blend overlap.
        /// </summary>
        private static void Calc_Axis(int count, int pos, int output, int margin, int gap, int cropStart, int cropSize,
            out int inStart, out int inSize, out int outStart, out int outSize)
        {
            // Each window is the full output less the margin on both sides, the same at every
            // position. The crop is spread in proportion over the windows plus the gaps between
            // them. Example: an edge blend of 2 at 1920 with blend 100 gives outSize 1920 and
            // wall_size 3740, so with a 3740-wide crop, position 1 starts at 1820 and takes 1920.
            // A video wall of 2 with bezel 50 and a 1920-wide crop gives wall_size 3890; position
            // 1 starts at 972 and takes 948, so the input behind the bezel is skipped.
            outStart = margin;
            outSize = output - 2 * margin;
            int wall_size = count * outSize + (count - 1) * gap;
            inStart = cropStart + Scale(pos * (outSize + gap), cropSize, wall_size);
            inSize = Scale(outSize, cropSize, wall_size);
        }

        private static int Scale(int val, int num, int den)
        {
            // A wall length of zero or less yields 0 instead of a division by it.
            if (den <= 0) return 0;
            // The product is computed in double so that val * num cannot overflow int. Math.Round
            // rounds halves to even, so 2.5 becomes 2.
            return (int)Math.Round((double)val * num / den);
        }

        #endregion

        private void frmEdgeBlener_Load(object sender, EventArgs e)
        {
            // The title and labels follow the mode; the gamma control is hidden on a video wall,
            // where Calc_Channel sets no blend.
            menuStrip1.ForeColor = Color.White;
            Text = bVideoWall ? "Video Wall" : "EdgeBlend";
            EdgeBlender_setting.sw_version = new Version(1, 0, 0).ToString();
            lbl_Blend.Text = bVideoWall ? "Bezel (H, V)" : "Blend overlap (H, V)";
            lbl_Gamma.Visible = num_Gamma.Visible = !bVideoWall;
            combOutputType.Items.AddRange(str_output_type);
            combOutputType.SelectedIndex = 0;
            // The check boxes must exist before load_f_data, which ticks them by scaler name.
            init_assign();
            // Without a saved setting, the user starts on the assign tab and has to press Next.
            if (bFile && clsGlobal.prog_EdgeBlender != null)
            {
                load_f_data(clsGlobal.prog_EdgeBlender);
            }
            else
                ctlEdge.SelectedTab = tabAssign;
        }

        #region Assignment

        /// <summary>
        /// One check box per tested scaler; on an edge blend only scalers with edge blending can be
        /// ticked.
        /// </summary>
        private void init_assign()
        {
            // Laid out four per row, 150 pixels apart across and 30 down: scaler 5 sits at (179,
            // 110).
            chk_scaler = new CheckBox[clsGlobal.Tested_S_List.Count];
            for (int i = 0; i < chk_scaler.Length; i++)
            {
                chk_scaler[i] = new CheckBox();
                chk_scaler[i].AutoSize = true;
                chk_scaler[i].Name = "chk_scaler" + i.ToString();
                chk_scaler[i].Text = clsGlobal.Tested_S_List[i].scaler_display;
                chk_scaler[i].Location = new Point(29 + 150 * (i % 4), 80 + 30 * (i / 4));
                chk_scaler[i].Enabled = bVideoWall || clsGlobal.Tested_S_List[i].bHasEdgeBlend;
                tabAssign.Controls.Add(chk_scaler[i]);
            }
        }

        private void btnNext_Click(object sender, EventArgs e)
        {
            // Order matters: resolutions are read before Add_Assigned_Scaler lists them in
            // combOutRes, and channel_win is filled before Build_Mapping lists it in each combo.
            Read_resolutions();
            Add_Assigned_Scaler();
            bAssigned = true;
            btnNext.Visible = false;
            Build_Mapping();
            Calc_Channels();
            ctlEdge.SelectedTab = tabWall;
        }

        /// <summary>
        /// Each ticked scaler's resolution list is read once, as the other tools read it, so that an
        /// output resolution can be chosen.
        /// </summary>
        private void Read_resolutions()
        {
            for (int i = 0; i < chk_scaler.Length; i++)
            {
                Scaler s = clsGlobal.Tested_S_List[i];
                // Skips unticked scalers, scalers whose list is already read and scalers reporting
                // no resolutions. The modal dialog blocks until each read ends, one scaler at a
                // time.
                if (!chk_scaler[i].Checked || s.res_datas.Count != 0 || s.resolutions == 0) continue;
                s.create_res_list();
                frmProgress read_res = new frmProgress(s, false, false, true, false, false, false);
                read_res.scaler = s;
                read_res.ShowDialog();
            }
        }

        /// <summary>
        /// The ticked scalers give the channels: each output in turn, on its first window.
        /// </summary>
        private void Add_Assigned_Scaler()
        {
            // Both lists are rebuilt from the ticks, so a second call after the ticks change
            // renumbers the channels.
            EB_assigned.Clear();
            channel_win.Clear();
            for (int i = 0; i < chk_scaler.Length; i++)
            {
                if (!chk_scaler[i].Checked) continue;
                Scaler s = clsGlobal.Tested_S_List[i];
                EB_assigned.Add(s);
                // Scalers from a .dmc file get no outputs when tested, as a file is loaded.
                if (s.s_output.Count == 0) s.CreateOutputLst();
                // i also indexes the .dmc file's scaler list, so the file's scalers are taken in
                // Tested_S_List order.
                int outputs = s.s_output.Count;
                // A .dmc file's scalers give one channel each, two for a dual one.
                if (clsGlobal.bEMC_file_load && i < clsGlobal.DMC_file.scalers.Count)
                    outputs = Math.Min(outputs, clsGlobal.DMC_file.scalers[i].dual ? 2 : 1);
                // Channels are numbered by tick order and then by output order. An output with no
                // window adds no channel, so the later channels move up by one.
                for (int op = 0; op < outputs; op++)
                {
                    if (s.s_output[op].s_win.Count > 0) channel_win.Add(s.s_output[op].s_win[0]);
                }
            }
            // Item 0 of both combos means unchanged, and readers subtract one to reach a real
            // entry. The names come from the first assigned scaler only; Calc_Channels matches
            // them by name on each display's own scaler.
            combSource.Items.Clear();
            combSource.Items.Add("(unchanged)");
            combOutRes.Items.Clear();
            combOutRes.Items.Add("(unchanged)");
            if (EB_assigned.Count > 0)
            {
                foreach (clsSource src in EB_assigned[0].lst_Src) combSource.Items.Add(src.src);
                foreach (ResolutionData res in EB_assigned[0].res_datas) combOutRes.Items.Add(res.Name);
            }
            combSource.SelectedIndex = 0;
            combOutRes.SelectedIndex = 0;
            Title_update();
        }

        private void Title_update()
        {
            // Joins the assigned scaler names with commas after the mode name; with none assigned,
            // the title is just the mode.
            string names = "";
            foreach (Scaler scaler in EB_assigned)
            {
                if (names != "") names += ", ";
                names += scaler.scaler_display;
            }
            Text = (bVideoWall ? "Video Wall" : "EdgeBlend") + (names != "" ? ": " + names : "");
        }

        private void ctlEdge_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Any other tab is refused until channels exist, except in demo mode.
            if (ctlEdge.SelectedTab != tabAssign && !bAssigned && !clsGlobal.bDemo)
                ctlEdge.SelectedTab = tabAssign;
        }

        #endregion

        #region Wall

        /// <summary>
        /// One channel combo per display, laid out as the wall; display n shows channel n at first.
        /// </summary>
        private void Build_Mapping()
        {
            // Rebuilding discards the current mapping: display d goes back to channel d, or to
            // none past the last channel.
            pnl_Wall.Controls.Clear();
            comb_display.Clear();
            int cols = (int)num_X.Value;
            int rows = (int)num_Y.Value;
            // The panel is split evenly by columns and rows are at most 40 pixels high: a
            // 600-pixel panel with 3 columns gives combos 196 wide at x 0, 200 and 400.
            int w = pnl_Wall.Width / cols;
            int h = Math.Min(pnl_Wall.Height / rows, 40);
            for (int d = 0; d < cols * rows; d++)
            {
                ComboBox comb = new ComboBox();
                comb.DropDownStyle = ComboBoxStyle.DropDownList;
                comb.Name = "comb_display" + d.ToString();
                comb.Location = new Point((d % cols) * w, (d / cols) * h);
                comb.Width = w - 4;
                comb.Items.Add("Display " + (d + 1).ToString() + ": none");
                for (int c = 0; c < channel_win.Count; c++)
                {
                    comb.Items.Add(channel_win[c].scaler.scaler_display + " Output " + (channel_win[c].outputID + 1).ToString());
                }
                // Item 0 is none, so channel c is item c + 1. With 2 channels on a 2 x 2 wall,
                // displays 1 and 2 get channels 1 and 2, and displays 3 and 4 get none.
                comb.SelectedIndex = d < channel_win.Count ? d + 1 : 0;
                // Changing a display's channel recomputes every channel through Wall_Changed;
                // because the sender is a combo, the mapping is kept.
                comb.SelectedIndexChanged += new EventHandler(Wall_Changed);
                comb_display.Add(comb);
                pnl_Wall.Controls.Add(comb);
            }
        }

        /// <summary>
        /// The same numeric controls fill either the bezel pair or the blend pair, by mode; the
        /// other pair keeps whatever the object held.
        /// </summary>
        private void Get_Wall(clsAll_in_file.EdgeBlender_prog wall)
        {
            wall.VideoWall = bVideoWall;
            wall.X = (int)num_X.Value;
            wall.Y = (int)num_Y.Value;
            wall.inputX = (int)num_InputX.Value;
            wall.inputY = (int)num_InputY.Value;
            wall.outputX = (int)num_OutputX.Value;
            wall.outputY = (int)num_OutputY.Value;
            if (bVideoWall)
            {
                wall.bezelX = (int)num_BlendX.Value;
                wall.bezelY = (int)num_BlendY.Value;
            }
            else
            {
                wall.blendX = (int)num_BlendX.Value;
                wall.blendY = (int)num_BlendY.Value;
            }
            wall.marginX = (int)num_MarginX.Value;
            wall.marginY = (int)num_MarginY.Value;
            wall.cropLeft = (int)num_CropLeft.Value;
            wall.cropTop = (int)num_CropTop.Value;
            wall.cropWidth = (int)num_CropWidth.Value;
            wall.cropHeight = (int)num_CropHeight.Value;
            wall.outputType = combOutputType.SelectedIndex;
        }

        /// <summary>
        /// Values go through Set_Num, so a saved value outside a control's range is clamped rather
        /// than rejected.
        /// </summary>
        private void Set_Wall(clsAll_in_file.EdgeBlender_prog wall)
        {
            Set_Num(num_X, wall.X);
            Set_Num(num_Y, wall.Y);
            Set_Num(num_InputX, wall.inputX);
            Set_Num(num_InputY, wall.inputY);
            Set_Num(num_OutputX, wall.outputX);
            Set_Num(num_OutputY, wall.outputY);
            Set_Num(num_BlendX, bVideoWall ? wall.bezelX : wall.blendX);
            Set_Num(num_BlendY, bVideoWall ? wall.bezelY : wall.blendY);
            Set_Num(num_MarginX, wall.marginX);
            Set_Num(num_MarginY, wall.marginY);
            Set_Num(num_CropLeft, wall.cropLeft);
            Set_Num(num_CropTop, wall.cropTop);
            Set_Num(num_CropWidth, wall.cropWidth);
            Set_Num(num_CropHeight, wall.cropHeight);
            // An output type outside the known list leaves the current choice.
            if (wall.outputType >= 0 && wall.outputType < str_output_type.Length) combOutputType.SelectedIndex = wall.outputType;
        }

        private void Set_Num(NumericUpDown num, decimal val)
        {
            // NumericUpDown throws on a value outside Minimum to Maximum, so the value is clamped
            // first: 5000 against a maximum of 4096 sets 4096.
            num.Value = Math.Max(num.Minimum, Math.Min(num.Maximum, val));
        }

        private void Wall_Changed(object sender, EventArgs e)
        {
            // Ignores changes while loading or before assignment, when channel_win and
            // comb_display are not ready.
            if (bLoading || !bAssigned) return;
            // Only a new grid size rebuilds the combos, which also resets the mapping; other edits
            // keep it and just recompute.
            if (sender == num_X || sender == num_Y) Build_Mapping();
            Calc_Channels();
        }

        private void combOutRes_SelectedIndexChanged(object sender, EventArgs e)
        {
            // The other items follow the first assigned scaler's res_datas, as Add_Assigned_Scaler
            // filled them. Picking one copies its size into the output fields and recomputes.
            if (bLoading || combOutRes.SelectedIndex < 1) return;
            ResolutionData res = EB_assigned[0].res_datas[combOutRes.SelectedIndex - 1];
            Set_Num(num_OutputX, res.HWidth);
            Set_Num(num_OutputY, res.VHeight);
            Wall_Changed(sender, e);
        }

        /// <summary>
        /// Computes every display's channel; the source and output resolution are the ones of the
        /// same name on the scaler of the display's channel.
        /// </summary>
        private void Calc_Channels()
        {
            // A fresh wall is read from the controls each time, so EdgeBlender_setting is not
            // touched here.
            clsAll_in_file.EdgeBlender_prog wall = new clsAll_in_file.EdgeBlender_prog();
            Get_Wall(wall);
            // Scaled to hundredths and truncated, so 2.2 becomes 220; load_f_data divides by 100
            // again.
            int gamma = (int)(num_Gamma.Value * 100);
            display_ch.Clear();
            for (int d = 0; d < comb_display.Count; d++)
            {
                // Display d sits at column d % X and row d / X: on a wall 3 wide, display 4 is at
                // column 1, row 1.
                Channel ch = Calc_Channel(wall, d % wall.X, d / wall.X, gamma);
                // c is the channel index, or -1 for none. An unmapped display still gets geometry
                // but no source or resolution.
                int c = comb_display[d].SelectedIndex - 1;
                if (c >= 0)
                {
                    Scaler s = channel_win[c].scaler;
                    foreach (clsSource src in s.lst_Src)
                    {
                        // Matched by name on this display's own scaler; with "(unchanged)" chosen,
                        // none is set. If names repeat, the last match wins.
                        if (combSource.SelectedIndex > 0 && src.src == combSource.Text) ch.source = src.iChip;
                    }
                    for (int r = 0; r < s.res_datas.Count; r++)
                    {
                        // Stored 1-based so that 0 can mean unchanged; btnSend writes it only when
                        // it is above 0.
                        if (combOutRes.SelectedIndex > 0 && s.res_datas[r].Name == combOutRes.Text) ch.outputResolution = r + 1;
                    }
                }
                display_ch.Add(ch);
            }
            Show_Channels();
        }

        private void Show_Channels()
        {
            lst_Channels.Items.Clear();
            for (int d = 0; d < display_ch.Count; d++)
            {
                Channel ch = display_ch[d];
                ListViewItem item = new ListViewItem((d + 1).ToString());
                // The combo index is the 1-based channel number, or "-" for none.
                item.SubItems.Add(comb_display[d].SelectedIndex > 0 ? comb_display[d].SelectedIndex.ToString() : "-");
                item.SubItems.Add(ch.inHStart + ", " + ch.inVStart);
                item.SubItems.Add(ch.inHSize + " x " + ch.inVSize);
                item.SubItems.Add(ch.outHStart + ", " + ch.outVStart);
                item.SubItems.Add(ch.outHSize + " x " + ch.outVSize);
                // Masked to four bits so that the index stays within the 16 blend names.
                item.SubItems.Add(str_Blend[ch.edgeBlend & 15]);
                item.SubItems.Add(ch.ebHSize + " x " + ch.ebVSize);
                lst_Channels.Items.Add(item);
            }
        }

        /// <summary>
        /// Each mapped display's channel goes to the window of its scaler output; the edge blend values
        /// go only to scalers with edge blending, which a video wall turns off.
        /// </summary>
        private void btnSend_Click(object sender, EventArgs e)
        {
            // Each mapped display writes into the window of its channel; if two displays share a
            // channel, the later display's values are the ones left.
            for (int d = 0; d < display_ch.Count; d++)
            {
                int c = comb_display[d].SelectedIndex - 1;
                if (c < 0) continue;
                clsS_Window win = channel_win[c];
                Channel ch = display_ch[d];
                win.scaler.cur_statue = EB_STATUE;
                if (ch.outputResolution > 0) win.outputResolution = ch.outputResolution;
                if (ch.source > 0) win.source = ch.source;
                // Output type and geometry are written every time, source and resolution only when
                // they were found.
                win.outputType = combOutputType.SelectedIndex;
                win.aspect = ch.aspect;
                win.inHStart = ch.inHStart;
                win.inVStart = ch.inVStart;
                win.inHSize = ch.inHSize;
                win.inVSize = ch.inVSize;
                win.outHStart = ch.outHStart;
                win.outVStart = ch.outVStart;
                win.outHSize = ch.outHSize;
                win.outVSize = ch.outVSize;
                // Calc_Channel never sets guides or corner and side compensation, so these carry a
                // new Channel's values unless display_ch came from a .dmc file.
                if (win.scaler.bHasEdgeBlend)
                {
                    win.edgeBlend = ch.edgeBlend;
                    win.guides = ch.guides;
                    win.ebHSize = ch.ebHSize;
                    win.ebVSize = ch.ebVSize;
                    win.ebHGamma = ch.ebHGamma;
                    win.ebVGamma = ch.ebVGamma;
                    win.ebCompCorner = ch.ebCompCorner;
                    win.ebCompSide = ch.ebCompSide;
                }
            }
        }

        #endregion

        #region File

        /// <summary>
        /// Starts from a loaded file: placement, scalers (by index), wall and display mapping; the
        /// channels of a .dmc file are kept as they were loaded.
        /// </summary>
        private void load_f_data(clsAll_in_file.EdgeBlender_prog prog)
        {
            // Placement is restored first; bLoading then holds off the change handlers while the
            // ticks, wall values and gamma are set.
            Top = prog.location_Y;
            Left = prog.location_X;
            Height = prog.size_H;
            Width = prog.size_W;
            EdgeBlender_setting.Mediawallsource = prog.Mediawallsource;
            bLoading = true;
            // The saved index is turned into a name by clsGlobal.Get_S_Name and compared with each
            // check box's text; a scaler with no match stays unticked.
            for (int i = 0; i < prog.AssignedScalers.Count; i++)
            {
                for (int j = 0; j < chk_scaler.Length; j++)
                {
                    if (clsGlobal.Get_S_Name(prog.AssignedScalers[i].scaler_index) == chk_scaler[j].Text)
                        chk_scaler[j].Checked = true;
                }
            }
            // Called directly rather than through Next, so no resolutions are read here;
            // combOutRes lists only what the first scaler already holds.
            Add_Assigned_Scaler();
            Set_Wall(prog);
            // For a .dmc file, gamma comes from the last stored channel with a horizontal gamma
            // (220 gives 2.20), and the video source is chosen if its name is listed.
            if (clsGlobal.bEMC_file_load)
            {
                foreach (Channel ch in clsGlobal.DMC_file.channels)
                {
                    if (ch.ebHGamma > 0) Set_Num(num_Gamma, ch.ebHGamma / 100m);
                }
                int src = combSource.Items.IndexOf(clsGlobal.DMC_file.VideoSource);
                if (src > 0) combSource.SelectedIndex = src;
            }
            // Built after Set_Wall so that the grid uses the loaded size; the saved mapping then
            // overrides the defaults.
            Build_Mapping();
            for (int d = 0; d < prog.display.Count && d < comb_display.Count; d++)
            {
                // A saved channel beyond the current list falls back to none.
                int c = prog.display[d].assigned ? prog.display[d].channel + 1 : 0;
                comb_display[d].SelectedIndex = c < comb_display[d].Items.Count ? c : 0;
            }
            // From here on the handlers run; this single Calc_Channels stands in for the
            // recomputes they skipped.
            bLoading = false;
            bAssigned = true;
            btnNext.Visible = false;
            Calc_Channels();
            if (clsGlobal.bEMC_file_load)
            {
                // For a .dmc file, the computed channels of mapped displays are swapped for the
                // file's stored ones, kept exactly as loaded, and the list is redrawn.
                for (int d = 0; d < prog.display.Count && d < display_ch.Count; d++)
                {
                    if (prog.display[d].assigned && prog.display[d].channel < clsGlobal.DMC_file.channels.Count)
                        display_ch[d] = clsGlobal.DMC_file.channels[prog.display[d].channel];
                }
                Show_Channels();
            }
            ctlEdge.SelectedTab = tabWall;
        }

        /// <summary>
        /// Copies placement, scalers, wall and display mapping into EdgeBlender_setting.
        /// </summary>
        public void Setting_Save()
        {
            EdgeBlender_setting.location_X = Location.X;
            EdgeBlender_setting.location_Y = Location.Y;
            EdgeBlender_setting.size_H = Size.Height;
            EdgeBlender_setting.size_W = Size.Width;
            EdgeBlender_setting.WindowState = WindowState.ToString();
            Get_Wall(EdgeBlender_setting);
            // Scalers are stored by index and name; load_f_data finds them again through the name
            // of the index.
            EdgeBlender_setting.assigned_scalers = EB_assigned.Count;
            EdgeBlender_setting.AssignedScalers.Clear();
            foreach (Scaler s in EB_assigned)
            {
                clsAll_in_file.EdgeBlender_prog.as_scaler_info info = new clsAll_in_file.EdgeBlender_prog.as_scaler_info();
                info.scaler_index = s.index;
                info.scaler_name = s.scalerName;
                EdgeBlender_setting.AssignedScalers.Add(info);
            }
            EdgeBlender_setting.Channel_Numbers = channel_win.Count;
            EdgeBlender_setting.display.Clear();
            for (int d = 0; d < comb_display.Count; d++)
            {
                // An unmapped display stores channel 0, so assigned is what tells none apart from
                // channel 0.
                Display disp = new Display(d);
                disp.assigned = comb_display[d].SelectedIndex > 0;
                disp.channel = Math.Max(comb_display[d].SelectedIndex - 1, 0);
                EdgeBlender_setting.display.Add(disp);
            }
        }

        private void saveToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Writing the file is left to the handler of onSave.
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

        #endregion
    }
}
