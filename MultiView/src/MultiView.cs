/*
 * Lets the user pick which tested scalers take part in a multiviewer chain, then builds one
 * adjustment unit per chosen scaler and sends background-input and window-layer writes to them. On
 * load, init_assign builds one checkbox per entry of clsGlobal.Tested_S_List, and in file mode
 * Load_file ticks the ones named in the saved program. btnNext_Click copies ticked scalers into
 * MultiView_assigned, reads each scaler's data through modal frmProgress dialogs, and then
 * init_load lays out the units and the background-input controls. MultiView_assigned is the shared
 * state: its order decides the first and last unit, MultiViewer_index and the form title. The
 * layer handlers reorder Layer_ctl items by drag and drop and write the new layer to the scaler.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using System.Drawing.Drawing2D;
using CommonLib;
using System.Threading;
using System.IO.Ports;
using System.Timers;

namespace MultiView
{
    public partial class MultiView : Form
    {
        const int MAX_LINK_UNITS = 8;
        const int BTN_W = 40;
        const int BTN_H = 17;
        const int SHRINKMIN = 10;
        const int SHRINKMAX = 100;
        const int CROPMIN = 0;
        const int CROPMAX = 100;
        const int ZOOMMIN = 100;
        const int ZOOMMAX = 1000;
        const int PIXELMIN = 0;
        const int PIXELMAX = 2500;
        const int PIXEL_HV_MIN = 32;
        const int PANMIN = 0;
        const int PANMAX = 100;
        const int POSMIN = 0;
        const int POSMAX = 100;
        /// <summary>
        /// Offset subtracted from a sub-address to index a window's dt_win array, as Layer_DragDrop
        /// does with SubAddress.ADDR_LAYERS - DT_ADJ; an address of 130 would map to element 2.
        /// </summary>
        const int DT_ADJ = 128;
        const int LBL_SIZEMIN = 1;
        const int LBL_SIZEMAX = 9;
        const int LBL_POSMIN = 0;
        const int LBL_POSMAX = 3;
        const int LBL_CHR_ADJ_MIN = 1;
        const int LBL_CHR_ADJ_MAX = 24;
        const int LBL_CHR_VAL_MIN = 32;
        const int LBL_CHR_VAL_MAX = 127;
        const int LBL_COLOR_MIN = 0;
        const int LBL_COLOR_MAX = 15;
        const int BOARD_SIZE_MIN = 0;
        const int BOARD_SIZE_MAX = 99;
        const int BOARD_OFFSET_MIN = 0;
        const int BOARD_OFFSET_MAX = 99;
        const int BOARD_YUV_MIN = 16;
        const int BOARD_YUV_MAX = 255;
        const int BOARD_OPACITY_MIN = 0;
        const int BOARD_OPACITY_MAX = 100;
        const int BKCOLOR_YUV_MIN = 16;
        const int BKCOLOR_YUV_MAX = 255;
        const string FLASHING = " Flashing";
        const string OPAQUE = " Opaque";

        #region
        /// <summary>
        /// Back colour of the Layer_ctl being dragged, recorded in pnl_Layer_DragEnter;
        /// pnl_Layer_DragOver refuses the drop over any control whose colour differs.
        /// </summary>
        private Color get_s_color;

        /// <summary>
        /// Base caption captured in the constructor before any scaler names are added, so
        /// Title_update can rebuild the title from it without stacking suffixes on each call.
        /// </summary>
        private string strFormName
        {

            get;

            set;

        }        
        public event userEvent onSave;
        public event userEvent onLoad;


        private CommonLib.Scaler Last_unit;
        private CommonLib.Scaler First_unit;

        private System.Drawing.Rectangle dragBoxFromMouseDown;
        private string drag_string;
        private Color drop_color;

        /// <summary>
        /// Mirrors combBGInput.SelectedIndex and is updated on every selection change, whether or
        /// not the user made it; it is -1 while the list has no selection.
        /// </summary>
        private int BG_750_index;    //input index

        #endregion

        #region controls
        private System.ComponentModel.IContainer components = null;
        private System.Windows.Forms.TabControl ctlMultiViewer;
        private System.Windows.Forms.TabPage tabAdjust;
        private System.Windows.Forms.TabPage tabAssign;
        private System.Windows.Forms.Button btnNext;
        private System.Windows.Forms.Panel pnl_Adjust;
        private System.Windows.Forms.FlowLayoutPanel pnl_assign;
        private System.Windows.Forms.TabPage tabOutput;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel2;
        private System.Windows.Forms.GroupBox grp_source;
        private System.Windows.Forms.FlowLayoutPanel pnl_src;
        private System.Windows.Forms.Button btnConfig;
        private System.Windows.Forms.GroupBox grp_Label;
        private System.Windows.Forms.Panel panel2;
        private System.Windows.Forms.CheckBox chkPosition;
        private System.Windows.Forms.TextBox txtVSize;
        private System.Windows.Forms.Label label9;
        private System.Windows.Forms.TextBox txtHSize;
        private System.Windows.Forms.Label label8;
        private System.Windows.Forms.TextBox txtFont;
        private System.Windows.Forms.Label label10;
        private System.Windows.Forms.ComboBox comb_ForeColor;
        private System.Windows.Forms.ComboBox comb_BackColor;
        private System.Windows.Forms.TextBox txtLabel;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.RadioButton btnPos_8;
        private System.Windows.Forms.RadioButton btnPos_5;
        private System.Windows.Forms.RadioButton btnPos_2;
        private System.Windows.Forms.RadioButton btnPos_7;
        private System.Windows.Forms.RadioButton btnPos_4;
        private System.Windows.Forms.RadioButton btnPos_1;
        private System.Windows.Forms.RadioButton btnPos_6;
        private System.Windows.Forms.RadioButton btnPos_3;
        private System.Windows.Forms.RadioButton btnPos;
        private System.Windows.Forms.RadioButton off_Lbl;
        private System.Windows.Forms.GroupBox groupBox3;
        private System.Windows.Forms.GroupBox groupBox2;
        private System.Windows.Forms.Panel pnl_border;
        private System.Windows.Forms.TrackBar trk_Opacity;
        private System.Windows.Forms.TrackBar trk_H_Size;
        private System.Windows.Forms.TrackBar trk_V_Border;
        private System.Windows.Forms.TrackBar trk_U_Border;
        private System.Windows.Forms.TrackBar trk_Y_Border;
        private System.Windows.Forms.TextBox txt_V_Border;
        private System.Windows.Forms.Label label7;
        private System.Windows.Forms.TextBox txt_U_Border;
        private System.Windows.Forms.Label label6;
        private System.Windows.Forms.TextBox txt_Y_Border;
        private System.Windows.Forms.Label label5;
        private System.Windows.Forms.Label label37;
        private System.Windows.Forms.TextBox txt_Opacity;
        private System.Windows.Forms.TextBox txt_H_Size;
        private System.Windows.Forms.Label label47;
        private System.Windows.Forms.CheckBox chkBorber;
        private System.Windows.Forms.GroupBox groupBox1;
        private System.Windows.Forms.ComboBox combScaler_list;
        private System.Windows.Forms.FlowLayoutPanel pnl_win;
        private System.Windows.Forms.Label lblPosition;
        private System.Windows.Forms.Label label11;
        private System.Windows.Forms.Label label12;
        private System.Windows.Forms.GroupBox groupBox4;
        private System.Windows.Forms.TextBox txtOUT_V;
        private System.Windows.Forms.TextBox txtOUT_H;
        private System.Windows.Forms.TextBox txtOUT_Y;
        private System.Windows.Forms.TextBox txtOUT_X;
        private System.Windows.Forms.GroupBox groupBox8;
        private System.Windows.Forms.TextBox txtIN_V;
        private System.Windows.Forms.TextBox txtIN_H;
        private System.Windows.Forms.TextBox txtIN_Y;
        private System.Windows.Forms.TextBox txtIN_X;
        private System.Windows.Forms.Button btnAspReset;
        private System.Windows.Forms.Button btnPanHMinus;
        private System.Windows.Forms.Button btnPanVMinus;
        private System.Windows.Forms.Button btnPanVPlus;
        private System.Windows.Forms.Button btnPanHPlus;
        private System.Windows.Forms.Label lblTitlePan;
        private System.Windows.Forms.GroupBox grp_Zoom;
        private System.Windows.Forms.TextBox txtZoom;
        private System.Windows.Forms.TrackBar trkZoom;
        private System.Windows.Forms.Label label16;
        private System.Windows.Forms.TextBox txtPanV;
        private System.Windows.Forms.TextBox txtPanH;
        private System.Windows.Forms.ProgressBar progWrite;
        private System.Windows.Forms.Button btnWrite;
        private System.Windows.Forms.CheckBox chkWindowEnable;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.GroupBox grpDisplay;
        private System.Windows.Forms.Panel pnl_Output;
        private System.Windows.Forms.SplitContainer splitContainer1;
        private System.Windows.Forms.Panel pnl_display;
        private System.Windows.Forms.TableLayoutPanel pnl_tools;
        private System.Windows.Forms.GroupBox groupBox10;
        private System.Windows.Forms.Label lblBG;
        private System.Windows.Forms.MenuStrip menuStrip1;
        private System.Windows.Forms.ToolStripMenuItem fileToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem loadToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem saveAsToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem exitToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem helpToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem helpToolStripMenuItem1;
        private System.Windows.Forms.HelpProvider helpProvider1;
        private System.Windows.Forms.Button btnRefresh;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.GroupBox grpMsg;
        private System.Windows.Forms.RichTextBox richTextBox1;
        private System.Windows.Forms.TableLayoutPanel tableL_Pnl_Adjust;
        private System.Windows.Forms.TableLayoutPanel tablePnl_Assign;
        private System.Windows.Forms.Button button1;
        private System.Windows.Forms.Panel panel_all_layer;
        private System.Windows.Forms.Label label13;
        private System.Windows.Forms.FlowLayoutPanel pnl_Layer;
        private System.Windows.Forms.GroupBox groupBox_s1;
        private System.Windows.Forms.GroupBox groupBox_s2;
        private System.Windows.Forms.FlowLayoutPanel pnl_Layer2;
        private System.Windows.Forms.GroupBox groupBox7;
        private System.Windows.Forms.Button preset5_store;
        private System.Windows.Forms.Button preset4_store;
        private System.Windows.Forms.Button preset3_store;
        private System.Windows.Forms.Button preset2_store;
        private System.Windows.Forms.Button preset1_store;
        private System.Windows.Forms.GroupBox groupBox5;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel1;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel3;
        private System.Windows.Forms.Button preset5_run;
        private System.Windows.Forms.Button preset1_run;
        private System.Windows.Forms.Button preset2_run;
        private System.Windows.Forms.Button preset3_run;
        private System.Windows.Forms.Button preset4_run;
        private System.Windows.Forms.GroupBox groupBox6;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel4;
        private System.Windows.Forms.Timer timer1;
        private System.Windows.Forms.Panel panelTitle;
        private System.Windows.Forms.PictureBox pictureBox1;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label labelHelp1;
        private System.Windows.Forms.Panel panel4;
        private System.Windows.Forms.PictureBox pictureBox2;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.Timer InputRes_timer;
        private TranspControl input_res_c;
        #endregion

        private string str_src_scaler;
        private string drop_string_Name;
        private int cur_lock_mode;

        /// <summary>
        /// file selects the restore path in MultiView_Load, where the saved form bounds and ticked
        /// scalers are applied. timer_key is built by its field initializer, which runs before this
        /// body, so the Elapsed handler can be attached here; the timer stays off until enabled
        /// elsewhere.
        /// </summary>
        public MultiView(bool file)
        {
            InitializeComponent();
            bFile = file;
            strFormName = this.Text;
            timer_key.Elapsed += new ElapsedEventHandler(timer_key_Elapsed);
            timer_key.Enabled = false;
            Init_Help_Tip();
        }

        public double ratio_width;
        private double ratio_height;
        private double w_ratio_OUT;
        private double h_ratio_OUT;
        private bool bFile;

        /// <summary>
        /// Reads clsGlobal.prog_MultiViewer with no null check; in this code it is reached only
        /// from MultiView_Load when bFile is true.
        /// </summary>
        private void Form_Loc_Size()
        {
            this.Top = clsGlobal.prog_MultiViewer.location_Y;
            this.Left = clsGlobal.prog_MultiViewer.location_X;
            this.Height = clsGlobal.prog_MultiViewer.size_H;
            this.Width = clsGlobal.prog_MultiViewer.size_W;
        }

        /// <summary>
        /// init_assign must run before Load_file, because Load_file ticks the checkboxes that
        /// init_assign creates. Non-file mode opens on the assign tab so the user chooses scalers
        /// first.
        /// </summary>
        private void MultiView_Load(object sender, EventArgs e)
        {
            menuStrip1.ForeColor = Color.White;
            Init_Display_Color();
            init_assign();
            if (bFile)
            {
                Form_Loc_Size();

                Load_file();
                ctlMultiViewer.SelectedTab = tabAdjust;
            }
            else
            {
                ctlMultiViewer.SelectedTab = tabAssign;
            }
        }

        /// <summary>
        /// For each saved assigned scaler, scans the tested list for a matching name and ticks the
        /// checkbox at the same index, relying on init_assign having created chk_scaler[j] for
        /// Tested_S_List[j]. break stops at the first match, so a duplicated name ticks only the
        /// earliest entry. With an empty chk_scaler nothing is ticked. The non-short-circuit &amp;
        /// evaluates both tests, but the second is only a null comparison.
        /// </summary>
        private void Load_file()
        {
            if ((chk_scaler.Length != 0) & (clsGlobal.prog_MultiViewer != null)) 
            {
                for (int i = 0; i < clsGlobal.prog_MultiViewer.AssignedScalers.Count; i++)
                {
                    for (int j = 0; j < chk_scaler.Length; j++)
                    {
                        if (clsGlobal.prog_MultiViewer.AssignedScalers[i].scaler_name == clsGlobal.Tested_S_List[j].scalerName)
                        {
                            chk_scaler[j].Checked = true;
                            break;
                        }
                    }
                }
            }

        }

        /// <summary>
        /// Brings MultiView_assigned in line with the checkboxes by adding ticked scalers that are
        /// missing and removing unticked ones that are present. assigned_scaler_number then becomes
        /// the list count, so with four checkboxes and two ticked it drops to 2, and later loops
        /// over chk_scaler that use it visit only indexes 0 and 1.
        /// </summary>
        private void adding_file_scaler()
        {
            for (int i = 0; i < assigned_scaler_number; i++)
            {
                #region -- before set win index
                if (chk_scaler[i].Checked)
                {
                    if (!MultiView_assigned.Contains(clsGlobal.Tested_S_List[i]))
                    {
                        MultiView_assigned.Add(clsGlobal.Tested_S_List[i]);
                    }
                }
                else
                {
                    if (MultiView_assigned.Contains(clsGlobal.Tested_S_List[i]))
                    {
                        MultiView_assigned.Remove(clsGlobal.Tested_S_List[i]);
                    }
                }
                #endregion
            }
            assigned_scaler_number = MultiView_assigned.Count;
        }

        #region -----------  loaded  --------------------
        /// <summary>
        /// Eight fixed colours set by Init_Display_Color; valid indexes are 0 to 7.
        /// </summary>
        private Color[] display_color = new Color[8];

        private void Init_Display_Color()
        {
            display_color[0] = Color.LightSlateGray;
            display_color[1] = Color.DarkSeaGreen;
            display_color[2] = Color.FromArgb(192, 192, 255);
            display_color[3] = Color.FromArgb(192, 255, 192);
            display_color[4] = Color.FromArgb(255, 192, 192);
            display_color[5] = Color.FromArgb(128, 128, 255);
            display_color[6] = Color.LightSalmon;
            display_color[7] = Color.LightSeaGreen;
        }

        /// <summary>
        /// Starts as a zero-length array, not null, so Load_file's Length test works even when
        /// init_assign created no boxes.
        /// </summary>
        private System.Windows.Forms.CheckBox[] chk_scaler = new System.Windows.Forms.CheckBox[0];
        /// <summary>
        /// Outside demo mode, builds one checkbox per tested scaler, in list order, so checkbox i
        /// matches Tested_S_List[i]. A box is enabled only when the product label contains "6104",
        /// "6204" or "750", or b8000 is set. These are substring tests, so any label containing
        /// "750" also qualifies. The first box is pre-ticked. The non-short-circuit | evaluates
        /// every Contains call. Demo mode creates two boxes, "Scaler1" and "Scaler2". Adding a box
        /// to tabAssign and then to pnl_assign moves it, because a WinForms control has one parent,
        /// so the boxes end up in pnl_assign.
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
                        pnl_assign.Controls.Add(chk_scaler[i]);
                        if ((clsGlobal.Tested_S_List[i].productLabel.Contains("6104")) |
                            (clsGlobal.Tested_S_List[i].productLabel.Contains("6204")) |
                            (clsGlobal.Tested_S_List[i].productLabel.Contains("750"))|
                            (clsGlobal.Tested_S_List[i].b8000))
                        {
                            chk_scaler[i].Enabled = true;
                        }
                        else
                        {
                            chk_scaler[i].Enabled = false;
                        }
                    }
                    chk_scaler[0].Checked = true;
                }
            }
            else
            {
                assigned_scaler_number = 2;
                chk_scaler = new CheckBox[assigned_scaler_number];
                for (int i = 0; i < assigned_scaler_number; i++)
                {
                    chk_scaler[i] = new CheckBox();
                    this.tabAssign.Controls.Add(chk_scaler[i]);
                    chk_scaler[i].Text = "Scaler" + (i + 1).ToString();
                    pnl_assign.Controls.Add(chk_scaler[i]);
                }
            }

        }

        /// <summary>
        /// Builds two units on new, empty Scaler objects for demo mode. The first is marked bFirst
        /// and forces bFirst_Is6000 true; the second is marked bLast. Lst_unit[i] refers to the
        /// unit just added only while Lst_unit starts empty.
        /// </summary>
        private void Add_Assigned_Scaler_demo()
        {
            for (int i = 0; i < 2; i++)
            {

                Ctl_Unit.Notify_Click click = new Ctl_Unit.Notify_Click(Left_Right_Btn_Clicked);
                Ctl_Unit unit = new Ctl_Unit(new Scaler(), click, 2);
                if (i == 0)
                {
                    unit.bFirst = true;
                    bFirst_Is6000 = true;
                }
                else if (i == 1)
                {
                    unit.bLast = true;
                }
                unit.location_index = i;
                Lst_unit.Add(unit);
                unit.Location = Get_Unit_Location(i);
                pnl_Adjust.Controls.Add(unit);
                Lst_unit[i].BringToFront();
            }
        }

        /// <summary>
        /// Appends each ticked scaler not yet in MultiView_assigned and sets its MultiViewer_index
        /// to its new position. For example, ticking the first and third boxes gives indexes 0 and
        /// 1. After every addition bFirst_Is6000 is recomputed from the list's first entry.
        /// Unticked scalers are not removed here. The binit argument does not affect the result.
        /// </summary>
        private void update_assigned_list(bool binit)
        {
            {
                for (int i = 0; i < assigned_scaler_number; i++)
                {
                    if (chk_scaler[i].Checked)
                    {
                        if (!MultiView_assigned.Contains(clsGlobal.Tested_S_List[i]))
                        {
                            MultiView_assigned.Add(clsGlobal.Tested_S_List[i]);
                            MultiView_assigned[MultiView_assigned.Count - 1].MultiViewer_index = MultiView_assigned.Count - 1;
                            if ((MultiView_assigned[0].productLabel.Contains("6104")) | MultiView_assigned[0].productLabel.Contains("6204"))
                            {
                                bFirst_Is6000 = true;
                            }
                            else
                            {
                                bFirst_Is6000 = false;
                            }
                        }
                    }
                }
                Title_update();
            }
        }

        /// <summary>
        /// Builds a comma-separated list of display names, for example "MultiView: Scaler1,
        /// Scaler2". For each scaler it sets cur_statue to 11 and re-subscribes the data-change
        /// handler. Removing the handler before adding it means repeated calls leave exactly one
        /// subscription per scaler, because delegates for the same method and target compare equal.
        /// </summary>
        private void Title_update()
        {
            if (MultiView_assigned.Count > 0)
            {
                string text = "";
                foreach (Scaler s in MultiView_assigned)
                {
                    if (text != "")
                    {
                        text += ", ";
                    }
                    text += s.scaler_display;
                    s.cur_statue = 11;
                    s.DTChangedEvent -= new DTChangedDelegate(DTChangedEvent);
                    s.DTChangedEvent += new DTChangedDelegate(DTChangedEvent);
                }
                this.Text = strFormName + ": " + text;
            }
            else
            {
                this.Text = strFormName;
            }
        }

        /// <summary>
        /// Marshals the resolution update onto the UI thread with Invoke. Any exception, from
        /// Invoke itself or from OnResChanged, is swallowed.
        /// </summary>
        private void Res_DTChangedEvent()
        {
            try
            {
                DTChanged_MultiView de = new DTChanged_MultiView(OnResChanged);
                this.Invoke(de);
            }
            catch { }
        }

        /// <summary>
        /// Skipped in demo mode, where the units have no real scaler to query.
        /// </summary>
        private void OnResChanged()
        {
            if (!clsGlobal.bDemo)
            {
                Update_OutputRes();
            }
        }

        private void Add_Assigned_Scaler()
        {
            update_assigned_list(true);
        }
        #endregion
        
        #region ---------   button next   ---------------
        /// <summary>
        /// Opens a modal progress dialog for each assigned scaler in turn, so the loop blocks until
        /// each dialog closes. &amp; binds tighter than ||, so the test reads (I/O not finished and
        /// not in file mode) or bRefresh, and bRefresh alone forces a dialog for every scaler.
        /// </summary>
        private void Check_io_data()
        {
            for (int i = 0; i < MultiView_assigned.Count; i++)
            {
                if ((!MultiView_assigned[i].bIO_finished) & (!clsGlobal.bFile) || bRefresh)
                {
                    frmProgress frm = new frmProgress(MultiView_assigned[i], false, true, false, false, true, false);
                    frm.ShowDialog();
                }
            }
        }

        /// <summary>
        /// The order matters: assignments are collected first, then resolutions, I/O and data
        /// tables are read, Set_WinZ_last runs, and init_load builds the units from the result.
        /// With no scaler assigned, the method stays on the assign tab and returns before
        /// Update_OutputRes. btnNext is hidden after a successful run, so this flow can't be
        /// started twice from the button. Demo mode skips the reads and only adds the two demo
        /// units.
        /// </summary>
        private void btnNext_Click(object sender, EventArgs e)
        {
            if (!clsGlobal.bDemo)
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
                else
                {
                    ctlMultiViewer.SelectedTab = tabAssign;
                    return;
                }
            }
            else
            {
                Add_Assigned_Scaler_demo();
            }
            ctlMultiViewer.SelectedTab = tabAdjust;

            Update_OutputRes();
        }

        /// <summary>
        /// For each scaler whose data isn't synced, or every scaler when bRefresh is set, opens a
        /// modal progress dialog, but only if the scaler has entries in valid_Dt.
        /// </summary>
        private void Get_lstDts()
        {
            for (int i = 0; i < MultiView_assigned.Count; i++)
            {
                if ((!MultiView_assigned[i].dt_sync) || bRefresh)
                {
                    if (MultiView_assigned[i].valid_Dt.Count != 0)
                    {
                        frmProgress frm = new frmProgress(MultiView_assigned[i], false, false, false, true, false, false);
                        frm.scaler = MultiView_assigned[i];
                        frm.ShowDialog();
                    }
                }
            }
        }

        /// <summary>
        /// Same pattern as Get_lstDts, but it checks MultiViewer_Dt and uses the two-argument
        /// frmProgress constructor.
        /// </summary>
        private void Get_MultiviewDts()
        {
            for (int i = 0; i < MultiView_assigned.Count; i++)
            {
                if ((!MultiView_assigned[i].dt_sync) || bRefresh)
                {
                    if (MultiView_assigned[i].MultiViewer_Dt.Count != 0)
                    {
                        frmProgress frm = new frmProgress(MultiView_assigned[i], true);
                        frm.scaler = MultiView_assigned[i];
                        frm.ShowDialog();
                    }
                }
            }
        }

        /// <summary>
        /// One Ctl_Unit per assigned scaler, at the same index as in MultiView_assigned; init_load
        /// clears and rebuilds it.
        /// </summary>
        List<Ctl_Unit> Lst_unit = new List<Ctl_Unit>();
        List<clsInput> Lst_input = new List<clsInput>();
        /// <summary>
        /// Order is significant: entry 0 becomes the first unit and decides bFirst_Is6000, and the
        /// last entry is flagged bLast_Multiviewer by init_load.
        /// </summary>
        List<CommonLib.Scaler> MultiView_assigned = new List<CommonLib.Scaler>();
        CommonLib.Scaler cur_scaler = new CommonLib.Scaler();

        private int win_idx = 0;
        private char cur_win = 'A';
        private int assigned_scaler_number = 0;
        private int cur_output_res_idx = 1;
        private bool IsHD = true;

        /// <summary>
        /// Built in code rather than by the designer. init_load places these on pnl_Adjust beside
        /// the units and reuses the same instances each time it runs.
        /// </summary>
        private System.Windows.Forms.ComboBox combBGInput = new System.Windows.Forms.ComboBox();
        private System.Windows.Forms.ComboBox OutputRes = new System.Windows.Forms.ComboBox();
        private System.Windows.Forms.CheckBox chkBGInput = new System.Windows.Forms.CheckBox();
        private bool bConfig = false;
        private bool bFirst_Is6000 = false;

        /// <summary>
        /// bInputBG mirrors chkBGInput. The two flags below are set on MouseDown, so the change
        /// handlers send data only for changes the user makes with the mouse, not for changes made
        /// in code.
        /// </summary>
        private bool bInputBG = false;
        private bool bBGInputChanging = false;
        private bool bSettingBGInput = false;

        private Color preset_run_clicked = Color.Green;
        private Color preset_run_unclicked = Color.FromArgb(64, 64, 64);
        private Color preset_store_clicked = Color.Blue;
        private Color preset_store_unclicked = Color.Gray;

        public CommonLib.clsAll_in_file.Multiviewer_prog M_View_setting = new CommonLib.clsAll_in_file.Multiviewer_prog();
        private bool _update_winbox = false;
        private bool bTextChanged = false;
        private bool bRefresh = false;
        private Size pnl_size = new Size(170, 90);
        private int output_res_W = 0;
        private int output_res_H = 0;
        private int input_res_W_def = 1280;
        private int input_res_H_def = 1024;
        private List<Output_Pixel> out_win = new List<Output_Pixel>();
        private int input_res_win_idx = 0;
        private Size lbl_size = new Size(90, 40);
        private clsInput cur_input = new clsInput();
        private int cur_H_pos = 0;
        private int cur_V_pos = 0;
        private bool bSetMode = false;
        private bool bEditing = false;
        private bool bSetRes = false;
        private int disp_layer_num = 1;
        private int window_nums = 0;
        #endregion

        #region   ---------   Adjustment control   ---------------
        #region page1  --   assigned scalers
        /// <summary>
        /// Clears pnl_Adjust and rebuilds one unit per assigned scaler; the first is marked bFirst
        /// and the last bLast. With one scaler, that unit is both first and last. With more than
        /// one, the output-resolution label and combo sit under the first unit, and the background
        /// checkbox and combo sit under the last. The combo offers DVI1 and DVI2 when the first
        /// scaler isn't a 6104 or 6204, DVI5 for a 6104, and the first scaler's lst_Src entries for
        /// a 6204. In this method the combo's mouse and selection handlers are attached only in the
        /// first of those cases. OutputRes is added disabled.
        /// </summary>
        private void init_load()
        {
            pnl_Adjust.Controls.Clear();
            Lst_unit.Clear();
            combBGInput.Visible = false;

            System.Windows.Forms.Label lbl = new System.Windows.Forms.Label();
            lbl.Text = "Output resolution";

            if (MultiView_assigned.Count > 0)
            {
                for (int i = 0; i < MultiView_assigned.Count; i++)
                {
                    Ctl_Unit.Notify_Click click = new Ctl_Unit.Notify_Click(Left_Right_Btn_Clicked);
                    Ctl_Unit unit = new Ctl_Unit(MultiView_assigned[i], click, MultiView_assigned.Count);
                    if (i == 0)
                    {
                        unit.bFirst = true;
                        if (MultiView_assigned.Count == 1)
                        {
                            unit.bLast = true;
                            MultiView_assigned[i].bLast_Multiviewer = true;
                        }
                        if ((MultiView_assigned[0].productLabel.Contains("6104")) | (MultiView_assigned[0].productLabel.Contains("6204")))
                        {
                            bFirst_Is6000 = true;
                        }
                        else
                        {
                            bFirst_Is6000 = false;
                        }
                    }
                    else
                    {
                        if (i == MultiView_assigned.Count - 1)
                        {
                            unit.bLast = true;
                            MultiView_assigned[i].bLast_Multiviewer = true;
                        }
                    }
                    unit.location_index = i;
                    Lst_unit.Add(unit);
                    unit.Location = Get_Unit_Location(i);
                    pnl_Adjust.Controls.Add(unit);
                    Lst_unit[i].BringToFront();
                }
                if (MultiView_assigned.Count > 1)
                {
                    // Offsets the label by the unit's loc_X_Left so it lines up with the unit's
                    // inner content, directly below the first unit.
                    lbl.Location = new System.Drawing.Point(Lst_unit[0].Location.X + Lst_unit[0].loc_X_Left, Lst_unit[0].Location.Y + Lst_unit[0].Height);

                    OutputRes.Location = new Point(lbl.Location.X, lbl.Location.Y + lbl.Size.Height);

                    chkBGInput.Text = "Background Input DVI5";
                    chkBGInput.AutoSize = true;
                    chkBGInput.MouseDown += new MouseEventHandler(chkBGInput_MouseDown);
                    chkBGInput.CheckedChanged += new EventHandler(chkBGInput_CheckedChanged);        

                    chkBGInput.Location = new Point(Lst_unit[MultiView_assigned.Count - 1].Location.X + Lst_unit[MultiView_assigned.Count - 1].loc_X_Left, lbl.Location.Y);
                    pnl_Adjust.Controls.Add(chkBGInput);

                    combBGInput.Items.Clear();
                    if (!bFirst_Is6000)
                    {
                        combBGInput.Items.Clear();
                        combBGInput.Items.Add("DVI1");
                        combBGInput.Items.Add("DVI2");
                        combBGInput.MouseDown += new MouseEventHandler(combBGInput_MouseDown);
                        combBGInput.SelectedIndexChanged += new EventHandler(combBGInput_SelectedIndexChanged);
                    }
                    else
                    {
                        if (MultiView_assigned[0].productLabel.Contains("6104"))
                        {
                            combBGInput.Items.Add("DVI5");
                        }
                        else if (MultiView_assigned[0].productLabel.Contains("6204"))
                        {
                            combBGInput.Items.Clear();
                            for (int k = 0; k < MultiView_assigned[0].lst_Src.Count; k++)
                            {
                                combBGInput.Items.Add(MultiView_assigned[0].lst_Src[k].src.ToString());
                            }
                        }
                    }
                    combBGInput.BackColor = Color.FromArgb(34, 34, 34);
                    combBGInput.ForeColor = Color.White;
                    combBGInput.FlatStyle = FlatStyle.Flat;

                    combBGInput.Location = new Point(chkBGInput.Location.X, chkBGInput.Location.Y + lbl.Height);
                    pnl_Adjust.Controls.Add(combBGInput);

                    grpMsg.Visible = true;

                }
                else
                {
                    // With a single unit there is no background input, so the label goes 10 pixels
                    // to the right of the unit and the message group is hidden.
                    lbl.Location = new Point(Lst_unit[0].Location.X + Lst_unit[0].Size.Width + 10, Lst_unit[0].Location.Y + 23);
                    OutputRes.Location = new Point(lbl.Location.X, lbl.Location.Y + lbl.Size.Height);
                    
                    grpMsg.Visible = false;
                }
                
                OutputRes.BackColor = Color.FromArgb(34, 34, 34);
                OutputRes.ForeColor = Color.White;
                OutputRes.FlatStyle = FlatStyle.Flat;

                pnl_Adjust.Controls.Add(lbl);
                OutputRes.Enabled = false;
                pnl_Adjust.Controls.Add(OutputRes);
                OutputRes.MouseUp += new System.Windows.Forms.MouseEventHandler(OutputRes_MouseUp);
                OutputRes.SelectedIndexChanged += new System.EventHandler(this.OutputRes_SelectedIndexChanged);
            }
        }

        private void combBGInput_MouseDown(object sender, MouseEventArgs e)
        {
            bBGInputChanging = true;
        }

        private void chkBGInput_MouseDown(object sender, MouseEventArgs e)
        {
            bSettingBGInput = true;
        }

        /// <summary>
        /// The index is stored on every change, but a write is sent only when the change followed a
        /// mouse press on the combo and the background input is enabled. In that case each scaler
        /// flagged bLast_Multiviewer gets ADDR_SRC_INPUT_SELECT set to Get_BG_Source(), and
        /// sendNextMessage starts the send. The mouse flag is cleared even when nothing is sent, so
        /// a later change made in code won't write.
        /// </summary>
        private void combBGInput_SelectedIndexChanged(object sender, EventArgs e)
        {
            BG_750_index = combBGInput.SelectedIndex;

            if (bBGInputChanging)
            {
                if (bInputBG)
                {
                    int dt_add = SubAddress.ADDR_SRC_INPUT_SELECT;
                    foreach (CommonLib.Scaler s in MultiView_assigned)
                    {
                        if (s.bLast_Multiviewer)
                        {
                            s.addtoWrite(dt_add, Get_BG_Source());
                            s.sendNextMessage();
                        }
                    }
                }
                bBGInputChanging = false;
            }
        }

        /// <summary>
        /// bInputBG always follows the check state, but SendBGInputDt runs only for a change that
        /// began with a mouse press. The flag is cleared before the send, so a change made in code
        /// during the send won't trigger a second one.
        /// </summary>
        private void chkBGInput_CheckedChanged(object sender, EventArgs e)
        {
            if (chkBGInput.Checked)
            {
                bInputBG = true;
            }
            else
            {
                bInputBG = false;
            }

            if (bSettingBGInput)
            {

                bSettingBGInput = false;
                SendBGInputDt();
            }
        }    
        #endregion
        #endregion

        #region   ------ page2  -----  Panel   ------
        #region Layers

        /// <summary>
        /// GetData returns null when the drag carries no Layer_ctl, in which case the stored colour
        /// keeps its previous value. Move is offered only for Layer_ctl data.
        /// </summary>
        private void pnl_Layer_DragEnter(object sender, DragEventArgs e)
        {
            Layer_ctl ctl_Layer = (Layer_ctl)e.Data.GetData(typeof(Layer_ctl));
            if (ctl_Layer != null)
                get_s_color = ctl_Layer.BackColor;
            // Can only drop it on the FlowLayoutPanel
            if (e.Data.GetDataPresent(typeof(Layer_ctl)))
                e.Effect = DragDropEffects.Move;
            else
                e.Effect = DragDropEffects.None;
        }

        /// <summary>
        /// Compares the dragged colour with the Layer_ctl under the pointer. Over empty panel space
        /// the target is Color.Empty, so the drop is refused there unless the dragged colour is
        /// also empty.
        /// </summary>
        private void pnl_Layer_DragOver(object sender, DragEventArgs e)
        {
            FlowLayoutPanel pnl_Temp = (FlowLayoutPanel)sender;
            Point mouse_location = pnl_Temp.PointToClient(new Point(e.X, e.Y));
            Layer_ctl ctl_Layer = ((Layer_ctl)(pnl_Temp.GetChildAtPoint(mouse_location)));
            Color target_color = ctl_Layer != null ? ctl_Layer.BackColor : Color.Empty;
            if (get_s_color != target_color)
            {
                e.Effect = DragDropEffects.None;
                // cancel drop
            }
        }

        /// <summary>
        /// Finds each TranspControl in pnl_display linked to scaler index s_idx with window letter
        /// win_chr, and sets its z-order to new_layer; child index 0 is drawn in front. The type
        /// test compares the full type name, so only exact TranspControl instances match, not
        /// subclasses. old_layer is not used by this method.
        /// </summary>
        private void Update_Layer_WinCtl(int s_idx, char win_chr, int old_layer, int new_layer)
        {
            foreach (Control ctl in pnl_display.Controls)
            {
                if (ctl.GetType().ToString() == "MultiView.TranspControl")
                {
                    if (((TranspControl)(ctl)).link_scaler.MultiViewer_index == s_idx)
                    {
                        if (((TranspControl)(ctl)).lbl_win == win_chr)
                        {
                            int idx_Layer = ((TranspControl)(ctl)).layer_index;

                            pnl_display.Controls.SetChildIndex(((TranspControl)(ctl)), new_layer);
                        }
                    }
                }
            }
        }

        /// <summary>
        /// A drop is accepted only when both layers belong to the same scaler object. The dragged
        /// control takes the target's position in the panel, and the target's current layer value,
        /// read from output 0's window data, is written to the dragged window. For example,
        /// dragging window index 1 onto a layer whose value is 3 sends ADDR_LAYERS for window 'B'
        /// with value 3. Only the dragged window is written here.
        /// </summary>
        private void Layer_DragDrop(object sender, DragEventArgs e)
        {
            FlowLayoutPanel pnl_Temp = (FlowLayoutPanel)sender;
            Layer_ctl ctl_Layer = (Layer_ctl)e.Data.GetData(typeof(Layer_ctl));
            Point mouse_location = pnl_Temp.PointToClient(new Point(e.X, e.Y));

            Layer_ctl ctl_drop = (Layer_ctl)pnl_Temp.GetChildAtPoint(mouse_location);
            if (ctl_Layer != null && ctl_drop != null && ctl_Layer.linked_scaler == ctl_drop.linked_scaler)
            {
                e.Effect = DragDropEffects.Copy;

                int layer_idx = pnl_Temp.Controls.IndexOf(ctl_drop);
                pnl_Temp.Controls.SetChildIndex(ctl_Layer, layer_idx);

                int drag_layer = ctl_Layer.linked_scaler.s_output[0].s_win[ctl_Layer.window_index].dt_win[SubAddress.ADDR_LAYERS - DT_ADJ];
                int drop_layer = ctl_drop.linked_scaler.s_output[0].s_win[ctl_drop.window_index].dt_win[SubAddress.ADDR_LAYERS - DT_ADJ];
                int dt_add = SubAddress.ADDR_LAYERS;    //change layer
                

                char win_chr = Get_chrWindow(ctl_Layer.window_index, ctl_Layer.linked_scaler.win_numbers);
                
                ctl_Layer.linked_scaler.sendWriteMessage(dt_add, 0, win_chr, 0, drop_layer);
            }
            else
            {
                e.Effect = DragDropEffects.None;
            }


        }

        /// <summary>
        /// Both branches return 'A' plus the index, so index 0 gives 'A' and 2 gives 'C'. win_nums
        /// is not used.
        /// </summary>
        private char Get_chrWindow(int win_idx, int win_nums)
        {
            if (win_idx < cur_scaler.win_numbers)
            {
                return Convert.ToChar('A' + win_idx);
            }
            else
                return Convert.ToChar('A' + win_idx);
        }

        #endregion
        #endregion

        #region   ------ page3  -----   Tool animation ----------
        #region Window list   
        private WindowBox Wins_box = new WindowBox();
        #endregion

        #region src_Win
        int cur_src_chip = 0;
        CommonLib.Scaler cur_src_scaler = new CommonLib.Scaler();
        #endregion

        #region -------------  set zoome & pan  ----------

        #region            set Zoom           
        /// <summary>
        /// A System.Timers.Timer with a 3000 ms interval. Its Elapsed event is raised on a
        /// thread-pool thread, not the UI thread, because no SynchronizingObject is set, so the
        /// handler can't touch controls directly.
        /// </summary>
        System.Timers.Timer timer_key = new System.Timers.Timer(3000);
        string timer_txtBox = "";
        /// <summary>
        /// Starts at 100, which equals ZOOMMIN.
        /// </summary>
        int zoom_pcent = 100;

        #endregion
        #endregion
        #endregion

    }
}
