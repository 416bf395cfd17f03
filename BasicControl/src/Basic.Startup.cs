/*
 * Part of the Basic form that prepares its controls and loads a connected scaler unit into them.
 * It also sends some user edits back to that unit. BasicControl_Load fills the fixed drop-down
 * lists and slider ranges, then clears bStart so control events start to count. newScaler reads
 * whatever the unit has not yet supplied, through modal progress dialogs, and enables panels and
 * tabs from the unit's capability flags. It then rebuilds the per-source lists and subscribes to
 * the unit's data-changed event, which is marshalled onto the UI thread. The HDCP and edge-blend
 * handlers write values back with cur_scaler.sendWriteMessage.
 */
using System;
using System.Drawing;
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Forms;
using CommonLib;


namespace BasicControl
{
    public partial class Basic : Form
    {
        #region User Event
        /// <summary>
        /// Raised directly by the Save As menu item, so the owner of the form does the saving.
        /// </summary>
        public event userEvent onSave;
        /// <summary>
        /// Raised directly by the Load menu item, so the owner of the form does the loading.
        /// </summary>
        public event userEvent onLoad;
        #endregion
        #region Globals

        private bool bSetAudio = false ;  // flag use to indicate data changed by user
        private int cur_src_audio = 0 ;  // keep track of currently selected audio input source

        #region Blending related
        /// <summary>
        /// Chooses between the two command numbers in each blend handler that has a pair, such as
        /// 633 instead of 396 for vertical size.
        /// </summary>
        private bool b4Way_Blend = false;
        private bool b4WayChecked = true;
        private char cur_blend_win = 'A' ;
        private int win_idx_blend = 0;

        /// <summary>
        /// Index bits: 1 = L, 2 = R, 4 = T, 8 = B. For example, 5 = 1 + 4 gives "LT" and 15 gives
        /// "LRTB", so all 16 edge combinations are covered.
        /// </summary>
        private string[] str_Blend = { "None", "L", "R", "LR", "T", "LT", "RT", "LRT", "B", "LB", "RB", "LRB", "TB", "LTB", "RTB", "LRTB" };
        #endregion

        /// <summary>
        /// Set by the Basic(bool) constructor. When true, Load restores position and size from
        /// clsGlobal.prog_basic.
        /// </summary>
        private bool bFile = false;
        /// <summary>
        /// Every method here reads and writes the current unit through this object: capability
        /// flags, source list, window data and write messages.
        /// </summary>
        public CommonLib.Scaler cur_scaler = new CommonLib.Scaler();
        private CommonLib.clsSource cur_source = new CommonLib.clsSource();
        /// <summary>
        /// Filled by Setting_Save with the form's position, size and window state.
        /// </summary>
        public CommonLib.clsAll_in_file.basic_prog basic_setting = new CommonLib.clsAll_in_file.basic_prog();
        private int win_idx = 0 ;  // currently selected window (all)
        private int win_idx_Keyer = 0;  // currently selected window (keyer)
        private int win_idx_Borders = 0;  // currently selected window (borders)
        private char cur_win = 'A' ;  // currently selected window
        private char cur_logo = 'a';
        private char cur_keyer_win = 'A';  // currently selected window (keyer)
        private char cur_border_win = 'A';  // currently selected window (borders)
        private int cur_res_idx = 1 ;
        private int cur_res_type = 0 ;  // indicate whether resolution selected is a standard resolution(0) or custom resolution(1)
        private bool bSetRes = false ;  // flag use to indicate data changed by user
        private bool bSetFont = false ;  // flag use to indicate data changed by user
        private bool bSetOutputType = false ;  // flag use to indicate data changed by user
        private bool bSetMode = false ;  // flag use to indicate data changed by user
        /// <summary>
        /// Stays true until BasicControl_Load finishes. The MouseUp handlers check it, so events
        /// raised while controls are built and filled send nothing to the unit.
        /// </summary>
        private bool bStart = true;  // flag use to indicate to ignore changed data
        private int cur_op_idx = 0 ;  // currently selected output
        private int cur_H_pos = 0 ;  
        private int cur_V_pos = 0 ;

        private int cur_font = 0 ;
        private int cur_audioBar = 0;
        private int cur_src_chip = 10;
        private int cur_src_idx = 0;
        private string cur_hold = "";
        #endregion
        #region Labels Related
        /// <summary>
        /// Sixteen colour boxes, created by InitPic_ForColor on the Labels tab. Each one's Tag
        /// holds its index.
        /// </summary>
        private System.Windows.Forms.PictureBox[] pic_ForeColor = new System.Windows.Forms.PictureBox[16];
        /// <summary>
        /// The matching sixteen boxes for background colour, created by InitPic_BackColor.
        /// </summary>
        private System.Windows.Forms.PictureBox[] pic_BackColor = new System.Windows.Forms.PictureBox[16];
        #endregion

        #region Drop Down Lists
        private string[] str_output_type = { "RGBHV", "RGBS", "RGsB", "YUV", "tlYUV" };
        /// <summary>
        /// Loaded into combMode by Mode_string_display when the unit does not report b8000.
        /// Get_mode's 0 to 2 bounds line up with these three entries.
        /// </summary>
        private string[] str_mode = { "Switcher", "Independent", "Dual PIP" };
        /// <summary>
        /// Used instead of str_mode when cur_scaler.b8000 is set. Only the third entry differs.
        /// </summary>
        private string[] str_mode_8000 = { "Switcher", "Independent", "Multi PIP" };        
        private string[] str_Audio_emb = { "Mute", "On", "WinA" };
        #endregion

        /// <summary>
        /// Number of windows on output 0, set in Get_Layer_info. It becomes the Maximum of numLayer
        /// and Layer_logo.
        /// </summary>
        private int maxLayer = 1;
        private bool bEditing = false;
        private bool bSetLocksrc = false;
        private bool bSrcPressed = false;
        private string sel_source = "";
        private System.ComponentModel.IContainer components = null;
        private int cur_TallyMode = 0;


        #region Preload material
        /// <summary>
        /// Builds one row of 16 foreground colour boxes, placed Y_space below btnBlack_F.
        /// </summary>
        private void InitPic_ForColor()
        {
            // The row height is worked out once, so all 16 boxes share the same Y.
            int vert = btnBlack_F.Location.Y + Y_space;

            for (int i = 0; i < 16; i++)
            {
                pic_ForeColor[i] = new PictureBox();
                tabLabels.Controls.Add(pic_ForeColor[i]);
                pic_ForeColor[i].BackColor = SystemColors.ControlDark;

                pic_ForeColor[i].Height = PIC_H;
                pic_ForeColor[i].Width = PIC_W;

                // The first box lines up with the black button's X. Each later box sits X_space to
                // the right of the one before it, so the row grows left to right.
                if (i == 0)
                    pic_ForeColor[i].Location = new Point(btnBlack_F.Location.X, vert);
                else
                    pic_ForeColor[i].Location = new Point(pic_ForeColor[i - 1].Location.X + X_space, vert);

                // The Tag stores the colour index, so a handler can find the box's position
                // without searching the array.
                pic_ForeColor[i].Tag = i;
            }
        }


        /// <summary>
        /// Same layout as InitPic_ForColor, but the row of background colour boxes hangs below
        /// btnBlack_B.
        /// </summary>
        private void InitPic_BackColor()
        {
            int vert = btnBlack_B.Location.Y + Y_space;

            for (int i = 0; i < 16; i++)
            {
                pic_BackColor[i] = new PictureBox();
                tabLabels.Controls.Add(pic_BackColor[i]);
                pic_BackColor[i].BackColor = SystemColors.ControlDark;

                pic_BackColor[i].Height = PIC_H;
                pic_BackColor[i].Width = PIC_W;

                if (i == 0)
                    pic_BackColor[i].Location = new Point(btnBlack_B.Location.X, vert);
                else
                    pic_BackColor[i].Location = new Point(pic_BackColor[i - 1].Location.X + X_space, vert);

                pic_BackColor[i].Tag = i;
            }
        }

        /// <summary>
        /// Sets the range of each slider from the form's constants, before any value from the unit
        /// is assigned to it.
        /// </summary>
        private void Initilize_sliders()
        {

            // Maximum is set before Minimum on every slider, as it is here.
            trkBHShrink.Maximum = SHRINKMAX;
            trkBHShrink.Minimum = SHRINKMIN;          
            trkBHShrink.TickFrequency = 10;

            trkBVShrink.Maximum = SHRINKMAX;
            trkBVShrink.Minimum = SHRINKMIN;
            trkBVShrink.TickFrequency = 10;

            trkBHZoom.Maximum = ZOOMMAX;
            trkBHZoom.Minimum = ZOOMMIN;           
            trkBHZoom.TickFrequency = 10;

            trkBVZoom.Maximum = ZOOMMAX;
            trkBVZoom.Minimum = ZOOMMIN;
            trkBVZoom.TickFrequency = 10;

            trkbCropH.Maximum = CROPMAX;
            trkbCropH.Minimum = CROPMIN;
            trkbCropH.TickFrequency = 10;

            trkbCropV.Maximum = CROPMAX;
            trkbCropV.Minimum = CROPMIN;
            trkbCropV.TickFrequency = 10;

            trk_HSize.Maximum = LBL_SIZEMAX;
            trk_HSize.Minimum = LBL_SIZEMIN;

            trk_VSize.Maximum = LBL_SIZEMAX;
            trk_VSize.Minimum = LBL_SIZEMIN;

            trk_Y_bColor.Maximum = BKCOLOR_YUV_MAX;
            trk_Y_bColor.Minimum = BKCOLOR_YUV_MIN;

            trk_U_bColor.Maximum = BKCOLOR_YUV_MAX;
            trk_U_bColor.Minimum = BKCOLOR_YUV_MIN;

            trk_V_bColor.Maximum = BKCOLOR_YUV_MAX;
            trk_V_bColor.Minimum = BKCOLOR_YUV_MIN;
        }
        #endregion
        
        

        

        #region Tip init
        /// <summary>
        /// Sets the help label's text and points helpProvider1 at an HTML file under the
        /// application's base folder.
        /// </summary>
        private void Init_Help_Tip()
        {
            labelHelp_create.Text = "Use this tool to control the basic aspects of the connected unit";

            // The help path is built from AppDomain.CurrentDomain.BaseDirectory, so the file is
            // found next to the executable whatever the working folder is.
            helpProvider1.HelpNamespace = System.AppDomain.CurrentDomain.BaseDirectory + "help/BasicControl.html";
        }

        public void HelpTipsUpdate()
        {
            // Shows or hides the help label from the program-wide clsGlobal.bHelpTips flag.
            lblHelp(clsGlobal.bHelpTips);
        }

        void lblHelp(bool IsOn)
        {
            if (IsOn) { labelHelp_create.Visible = true; }
            else { labelHelp_create.Visible = false; }
        }

        #endregion
        #region Control Events

        public Basic()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Use this constructor with true when the form is opened from a saved program, so Load
        /// restores the saved geometry.
        /// </summary>
        public Basic(bool from_file)
        {
            InitializeComponent();
            bFile = from_file;
        }

        private string[] str_Aspect = { "Fill", "Aspect", "H-Fit", "V-Fit", "1:1" };
        private string[] str_Autoset = { "Inactive", "Phase Adjust" };
        private string[] str_InputType = { "Auto", "D-RGB", "A-RGB", "D-YUV", "A-YUV"  };
        private string[] str_InputType_CV_YC = { "PAL BGDHI/NTSC M", "NTSC 4.43 50/PAL 60", "PAL N/NTSC 4.43 60", "NTSC N 3.58 /PAL M", "NTSC-Japan 3.58", "SECAM", "B&W 50Hz/60Hz" };
        private string[] str_InputType_6104A = { "CV", "YC" };
        private string[] str_InputType_GL = { "B-RGB", "B-YUV", "B-CV", "B-YC" };
        private string[] str_OnSourceLoss = { "Show", "Freeze", "Blue", "Black", "Remove" };
        private string[] str_EDID_Display = { "Mem 1", "Mem 2", "Mem 3", "Mem 4", "3D", "HDMI", "DVI", "Mon" };
        private string[] str_ON_OFF = { "OFF", "ON" };        

       
       
        
       
       

        /// <summary>
        /// Order of work: restore geometry, set up help, build the colour boxes, fill the fixed
        /// lists, fetch the scaler, add the model-specific input types, set slider ranges, and only
        /// then clear bStart.
        /// </summary>
        private void BasicControl_Load(object sender, EventArgs e)
        {
            this.menuStrip1.ForeColor = Color.White;
            if (bFile)
            {
                // Geometry is restored only when the form came from a file and a saved basic
                // program exists.
                if (clsGlobal.prog_basic != null)  Form_Loc_Size();
            }
            Init_Help_Tip();
            HelpTipsUpdate();
            InitPic_ForColor();
            InitPic_BackColor();
            combOutputType.Items.AddRange(str_output_type);
            combAudioEmb.Items.AddRange(str_Audio_emb);
            combAutoset.Items.AddRange(str_Autoset);

            comb_Aspect.Items.AddRange(str_Aspect);
            comb_SrcLoss.Items.AddRange(str_OnSourceLoss);
            comb_InputType.Items.AddRange(str_InputType); 
            comb_InputType_CV_YC.Items.AddRange(str_InputType_CV_YC);
            comb_Disp_EDID.Items.AddRange(str_EDID_Display);
            combEDID_Capture.Items.AddRange(str_EDID_Display); 
            comb_ONOFF.Items.AddRange(str_ON_OFF);

            // Get_lstScaler runs before the b6104A and bGL checks below, which read the capability
            // flags on cur_scaler.
            Get_lstScaler();
            if (cur_scaler.b6104A)
            {
                // The extra types are added after the five standard ones, so "CV" is index 5 and
                // "YC" is index 6.
                comb_InputType.Items.AddRange(str_InputType_6104A); 
            }

            // For a bGL unit, CV and YC come first, then the four B- types. For example, "B-RGB"
            // lands at index 7 and "B-YC" at index 10.
            if (cur_scaler.bGL)
            {
                comb_InputType.Items.AddRange(str_InputType_6104A);
                comb_InputType.Items.AddRange(str_InputType_GL);
            }
            Initilize_sliders();
            shrinkChanged();
            // Cleared last, so events raised while the lists and sliders above are filled are
            // ignored.
            bStart = false;             
        }
        
        /// <summary>
        /// Rebuilds the two logo lists. combLogoWin gets one letter per logo from 'a' upward; for
        /// example, logo_numbers = 3 gives a, b, c.
        /// </summary>
        private void Get_logo_Info()
        {
            combLogoWin.Items.Clear();
            combLogoNum.Items.Clear();
            int num_logo = cur_scaler.logo_numbers;
            for (int i = 0; i < num_logo; i++)
            {
                char win_char = (char)('a' + i);
                combLogoWin.Items.Add(win_char.ToString());
            }
            // The number of logo entries comes from window 0 of the current output at dt_win index
            // 207. A count of 4 fills combLogoNum with "1" to "4".
            int logo_count = cur_scaler.s_output[cur_op_idx].s_win[0].dt_win[207];
            for (int i = 0; i < logo_count; i++)
            {
                combLogoNum.Items.Add((i+1).ToString());
            }
        }
        /// <summary>
        /// Adds source names to comb_LockSrc. If either lock list has entries, only sources whose
        /// chip number matches an entry are added, lst_lockInput first and then lst_Group_LockSrc.
        /// Otherwise every source is added.
        /// </summary>
        private void GetLockSrc()
        {
            // Sources are matched by comparing src.iChip.ToString() with the strings in the lock
            // lists.
            if ((cur_scaler.lst_Group_LockSrc.Count > 0) | (cur_scaler.lst_lockInput.Count >0))
            {
                if (cur_scaler.lst_lockInput.Count > 0)
                {
                    // The outer loop runs over the lock entries, so items appear in the order of
                    // the lock list, not the order of the sources.
                    for (int k = 0; k < cur_scaler.lst_lockInput.Count; k++)
                    {
                        foreach (clsSource src in cur_scaler.lst_Src)
                        {
                            if (src.iChip.ToString() == cur_scaler.lst_lockInput[k])
                            {
                                comb_LockSrc.Items.Add(src.src);
                            }
                        }
                    }
                }
                if (cur_scaler.lst_Group_LockSrc.Count > 0)
                {
                    for (int k = 0; k < cur_scaler.lst_Group_LockSrc.Count; k++)
                    {
                        foreach (clsSource src in cur_scaler.lst_Src)
                        {
                            if (src.iChip.ToString() == cur_scaler.lst_Group_LockSrc[k])
                            {
                                comb_LockSrc.Items.Add(src.src);
                            }
                        }
                    }
                }
            }
            else
            {
                // With no lock lists at all, every source is offered.
                foreach (clsSource src in cur_scaler.lst_Src)
                {
                    comb_LockSrc.Items.Add(src.src);
                }
            }
            // The first item is shown as the current choice. If no items were added, the text is
            // left alone.
            if (comb_LockSrc.Items.Count > 0)
            {
                comb_LockSrc.Text = comb_LockSrc.Items[0].ToString();
            }
        }
        /// <summary>
        /// Clears and refills combAudioEmbSrc with every source whose name contains "SDI" or "DVI",
        /// leaving out any source whose chip number is in lst_lockInput. Because it clears first,
        /// each call rebuilds the whole list.
        /// </summary>
        private void GetAudioEmb()
        {
            combAudioEmbSrc.Items.Clear();
            for (int i = 0; i < cur_scaler.lst_Src.Count; i++)
            {
                if ((cur_scaler.lst_Src[i].src.Contains("SDI")) | (cur_scaler.lst_Src[i].src.Contains("DVI")))
                {
                    combAudioEmbSrc.Items.Add(cur_scaler.lst_Src[i].src);
                    // A locked source is added and then taken out again at once, so it never stays
                    // in the list.
                    foreach (string id in cur_scaler.lst_lockInput)
                    {
                        if (id == cur_scaler.lst_Src[i].iChip.ToString())
                        {
                            combAudioEmbSrc.Items.Remove(cur_scaler.lst_Src[i].src);
                            break;
                        }
                    }
                }

            }
        }

        /// <summary>
        /// One checkbox per DVI source, made by GetHDCPSrc. newScaler clears this list together
        /// with pnl_HDCP.
        /// </summary>
        List<CheckBox> HDCP_src = new List<CheckBox>();

        /// <summary>
        /// Adds an HDCP checkbox for the source at src_idx, but only if its name contains "DVI".
        /// Its Tag is the index into lst_Src, which chk_src_MouseUp uses to find the chip.
        /// </summary>
        private void GetHDCPSrc(int src_idx)
        {
            if (cur_scaler.lst_Src[src_idx].src.Contains("DVI"))
            {
                CheckBox chk_src = new CheckBox();
                HDCP_src.Add(chk_src);
                chk_src.Text = cur_scaler.lst_Src[src_idx].src.ToString();
                chk_src.CheckAlign = ContentAlignment.MiddleRight;
                chk_src.Tag = src_idx;
                chk_src.MouseUp += new MouseEventHandler(chk_src_MouseUp);
                pnl_HDCP.Controls.Add(chk_src);
            }
        }
        
        /// <summary>
        /// Sends the checkbox's new state for one source as command 567 to that source's chip: 1
        /// when checked, 0 when not. Nothing is sent while bStart is set.
        /// </summary>
        private void chk_src_MouseUp(object sender, MouseEventArgs e)
        {
            if (!bStart)
            {
                // Both polling timers are stopped before the write is sent.
                this.tmrGetDT.Stop();
                this.tmrGetDT.Enabled = false;

                this.tmrCheckDt.Stop();
                CheckBox chk = (CheckBox)sender;
                // The Tag holds the source index that GetHDCPSrc stored.
                int src_index = Convert.ToInt16(chk.Tag.ToString());
                int command = 567;
                if (chk.Checked)
                {
                    cur_scaler.sendWriteMessage(command, (cur_scaler.lst_Src[src_index].iChip), 'A', 0, 1);
                }
                else
                {
                    cur_scaler.sendWriteMessage(command, (cur_scaler.lst_Src[src_index].iChip), 'A', 0, 0);
                }
                // Only tmrCheckDt is started again after the write. tmrGetDT stays disabled.
                this.tmrCheckDt.Start();
            }
            
        }
        /// <summary>
        /// Sets each DVI source's HDCP checkbox from that source's stored data: checked when its
        /// command-567 entry has a value above zero. Checkboxes are found by matching their text to
        /// the source name.
        /// </summary>
        private void Update_src_HDCP()
        {
            int num_src = cur_scaler.lst_Src.Count;
            for (int i = 0; i < num_src; i++)
            {
                if (cur_scaler.lst_Src[i].src.Contains("DVI"))
                {
                    for (int j = 0; j < cur_scaler.lst_Src[i].lst_src_dt.Count; j++)
                    {
                        if (cur_scaler.lst_Src[i].lst_src_dt[j].dt_cmd == 567)
                        {
                            foreach (CheckBox c in HDCP_src)
                            {
                                if (c.Text == cur_scaler.lst_Src[i].src)
                                {
                                    if (cur_scaler.lst_Src[i].lst_src_dt[j].dt_val >0 ) { c.Checked = true; }
                                    else { c.Checked = false; }
                                    // Stops after the first checkbox whose text matches the source
                                    // name.
                                    break;
                                }
                            }
                            

                        }                        
                    }
                }
            }
        }

        /// <summary>
        /// Sets chk_HDCP from dt_win[435] of window 0 on the current output, with any value above
        /// zero counting as on. Then it updates the per-source checkboxes.
        /// </summary>
        private void Update_HDCP()
        {
            CommonLib.clsS_Window win = cur_scaler.s_output[cur_op_idx].s_win[0];
            if (cur_scaler.s_output[cur_op_idx].s_win != null)
            {
                int val = win.dt_win[435] ;
                if (val > 0)  chk_HDCP.Checked = true;
                else chk_HDCP.Checked = false;
            }
            Update_src_HDCP();
        }

        /// <summary>
        /// Writes the output-wide HDCP state as command 563 for the current output, with 1 when
        /// checked and 0 when not. It is skipped while bStart is set.
        /// </summary>
        private void chk_HDCP_MouseUp(object sender, MouseEventArgs e)
        {
            if (!bStart)
            {
                this.tmrGetDT.Stop();
                this.tmrGetDT.Enabled = false;
                int command = 563;
                if (chk_HDCP.Checked)
                {
                    cur_scaler.sendWriteMessage(command, 0, 'A', cur_op_idx, 1);
                }
                else
                {
                    cur_scaler.sendWriteMessage(command, 0, 'A', cur_op_idx, 0);
                }
                this.tmrCheckDt.Start();
            }

        }

        #endregion
        #region common functions
        /// <summary>
        /// When the unit reports any resolutions, builds its resolution list and shows a modal
        /// progress dialog that reads them. ShowDialog returns only when that dialog closes.
        /// </summary>
        private void Read_scaler_resolutions()
        {
            if (cur_scaler.resolutions != 0)
            {
                cur_scaler.create_res_list();
                
            
                    // The frmProgress constructor's flags pick what is read. Each reader in this
                    // region passes its own pattern.
                    frmProgress read_res = new frmProgress(cur_scaler, false, false, true, false, false, false);
                    read_res.scaler = cur_scaler;
                    read_res.ShowDialog();
                
            }
        }
        
        /// <summary>
        /// Reads the unit's data items through a modal progress dialog, but only when valid_Dt has
        /// entries.
        /// </summary>
        private void Read_scaler_dt()
        {
            if (cur_scaler.valid_Dt.Count != 0)
            {

                frmProgress read_dt = new frmProgress(cur_scaler, false, false, false, true, false, false);
                read_dt.scaler = cur_scaler;
                read_dt.ShowDialog();
                // Marking the data as synced after the dialog closes stops Get_lstDts from reading
                // it again.
                cur_scaler.dt_sync = true;
            }
        }

        /// <summary>
        /// Reads the unit's source list through a modal progress dialog. Get_lstSources calls it
        /// only when lst_Src is empty.
        /// </summary>
        private void Read_sources()
        {
        
                frmProgress read_src = new frmProgress(cur_scaler, false, true, false, false, true, false);
                read_src.scaler = cur_scaler;
                read_src.ShowDialog();
            
        }
        #endregion
        #region Update screen
        /// <summary>
        /// Enables or disables each feature panel from the unit's capability flags. The edge-blend
        /// and logo tabs are added or removed rather than disabled.
        /// </summary>
        private void tabUpdate()
        {
            
            if (cur_scaler.bHasLockBG)
            {
                // GetLockSrc does not clear comb_LockSrc, so newScaler clears it before calling
                // this method.
                GetLockSrc();
                pnl_LockBG.Enabled = true;
            }
            else
            {
                pnl_LockBG.Enabled = false;
            }

            if (cur_scaler.bHasKeyer)
            {
                pnl_Keyer.Enabled = true;                
            }
            else
            {
                pnl_Keyer.Enabled = false;
            }


            if (cur_scaler.bHasBorders)
            {
                pnl_Borders.Enabled = true;
            }
            else
            {
                pnl_Borders.Enabled = false;
            }

           
            if (cur_scaler.bHasHDCP)
            {
                pnl_HasHDCP.Enabled = true;
            }
            else
            {
                pnl_HasHDCP.Enabled = false;
            }

            if (cur_scaler.bHasTrans)
            {
                pnl_Trans.Enabled = true;
            }
            else
            {
                pnl_Trans.Enabled = false;
            }

            if (cur_scaler.bHasABBusMode)
            {
                chkBusMode.Visible = true;
                chkBusMode.Enabled = true;
            }
            else
            {
                // When the unit has no A/B bus mode, the checkbox is also unchecked, so a hidden
                // control is never left checked.
                chkBusMode.Visible = false;
                chkBusMode.Checked = false;
                chkBusMode.Enabled = false;
            }
            
            if (cur_scaler.bHasTally)
            {
                pnl_Tally.Enabled = true;
            }
            else
            {
                pnl_Tally.Enabled = false;
            }
            
            if (cur_scaler.bHasEdgeBlend)
            {
                // The Contains check stops the tab from being added twice. A tab added again goes
                // to the end of the tab row.
                if (!tabControl1.TabPages.Contains(tabEB)) tabControl1.TabPages.Add(tabEB);
            }
            else
            {
                tabControl1.TabPages.Remove(tabEB);
            }            
            // The logo tab is kept for b7000 or b8000 units, and its lists are refilled each time.
            if (cur_scaler.b7000 | cur_scaler.b8000)
            {
                if (!tabControl1.TabPages.Contains(tabLogo)) tabControl1.TabPages.Add(tabLogo);
                Get_logo_Info();
            }
            else
            {
                tabControl1.TabPages.Remove(tabLogo);
            }
        }
        #endregion
        
        /// <summary>
        /// Reads the mode from dt_win[137], passes it to Good_val with bounds 0 and 2, stores it on
        /// the scaler and selects that entry. combMode must already hold its items.
        /// </summary>
        private void Get_mode(clsS_Window win)
        {
            cur_scaler.mode = Good_val(win.dt_win[137], 0, 2);
            combMode.SelectedIndex = cur_scaler.mode;
        }
        /// <summary>
        /// Refills combMode with the three mode names that suit the unit. It must run before
        /// combMode.SelectedIndex is set.
        /// </summary>
        private void Mode_string_display()
        {
            combMode.Items.Clear();
            if (cur_scaler.b8000) combMode.Items.AddRange(str_mode_8000);
            else combMode.Items.AddRange(str_mode);
        }
        
        /// <summary>
        /// Loads a newly selected unit into the form. The order is: fill the mode list, read the
        /// lists the unit has not supplied yet, set up panels, rebuild the per-source controls,
        /// select window A, refresh the screen and feature groups, then subscribe to data changes.
        /// </summary>
        private void newScaler()
        {
            tabControl1.Enabled = true;
            Mode_string_display();
            
            // Goes back to the first output before any window or output data is read.
            cur_op_idx = 0 ;
            Get_lstWindows();
            Get_lstOutputs();
            Get_lstResolutions();
            Get_lstDts();
            Get_lstSources();

            Get_System_info();
            // Cleared here because tabUpdate's GetLockSrc only adds items.
            this.comb_LockSrc.Items.Clear();
            this.tabUpdate();

            // Old HDCP checkboxes are removed from both the panel and HDCP_src, so GetHDCPSrc
            // below starts from an empty set.
            pnl_HDCP.Controls.Clear();
            HDCP_src.Clear();

            pnl_UMD_lbl.Controls.Clear();
            cboSources.Items.Clear();
            combSource_Source.Items.Clear();
            combInputSrc.Items.Clear();

            if (cur_scaler.lst_Src.Count > 0)
            {
                for (int i = 0; i < cur_scaler.lst_Src.Count; i++)
                {
                    combSource_Source.Items.Add(cur_scaler.lst_Src[i].src);
                    combInputSrc.Items.Add(cur_scaler.lst_Src[i].src);
                    // Sources whose chip number is in lst_lockInput are left out of both the
                    // source and input lists.
                    foreach (string id in cur_scaler.lst_lockInput)
                    {
                        if (id == cur_scaler.lst_Src[i].iChip.ToString())
                        {
                            combSource_Source.Items.Remove(cur_scaler.lst_Src[i].src);
                            combInputSrc.Items.Remove(cur_scaler.lst_Src[i].src);
                            break;
                        }
                    }
                    
                    if (cur_scaler.bHasLabels) cboSources.Items.Add(cur_scaler.lst_Src[i].src);
                    if (cur_scaler.bHasHDCP) GetHDCPSrc(i);
                    // The embedded-audio panel is shown only when the unit has the feature and
                    // reports version 340 or above.
                    if ((cur_scaler.bHasAudioEmb) & (cur_scaler.version >= 340))
                    {
                        pnl_AudioEmb.Visible = true;
                        // Runs once for every source, but GetAudioEmb clears and rebuilds the full
                        // list each time.
                        GetAudioEmb();
                    }
                    else
                    {
                        pnl_AudioEmb.Visible = false;
                    }

                    if (cur_scaler.bHasTally) GetUMDSrc(i);
                }
            }            
            cur_scaler.cur_statue = 8;

            // All window selections go back to window A for the new unit, as its button shows.
            win_idx = win_idx_blend = win_idx_Borders = win_idx_Keyer = 0;
            cur_win = Get_win_char(win_idx);
            // The size panel is disabled when the selected window is 'Z'.
            pnl_size.Enabled = cur_win != 'Z';
            Get_Layer_info();
            // Set after Mode_string_display has filled the list, so the index chosen from
            // cur_scaler.mode is within the items.
            combMode.SelectedIndex = cur_scaler.mode;
            UpdateScreen(true,true);
            GetResolution();
            GetOutputType();

            if (cur_scaler.bHasLabels)
            {
                this.UpdateSource(false);
                this.UpdateLabels();
            }

            if (cur_scaler.bHasAudio)
            {
                grpAudio.Visible = true;
                this.UpdateSource(true);
                this.load_Audio_items();
                this.Get_Active_Ch();
                this.Get_Audio_Ch();
                this.UpdateAudio();
            }
            else
            {
                grpAudio.Visible = false;
                // Units without audio still show the audio-bar panel when pro_type_index is 114.
                if (cur_scaler.pro_type_index == 114) pnl_AudioBar.Visible = true;
                else pnl_AudioBar.Visible = false;
            }

            LoadStillImage();

            Load_Tally();
            Get_TallyMode();
            Update_TallyMode();
            Get_Current_Tally_mode();
            Get_Tally_presets();

            LoadBlendSettings();
            this.Update_BlendSettings();
            // The handler is attached only after all controls above are filled.
            cur_scaler.DTChangedEvent += new DTChangedDelegate(DTChangedEvent);
        }

        /// <summary>
        /// Fills combStillImage with "1" to TC_numbers. When TC_numbers is 0 or less, the list is
        /// left as it was.
        /// </summary>
        private void LoadStillImage()
        {
            if (cur_scaler.TC_numbers > 0)
            {
                combStillImage.Items.Clear();
                for (int i = 0; i < cur_scaler.TC_numbers; i++) combStillImage.Items.Add((i + 1).ToString());
            }
        }

        #region Update Display
        /// <summary>
        /// Called by the scaler when its data changes. Invoke runs onDTChanged on the form's UI
        /// thread and waits for it to finish. Any exception is swallowed here.
        /// </summary>
        private void DTChangedEvent()
        {
            try
            {
                DTChanged_Basic function = new DTChanged_Basic(onDTChanged);
                this.Invoke(function);
            }
            catch { }
        }

        /// <summary>
        /// Redraws the whole form from the unit's data. Exceptions from UpdateAll are swallowed.
        /// </summary>
        private void onDTChanged()
        {
            try
            {
                this.UpdateAll();
            }
            catch { }
        }
        

        /// <summary>
        /// For BoardType 0 only, queues reads of four items with addtoRead, all for chip 0, window
        /// A and output 0.
        /// </summary>
        private void Get_System_info()
        {
            if (cur_scaler.BoardType == 0)
            {
                cur_scaler.addtoRead(194, 0, 'A', 0);
                cur_scaler.addtoRead(211, 0, 'A', 0);
                cur_scaler.addtoRead(212, 0, 'A', 0);
                cur_scaler.addtoRead(213, 0, 'A', 0);
            }
        }
        /// <summary>
        /// Uses the window count of output 0 as the layer limit for both layer controls.
        /// </summary>
        private void Get_Layer_info()
        {
            this.maxLayer = cur_scaler.s_output[0].s_win.Count;
            this.numLayer.Maximum = maxLayer;
            this.Layer_logo.Maximum = maxLayer;
        }
        


        #endregion

        #region  upper menu

        private void saveAsToolStripMenuItem_Click(object sender, EventArgs e)
        {
            onSave();
        }
        private void loadToolStripMenuItem_Click(object sender, EventArgs e)
        {
            onLoad();
        }
        /// <summary>
        /// Copies the form's current position, size and window state into basic_setting for saving.
        /// </summary>
        public void Setting_Save()
        {
            basic_setting.location_X = Location.X;
            basic_setting.location_Y = Location.Y;
            basic_setting.size_H = Size.Height;
            basic_setting.size_W = Size.Width;
            basic_setting.WindowState = WindowState.ToString();
        }

        /// <summary>
        /// Applies the saved basic program's position and size. Called only from Load, after it
        /// checks that clsGlobal.prog_basic is not null.
        /// </summary>
        private void Form_Loc_Size()
        {
            this.Top = CommonLib.clsGlobal.prog_basic.location_Y;
            this.Left = CommonLib.clsGlobal.prog_basic.location_X;
            this.Height = CommonLib.clsGlobal.prog_basic.size_H;
            this.Width = CommonLib.clsGlobal.prog_basic.size_W;
        }
        #endregion

        /// <summary>
        /// Reads sources only when none are loaded yet, so a unit whose sources are already in
        /// lst_Src is not read again.
        /// </summary>
        private void Get_lstSources()
        {
            if (cur_scaler.lst_Src.Count == 0)
            {
                Read_sources();
            }
        }


        /// <summary>
        /// Reads the data items only when dt_sync is false. Read_scaler_dt sets it to true once a
        /// read has run.
        /// </summary>
        private void Get_lstDts()
        {
            if (!cur_scaler.dt_sync)
            {
                Read_scaler_dt();
            }
        }

        /// <summary>
        /// Adds one radio button per window, labelled with Get_win_char and tagged with its index.
        /// The first is checked before the handler is attached, so that initial check does not fire
        /// bt_win_CheckedChanged.
        /// </summary>
        private void Get_lstWin_Size(int win_num)
        {
            for (int i = 0; i < win_num; i++)
            {
                RadioButton rb = new RadioButton();
                rb.Size = new Size(BTN_W, BTN_H);
                rb.Text = Get_win_char(i).ToString();
                rb.Tag = i;
                if (i == 0) { rb.Checked = true; }
                rb.CheckedChanged += new EventHandler(bt_win_CheckedChanged);
                pnl_win_Size.Controls.Add(rb);
            }
        }

        /// <summary>
        /// Builds the keyer window buttons the same way as Get_lstWin_Size.
        /// </summary>
        private void Get_lstWin_Keyer(int win_num)
        {
            for (int i = 0; i < win_num; i++)
            {
                RadioButton rb = new RadioButton();
                rb.Size = new Size(BTN_W, BTN_H);
                rb.Text = Get_win_char(i).ToString();
                rb.Tag = i;
                if (i == 0) { rb.Checked = true; }
                rb.CheckedChanged += new EventHandler(bt_win_Keyer_CheckedChanged);
                pnl_win_Keyer.Controls.Add(rb);
            }
            
            // The window chooser is shown when there is more than one window, or exactly one
            // window plus window Z. Otherwise the swap panel is shown in its place.
            if ((cur_scaler.win_numbers > 1)||((cur_scaler.win_numbers == 1) && (cur_scaler.b_winZ)))
            {
                pnl_swap.Visible = false;
                grp_window_Keyer.Visible = true;
            }
            else
            {
                grp_window_Keyer.Visible = false;
                pnl_swap.Visible = true;
            }
        }

        /// <summary>
        /// Builds the border window buttons the same way, wired to bt_win_Borders_CheckedChanged.
        /// </summary>
        private void Get_lstWin_Borders(int win_num)
        {
            for (int i = 0; i < win_num; i++)
            {
                RadioButton rb = new RadioButton();
                rb.Size = new Size(BTN_W, BTN_H);
                rb.Text = Get_win_char(i).ToString();
                rb.Tag = i;
                if (i == 0) { rb.Checked = true; }
                rb.CheckedChanged += new EventHandler(bt_win_Borders_CheckedChanged);
                pnl_win_Borders.Controls.Add(rb);
            }
        }

        #region Edige Blend
        /// <summary>
        /// Builds the edge-blend window buttons. The first starts checked without firing the
        /// handler.
        /// </summary>
        private void Get_lstWin_EdgeBlend(int win_num)
        {
            for (int i = 0; i < win_num; i++)
            {
                RadioButton rb = new RadioButton();
                rb.Size = new Size(BTN_W, BTN_H);
                rb.Text = Get_win_char(i).ToString();
                rb.Tag = i;
                if (i == 0) { rb.Checked = true; }
                rb.CheckedChanged += new EventHandler(bt_win_blend_CheckedChanged);
                pnl_win_EdgeBlend.Controls.Add(rb);
            }
        }
        /// <summary>
        /// CheckedChanged fires on both the button being cleared and the one being set. Only the
        /// newly checked one updates the blend window and refreshes the blend controls.
        /// </summary>
        private void bt_win_blend_CheckedChanged(object sender, EventArgs e)
        {
            RadioButton rb = (RadioButton)sender;
            if (rb.Checked == true)
            {
                win_idx_blend = Convert.ToInt16(rb.Tag.ToString());
                cur_blend_win = Get_win_char(win_idx_blend);
                Update_BlendSettings();
            }
        }
        #endregion

        /// <summary>
        /// Parses the vertical blend size and rejects negative numbers. It passes the value to
        /// Good_val with the blend size bounds, moves the slider and sends the slider value:
        /// command 633 in 4-way mode, 396 otherwise.
        /// </summary>
        private void txt_B_SizeV_KeyUp(object sender, KeyEventArgs e)
        {
            int newValue;
            if (Int32.TryParse(txt_B_SizeV.Text, out newValue))
            {
                if (newValue < 0) { return; }
                newValue = Good_val(newValue, BLEND_SIZE_MIN, BLEND_SIZE_MAX);
                trk_B_SizeV.Value = newValue;
                int command;
                if (b4Way_Blend) command = 633;
                else command = 396;
                cur_scaler.sendWriteMessage(command, 0, cur_blend_win, cur_op_idx, trk_B_SizeV.Value);
            }
        }

        /// <summary>
        /// Gamma is typed as a decimal and sent as an integer hundred times larger. For example,
        /// "2.2" becomes 220 before Good_val and the slider. The command is 635 in 4-way mode and
        /// 392 otherwise.
        /// </summary>
        private void txt_B_GammaH_KeyUp(object sender, KeyEventArgs e)
        {
            float newValue;
            int command;
            if (txt_B_GammaH.Text != "")
            {
                if (Single.TryParse(txt_B_GammaH.Text, out newValue))
                {
                    if (newValue < (float)0.0) { return; }
                    // Values that scale to less than 1 are dropped. For example, "0.004" gives
                    // (int)0.4 = 0 and nothing is sent.
                    if ((int)(newValue * 100) < 1) { return; }
                    newValue = newValue * 100;
                    newValue = Good_val((int)newValue, BLEND_GAMMA_MIN, BLEND_GAMMA_MAX);
                    trk_B_GammaH.Value = (int)newValue;
                    if (b4Way_Blend) command = 635;
                    else command = 392;
                    cur_scaler.sendWriteMessage(command, 0, cur_blend_win, cur_op_idx, trk_B_GammaH.Value);
                }
            }
        }

        /// <summary>
        /// Same scaling as horizontal gamma, so "1.5" is sent as 150. The command is 637 in 4-way
        /// mode and 397 otherwise.
        /// </summary>
        private void txt_B_GammaV_KeyUp(object sender, KeyEventArgs e)
        {
            float newValue;
            int command;
            if (txt_B_GammaV.Text != "")
            {
                if (Single.TryParse(txt_B_GammaV.Text, out newValue))
                {
                    if (newValue < (float)0.0) { return; }
                    if ((int)(newValue * 100) < 1) { return; }
                    newValue = newValue * 100;
                    newValue = Good_val((int)newValue, BLEND_GAMMA_MIN, BLEND_GAMMA_MAX);
                    trk_B_GammaV.Value = (int)newValue;
                    if (b4Way_Blend) command = 637;
                    else command = 397;
                    cur_scaler.sendWriteMessage(command, 0, cur_blend_win, cur_op_idx, trk_B_GammaV.Value);
                }
            }
        }

        /// <summary>
        /// Right-edge gamma, scaled by 100 like the other gamma boxes. It always sends command 636,
        /// whatever the value of b4Way_Blend.
        /// </summary>
        private void txt_B_GammaH_Right_KeyUp(object sender, KeyEventArgs e)
        {
            float newValue;
            if (txt_B_GammaH_Right.Text != "")
            {
                if (Single.TryParse(txt_B_GammaH_Right.Text, out newValue))
                {
                    if (newValue < (float)0.0) { return; }
                    if ((int)(newValue * 100) < 1) { return; }
                    newValue = newValue * 100;
                    newValue = Good_val((int)newValue, BLEND_GAMMA_MIN, BLEND_GAMMA_MAX);
                    trk_B_GammaH_Right.Value = (int)newValue;

                    int command = 636;
                    cur_scaler.sendWriteMessage(command, 0, cur_blend_win, cur_op_idx, trk_B_GammaH_Right.Value);
                }
            }
        }

        /// <summary>
        /// Bottom-edge gamma, scaled by 100. It always sends command 638.
        /// </summary>
        private void txt_B_GammaV_Bottom_KeyUp(object sender, KeyEventArgs e)
        {
            float newValue;
            if (txt_B_GammaV_Bottom.Text != "")
            {
                if (Single.TryParse(txt_B_GammaV_Bottom.Text, out newValue))
                {
                    if (newValue < (float)0.0) { return; }
                    if ((int)(newValue * 100) < 1) { return; }
                    newValue = newValue * 100;
                    newValue = Good_val((int)newValue, BLEND_GAMMA_MIN, BLEND_GAMMA_MAX);
                    trk_B_GammaV_Bottom.Value = (int)newValue;

                    int command = 638;
                    cur_scaler.sendWriteMessage(command, 0, cur_blend_win, cur_op_idx, trk_B_GammaV_Bottom.Value);
                }
            }
        }

        /// <summary>
        /// When focus leaves the box, the value is committed through SendWriteMsg. Unlike KeyUp
        /// there is no lower cut-off: unparsable text leaves newValue at 0, and 0 is passed to
        /// Good_val.
        /// </summary>
        private void txt_B_GammaH_Leave(object sender, EventArgs e)
        {
            float newValue = 0;
            Single.TryParse(txt_B_GammaH.Text, out newValue);
            if (newValue < (float)0.0) { return; }
            newValue = newValue * 100;
            newValue = Good_val((int)newValue, BLEND_GAMMA_MIN, BLEND_GAMMA_MAX);
            trk_B_GammaH.Value = (int)newValue;
            int command;
            if (b4Way_Blend) command = 635;
            else command = 392;
            SendWriteMsg(trk_B_GammaH.Value, command, true);
        }

        /// <summary>
        /// The vertical counterpart of txt_B_GammaH_Leave, choosing command 637 or 397 from
        /// b4Way_Blend.
        /// </summary>
        private void txt_B_GammaV_Leave(object sender, EventArgs e)
        {
            float newValue = 0;
            Single.TryParse(txt_B_GammaV.Text, out newValue);
            if (newValue < (float)0.0) { return; }
            newValue = newValue * 100;
            newValue = Good_val((int)newValue, BLEND_GAMMA_MIN, BLEND_GAMMA_MAX);
            trk_B_GammaV.Value = (int)newValue;
            int command;
            if (b4Way_Blend) command = 637;
            else command = 397;
            SendWriteMsg(trk_B_GammaV.Value, command, true);

        }

        /// <summary>
        /// Parses the centre compensation and rejects negative numbers. It applies Good_val with
        /// the compensation bounds and sends command 408 for the current blend window and output.
        /// </summary>
        private void txt_Comp_Center_KeyUp(object sender, KeyEventArgs e)
        {
            int newValue;
            if (Int32.TryParse(txt_Comp_Center.Text, out newValue))
            {
                if (newValue < 0) { return; }
                newValue = Good_val(newValue, BLEND_COMP_MIN, BLEND_COMP_MAX);
                trk_Comp_Center.Value = newValue;
                int command = 408;

                cur_scaler.sendWriteMessage(command, 0, cur_blend_win, cur_op_idx, trk_Comp_Center.Value);
            }
        }
        /// <summary>
        /// The side compensation works the same way as the centre, but sends command 413.
        /// </summary>
        private void txt_Comp_Side_KeyUp(object sender, KeyEventArgs e)
        {
            int newValue;
            if (Int32.TryParse(txt_Comp_Side.Text, out newValue))
            {
                if (newValue < 0) { return; }
                newValue = Good_val(newValue, BLEND_COMP_MIN, BLEND_COMP_MAX);
                trk_Comp_Side.Value = newValue;
                int command = 413;
                cur_scaler.sendWriteMessage(command, 0, cur_blend_win, cur_op_idx, trk_Comp_Side.Value);
            }
        }

    }
}
