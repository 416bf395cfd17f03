/*
 * Edits display resolution timings for a scaler chosen from a global list: the grid shows the
 * scaler's resolution rows, and selecting a row copies it into three timing records held as
 * fields. fill_detail runs fill_l_res, Conver_linux_to_scaler, s_res_display,
 * fill_detail_parameters and detail_display in turn, so each record is built from the one before
 * it and then written to text boxes. The Calculate button instead computes new timings from width,
 * height and frame rate by GTF or CVT, then runs the same last three steps and can add the result
 * to the table. Load and Save are raised as events for the owner to handle, and window placement
 * is read from and written to shared settings.
 */
namespace ResolutionEdit
{
    using CommonLib;
    using System;
    using System.ComponentModel;
    using System.Diagnostics;
    using System.Drawing;
    using System.Windows.Forms;

    public partial class frmResolutionEdit : Form
    {
        /// <summary>
        /// Lower and upper limits on the width, height and frame rate that btnCalc_Click accepts;
        /// the messages there spell out 250, 4096, 10 and 120 as literal text, so changing these
        /// values also needs those strings changed.
        /// </summary>
        private const int MIN_H_PIXELS = 250;
        private const int MAX_H_PIXELS = 4096;
        private const int MIN_V_LINES = 250;
        private const int MAX_V_LINES = 4096;
        private const int MIN_F_RATE = 10;
        private const int MAX_F_RATE = 120;
        /// <summary>
        /// Several values appear twice, as MARGIN_PERCENT and MARGIN_PER, CELL_GRAN and
        /// CELL_GRAN_RND, H_SYNC_PERCENT and H_SYNC_PER, and MIN_VSYNC_PLUS_BP and MIN_VSYNC_BP,
        /// some in double and some in int form; keep each pair equal when editing either.
        /// </summary>
        private const double MARGIN_PERCENT = 1.8;
        private const double CELL_GRAN = 8.0;
        private const int MIN_PORCH = 1;
        private const int V_SYNC_RQD = 3;
        private const double H_SYNC_PERCENT = 8.0;
        private const double MIN_VSYNC_PLUS_BP = 550.0;
        private const double C_PRIME = 30.0;
        private const double CLOCK_STEP = 0.25;
        private const int H_SYNC_PER = 8;
        private const int M_PRIME = 300;
        private const int MIN_V_PORCH_RND = 3;
        private const int MIN_V_BPORCH = 5;
        private const int MIN_VSYNC_BP = 550;
        private const int RB_H_BLANK = 160;
        private const int RB_H_SYNC = 0x20;
        private const int RB_MIN_V_BLANK = 460;
        private const int RB_V_FPORCH = 3;
        private const int CELL_GRAN_RND = 8;
        private const double MARGIN_PER = 1.8;
        /// <summary>
        /// Set from the constructor argument; when true, outside demo mode and with saved settings
        /// present, the Load handler restores the window's saved position and size.
        /// </summary>
        private bool bFile;
        /// <summary>
        /// The scaler whose resolutions fill the grid; it is replaced when another entry is chosen
        /// in the scaler combo box, and its res_datas list feeds both the grid and fill_l_res,
        /// which indexes it by the selected grid row.
        /// </summary>
        public Scaler cur_scaler;
        /// <summary>
        /// Detailed timings: pixel counts with their times derived from the pixel clock, line
        /// counts with their times derived from the line rate, and both polarities; filled by
        /// fill_detail_parameters and shown by detail_display.
        /// </summary>
        private resolution_detail_data d_res;
        /// <summary>
        /// While true, pixelclockcalc still recomputes the refresh rate into d_res but leaves
        /// txt_vrefresh untouched.
        /// </summary>
        private bool vrefresh_busing;
        private Button btnCalc;
        private Button btnClear;
        private Button btnNew;
        private Button btnUpdate;
        private Button btnWrite;
        private Button btnWrite_2;
        private IContainer components;
        private ComboBox combScaler_list;
        private EventLog eventLog1;
        private HelpProvider helpProvider1;
        private GroupBox groupBox2;
        private Label label1;
        private Label label10;
        private Label label11;
        private Label label12;
        private Label label120;
        private Label label13;
        private Label label14;
        private Label label15;
        private Label label16;
        private Label label17;
        private Label label18;
        private Label label19;
        private Label label2;
        private Label label20;
        private Label label21;
        private Label label22;
        private Label label23;
        private Label label24;
        private Label label25;
        private Label label26;
        private Label label27;
        private Label label28;
        private Label label29;
        private Label label3;
        private Label label30;
        private Label label31;
        private Label label32;
        private Label label33;
        private Label label34;
        private Label label35;
        private Label label36;
        private Label label37;
        private Label label38;
        private Label label39;
        private Label label4;
        private Label label40;
        private Label label41;
        private Label label42;
        private Label label43;
        private Label label44;
        private Label label45;
        private Label label46;
        private Label label47;
        private Label label48;
        private Label label49;
        private Label label5;
        private Label label50;
        private Label label51;
        private Label label52;
        private Label label53;
        private Label label54;
        private Label label55;
        private Label label56;
        private Label label57;
        private Label label58;
        private Label label59;
        private Label label6;
        private Label label60;
        private Label label61;
        private Label label62;
        private Label label63;
        private Label label64;
        private Label label65;
        private Label label66;
        private Label label67;
        private Label label68;
        private Label label69;
        private Label label7;
        private Label label70;
        private Label label71;
        private Label label72;
        private Label label73;
        private Label label8;
        private Label label9;
        private Label labelHelp_adv;
        private Label labelHelp_create;
        private Label labelHelp_s_val;
        /// <summary>
        /// Timing record taken from a grid row, with sync start and end given as positions within
        /// the total pixel or line count.
        /// </summary>
        private res_linux_type l_res;
        private MenuStrip menuStrip1;
        private ToolStripMenuItem fileToolStripMenuItem;
        private ToolStripMenuItem loadToolStripMenuItem;
        private ToolStripMenuItem saveAsToolStripMenuItem;
        private ToolStripMenuItem exitToolStripMenuItem;
        private ToolStripMenuItem helpToolStripMenuItem;
        private ToolStripMenuItem helpToolStripMenuItem1;
        private Panel panel1;
        private Panel panel10;
        private Panel panel11;
        private Panel panel12;
        private Panel panel13;
        private Panel panel14;
        private Panel panel15;
        private Panel panel2;
        private Panel panel3;
        private Panel panel4;
        private Panel panel5;
        private Panel panel6;
        private Panel panel7;
        private Panel panel8;
        private Panel panel9;
        private PictureBox pictureBox1;
        private PictureBox pictureBox2;
        private PictureBox pictureBox6;
        private RadioButton opt_dhpoln;
        private RadioButton opt_dhpolp;
        private RadioButton opt_dvpoln;
        private RadioButton opt_dvpolp;
        private ToolStripMenuItem opt_CVT;
        private ToolStripMenuItem opt_GTF;
        private RadioButton rad_16_9;
        private RadioButton rad_4_3;
        private RadioButton rad_Custom;
        private RadioButton rad_h_sync;
        private RadioButton rad_None;
        private RadioButton rad_v_sync;
        private RadioButton radioButton2;
        private RadioButton radioButton4;
        /// <summary>
        /// Window location, size and state, captured by Setting_Save.
        /// </summary>
        public clsAll_in_file.res_prog res_setting;
        private DataGridView resView;
        private SaveFileDialog saveFileDialog1;
        /// <summary>
        /// Timing record derived from l_res, holding line rate, active size, sync start offsets and
        /// sync widths.
        /// </summary>
        private res_scaler_type s_res;
        private TabControl tabControl1;
        private TableLayoutPanel tableLayoutPanel1;
        private TableLayoutPanel tableLayoutPanel10;
        private TableLayoutPanel tableLayoutPanel11;
        private TableLayoutPanel tableLayoutPanel12;
        private TableLayoutPanel tableLayoutPanel13;
        private TableLayoutPanel tableLayoutPanel2;
        private TableLayoutPanel tableLayoutPanel3;
        private TableLayoutPanel tableLayoutPanel4;
        private TableLayoutPanel tableLayoutPanel5;
        private TableLayoutPanel tableLayoutPanel6;
        private TableLayoutPanel tableLayoutPanel7;
        private TableLayoutPanel tableLayoutPanel8;
        private TableLayoutPanel tableLayoutPanel9;
        private TabPage tabPage1;
        private TabPage tabPage2;
        private TabPage tabPage3;
        private TextBox txt_aspa;
        private TextBox txt_aspb;
        private TextBox txt_clkline;
        private TextBox txt_hactive;
        private TextBox txt_hactiveu;
        private TextBox txt_hactivep;
        private TextBox txt_hbackp;
        private TextBox txt_hbacku;
        private TextBox txt_hfreq;
        private TextBox txt_hfrontp;
        private TextBox txt_hfrontu;
        private TextBox txt_hscanrate;
        private TextBox txt_hstart;
        private TextBox txt_hsync;
        private TextBox txt_hsyncp;
        private TextBox txt_hsyncu;
        private TextBox txt_htotalp;
        private TextBox txt_htotalu;
        private TextBox txt_interlaced;
        private TextBox txt_linefield;
        private TextBox txt_pol;
        private TextBox txt_title;
        private TextBox txt_title_2;
        private TextBox txt_vactive;
        private TextBox txt_vactivel;
        private TextBox txt_vactivem;
        private TextBox txt_vbackl;
        private TextBox txt_vbackm;
        private TextBox txt_vfrontl;
        private TextBox txt_vfrontm;
        private TextBox txt_vrefresh;
        private TextBox txt_vstart;
        private TextBox txt_vsync;
        private TextBox txt_vsyncl;
        private TextBox txt_vsyncm;
        private TextBox txt_vtotall;
        private TextBox txt_vtotalm;
        private TextBox txtF;
        private TextBox txtH;
        private TextBox txtPixelclock;
        private TextBox txtV;
        private CheckBox chkInterlaced;
        private ToolStripMenuItem calculationModeToolStripMenuItem;
        private ToolStripMenuItem aboutToolStripMenuItem;
        private CheckBox chk_Interlaced;
        private CheckBox chk_flags_ccir;
        private CheckBox chk_flags_rgb;

        /// <summary>
        /// Both events are raised directly by the menu handlers with no null check, so a handler
        /// must be subscribed before the Load or Save menu item is used or the click throws
        /// NullReferenceException.
        /// </summary>
        public event userEvent onLoad;

        public event userEvent onSave;

        /// <summary>
        /// Creates empty timing records, a placeholder Scaler and a settings object; bFile stays
        /// false, so the Load handler does not restore saved window placement.
        /// </summary>
        public frmResolutionEdit()
        {
            this.l_res = new res_linux_type();
            this.cur_scaler = new Scaler();
            this.s_res = new res_scaler_type();
            this.res_setting = new clsAll_in_file.res_prog();
            this.d_res = new resolution_detail_data();
            this.vrefresh_busing = false;
            this.components = null;
            this.bFile = false;
            this.InitializeComponent();
        }

        /// <summary>
        /// Same setup as the parameterless constructor; bFile is assigned only after
        /// InitializeComponent, and a true value lets frmResolutionEdit_Load restore saved
        /// placement.
        /// </summary>
        public frmResolutionEdit(bool fromFile)
        {
            this.l_res = new res_linux_type();
            this.cur_scaler = new Scaler();
            this.s_res = new res_scaler_type();
            this.res_setting = new clsAll_in_file.res_prog();
            this.d_res = new resolution_detail_data();
            this.vrefresh_busing = false;
            this.components = null;
            this.bFile = false;
            this.InitializeComponent();
            this.bFile = fromFile;
        }

        /// <summary>
        /// Builds the scaler's resolution list and then shows a progress dialog for the same
        /// scaler; a scaler reporting zero resolutions is left untouched, so res_datas stays empty
        /// and the grid shows nothing.
        /// </summary>
        private void Read_scaler()
        {
            if (this.cur_scaler.resolutions != 0)
            {
                this.cur_scaler.create_res_list();
                // ShowDialog is modal, so update_screen binds the grid only after the dialog
                // closes.
                new frmProgress(this.cur_scaler, false, false, true, false, false, false) { scaler = this.cur_scaler }.ShowDialog();
            }
        }

        /// <summary>
        /// Fills the grid from the current scaler, first reading the scaler when its list is empty.
        /// </summary>
        private void update_screen()
        {
            if (this.cur_scaler.res_datas.Count == 0)
            {
                this.Read_scaler();
            }
            try
            {
                // Clearing DataSource before assigning the same list makes the grid rebind, so
                // rows added to the list since the last binding appear.
                this.resView.DataSource = null;
                this.resView.DataSource = this.cur_scaler.res_datas;
                this.resView.AutoResizeColumns();
            }
            catch (Exception exception)
            {
                // Any binding failure is swallowed and the grid keeps whatever state it reached.
                exception.ToString();
            }
        }

        private string get_interlaced(string flag)
        {
            string str = "OFF";
            if (flag == "")
            {
                this.chk_Interlaced.Checked = false;
                return str;
            }
            if (flag.Contains("I"))
            {
                str = "ON";
                this.chk_Interlaced.Checked = true;
                return str;
            }
            str = "OFF";
            this.chk_Interlaced.Checked = false;
            return str;
        }

        /// <summary>
        /// Every row state change, selection included, rebuilds all three timing records and the
        /// text boxes from the selected row.
        /// </summary>
        private void resView_RowStateChanged(object sender, DataGridViewRowStateChangedEventArgs e)
        {
            this.fill_detail();
        }

        private void saveAsToolStripMenuItem_Click(object sender, EventArgs e)
        {
            this.onSave();
        }

        private void pixelclockcalc()
        {
            if (Convert.ToDouble(this.txtPixelclock.Text) != 0.0)
            {
                this.d_res.d_pixelclk = Convert.ToDouble(this.txtPixelclock.Text);
                if (this.d_res.d_hactivep != 0.0)
                {
                    // Pixels divided by the clock give the time in microseconds when the clock is
                    // in MHz; 1920 pixels at 148.5 give 12.929.
                    this.d_res.d_hactiveu = this.d_res.d_hactivep / this.d_res.d_pixelclk;
                    this.txt_hactiveu.Text = this.d_res.d_hactiveu.ToString("##0.000");
                }
                if (this.d_res.d_hfrontp != 0.0)
                {
                    this.d_res.d_hfrontu = this.d_res.d_hfrontp * (1.0 / this.d_res.d_pixelclk);
                    this.txt_hfrontu.Text = this.d_res.d_hfrontu.ToString("##0.000");
                }
                if (this.d_res.d_hsyncp != 0.0)
                {
                    this.d_res.d_hsyncu = this.d_res.d_hsyncp * (1.0 / this.d_res.d_pixelclk);
                    this.txt_hsyncu.Text = this.d_res.d_hsyncu.ToString("##0.000");
                }
                if (this.d_res.d_hbackp != 0.0)
                {
                    this.d_res.d_hbacku = this.d_res.d_hbackp * (1.0 / this.d_res.d_pixelclk);
                    this.txt_hbacku.Text = this.d_res.d_hbacku.ToString("##0.000");
                }
                if (this.d_res.d_htotalp != 0.0)
                {
                    this.d_res.d_htotalu = this.d_res.d_htotalp * (1.0 / this.d_res.d_pixelclk);
                    this.txt_htotalu.Text = this.d_res.d_htotalu.ToString("##0.000");
                }
                // The line rate comes from the total line time, so this step must follow the
                // htotal step: 2200 pixels at 148.5 give 14.815, and 1 / 14.815 * 1000 gives 67.5.
                if (this.d_res.d_htotalu != 0.0)
                {
                    this.d_res.d_hscanrate = 1.0 / this.d_res.d_htotalu * 1000.0;
                    this.txt_hscanrate.Text = this.d_res.d_hscanrate.ToString("##0.000");
                }
                // Vertical times divide line counts by the line rate just computed, so at 67.5 a
                // 1080-line active area takes 16.000.
                if (this.d_res.d_hscanrate != 0.0)
                {
                    if (this.d_res.d_vactivel != 0.0)
                    {
                        this.d_res.d_vactivem = this.d_res.d_vactivel * (1.0 / this.d_res.d_hscanrate);
                        this.txt_vactivem.Text = this.d_res.d_vactivem.ToString("##0.000");
                    }
                    if (this.d_res.d_vfrontl != 0.0)
                    {
                        this.d_res.d_vfrontm = this.d_res.d_vfrontl * (1.0 / this.d_res.d_hscanrate);
                        this.txt_vfrontm.Text = this.d_res.d_vfrontm.ToString("##0.000");
                    }
                    if (this.d_res.d_vsyncl != 0.0)
                    {
                        this.d_res.d_vsyncm = this.d_res.d_vsyncl * (1.0 / this.d_res.d_hscanrate);
                        this.txt_vsyncm.Text = this.d_res.d_vsyncm.ToString("##0.000");
                    }
                    if (this.d_res.d_vbackl != 0.0)
                    {
                        this.d_res.d_vbackm = this.d_res.d_vbackl * (1.0 / this.d_res.d_hscanrate);
                        this.txt_vbackm.Text = this.d_res.d_vbackm.ToString("##0.000");
                    }
                    if (this.d_res.d_vtotall != 0.0)
                    {
                        this.d_res.d_vtotalm = this.d_res.d_vtotall * (1.0 / this.d_res.d_hscanrate);
                        this.txt_vtotalm.Text = this.d_res.d_vtotalm.ToString("##0.000");
                    }
                    // The refresh rate is the inverse of the frame time: 1125 lines at 67.5 take
                    // 16.667, giving 60.000. The guard tests the line count, while the division
                    // uses d_vtotalm, set just above under the same test.
                    if (this.d_res.d_vtotall != 0.0)
                    {
                        this.d_res.d_vrefresh = 1.0 / this.d_res.d_vtotalm * 1000.0;
                        if (!this.vrefresh_busing)
                        {
                            this.txt_vrefresh.Text = this.d_res.d_vrefresh.ToString("##0.000");
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Order matters: each step reads the record the step before it filled, l_res from the grid
        /// row, then s_res, then d_res, and the display steps read those records.
        /// </summary>
        private void fill_detail()
        {
            this.fill_l_res();
            // Grid rows are converted as progressive here, so the interlaced doubling in
            // Conver_linux_to_scaler is not applied on selection.
            this.Conver_linux_to_scaler(false);
            this.s_res_display();
            this.fill_detail_parameters();
            this.detail_display();
        }

        /// <summary>
        /// Writes s_res to the scaler-value boxes. The interlaced box follows the check box rather
        /// than the flags, and the polarity box reads l_res, giving +H for a true flag and -H for
        /// false, then the same for V, as in "+H-V".
        /// </summary>
        private void s_res_display()
        {
            this.txt_title.Text = this.s_res.s_title;
            if (!this.chk_Interlaced.Checked)
            {
                this.txt_interlaced.Text = "OFF";
            }
            else
            {
                this.txt_interlaced.Text = "ON";
            }
            // The "#.###" format drops trailing zeros and prints no digit before the point for
            // values under 1, so 67.5 shows as "67.5 Khz" and zero as " Khz".
            this.txt_hfreq.Text = this.s_res.l_hfreq.ToString("#.###") + " Khz";
            this.txt_clkline.Text = this.s_res.l_clkline.ToString();
            this.txt_linefield.Text = this.s_res.l_linefield.ToString();
            this.txt_hactive.Text = this.s_res.l_hactive.ToString();
            this.txt_vactive.Text = this.s_res.l_vactive.ToString();
            this.txt_hstart.Text = this.s_res.l_hstart.ToString();
            this.txt_vstart.Text = this.s_res.l_vstart.ToString();
            this.txt_hsync.Text = this.s_res.l_hsync.ToString();
            this.txt_vsync.Text = this.s_res.l_vsync.ToString();
            if (!this.l_res.b_hpol)
            {
                this.txt_pol.Text = "-H";
            }
            else
            {
                this.txt_pol.Text = "+H";
            }
            if (!this.l_res.b_vpol)
            {
                this.txt_pol.Text = this.txt_pol.Text + "-V";
            }
            else
            {
                this.txt_pol.Text = this.txt_pol.Text + "+V";
            }
            string str = "";
            if (!this.s_res.b_hpol)
            {
                str = "P";
            }
            else
            {
                str = "N";
            }
            if (!this.s_res.b_vpol)
            {
                str = str + "P";
            }
            else
            {
                str = str + "N";
            }
        }

        /// <summary>
        /// Converts the selected grid row into sync start and end positions. Any failure, including
        /// no selected row, is caught, and l_res keeps the previous row's values.
        /// </summary>
        private void fill_l_res()
        {
            try
            {
                int index = this.resView.SelectedRows[0].Index;
                this.l_res.s_title = this.cur_scaler.res_datas[index].Name;
                // HFreq times HTotal is divided by one million: a row with HFreq 67500 and HTotal
                // 2200 gives 148.5.
                this.l_res.l_pixelclock = ((this.cur_scaler.res_datas[index].HFreq * this.cur_scaler.res_datas[index].HTotal) / 1000.0) / 1000.0;
                this.l_res.l_scnwidth = this.cur_scaler.res_datas[index].HWidth;
                // HPos is counted back from the end of the line: with HTotal 2200, HPos 192 and
                // HSync 44, sync ends at 2008 and starts at 1964. The vertical lines below apply
                // the same rule to VTotal, VPos and VSync.
                this.l_res.l_hsyncstart = (this.cur_scaler.res_datas[index].HTotal - this.cur_scaler.res_datas[index].HPos) - this.cur_scaler.res_datas[index].HSync;
                this.l_res.l_hsyncend = this.cur_scaler.res_datas[index].HTotal - this.cur_scaler.res_datas[index].HPos;
                this.l_res.l_htotal = this.cur_scaler.res_datas[index].HTotal;
                this.l_res.l_scnheight = this.cur_scaler.res_datas[index].VHeight;
                this.l_res.l_vsyncstart = (this.cur_scaler.res_datas[index].VTotal - this.cur_scaler.res_datas[index].VPos) - this.cur_scaler.res_datas[index].VSync;
                this.l_res.l_vsynend = this.cur_scaler.res_datas[index].VTotal - this.cur_scaler.res_datas[index].VPos;
                this.l_res.l_vtotal = this.cur_scaler.res_datas[index].VTotal;
                this.l_res.s_specialflags = this.cur_scaler.res_datas[index].Flags;
                string sync = this.cur_scaler.res_datas[index].Sync;
                // Only the four exact strings NN, NP, PN and PP set polarity, with the first
                // letter horizontal and P meaning true; a null or any other value leaves both
                // flags as an earlier row set them.
                if (sync != null)
                {
                    if (!(sync == "NN"))
                    {
                        if (sync == "NP")
                        {
                            this.l_res.b_hpol = false;
                            this.l_res.b_vpol = true;
                        }
                        else if (sync == "PN")
                        {
                            this.l_res.b_hpol = true;
                            this.l_res.b_vpol = false;
                        }
                        else if (sync == "PP")
                        {
                            this.l_res.b_hpol = true;
                            this.l_res.b_vpol = true;
                        }
                    }
                    else
                    {
                        this.l_res.b_hpol = false;
                        this.l_res.b_vpol = false;
                    }
                }
            }
            catch (Exception exception)
            {
                exception.ToString();
            }
        }

        /// <summary>
        /// Turns sync positions back into offsets and widths. An htotal of zero skips the line-rate
        /// step, leaving the previous l_hfreq.
        /// </summary>
        private void Conver_linux_to_scaler(bool interlaced)
        {
            this.s_res.s_title = this.l_res.s_title;
            if (this.l_res.l_htotal != 0.0)
            {
                // Pixel clock times 1000 over total pixels: 148.5 * 1000 / 2200 gives 67.5.
                this.s_res.l_hfreq = (this.l_res.l_pixelclock * 1000.0) / this.l_res.l_htotal;
            }
            this.s_res.l_clkline = this.l_res.l_htotal;
            this.s_res.l_hactive = this.l_res.l_scnwidth;
            this.s_res.l_vactive = this.l_res.l_scnheight;
            // For interlaced input the line rate is halved and the frame and active line counts
            // are doubled, rounded to whole lines; a total of 562.5 becomes 1125.
            if (interlaced)
            {
                this.s_res.l_hfreq /= 2.0;
                this.s_res.l_linefield = Math.Round(this.l_res.l_vtotal * 2.0);
                this.s_res.l_vactive = Math.Round(this.s_res.l_vactive * 2.0);
            }
            else
            {
                this.s_res.l_linefield = this.l_res.l_vtotal;
            }
            // Start is the distance from sync end to the line end, and the sync width is end minus
            // start: with 2200, 2008 and 1964 this gives a start of 192 and a sync of 44, the
            // row's HPos and HSync again.
            this.s_res.l_hstart = this.l_res.l_htotal - this.l_res.l_hsyncend;
            this.s_res.l_vstart = this.l_res.l_vtotal - this.l_res.l_vsynend;
            this.s_res.l_hsync = this.l_res.l_hsyncend - this.l_res.l_hsyncstart;
            this.s_res.l_vsync = this.l_res.l_vsynend - this.l_res.l_vsyncstart;
            this.s_res.l_htotal = this.l_res.l_htotal;
            // The vertical total is the field line count, so in the interlaced case it is the
            // doubled value.
            this.s_res.l_vtotal = this.s_res.l_linefield;
        }

        /// <summary>
        /// Builds d_res, taking the porches from l_res positions and the rest from s_res. A zero
        /// clock or line rate gives infinity or NaN in double arithmetic rather than an exception.
        /// The method also copies the l_res polarities into s_res.
        /// </summary>
        private void fill_detail_parameters()
        {
            // Line rate times clocks per line over 1000 recovers the clock: 67.5 * 2200 / 1000 =
            // 148.5.
            this.d_res.d_pixelclk = ((this.s_res.l_hfreq * this.s_res.l_clkline) / 1000.0);
            this.d_res.d_hscanrate = this.s_res.l_hfreq;
            this.d_res.d_hactivep = this.s_res.l_hactive;
            this.d_res.d_hactiveu = this.d_res.d_hactivep / this.d_res.d_pixelclk;
            // The front porch is the gap from the active edge to sync start, and the back porch
            // the gap from sync end to the total: 1964 - 1920 = 44 and 2200 - 2008 = 192.
            this.d_res.d_hfrontp = this.l_res.l_hsyncstart - this.l_res.l_scnwidth;
            this.d_res.d_hfrontu = this.d_res.d_hfrontp / this.d_res.d_pixelclk;
            this.d_res.d_hsyncp = this.s_res.l_hsync;
            this.d_res.d_hsyncu = this.d_res.d_hsyncp / this.d_res.d_pixelclk;
            this.d_res.d_hbackp = this.l_res.l_htotal - this.l_res.l_hsyncend;
            this.d_res.d_hbacku = this.d_res.d_hbackp / this.d_res.d_pixelclk;
            this.d_res.d_htotalp = this.s_res.l_htotal;
            this.d_res.d_htotalu = this.d_res.d_htotalp / this.d_res.d_pixelclk;
            // Refresh: 67.5 * 2200 * 1000 / (1125 * 2200) gives 60; clkline and htotal are both
            // set from l_htotal, so they cancel.
            this.d_res.d_vrefresh = ((this.s_res.l_hfreq * this.s_res.l_clkline) * 1000.0) / (this.s_res.l_vtotal * this.s_res.l_htotal);
            this.d_res.d_vactivel = this.s_res.l_vactive;
            // Line counts over the line rate give the times shown in the vertical boxes; 1080 /
            // 67.5 = 16.
            this.d_res.d_vactivem = this.s_res.l_vactive / this.d_res.d_hscanrate;
            this.d_res.d_vsyncl = this.s_res.l_vsync;
            this.d_res.d_vsyncm = this.d_res.d_vsyncl / this.d_res.d_hscanrate;
            this.d_res.d_vfrontl = this.l_res.l_vsyncstart - this.l_res.l_scnheight;
            this.d_res.d_vfrontm = this.d_res.d_vfrontl / this.d_res.d_hscanrate;
            this.d_res.d_vbackl = this.l_res.l_vtotal - this.l_res.l_vsynend;
            this.d_res.d_vbackm = this.d_res.d_vbackl / this.d_res.d_hscanrate;
            this.d_res.d_vtotall = this.s_res.l_vtotal;
            this.d_res.d_vtotalm = this.d_res.d_vtotall / this.d_res.d_hscanrate;
            this.d_res.d_hpol = this.l_res.b_hpol;
            this.d_res.d_vpol = this.l_res.b_vpol;
            this.s_res.b_hpol = this.l_res.b_hpol;
            this.s_res.b_vpol = this.l_res.b_vpol;
        }

        /// <summary>
        /// Writes d_res to the detail boxes, with counts rounded to whole numbers and times to
        /// three decimals. Each polarity checks the P radio button when true and the N radio button
        /// when false.
        /// </summary>
        private void detail_display()
        {
            this.txtPixelclock.Text = this.d_res.d_pixelclk.ToString("##0.000");
            this.txt_hscanrate.Text = this.d_res.d_hscanrate.ToString("##0.000");
            this.txt_hactivep.Text = Math.Round(this.d_res.d_hactivep).ToString();
            this.txt_hactiveu.Text = this.d_res.d_hactiveu.ToString("##0.000");
            this.txt_hfrontp.Text = Math.Round(this.d_res.d_hfrontp).ToString();
            this.txt_hfrontu.Text = this.d_res.d_hfrontu.ToString("##0.000");
            this.txt_hsyncp.Text = Math.Round(this.d_res.d_hsyncp).ToString();
            this.txt_hsyncu.Text = this.d_res.d_hsyncu.ToString("##0.000");
            this.txt_hbackp.Text = Math.Round(this.d_res.d_hbackp).ToString();
            this.txt_hbacku.Text = this.d_res.d_hbacku.ToString("##0.000");
            this.txt_htotalp.Text = Math.Round(this.d_res.d_htotalp).ToString();
            this.txt_htotalu.Text = this.d_res.d_htotalu.ToString("##0.000");
            if (this.d_res.d_hpol)
            {
                this.opt_dhpolp.Checked = true;
            }
            else
            {
                this.opt_dhpoln.Checked = true;
            }
            this.txt_vrefresh.Text = this.d_res.d_vrefresh.ToString("##0.000");
            this.txt_vactivel.Text = Math.Round(this.d_res.d_vactivel).ToString();
            this.txt_vactivem.Text = this.d_res.d_vactivem.ToString("##0.000");
            this.txt_vfrontl.Text = Math.Round(this.d_res.d_vfrontl).ToString();
            this.txt_vfrontm.Text = this.d_res.d_vfrontm.ToString("##0.000");
            this.txt_vsyncl.Text = Math.Round(this.d_res.d_vsyncl).ToString();
            this.txt_vsyncm.Text = this.d_res.d_vsyncm.ToString("##0.000");
            this.txt_vbackl.Text = Math.Round(this.d_res.d_vbackl).ToString();
            this.txt_vbackm.Text = this.d_res.d_vbackm.ToString("##0.000");
            this.txt_vtotall.Text = Math.Round(this.d_res.d_vtotall).ToString();
            this.txt_vtotalm.Text = this.d_res.d_vtotalm.ToString("##0.000");
            if (this.d_res.d_vpol)
            {
                this.opt_dvpolp.Checked = true;
            }
            else
            {
                this.opt_dvpoln.Checked = true;
            }
            this.txt_title_2.Text = this.s_res.s_title;
        }

        /// <summary>
        /// Sets the help label texts and points the help provider at an HTML page under the
        /// application's base directory.
        /// </summary>
        private void Init_Help_Tip()
        {
            this.labelHelp_create.Text = "Custom resolutions can be simly created, enter the H and V width, refresh rate and press calculate.  Use Scaler --> Program to update the scaler.";
            this.labelHelp_adv.Text = "Detailed timings can be entered below, once all the information is entered press calculate to generate the resolution.  Use Scaler --> Program to update the scaler.";
            this.labelHelp_s_val.Text = "Scaler Values";
            this.helpProvider1.HelpNamespace = AppDomain.CurrentDomain.BaseDirectory + "help/ResolutionEdit.html";
        }

        /// <summary>
        /// Reads clsGlobal.bHelpTips each time it is called and shows or hides the three help
        /// labels to match.
        /// </summary>
        public void HelpTipsUpdate()
        {
            this.lblHelp(clsGlobal.bHelpTips);
        }

        private void lblHelp(bool IsOn)
        {
            if (IsOn)
            {
                this.labelHelp_s_val.Visible = true;
                this.labelHelp_create.Visible = true;
                this.labelHelp_adv.Visible = true;
            }
            else
            {
                this.labelHelp_s_val.Visible = false;
                this.labelHelp_create.Visible = false;
                this.labelHelp_adv.Visible = false;
            }
        }

        /// <summary>
        /// Help text is set before its visibility, and the scaler list is filled before Clear_all
        /// runs. Saved window geometry is applied last, and only for a form built with fromFile
        /// true, outside demo mode and when saved settings exist.
        /// </summary>
        private void frmResolutionEdit_Load(object sender, EventArgs e)
        {
            this.menuStrip1.ForeColor = Color.White;
            this.Init_Help_Tip();
            this.HelpTipsUpdate();
            this.Get_lstScaler();
            this.Clear_all();
            if (!clsGlobal.bDemo && this.bFile && (clsGlobal.prog_Resolution != null))
            {
                this.load_f_data();
            }
        }

        /// <summary>
        /// Copies the saved position and size from the global settings; it reads
        /// clsGlobal.prog_Resolution without a null check, so callers must test it first, as the
        /// Load handler does.
        /// </summary>
        private void Form_Loc_Size()
        {
            this.Top = clsGlobal.prog_Resolution.location_Y;
            this.Left = clsGlobal.prog_Resolution.location_X;
            this.Height = clsGlobal.prog_Resolution.size_H;
            this.Width = clsGlobal.prog_Resolution.size_W;
        }

        private void load_f_data()
        {
            this.Form_Loc_Size();
        }

        public void Title_update(string s_name)
        {
            this.Text = "Resolution Edit: " + s_name;
        }

        /// <summary>
        /// Adds each scaler's display name once, skipping duplicates, then selects the first entry
        /// and titles the form with it. An empty list leaves no selection and the title unchanged.
        /// </summary>
        private void Get_lstScaler()
        {
            for (int i = 0; i < clsGlobal.Tested_S_List.Count; i++)
            {
                if (!this.combScaler_list.Items.Contains(clsGlobal.Tested_S_List[i].scaler_display))
                {
                    this.combScaler_list.Items.Add(clsGlobal.Tested_S_List[i].scaler_display);
                }
            }
            if (this.combScaler_list.Items.Count > 0)
            {
                this.combScaler_list.SelectedItem = this.combScaler_list.Items[0];
                this.Title_update(this.combScaler_list.Items[0].ToString());
            }
        }

        /// <summary>
        /// Finds the first scaler whose display name equals the selection, makes it current,
        /// retitles the form and reloads the grid; with no match the current scaler stays as it
        /// was.
        /// </summary>
        private void combScaler_list_SelectedIndexChanged(object sender, EventArgs e)
        {
            for (int i = 0; i < clsGlobal.Tested_S_List.Count; i++)
            {
                if (this.combScaler_list.SelectedItem.ToString() == clsGlobal.Tested_S_List[i].scaler_display)
                {
                    this.cur_scaler = clsGlobal.Tested_S_List[i];
                    this.Title_update(this.cur_scaler.scaler_display);
                    this.update_screen();
                    return;
                }
            }
        }

        private void loadToolStripMenuItem_Click(object sender, EventArgs e)
        {
            this.onLoad();
        }

        /// <summary>
        /// Copies the current location, size and window state into res_setting; nothing is written
        /// to disk here.
        /// </summary>
        public void Setting_Save()
        {
            this.res_setting.location_X = base.Location.X;
            this.res_setting.location_Y = base.Location.Y;
            this.res_setting.size_H = base.Size.Height;
            this.res_setting.size_W = base.Size.Width;
            this.res_setting.WindowState = base.WindowState.ToString();
        }

        /// <summary>
        /// Validates width, height and frame rate, computes timings by GTF when that menu item is
        /// checked and by CVT otherwise, shows them, and offers to add them to the table.
        /// </summary>
        private void btnCalc_Click(object sender, EventArgs e)
        {
            // Calculated timings are always flagged "R", with "I" appended when chkInterlaced is
            // checked, the box the calculation reads.
            this.s_res.s_flags = "R";
            this.chk_flags_rgb.Checked = true;
            if (this.chkInterlaced.Checked)
            {
                this.s_res.s_flags = this.s_res.s_flags + "I";
            }
            this.l_res.s_specialflags = this.s_res.s_flags;
            // Each test uses |, which does not short-circuit, so every box is checked. An empty
            // box or one that is not a whole number gets the message, so int.Parse below cannot
            // throw.
            if (!int.TryParse(this.txtH.Text, out _) | !int.TryParse(this.txtV.Text, out _) | !int.TryParse(this.txtF.Text, out _))
            {
                MessageBox.Show(this, "Parameter missing you must enter the screen width, height and frame rate as whole numbers", "Parameter missing", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
            }
            else if ((int.Parse(this.txtH.Text) < MIN_H_PIXELS) | (int.Parse(this.txtV.Text) < MIN_V_LINES) | (int.Parse(this.txtH.Text) > MAX_H_PIXELS) | (int.Parse(this.txtV.Text) > MAX_V_LINES))
            {
                MessageBox.Show(this, "H / V must be between 250 and 4096", "Parameter out of range", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
            }
            else if ((int.Parse(this.txtF.Text) < MIN_F_RATE) | (int.Parse(this.txtF.Text) > MAX_F_RATE))
            {
                MessageBox.Show(this, "Refresh rate must be between 10 and 120Hz", "Parameter out of range", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
            }
            else
            {
                if (this.opt_GTF.Checked)
                {
                    // The GTF call passes the two sync radio buttons as its last arguments, while
                    // the CVT call passes fixed false and true after the interlaced flag.
                    this.GTF(int.Parse(this.txtH.Text), int.Parse(this.txtV.Text), int.Parse(this.txtF.Text), false, this.chkInterlaced.Checked, this.rad_h_sync.Checked, this.rad_v_sync.Checked);
                }
                else
                {
                    this.CVT(int.Parse(this.txtH.Text), int.Parse(this.txtV.Text), int.Parse(this.txtF.Text), this.chkInterlaced.Checked, false, true);
                }
                // fill_detail_parameters reads only s_res and l_res, so the computed timings reach
                // the detail and scaler boxes through those records; it also overwrites the s_res
                // polarity from l_res.
                this.fill_detail_parameters();
                this.detail_display();
                this.s_res_display();
                // Answering No leaves the computed values on screen without changing the
                // resolution table.
                if (MessageBox.Show(this, "Adding to Resolution Table?", "Resolution Table update", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                {
                    this.Add_Resolution();
                }
            }
        }
    }
}
