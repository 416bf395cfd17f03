/*
 * Declares part of a Windows Forms window class. It holds compile-time bounds for numeric
 * settings, caption strings, layout sizes, two colour fields, and the controls spread over tab
 * pages for window geometry, background lock, labels, keying, borders, transitions, HDCP, audio,
 * system actions, tally, edge blending, sources and logos. The class is partial, so every other
 * part of Basic shares these members as ordinary private fields. Each constant is private const,
 * so its value is fixed at compile time and copied into every use. In each MIN/MAX pair here the
 * minimum is no greater than the maximum, and only audio volume, audio delay and the TL/BR offsets
 * allow negative values.
 */
using System.Drawing;
using System.Windows.Forms;

namespace BasicControl
{
    public partial class Basic : System.Windows.Forms.Form
    {
        /// <summary>
        /// Symmetric range: -127 to 127 gives 255 integer values with 0 exactly in the middle.
        /// </summary>
        private const int AUDIO_VOLUME_MIN = -127;
        private const int AUDIO_VOLUME_MAX = 127;
        /// <summary>
        /// The delay range is lopsided: -100 to 1000 is 1101 values with 0 near the low end, so
        /// clamping must test both bounds rather than a magnitude.
        /// </summary>
        private const int AUDIO_DELAY_MIN = -100;
        private const int AUDIO_DELAY_MAX = 1000;
        /// <summary>
        /// 0 to 32 inclusive is 33 values, one more than the maximum, so a loop over the whole
        /// range needs &lt;= rather than &lt;.
        /// </summary>
        private const int AUDIO_CH_MIN = 0;
        private const int AUDIO_CH_MAX = 32;

        /// <summary>
        /// Blend size allows 0 to 512 (513 values). Gamma starts at 1, so a gamma of 0 is out of
        /// range, while compensation allows 0 to 99 (100 values).
        /// </summary>
        private const int BLEND_SIZE_MIN = 0;
        private const int BLEND_SIZE_MAX = 512;
        private const int BLEND_GAMMA_MIN = 1;
        private const int BLEND_GAMMA_MAX = 150;
        private const int BLEND_COMP_MIN = 0;
        private const int BLEND_COMP_MAX = 99;

        /// <summary>
        /// Captions come in four pairs that differ only by a bracketed side, Left or Top, which the
        /// plain form leaves out. Separate _Right and _Bottom blend controls are declared further
        /// down.
        /// </summary>
        private const string strEBUnit = "Blend Size H (Left)";
        private const string strNoneEBUnit = "Blend Size H";
        private const string strEBUnit_V = "Blend Size V (Top)";
        private const string strNoneEBUnit_V = "Blend Size V";
        private const string strEBUnit_G = "Gamma H (Left)";
        private const string strNoneEBUnit_G = "Gamma H";
        private const string strEBUnit_G_V = "Gamma V (Top)";
        private const string strNoneEBUnit_G_V = "Gamma V";


        /// <summary>
        /// Integer layout sizes. The two spacings differ by one (30 and 29), and BTN_W is exactly
        /// twice PIC_W (50 against 25).
        /// </summary>
        private const int X_space = 30;
        private const int Y_space = 29;
        private const int X_Start = 110;

        private const int PIC_W = 25;
        private const int PIC_H = 10;
        private const int BTN_W = 50;
        private const int BTN_H = 17;

        /// <summary>
        /// A char constant. In C#, char plus int yields an int, so 'A' + 2 is 67 and must be cast
        /// back to char to give 'C'.
        /// </summary>
        private const char winA = 'A';

        /// <summary>
        /// The shrink floor is 10, not 0, so a shrink value can never reach zero. The shrink
        /// ceiling of 100 equals the crop, pan and position ceilings below.
        /// </summary>
        private const int SHRINKMIN = 10;
        private const int SHRINKMAX = 100;

        private const int CROPMIN = 0;
        private const int CROPMAX = 100;

        /// <summary>
        /// Zoom runs from 100 to 1000, so the upper bound is ten times the lower one and values
        /// below 100 are out of range.
        /// </summary>
        private const int ZOOMMIN = 100;
        private const int ZOOMMAX = 1000;

        /// <summary>
        /// There are two floors for pixel values. A value of 10 passes PIXELMIN (0) but fails
        /// PIXEL_HV_MIN (32), so the check must use the constant that matches the field.
        /// </summary>
        private const int PIXELMIN = 0;
        private const int PIXELMAX = 2500;
        private const int PIXEL_HV_MIN = 32;

        private const int PANMIN = 0;
        private const int PANMAX = 100;

        private const int POSMIN = 0;
        private const int POSMAX = 100;

        /// <summary>
        /// Symmetric range of 241 values, from -120 to 120. The txtTL_H, txtTL_V, txtBR_H and
        /// txtBR_V boxes and their arrow buttons are declared near the end of the class.
        /// </summary>
        private const int TLBRMIN = -120;
        private const int TLBRMAX = 120;

        private const int DT_ADJ = 128;

        /// <summary>
        /// Label size runs 1 to 9 (nine values), with no zero size.
        /// </summary>
        private const int LBL_SIZEMIN = 1;
        private const int LBL_SIZEMAX = 9;

        /// <summary>
        /// Four label positions, 0 to 3 inclusive.
        /// </summary>
        private const int LBL_POSMIN = 0;
        private const int LBL_POSMAX = 3;

        private const int LBL_CHR_ADJ_MIN = 1;
        private const int LBL_CHR_ADJ_MAX = 24;

        /// <summary>
        /// 32 to 127 inclusive is 96 values. A value below 32 fails this range even though it is a
        /// valid char.
        /// </summary>
        private const int LBL_CHR_VAL_MIN = 32;
        private const int LBL_CHR_VAL_MAX = 127;

        /// <summary>
        /// 16 colour indices, 0 to 15, which fit in four bits.
        /// </summary>
        private const int LBL_COLOR_MIN = 0;
        private const int LBL_COLOR_MAX = 15;

        /// <summary>
        /// Border size and offset both stop at 99, while opacity below stops at 100, so the two
        /// kinds of bound are not interchangeable.
        /// </summary>
        private const int BOARD_SIZE_MIN = 0;
        private const int BOARD_SIZE_MAX = 99;

        private const int BOARD_OFFSET_MIN = 0;
        private const int BOARD_OFFSET_MAX = 99;

        /// <summary>
        /// Colour components run from 16, not 0, to 255, which is 240 values. A component of 0 is
        /// out of range for both border and background colour.
        /// </summary>
        private const int BOARD_YUV_MIN = 16;
        private const int BOARD_YUV_MAX = 255;

        private const int BOARD_OPACITY_MIN = 0;
        private const int BOARD_OPACITY_MAX = 100;

        private const int BKCOLOR_YUV_MIN = 16;
        private const int BKCOLOR_YUV_MAX = 255;

        /// <summary>
        /// The keyer bounds cover the full 8-bit range, 0 to 255, while softness is limited to 0 to
        /// 50.
        /// </summary>
        private const int KEYER_MIN = 0;
        private const int KEYER_MAX = 255;

        private const int KEYER_SOFT_MIN = 0;
        private const int KEYER_SOFT_MAX = 50;

        /// <summary>
        /// Four distinct codes rather than a range. Their names parallel the four radio buttons
        /// rad_Cut, rad_Fade, rad_Wipe and rad_Push declared below.
        /// </summary>
        private const int TRANS_TYPE_CUT = 0;
        private const int TRANS_TYPE_FADE = 1;
        private const int TRANS_TYPE_WIPE = 2;
        private const int TRANS_TYPE_PUSH = 3;

        /// <summary>
        /// Transition time allows 0. Wipe size starts at 10, so a wipe size of 0 to 9 is out of
        /// range.
        /// </summary>
        private const int TRANS_TIME_MIN = 0;
        private const int TRANS_TIME_MAX = 600;

        private const int WIPE_SIZE_MIN = 10;
        private const int WIPE_SIZE_MAX = 2000;

        /// <summary>
        /// These are the only mutable fields here that are not controls. As int fields they start
        /// at 0, which equals LBL_COLOR_MIN, until something assigns them.
        /// </summary>
        private int cur_F_Color;
        private int cur_B_Color;

        /// <summary>
        /// Three mode values, 0 to 2, for three radio buttons: radOff, radBorders and radPresets.
        /// </summary>
        private const int TALLYMODE_MIN = 0;
        private const int TALLYMODE_MAX = 2;
        /// <summary>
        /// Inputs 1 to 8 give eight values, one per combTallyInput1 to combTallyInput8. Presets run
        /// from 1 to 51, so 0 is out of range for both.
        /// </summary>
        private const int TALLY_INPUT_MIN = 1;
        private const int TALLY_INPUT_MAX = 8;
        private const int TALLY_PRESET_MIN = 1;
        private const int TALLY_PRESET_MAX = 51;

        /// <summary>
        /// Output settings: resolution, output type, scaler and output selection.
        /// </summary>
        private System.Windows.Forms.ComboBox combOutputResolution;
        private System.Windows.Forms.Label lblOutputResolution;
        /// <summary>
        /// Both timers are System.Windows.Forms.Timer, which raises Tick on the UI thread. Tick
        /// handlers can touch controls directly, but slow work inside them freezes the window.
        /// </summary>
        private System.Windows.Forms.Timer tmrGetDT;
        private System.Windows.Forms.Label lblOutputtype;
        private System.Windows.Forms.ComboBox combOutputType;
        private System.Windows.Forms.ComboBox combScaler_list;
        private System.Windows.Forms.Label lblScaler;
        /// <summary>
        /// A HelpProvider attaches help text or a help file to the controls registered with it and
        /// shows it when F1 is pressed.
        /// </summary>
        private HelpProvider helpProvider1;
        /// <summary>
        /// The File menu holds load, save-as and exit items, and the Help menu holds one further
        /// item.
        /// </summary>
        private MenuStrip menuStrip1;
        private ToolStripMenuItem fileToolStripMenuItem;
        private ToolStripMenuItem loadToolStripMenuItem;
        private ToolStripMenuItem saveAsToolStripMenuItem;
        private ToolStripMenuItem exitToolStripMenuItem;
        private ToolStripMenuItem helpToolStripMenuItem;
        private ToolStripMenuItem helpToolStripMenuItem1;
        /// <summary>
        /// SaveFileDialog.ShowDialog returns DialogResult.OK only when the user confirms. Its
        /// FileName should be read only after that result.
        /// </summary>
        private SaveFileDialog saveFileDialog1;
        private Label lblOutput;
        private ComboBox combOutput;
        private System.Windows.Forms.Timer tmrCheckDt;
        private RadioButton radioButton11;
        private RadioButton radioButton12;
        /// <summary>
        /// Hosts the TabPage fields declared below. Each page's content panel (pnl_LockBG,
        /// pnl_Keyer and so on) is a separate field.
        /// </summary>
        private TabControl tabControl1;
        /// <summary>
        /// Window geometry controls: window choice, crop, shrink, zoom, pan and position, each as a
        /// text box and, for most, a TrackBar.
        /// </summary>
        private ComboBox combWindow;
        private Label lblCropV;
        private Label lblCropH;
        private TextBox txtCropV;
        private TextBox txtCropH;
        private TextBox txtPosV;
        private TextBox txtPosH;
        private TextBox txtPanV;
        private TextBox txtPanH;
        private TextBox txtOutV;
        private TextBox txtOutH;
        private TextBox txtOutY;
        private TextBox txtOutX;
        private TextBox txtInV;
        private TextBox txtInH;
        private TextBox txtInY;
        private TextBox txtInX;
        private TextBox txtVZoom;
        private TextBox txtHZoom;
        private TextBox txtVShrink;
        private TextBox txtHShrink;
        /// <summary>
        /// Setting TrackBar.Value outside Minimum..Maximum throws ArgumentOutOfRangeException, so
        /// values should be clamped to the constants above before assignment.
        /// </summary>
        private TrackBar trkbCropV;
        private TrackBar trkbCropH;
        private Panel panel1;
        /// <summary>
        /// RadioButtons exclude each other only within the same parent container. These three
        /// shrink modes depend on sharing one.
        /// </summary>
        private RadioButton optShrinkPixel;
        private RadioButton optShrinkAdvanced;
        private RadioButton optShrink;
        private Label label12;
        private Label label13;
        private Label label4;
        private Label label3;
        private Label label8;
        private Label label9;
        private Label label10;
        private Label label11;
        private Label label7;
        private Label label6;
        private Label label2;
        private Label label1;
        private Label lbl_zoomv;
        private Label lbl_zoomh;
        private TrackBar trkBVZoom;
        private TrackBar trkBHZoom;
        private Label lblTitlePos;
        /// <summary>
        /// Plus/minus buttons for stepping position and pan in each axis, as an alternative to
        /// typing into txtPosH, txtPosV, txtPanH or txtPanV.
        /// </summary>
        private Button btnPosHPlus;
        private Button btnPosVPlus;
        private Button btnPosVMinus;
        private Button btnPosHMinus;
        private Label lblShrinkV;
        private Label lblShrinkH;
        private TrackBar trkBVShrink;
        private TrackBar trkBHShrink;
        private Label lblTitlePan;
        private Button btnPanHPlus;
        private Button btnPanVPlus;
        private Button btnPanVMinus;
        private Button btnPanHMinus;
        private CheckBox chkEnableShrink;
        /// <summary>
        /// Background lock page: four lock modes (rad_Off, rad_Genlock, rad_Mix, rad_FrameLock), a
        /// lock source list and Y/U/V background colour controls.
        /// </summary>
        private TabPage tabLockBG;
        private Label label49;
        private ComboBox comb_LockSrc;
        private Panel panel14;
        private RadioButton rad_FrameLock;
        private RadioButton rad_Mix;
        private RadioButton rad_Genlock;
        private RadioButton rad_Off;
        private Label label40;
        private Label label41;
        private Panel panel3;
        /// <summary>
        /// Background colour components. The text boxes and TrackBars are paired by their Y/U/V
        /// names and bounded by BKCOLOR_YUV_MIN/MAX.
        /// </summary>
        private TextBox txt_V_bColor;
        private TextBox txt_U_bColor;
        private TextBox txt_Y_bColor;
        private Label label48;
        private Label label51;
        private TrackBar trk_Y_bColor;
        /// <summary>
        /// Label page: text, font, size sliders, position choice, foreground and background colour
        /// buttons, and a write button with a progress bar.
        /// </summary>
        private TabPage tabLabels;
        private ProgressBar progWrite;
        private Label lblPosition;
        private Label label14;
        private CheckBox chkPosition;
        private Panel panel2;
        /// <summary>
        /// Nine position radio buttons: btnPos plus btnPos_1 to btnPos_8.
        /// </summary>
        private RadioButton btnPos_8;
        private RadioButton btnPos_5;
        private RadioButton btnPos_2;
        private RadioButton btnPos_7;
        private RadioButton btnPos_4;
        private RadioButton btnPos_1;
        private RadioButton btnPos_6;
        private RadioButton btnPos_3;
        private RadioButton btnPos;
        private ComboBox combFont;
        private Label label27;
        private Label label20;
        private Label label24;
        private Button button12;
        private Button button13;
        private Button button14;
        private Button button15;
        private Button button16;
        private Button button17;
        private Button button18;
        private Button button19;
        private Button button26;
        private Button button27;
        private Button button28;
        private Button button29;
        private Button button30;
        private Button button31;
        /// <summary>
        /// Names ending in _B belong to the background set of colour buttons, and those ending in
        /// _F to the foreground set.
        /// </summary>
        private Button btnBlue_B;
        private Button btnBlack_B;
        private Label label25;
        private Label label23;
        private Label label22;
        private Button button11;
        private Label label21;
        private ComboBox cboSources;
        private Button button25;
        private Button button24;
        private Button button23;
        private Button button22;
        private Button button21;
        private Button button20;
        private Button button10;
        private Button button9;
        private Button btnYellow;
        private Button btnRed;
        private Button button6;
        private Button btnCyan;
        private Button btnGreen_F;
        private Button btnBlue_F;
        private Button btnBlack_F;
        private Label label19;
        private Label label18;
        private TextBox txtVSize;
        private TextBox txtHSize;
        private TextBox txtLabel;
        private TrackBar trk_VSize;
        private Label label17;
        private TrackBar trk_HSize;
        private Label label16;
        /// <summary>
        /// progWrite sits beside btnWrite. A ProgressBar's Value must stay within its Minimum and
        /// Maximum or it throws.
        /// </summary>
        private Button btnWrite;
        /// <summary>
        /// Keyer page: Min, Max and Soft sliders for each of Y, U and V. That makes nine TrackBars
        /// with nine matching text boxes, plus one invert box per component.
        /// </summary>
        private TabPage tabKeyer;
        private CheckBox chkKeyer;
        private ComboBox combWin_Keyer;
        private CheckBox chk_V_Invert;
        private CheckBox chk_U_Invert;
        private CheckBox chk_Y_Invert;
        private Label label53;
        private Label label36;
        private TextBox txt_V_Soft;
        private TextBox txt_U_Soft;
        private TextBox txt_Y_Soft;
        private TextBox txt_V_Max;
        private TextBox txt_U_Max;
        private TextBox txt_Y_Max;
        private TextBox txt_V_Min;
        private TextBox txt_U_Min;
        private TextBox txt_Y_Min;
        private TrackBar trk_V_Soft;
        private TrackBar trk_U_Soft;
        private Label label34;
        private TrackBar trk_Y_Soft;
        private TrackBar trk_V_Max;
        private TrackBar trk_U_Max;
        private Label label31;
        private TrackBar trk_Y_Max;
        private Label label28;
        private TrackBar trk_V_Min;
        private Label label26;
        private TrackBar trk_U_Min;
        private Label label15;
        private TrackBar trk_Y_Min;
        /// <summary>
        /// Border page: size, offset and opacity sliders, Y/U/V border colour, and a window
        /// selector.
        /// </summary>
        private TabPage tabBorder;
        private ComboBox combWin_Border;
        private Label label37;
        private TextBox txt_Opacity;
        private TextBox txt_V_Offset;
        private TextBox txt_H_Offset;
        private TextBox txt_V_Size;
        private TextBox txt_H_Size;
        private TrackBar trk_Opacity;
        private Label label43;
        private TrackBar trk_V_Offset;
        private Label label44;
        private TrackBar trk_H_Offset;
        private Label label46;
        private TrackBar trk_V_Size;
        private Label label47;
        private TrackBar trk_H_Size;
        /// <summary>
        /// Transition page: type radios, a move direction group (six directions), wipe size and
        /// transition time.
        /// </summary>
        private TabPage tabTrans;
        /// <summary>
        /// HDCP page with a flow panel and a single enable check box.
        /// </summary>
        private TabPage tabHDCP;
        private Label label32;
        private Label label30;
        private FlowLayoutPanel pnl_HDCP;
        private Panel panel5;
        private TrackBar trk_V_bColor;
        private Panel panel4;
        private TrackBar trk_U_bColor;
        private Panel panel7;
        private TrackBar trk_V_Border;
        private Panel panel8;
        private TrackBar trk_U_Border;
        private Label label33;
        private Panel panel10;
        private TextBox txt_V_Border;
        private TextBox txt_U_Border;
        private TextBox txt_Y_Border;
        private Label label35;
        private Label label39;
        private TrackBar trk_Y_Border;
        private CheckBox chkBorber;
        private GroupBox groupBox1;
        private RadioButton rad_Push;
        private RadioButton rad_Wipe;
        private RadioButton rad_Fade;
        private RadioButton rad_Cut;
        private GroupBox grpMoveType;
        private RadioButton opt_Diamond;
        private RadioButton opt_Diag;
        private RadioButton opt_Down2Up;
        private RadioButton opt_Up2Down;
        private RadioButton opt_R2L;
        private RadioButton opt_L2R;
        private GroupBox grpWipeSize;
        private TextBox txt_Wipe_Size;
        private TrackBar trk_Wipe_Size;
        private GroupBox grpTranTime;
        private TrackBar trk_Trans_Time;
        private TextBox txt_Trans_Time;
        private CheckBox chk_HDCP;
        private Panel panel11;
        private Panel panel9;
        private Panel panel6;
        private Panel panel15;
        private Panel panel13;
        private Panel panel12;
        private GroupBox grp_BG;
        private GroupBox grp_window_Keyer;
        private FlowLayoutPanel pnl_win_Keyer;
        private GroupBox groupBox3;
        private FlowLayoutPanel pnl_win_Borders;
        private Panel pnl_LockBG;
        private Panel pnl_Keyer;
        private Panel pnl_Borders;
        private Panel pnl_Trans;
        private Panel pnl_HasHDCP;
        private RadioButton off_Lbl;
        private Label label5;
        /// <summary>
        /// NumericUpDown.Value is a decimal, so it needs an explicit conversion before use as an
        /// int.
        /// </summary>
        private NumericUpDown numLayer;
        private Label lblMode;
        private ComboBox combMode;
        private Panel pnl_size;
        /// <summary>
        /// Audio page: volume and delay sliders, source lists, eight output channel lists
        /// (combAudioCh1 to 8) and eight SDI/AES channel lists (combSDIAESCh1 to 8).
        /// </summary>
        private TabPage tabAudio;
        private TrackBar trkVolume;
        private ComboBox combAudioSrc;
        private Label label29;
        private Label label38;
        private ComboBox combSrcAudio;
        private Label label42;
        private ComboBox combAudioCh1;
        private TrackBar trkDelay;
        private Label label54;
        private ComboBox combAudioCh4;
        private Label label52;
        private ComboBox combAudioCh3;
        private Label label50;
        private ComboBox combAudioCh2;
        private Label label45;
        private Label label59;
        private ComboBox combSDIAESCh8;
        private Label label60;
        private ComboBox combSDIAESCh7;
        private Label label61;
        private ComboBox combSDIAESCh6;
        private Label label62;
        private ComboBox combSDIAESCh5;
        private Label label63;
        private ComboBox combSDIAESCh4;
        private Label label64;
        private ComboBox combSDIAESCh3;
        private Label label65;
        private ComboBox combSDIAESCh2;
        private Label label66;
        private ComboBox combSDIAESCh1;
        private Label label55;
        private ComboBox combAudioCh8;
        private Label label56;
        private ComboBox combAudioCh7;
        private Label label57;
        private ComboBox combAudioCh6;
        private Label label58;
        private ComboBox combAudioCh5;
        private Label label68;
        private Label label67;
        private TextBox txtDelay;
        private TextBox txtVolume;
        /// <summary>
        /// System page: lock, store and unlock buttons, with read-only labels (lblDate, lblBT,
        /// lblPT, lblSW) for displayed values.
        /// </summary>
        private TabPage tabSystem;
        private Button btnLock;
        private Button btnStore;
        private Button btnUnlock;
        private Label label71;
        private Label label74;
        private Label label73;
        private Label label72;
        private Label lblDate;
        private Label lblBT;
        private Label lblPT;
        private Label lblSW;
        private Panel pnl_AudioBar;
        private ComboBox combAudioBar;
        private Label label75;
        private CheckBox chkBusMode;
        /// <summary>
        /// Tally page: three mode radios and eight input lists inside pnl_Tally_presets.
        /// </summary>
        private TabPage tabTally;
        private Panel panel16;
        private RadioButton radPresets;
        private RadioButton radBorders;
        private RadioButton radOff;
        private Panel pnl_Tally_presets;
        private Label label76;
        private ComboBox combTallyInput8;
        private ComboBox combTallyInput7;
        private ComboBox combTallyInput6;
        private ComboBox combTallyInput5;
        private ComboBox combTallyInput4;
        private ComboBox combTallyInput3;
        private ComboBox combTallyInput2;
        private ComboBox combTallyInput1;
        private Label label80;
        private Label label81;
        private Label label82;
        private Label label83;
        private Label label79;
        private Label label78;
        private Label label77;
        private Label label85;
        private Panel pnl_Tally;
        private Label label84;
        private FlowLayoutPanel pnl_UMD_lbl;
        private Label label86;
        private Label label87;
        private Label label89;
        private Label label88;
        /// <summary>
        /// Edge blend page: edge choice, guide mode radios, size and gamma sliders for both sides
        /// of each axis, compensation sliders and a 4-way check box.
        /// </summary>
        private TabPage tabEB;
        private Panel pnl_EB;
        private Label label90;
        private ComboBox combBlendEdge;
        private GroupBox groupBox4;
        private TrackBar trk_B_SizeH;
        private TextBox txt_B_SizeH;
        private Label label_S_V;
        private Label label_S_H;
        private RadioButton rad_Guide_On;
        private RadioButton rad_Guide_Auto;
        private RadioButton rad_Guide_Off;
        private TrackBar trk_B_GammaV;
        private TextBox txt_B_GammaV;
        private TrackBar trk_B_GammaH;
        private TextBox txt_B_GammaH;
        private Label label_G_V;
        private Label label_G_H;
        private TrackBar trk_B_SizeV;
        private TextBox txt_B_SizeV;
        private Label label95;
        private TrackBar trk_Comp_Side;
        private TextBox txt_Comp_Side;
        private TrackBar trk_Comp_Center;
        private TextBox txt_Comp_Center;
        private Label label96;
        private FlowLayoutPanel pnl_win_EdgeBlend;
        /// <summary>
        /// Source page: input type, source-loss and aspect lists, EDID display and capture with a
        /// grab button, a still-image list and an on/off swap list.
        /// </summary>
        private TabPage tabSource;
        private Panel panel17;
        private Label label97;
        private Label label99;
        private ComboBox combSource_Source;
        private Label label101;
        private Label label100;
        private ComboBox comb_InputType;
        private ComboBox comb_SrcLoss;
        private ComboBox comb_Aspect;
        private Label label102;
        private ComboBox comb_Disp_EDID;
        private Label label98;
        private Button btnGrab;
        private ComboBox combEDID_Capture;
        private Panel pnlStillImage;
        private ComboBox combStillImage;
        private Label label104;
        private Panel pnlEDID;
        private Panel pnl_swap;
        private ComboBox comb_ONOFF;
        private Label label103;
        private GroupBox groupBox2;
        private GroupBox groupBox6;
        /// <summary>
        /// Arrow buttons that step the bottom-right and top-left offsets, bounded by TLBRMIN and
        /// TLBRMAX.
        /// </summary>
        private Button btnBR_V_UP;
        private TextBox txtBR_V;
        private TextBox txtBR_H;
        private Button btnBR_H_LEFT;
        private Button btnBR_V_DOWN;
        private Button btnBR_H_RIGHT;
        private Label label108;
        private Label label109;
        private Label label110;
        private Button btnTL_V_UP;
        private TextBox txtTL_V;
        private TextBox txtTL_H;
        private Button btnTL_H_LEFT;
        private Button btnTL_V_DOWN;
        private Button btnTL_H_RIGHT;
        private Label label105;
        private Label label106;
        private Label label107;
        private TrackBar trk_B_SizeV_Bottom;
        private TextBox txt_B_SizeV_Bottom;
        private TrackBar trk_B_SizeH_Right;
        private TextBox txt_B_SizeH_Right;
        private Label label111;
        private Label label112;
        private TrackBar trk_B_GammaV_Bottom;
        private TextBox txt_B_GammaV_Bottom;
        private TrackBar trk_B_GammaH_Right;
        private TextBox txt_B_GammaH_Right;
        private Label label113;
        private Label label114;
        /// <summary>
        /// Sits beside the Right and Bottom blend controls declared just above, which complete the
        /// four blend sides.
        /// </summary>
        private CheckBox chk_4Way;
        private Button btnReset;
        private GroupBox groupBox7;
        private Label label91;
        private ComboBox combInputSrc;
        private ComboBox combAutoset;
        private Label label92;
        /// <summary>
        /// Logo page: logo number, target window, position with step buttons, fade slider, on/off
        /// radios and its own layer control.
        /// </summary>
        private TabPage tabLogo;
        private Panel pl_Logo;
        private Label label94;
        private Label label93;
        private GroupBox groupBox8;
        private GroupBox groupBox9;
        private Button btnPosVPlus_Logo;
        private Label label116;
        private TextBox txtPosV_Logo;
        private TextBox txtPosH_Logo;
        private Button btnPosHMinus_Logo;
        private Button btnPosVMinus_Logo;
        private Button btnPosHPlus_Logo;
        private Label label115;
        private Label label117;
        private ComboBox combLogoNum;
        private ComboBox combLogoWin;
        private Label label118;
        private TrackBar trkFadel_Logo;
        private RadioButton radOn_Logo;
        private RadioButton radOff_Logo;
        private TextBox txtFadel_Logo;
        private Label label119;
        /// <summary>
        /// A layer selector for logos, separate from numLayer. The two Value properties are
        /// independent decimals.
        /// </summary>
        private NumericUpDown Layer_logo;
        private Button btnRefresh;
        /// <summary>
        /// Despite the grp prefix, grpAudio is a Panel, not a GroupBox, so it has no Text caption
        /// frame.
        /// </summary>
        private Panel grpAudio;
        private TrackBar trkVol_win;
        private Label label70;
        private TextBox txtVol_win;
        private Label label69;
        private CheckBox chkAudio;
        private Panel panel18;
        private PictureBox pictureBox1;
        private Label label120;
        private Label labelHelp_create;
        private Panel pnl_AudioEmb;
        private ComboBox combAudioEmb;
        private ComboBox combAudioEmbSrc;
        private Panel panel19;
        /// <summary>
        /// A window enable check box and a flow panel for window size controls.
        /// </summary>
        private CheckBox chkWindowEnable;
        private FlowLayoutPanel pnl_win_Size;
        private Label label121;
        /// <summary>
        /// Input type list with its caption label, declared separately from comb_InputType.
        /// </summary>
        private ComboBox comb_InputType_CV_YC;
        private Label lbl_CV_YC;
    }
}
