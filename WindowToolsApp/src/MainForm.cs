/*
 * Main window of a scaler tool suite: it opens a database at startup, lets the user register
 * scalers through an assign dialog, enables the tool buttons from the registered scaler list and
 * demo mode, and opens each tool in its own form. Each tracked tool form sits in a field of this
 * class, and that field decides whether its numbered section goes into a saved XML file. A load
 * fills the clsGlobal.prog_* settings from a file, then the File menu handler reopens a form for
 * each section found. Tool forms ask for a save or load by raising onSave or onLoad, which are
 * sent back to onSavefile or onLoadfile on this form's thread through Invoke. Closing shuts the
 * scalers, then the other forms, and only then sets the Ethernet stop flag and ends the
 * application.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.ComponentModel;
using System.Reflection;
using ProtocolTool;
using System.IO;
using CommonLib;
using c25compress;


namespace WindowToolsApp
{
	/// <summary>
	/// Summary description for MainForm.
	/// </summary>
	public class MainForm : System.Windows.Forms.Form
    {
        #region Global variables

        /// <summary>
        /// Parameterless delegates that wrap onLoadfile and onSavefile so Control.Invoke can run
        /// them on this form's thread when a tool form asks for a load or a save.
        /// </summary>
        public delegate void SetLoadfileCallback();
        public delegate void SetSavefileCallback();

        /// <summary>
        /// Current preset form, or null. While it is set, onSavefile writes its settings as section
        /// 1 and HelpTipsUpdate passes tip changes on to it; presets_form_Disposed sets it back to
        /// null.
        /// </summary>
        private Presets.frmPresets presets_form = null;
        /// <summary>
        /// Current macro form, or null; the same frmPresets class as the preset form, saved as
        /// section 2 and nulled by macro_form_Disposed.
        /// </summary>
        private Presets.frmPresets macro_form = null;
        /// <summary>
        /// Current source selector form, or null; saved as section 3 and nulled by
        /// source_form_Disposed.
        /// </summary>
        private SourceSelector.frmSourceSelect source_form = null;
        /// <summary>
        /// Current resolution form, or null; saved as section 4 and nulled by res_Form_Disposed.
        /// </summary>
        private ResolutionEdit.frmResolutionEdit res_Form = null;
        /// <summary>
        /// Last edge blender or video wall form, saved as section 8 whenever it is non-null.
        /// </summary>
        private EdgeBlender.frmEdgeBlener EdgeBlend_Form = null;
        /// <summary>
        /// Current basic control form, or null; saved as section 5 and nulled by Basic_Disposed.
        /// </summary>
        private BasicControl.Basic BasicControl_Form = null;
        /// <summary>
        /// Last multiviewer form, saved as section 7 whenever it is non-null.
        /// </summary>
        private MultiView.MultiView M_View_Form = null;
        /// <summary>
        /// Replaced by a new form on each click of the SIS button.
        /// </summary>
        private c25compress.frm_mainTc SIS_Form = null;
        /// <summary>
        /// These four public fields are each replaced by a new form on every click of their button,
        /// and none of them adds a section to a saved file.
        /// </summary>
        public ProtocolTool.frmProtocol MsgForm = null;
        public FlashTools.FlashTools FlashForm = null;
        public Tool3D.frm3DTools Form3D = null;
        public Live8000.frmLive8000 Form8000 = null;
        /// <summary>
        /// Static, so it keeps the executable folder for the life of the process; the path
        /// concatenations below need it to end with a directory separator, as
        /// AppDomain.BaseDirectory normally does.
        /// </summary>
        public static string AppexePath = "";

        #endregion

        /// <summary>
        /// True once a file has loaded in this session. Every tool form constructor that takes
        /// bFile gets it, and Start_EdgeBlender and Start_Multiviewer test it before choosing
        /// loaded settings.
        /// </summary>
        Boolean bFile = false;
        /// <summary>
        /// Tells loadToolStripMenuItem_Click whether the load it started actually read a file;
        /// loading_file sets it on success.
        /// </summary>
        Boolean bLoaded = false;
        /// <summary>
        /// Its HelpNamespace holds the path of the help index that the Help menu item opens.
        /// </summary>
        private System.Windows.Forms.HelpProvider helpProvider1;

        private System.Windows.Forms.MenuStrip menuStrip1;
        private System.Windows.Forms.ToolStripMenuItem programmeToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem edgeBlenderToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem resolutionEditToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem pIPToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem sourceSelectorToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem logoToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem scriptingToolToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem helpToolStripMenuItem1;
        private System.Windows.Forms.ToolStripMenuItem indexToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem aboutToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem fileToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem loadToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem saveAsToolStripMenuItem;
        private System.Windows.Forms.StatusStrip statusStrip1;
        private System.Windows.Forms.ToolStripStatusLabel lbl_comm_type;
        private System.Windows.Forms.OpenFileDialog openFileDialog1;
        private System.Windows.Forms.ToolStripMenuItem exitToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem presetToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem demoModeToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem macroToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem helpTipsToolStripMenuItem;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Button btnMacro;
        private System.Windows.Forms.Button btnAssignScaler;
        private System.Windows.Forms.Button btnPreset;
        private System.Windows.Forms.Button btnSource;
        private System.Windows.Forms.Button btnRes;
        private System.Windows.Forms.Button btnEdge;
        private System.Windows.Forms.Button btnMultiview;
        private System.Windows.Forms.Label labelHelp1;
        private System.Windows.Forms.Button Basic;
        public System.Windows.Forms.SaveFileDialog saveFileDialog1;
        private System.Windows.Forms.Button SIS;
        private System.Windows.Forms.Button btnVedioWall;
        private System.Windows.Forms.Button btnProtcol;
        private System.Windows.Forms.Button btnFlash;
        private System.Windows.Forms.Button btn3D;
        private System.Windows.Forms.Button btn8000;

        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        #region Load

        /// <summary>
        /// AppexePath must be set before the database path and help file path are built from it.
        /// </summary>
        public MainForm()
        {
            AppexePath = AppDomain.CurrentDomain.BaseDirectory;
            //
            // Required for Windows Form Designer support
            //
            InitializeComponent();

            // The database file name is joined to the executable folder, so the file has to sit
            // beside the executable.
            clsGlobal.dbSource = AppexePath + "WTSDB.mdb";
            CommonLib.clsDB db = new CommonLib.clsDB();
            // A database failure is reported but startup goes on.
            if (!db.setDB())
            {
                MessageBox.Show("Please make sure database file in right place!", "Database file error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
            }
            // Fills clsGlobal.version_number before the About box can read it.
            init_load();
            // This runs after InitializeComponent, which sets HelpNamespace to an empty string;
            // set earlier, the path would be overwritten.
            helpProvider1.HelpNamespace = AppexePath + "help/WTS_index.html";
        }

        private void init_load()
        {
            // Application.ProductVersion is parsed into major.minor.build for the title of the
            // About box; the revision is dropped.
            Version version = new Version(Application.ProductVersion);

            clsGlobal.version_number = version.Major.ToString() + "." + version.Minor.ToString() + "." + version.Build.ToString();
        }

        #endregion

        #region Help

        private void aboutToolStripMenuItem_Click(object sender, System.EventArgs e)
        {
            // The About box shows the full four-part assembly version next to the three-part
            // product version.
            string sVersion = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString();
            // The caption carries the three-part number from init_load and the message body
            // carries the assembly version, so the two can differ.
            MessageBox.Show("Build Version " + sVersion, ("CORIOtools Suite Version " + clsGlobal.version_number));
        }

        private void indexToolStripMenuItem_Click(object sender, System.EventArgs e)
        {
            // Opens the help index file under the help folder beside the executable, using the
            // path set in the constructor.
            Help.ShowHelp(this, helpProvider1.HelpNamespace);
        }

        /// <summary>
        /// Runs once when the form first loads: it sets the file dialog filters and the opening
        /// help tip text.
        /// </summary>
        private void MainForm_Load(object sender, EventArgs e)
        {
            // Filter entries come in description|pattern pairs; with only one pair, Save as offers
            // XML files alone.
            saveFileDialog1.Filter = "XML File(*.xml) | *.xml";
            // Index 1 is XML and index 2 is the edge blender .dmc format.
            openFileDialog1.Filter = "XML File(*.xml) | *.xml|Edgeblender Settings(*.dmc) | *.dmc";
            
            // The label keeps its designer height of 64 while the text changes, and that height is
            // what HelpTipsUpdate adds to or takes from the form.
            labelHelp1.Text = "Select Configure Scalers to Read,Program and change an existing scaler property.\n\nOnce configured select the required Tool from the icons below.";
            
            string appDataPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData);
            string companyPath = System.IO.Path.Combine(appDataPath, Application.CompanyName);
            string productPath = System.IO.Path.Combine(companyPath, Application.ProductName);
            string logPath = System.IO.Path.Combine(productPath, "log");
        }

        #endregion

        /// <summary>
        /// Same save path that the tool forms reach through their onSave events.
        /// </summary>
        private void saveAsToolStripMenuItem_Click(object sender, EventArgs e)
        {
            onSavefile();
        }

        private void loadToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Cleared first so that a success left over from an earlier load, including one
            // started from a tool form, is not counted as this one.
            bLoaded = false;
            onLoadfile();
            // Nothing was loaded (the dialog was cancelled or the file refused): the prog_*
            // settings are an earlier load's, and no form is reopened from them.
            if (!bLoaded) return;

            // onLoadfile runs first so the clsGlobal.prog_* values are filled from the chosen
            // file, then a tool form is reopened for each section the file holds.
            if ((clsGlobal.prog_preset != null) && btnPreset.Enabled)
            {
                // Each reopened form replaces any form already held in the same field, so the old
                // instance is no longer reachable from here, and its closing leaves the field alone.
                presets_form = new Presets.frmPresets("Preset",bFile);
                presets_form.onSave += new CommonLib.userEvent(presets_onSave);
                presets_form.onLoad += new CommonLib.userEvent(presets_onLoad);
                presets_form.Disposed += new EventHandler(presets_form_Disposed);
                presets_form.Show();
            }
            // Unlike the preset section, the macro section reopens whatever the macro button's
            // state.
            if (clsGlobal.prog_macro != null)
            {
                macro_form = new Presets.frmPresets("Macro",bFile);
                macro_form.onSave += new CommonLib.userEvent(presets_onSave);
                macro_form.onLoad += new CommonLib.userEvent(presets_onLoad);
                macro_form.Disposed += new EventHandler(macro_form_Disposed);
                macro_form.Show();
            }
            if (clsGlobal.prog_source != null)
            {
                source_form = new SourceSelector.frmSourceSelect(bFile);
                source_form.onSave += new CommonLib.userEvent(source_onSave);
                source_form.onLoad += new CommonLib.userEvent(source_onLoad);
                source_form.Disposed += new EventHandler(source_form_Disposed);
                source_form.Show();
            }
            if (clsGlobal.prog_Resolution != null)
            {
                // A resolution form reopened here uses the source form's save and load handlers,
                // while btnRes_Click uses res_Form_onSave and res_Form_onLoad; all of them lead to
                // onSavefile and onLoadfile, so the effect is the same.
                res_Form = new ResolutionEdit.frmResolutionEdit(bFile);
                res_Form.onSave += new CommonLib.userEvent(source_onSave);
                res_Form.onLoad += new CommonLib.userEvent(source_onLoad);
                res_Form.Disposed += new EventHandler(res_Form_Disposed);
                res_Form.Show();
            }
            if (clsGlobal.prog_basic != null)
            {
                // Basic, edge blender and multiviewer reuse their Start_ methods, which pick
                // loaded or fresh settings themselves.
                Start_Basic();
            }
            if (clsGlobal.prog_EdgeBlender != null)
            {
                // The edge blender is opened in video wall mode when the saved edge blender
                // section was a video wall.
                Start_EdgeBlender(clsGlobal.prog_EdgeBlender.VideoWall);
            }
            if (clsGlobal.prog_MultiViewer != null)
            {
                Start_Multiviewer();
            }
        }

        /// <summary>
        /// Closes every registered scaler but leaves them in Tested_S_List; an empty list does
        /// nothing.
        /// </summary>
        private void clear_all()
        {
            foreach (Scaler mScaler in clsGlobal.Tested_S_List)
            {
                mScaler.close();
            }
        }

        /// <summary>
        /// Closes the form as its close box does: FormClosing closes the scalers and the tool forms,
        /// FormClosed ends the application.
        /// </summary>
        private void exitToolStripMenuItem_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        /// <summary>
        /// The scalers are closed first, then each tool form is closed, and asks its own question,
        /// while this form still stands (under Mono, once this form is disposed the question and
        /// the end of the message loop are lost). A tool form kept open keeps the program.
        /// </summary>
        private void MainForm_FormClosing(object sender, FormClosingEventArgs e)
        {
            clear_all();
            // The open forms are copied into an ArrayList first, because closing a form takes it
            // out of Application.OpenForms, and changing that collection during a foreach over it
            // would throw.
            foreach (Form f in new System.Collections.ArrayList(Application.OpenForms))
            {
                if (f != this) f.Close();
            }
            // Example: with two tool forms open and one refusing to close, OpenForms.Count is 2,
            // so Cancel is true, this form stays, and FormClosed does not run.
            e.Cancel = Application.OpenForms.Count > 1;
        }

        /// <summary>
        /// True when any registered scaler reports at least one macro, or when demo mode is on.
        /// </summary>
        private Boolean IsMacro()
        {
            // Returns on the first scaler with macro_numbers above zero; demo mode is checked only
            // when no scaler qualifies.
            for (int i = 0; i < clsGlobal.Tested_S_List.Count; i++)
            {
                if (clsGlobal.Tested_S_List[i].macro_numbers > 0)
                {
                    return true;
                }
            }
            if (clsGlobal.bDemo)
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// Any exception while reading the list returns false, so the button stays disabled.
        /// </summary>
        private Boolean Is8000Live()
        {
            try
            {
                for (int i = 0; i < clsGlobal.Tested_S_List.Count; i++)
                {
                    // The first scaler with the b8000 flag set is enough to enable the Event
                    // manager button.
                    if (clsGlobal.Tested_S_List[i].b8000)
                    {
                        return true;
                    }
                }
                if (clsGlobal.bDemo)
                {
                    return true;
                }
            }
            catch { return false; }
            
            return false;
        }

        /// <summary>
        /// Matches on product label substrings or the b8000 and b7000 flags; demo mode always
        /// returns true.
        /// </summary>
        private Boolean Is3D()
        {
            try
            {
                for (int i = 0; i < clsGlobal.Tested_S_List.Count; i++)
                {
                    // string.Contains compares ordinally and matches anywhere in the label, so a
                    // label holding "7500" also passes the "750" test. A null productLabel throws,
                    // and the catch below returns false before demo mode is checked.
                    if (clsGlobal.Tested_S_List[i].productLabel.Contains("6104")
                        || clsGlobal.Tested_S_List[i].productLabel.Contains("6204")
                        || clsGlobal.Tested_S_List[i].productLabel.Contains("750")
                        || clsGlobal.Tested_S_List[i].b8000)
                    {
                        return true;
                    }
                    if (clsGlobal.Tested_S_List[i].b7000)
                    {
                        return true;
                    }
                }
                if (clsGlobal.bDemo)
                {
                    return true;
                }
            }
            catch { return false; }

            return false;
        }

        /// <summary>
        /// Same label test as Is3D but without b7000, so a unit with only b7000 enables 3D but not
        /// the multiviewer.
        /// </summary>
        private Boolean IsMultiviwer()
        {
            try
            {
                for (int i = 0; i < clsGlobal.Tested_S_List.Count; i++)
                {
                    if (clsGlobal.Tested_S_List[i].productLabel.Contains("6104")
                        || clsGlobal.Tested_S_List[i].productLabel.Contains("6204")
                        || clsGlobal.Tested_S_List[i].productLabel.Contains("750")
                        || clsGlobal.Tested_S_List[i].b8000)
                    {
                        return true;
                    }
                }
                // Demo mode is checked only after the loop finds no match.
                if (clsGlobal.bDemo)
                {
                    return true;
                }
            }
            catch { return false; }
            
            return false;
        }

        /// <summary>
        /// Demo mode always allows SIS; otherwise a scaler must report TC or logo entries.
        /// </summary>
        private Boolean CheckSIS()
        {
            // Example: with demo off and an empty scaler list, the foreach is skipped and the
            // method returns false. Unlike the three checks above, this one has no try block.
            if (clsGlobal.bDemo == false)
            {
                if (clsGlobal.Tested_S_List.Count > 0)
                {
                    foreach (Scaler mScaler in clsGlobal.Tested_S_List)
                    {
                        if (mScaler.TC_numbers > 0 || mScaler.logo_numbers > 0)
                        {
                            return true;
                        }
                    }
                }
            }
            else
            {
                return true;
            }

            return false;
        }

        /// <summary>
        /// The buttons without a product test follow ready directly; multiviewer, 3D, event
        /// manager, SIS and macro also need a check on the scaler list.
        /// </summary>
        private void set_prog(Boolean ready)
        {
            btnPreset.Enabled = ready;
            btnSource.Enabled = ready;
            btnRes.Enabled = ready;
            btnEdge.Enabled = ready;
            Basic.Enabled = ready;
            btnVedioWall.Enabled = ready;
            btnProtcol.Enabled = ready;
            btn8000.Enabled = ready;
            btnFlash.Enabled = ready;

            if (ready)
            {
                btnMultiview.Enabled = IsMultiviwer();
                btn3D.Enabled = Is3D();
                // This replaces the btn8000 value set above with the Live 8000 check.
                btn8000.Enabled = Is8000Live();
            }
            else
            {
                // btn8000 needs no line here because the not-ready value was already set above.
                btnMultiview.Enabled = false;
                btn3D.Enabled = false;
            }

            if (ready)
            {
                SIS.Enabled = CheckSIS();
                btnMacro.Enabled = IsMacro();
            }
            else
            {
                // ready is false in this branch, so SIS is disabled.
                SIS.Enabled = ready;
                btnMacro.Enabled = false;
            } 
        }

        /// <summary>
        /// Runs the assign dialog modally, then sets the buttons from the scaler list it leaves
        /// behind.
        /// </summary>
        private void btnAssignScaler_Click(object sender, EventArgs e)
        {
            // Built without the bFile argument that loading_file passes after a file load.
            CommonLib.frmScalerAssign frm = new CommonLib.frmScalerAssign();
            frm.ShowDialog();

            // Demo mode keeps the tools enabled even when no scaler is registered.
            if (clsGlobal.Tested_S_List.Count == 0 && clsGlobal.bDemo == false) set_prog(false);
            else set_prog(true);
        }


        #region Basic

        private void Start_Basic()
        {
            // Only bFile is passed here; any use of clsGlobal.prog_basic is left to the Basic
            // form, unlike Start_EdgeBlender and Start_Multiviewer, which check their prog_* value
            // here.
            BasicControl_Form = new BasicControl.Basic(bFile);
            BasicControl_Form.onSave += new CommonLib.userEvent(Basic_onSave);
            BasicControl_Form.onLoad += new CommonLib.userEvent(Basic_onLoad);
            // Basic_Disposed nulls the field and clears section 5 when this form closes.
            BasicControl_Form.Disposed += new EventHandler(Basic_Disposed);
            BasicControl_Form.Show();
        }

        #endregion

        #region Preset

        private void btnPreset_Click(object sender, EventArgs e)
        {
            Start_Preset();
        }

        /// <summary>
        /// Shared by the Preset button and the Preset menu item. A second call while a preset form
        /// is open opens another one, and only the newest is tracked and saved.
        /// </summary>
        private void Start_Preset()
        {
            presets_form = new Presets.frmPresets("Preset", bFile);
            presets_form.onSave += new CommonLib.userEvent(presets_onSave);
            presets_form.onLoad += new CommonLib.userEvent(presets_onLoad);
            presets_form.Disposed += new EventHandler(presets_form_Disposed);
            presets_form.Show();
        }

        /// <summary>
        /// The 3D form takes no settings and is never written to a file.
        /// </summary>
        private void Start_3D()
        {
            Form3D = new Tool3D.frm3DTools();
            Form3D.Show();
        }

        /// <summary>
        /// Section 1 is cleared so a later save no longer includes preset data, and the field is
        /// nulled so onSavefile skips this form. An older form that a load replaced leaves both to
        /// the form the field now holds (this and the other Disposed handlers).
        /// </summary>
        private void presets_form_Disposed(object sender, EventArgs e)
        {
            if (sender != presets_form) return;
            clsGlobal.set_pro_table(1, false);
            presets_form = null;

            // Runs after set_pro_table and the null assignment, so it sees the section as already
            // removed.
            CommonLib.clsSave save_obj = new CommonLib.clsSave();
            save_obj.savefile_cheking();
        }

        #endregion

        #region Resolution

        private void btnRes_Click(object sender, EventArgs e)
        {
            // Each click opens a new resolution form and moves the field to it; an older one still
            // open is no longer saved, and its Disposed call is ignored by the sender test.
            res_Form = new ResolutionEdit.frmResolutionEdit(bFile);
            res_Form.onLoad += new CommonLib.userEvent(res_Form_onLoad);
            res_Form.onSave += new CommonLib.userEvent(res_Form_onSave);
            res_Form.Disposed += new EventHandler(res_Form_Disposed);
            res_Form.Show();
        }

        /// <summary>
        /// Section 4 is cleared when the resolution form closes, matching the number used for its
        /// section in onSavefile.
        /// </summary>
        private void res_Form_Disposed(object sender, EventArgs e)
        {
            if (sender != res_Form) return;
            clsGlobal.set_pro_table(4, false);
            res_Form = null;

            CommonLib.clsSave save_obj = new CommonLib.clsSave();
            save_obj.savefile_cheking();
        }

        /// <summary>
        /// Child forms raise onSave and onLoad; Invoke runs the handler on this form's UI thread,
        /// and any exception is discarded.
        /// </summary>
        private void res_Form_onSave()
        {
            try
            {
                SetSavefileCallback d = new SetSavefileCallback(onSavefile);
                // Invoke is synchronous: the tool form's onSave raise returns only after
                // onSavefile, dialogs included, has finished on this form's thread, and an
                // exception from onSavefile comes back through Invoke into the catch.
                this.Invoke(d);
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Load request from the basic form, sent through Invoke to run on the UI thread.
        /// </summary>
        private void Basic_onLoad()
        {
            try
            {
                // A load asked for by a tool form goes straight to onLoadfile rather than through
                // loadToolStripMenuItem_Click, so no forms are reopened from the loaded sections.
                SetLoadfileCallback d = new SetLoadfileCallback(onLoadfile);
                this.Invoke(d);
            }
            catch (Exception)
            {
            }
        }

        private void res_Form_onLoad()
        {
            try
            {
                SetLoadfileCallback d = new SetLoadfileCallback(onLoadfile);
                this.Invoke(d);
            }
            catch (Exception)
            {
            }
        }

        #endregion

        #region File

        private void onSavefile()
        {
            // One clsFile collects the common settings and every optional section for this save
            // before save_to_file writes them together.
            CommonLib.clsFile savefile = new CommonLib.clsFile();
            String savefilepath;
            
            // Saving needs savefile_cheking to pass first; when it fails, the message below tells
            // the user to assign a scaler.
            if (savefile.savefile_cheking())
            {
                // Cancelling the dialog writes nothing and shows no message.
                if (saveFileDialog1.ShowDialog() == DialogResult.OK)
                {
                    savefilepath = saveFileDialog1.FileName;

                    // The common settings are written before any optional sections, which are then
                    // added one per open form.
                    savefile.save_file_setting();

                    // Each open form copies its on-screen values into its setting object with
                    // Setting_Save before that object is passed on, so unsaved edits are included.
                    if (presets_form != null)
                    {   // Preset setting
                        presets_form.Setting_Save();
                        // The second argument is the section number; 1 to 5, 7 and 8 are used
                        // here, and the Disposed handlers pass the same numbers to set_pro_table.
                        savefile.save_optional(this.presets_form.preset_setting, 1);
                    }
                    if (macro_form != null)
                    {   // Macro program
                        macro_form.Macro_Setting_Save();
                        savefile.save_optional(this.macro_form.macro_setting, 2);
                    }

                    if (source_form != null)
                    {
                        source_form.setting_save();
                        // The assigned count is refreshed from the current scaler list so the
                        // saved count matches the saved entries.
                        source_form.source_setting.assigned_to_source_scalers = source_form.source_setting.source_scalers.Count;
                        savefile.save_optional(this.source_form.source_setting, 3);
                    }

                    if (res_Form != null)
                    {
                        res_Form.Setting_Save();
                        savefile.save_optional(this.res_Form.res_setting, 4);
                    }

                    if (BasicControl_Form != null)
                    {
                        BasicControl_Form.Setting_Save();
                        savefile.save_optional(this.BasicControl_Form.basic_setting, 5);
                    }

                    if (EdgeBlend_Form != null)
                    {
                        EdgeBlend_Form.Setting_Save();
                        savefile.save_optional(this.EdgeBlend_Form.EdgeBlender_setting, 8);
                    }

                    if (M_View_Form != null)
                    {
                        M_View_Form.Setting_Save();
                        savefile.save_optional(this.M_View_Form.M_View_setting, 7);
                    }

                    // The confirmation appears only when writing succeeds; a failed write shows
                    // nothing from here.
                    if (savefile.save_to_file(savefilepath))
                    {
                        MessageBox.Show(this, "File been saved", "Save file confirmation", MessageBoxButtons.OK, MessageBoxIcon.Information);
                    }
                }
            }
            else
            {
                MessageBox.Show(this, "Can't save file, because you didn't assign any scaler! Please assign scaler now.", "Assign the scalers", MessageBoxButtons.OK, MessageBoxIcon.Information);
            }
        }


        /// <summary>
        /// Save request from the basic form, sent through Invoke to run on the UI thread.
        /// </summary>
        public void Basic_onSave()
        {
            try
            {
                SetSavefileCallback d = new SetSavefileCallback(onSavefile);
                this.Invoke(d);
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Also used by a resolution form reopened from a loaded file.
        /// </summary>
        public void source_onSave()
        {
            try
            {
                SetSavefileCallback d = new SetSavefileCallback(onSavefile);
                this.Invoke(d);
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Shared by the preset and macro forms, since both are frmPresets instances.
        /// </summary>
        public void presets_onSave()
        {
            try
            {
                SetSavefileCallback d = new SetSavefileCallback(onSavefile);
                this.Invoke(d);
            }
            catch (Exception)
            {
            }
        }

        #endregion

        #region Macro

        private void btnMacro_Click(object sender, EventArgs e)
        {
            Start_Macro();
        }

        /// <summary>
        /// Shared by the Macro button and the Macro menu item. It differs from Start_Preset only in
        /// the first constructor argument, the field it fills and the Disposed handler.
        /// </summary>
        private void Start_Macro()
        {
            macro_form = new Presets.frmPresets("Macro", bFile);
            macro_form.onSave += new CommonLib.userEvent(presets_onSave);
            macro_form.onLoad += new CommonLib.userEvent(presets_onLoad);
            macro_form.Disposed += new EventHandler(macro_form_Disposed);
            macro_form.Show();
        }

        /// <summary>
        /// Section 2 is cleared for the macro form, matching its save section.
        /// </summary>
        private void macro_form_Disposed(object sender, EventArgs e)
        {
            if (sender != macro_form) return;
            clsGlobal.set_pro_table(2, false);
            macro_form = null;

            CommonLib.clsSave save_obj = new CommonLib.clsSave();
            save_obj.savefile_cheking();
        }

        #endregion

        #region Source

        /// <summary>
        /// Section 3 is cleared for the source form, matching its save section.
        /// </summary>
        private void source_form_Disposed(object sender, EventArgs e)
        {
            if (sender != source_form) return;
            clsGlobal.set_pro_table(3, false);
            source_form = null;

            CommonLib.clsSave save_obj = new CommonLib.clsSave();
            save_obj.savefile_cheking();
        }

        /// <summary>
        /// Section 5 is cleared for the basic form, matching its save section.
        /// </summary>
        private void Basic_Disposed(object sender, EventArgs e)
        {
            if (sender != BasicControl_Form) return;
            clsGlobal.set_pro_table(5, false);
            BasicControl_Form = null;

            CommonLib.clsSave save_obj = new CommonLib.clsSave();
            save_obj.savefile_cheking();
        }

        /// <summary>
        /// Asks before overwriting only when scalers are already registered; with an empty list the
        /// open dialog appears straight away.
        /// </summary>
        public void onLoadfile()
        {
            // check need to load file if currently have program loaded
            if (clsGlobal.Tested_S_List.Count > 0)
            {
                // Answering No leaves the current scalers and settings untouched.
                if (MessageBox.Show("Loaded file will over write current setting, Continue?", "File Loading", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                {
                    loading_file();
                }
            }
            else
                loading_file();
        }

        public void loading_file()
        {
            CommonLib.clsFile loadfile = new CommonLib.clsFile();
            String loadfilepath;

            // check the file diologe is ok
            if (openFileDialog1.ShowDialog() == DialogResult.OK)
            {
                // clear the searched scaler first
                if (clsGlobal.Tested_S_List.Count > 0)
                {
                    // The current scalers are closed and the list emptied before the file is read,
                    // so if load_from_file fails the list stays empty.
                    foreach (Scaler mScaler in clsGlobal.Tested_S_List)
                    {
                        mScaler.close();
                    }
                    clsGlobal.Tested_S_List.Clear();
                }
                loadfilepath = openFileDialog1.FileName;
                // On success bFile is set before the assign dialog opens, and later tool forms get
                // bFile so they start from the loaded settings.
                if (loadfile.load_from_file(loadfilepath))
                {
                    bFile = true;
                    bLoaded = true;
                    clsGlobal.bFile = true;
                    // Passing bFile as true tells the assign dialog that it follows a file load,
                    // unlike the call from btnAssignScaler_Click.
                    CommonLib.frmScalerAssign frm_assign = new CommonLib.frmScalerAssign(bFile);
                    frm_assign.ShowDialog();

                    // After a file load the buttons follow only the scaler count; demo mode is not
                    // consulted here, unlike the Configure Scalers path.
                    if (clsGlobal.Tested_S_List.Count == 0) set_prog(false);
                    else set_prog(true);
                }
                else
                {
                     // Only clsGlobal.bFile is reset on failure; the form's own bFile keeps
                     // whatever value it had from an earlier successful load.
                     MessageBox.Show("No Scaler been assignd", "File error", MessageBoxButtons.OK, MessageBoxIcon.Information);
                     clsGlobal.bFile = false;
                }
            }
        }

        /// <summary>
        /// Load requests from both preset and macro forms come through here.
        /// </summary>
        public void presets_onLoad()
        {
            try
            {
                SetLoadfileCallback d = new SetLoadfileCallback(onLoadfile);
                this.Invoke(d);
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Also used by a resolution form reopened from a loaded file.
        /// </summary>
        public void source_onLoad()
        {
            try
            {
                SetLoadfileCallback d = new SetLoadfileCallback(onLoadfile);
                this.Invoke(d);
            }
            catch (Exception)
            {
            }
        }

        #endregion

        #region Source Selection

        private void btnSource_Click(object sender, EventArgs e)
        {
            // A second click while a source form is open opens another one; the field moves to the
            // new form and the older one's Disposed call is ignored by the sender test.
            source_form = new SourceSelector.frmSourceSelect(bFile);
            source_form.onSave += new CommonLib.userEvent(source_onSave);
            source_form.onLoad += new CommonLib.userEvent(source_onLoad);
            source_form.Disposed += new EventHandler(source_form_Disposed);
            source_form.Show();
        }
        #endregion

        #region EdgeBlender

        private void btnEdge_Click(object sender, EventArgs e)
        {
            // Passes false for the plain edge blender, while the Video Wall button passes true to
            // the same method.
            Start_EdgeBlender(false);
        }

        /// <summary>
        /// A form starts from the loaded edge blender settings only when a file was loaded and that
        /// file held an edge blender section; otherwise it starts empty.
        /// </summary>
        private void Start_EdgeBlender(Boolean IsVW)
        {
            if (bFile == true)
            {
                if (clsGlobal.prog_EdgeBlender != null)
                {
                    EdgeBlend_Form = new EdgeBlender.frmEdgeBlener(true, IsVW);
                }
                else
                {
                    EdgeBlend_Form = new EdgeBlender.frmEdgeBlener(false, IsVW);
                }
            }
            else
            {
                EdgeBlend_Form = new EdgeBlender.frmEdgeBlener(false, IsVW);
            }
  
            // No Disposed handler is attached here, so EdgeBlend_Form keeps pointing at the last
            // form even after it closes.
            EdgeBlend_Form.onSave += new CommonLib.userEvent(EdgeBlend_Form_onSave);
            EdgeBlend_Form.onLoad += new CommonLib.userEvent(EdgeBlend_Form_onLoad);
            EdgeBlend_Form.Show();
        }

        private void EdgeBlend_Form_onLoad()// edgeblender load call back from edgeblender loadfile button
        {
            try
            {
                SetLoadfileCallback d = new SetLoadfileCallback(onLoadfile);
                this.Invoke(d);
            }
            catch (Exception)
            {
            }
        }

        private void EdgeBlend_Form_onSave()// edgeblender save call back from edgeblender savefile button
        {
            try
            {
                SetSavefileCallback d = new SetSavefileCallback(onSavefile);
                this.Invoke(d);
            }
            catch (Exception)
            {
            }
        }
        #endregion

        #region Wall Effect

        /// <summary>
        /// Load and save requests from the multiviewer form, run on this form's thread through
        /// Invoke like the other tool forms.
        /// </summary>
        private void M_View_Form_onLoad()
        {
            try
            {
                SetLoadfileCallback d = new SetLoadfileCallback(onLoadfile);
                this.Invoke(d);
            }
            catch (Exception)
            {
            }
        }

        private void M_View_Form_onSave()
        {
            try
            {
                SetSavefileCallback d = new SetSavefileCallback(onSavefile);
                this.Invoke(d);
            }
            catch (Exception)
            {
            }
        }
        
        #endregion

        #region PIP

        private void btnPIP_Click(object sender, EventArgs e)
        {
        }
        #endregion

        #region Demo mode

        /// <summary>
        /// Turning demo off disables the tools only when no scalers are registered; otherwise the
        /// current button states stay.
        /// </summary>
        private void demoModeToolStripMenuItem_CheckStateChanged(object sender, EventArgs e)
        {
            // CheckOnClick has already flipped Checked before this event fires, so the new state
            // is read here.
            clsGlobal.bDemo = demoModeToolStripMenuItem.Checked;
            if (clsGlobal.bDemo)
            {
                // Example: with demo on and no scalers, set_prog(true) enables every tool button,
                // since the IsMacro, CheckSIS and product checks each return true in demo mode.
                set_prog(true);
            }
            else
            {
                if (clsGlobal.Tested_S_List.Count == 0) set_prog(false);
            }
        }
       
        #endregion

        /// <summary>
        /// bStop is set after the scalers are closed so the Ethernet layer can stop its work before
        /// the application exits.
        /// </summary>
        private void MainForm_FormClosed(object sender, FormClosedEventArgs e)
        {
            Communication.Ethernet.bStop = true;

            this.Dispose();
            // Application.Exit ends the message loop; FormClosing only lets the code reach this
            // point once no other form is still open.
            Application.Exit();
        }


        private void presetToolStripMenuItem_Click(object sender, EventArgs e)
        {
            Start_Preset();
        }

        private void macroToolStripMenuItem_Click(object sender, EventArgs e)
        {
            Start_Macro();
        }

        private void helpTipsToolStripMenuItem_CheckStateChanged(object sender, EventArgs e)
        {
            // The item starts checked in the designer with the label visible and docked, so the
            // first click hides the tip and shrinks the form.
            clsGlobal.bHelpTips = helpTipsToolStripMenuItem.Checked;

            HelpTipsUpdate();
        }

        /// <summary>
        /// The form grows or shrinks by the label height as the tip is shown or hidden, so the
        /// button panel stays the same size.
        /// </summary>
        private void HelpTipsUpdate()
        {
            // Example: with the designer height of 64, showing the tip adds 64 pixels to the form
            // height and hiding it takes 64 away, so the docked panel keeps its size.
            if (clsGlobal.bHelpTips)
            {
                labelHelp1.Visible = true;
                labelHelp1.Dock = DockStyle.Top;
                this.Height += labelHelp1.Height;
            }
            else
            {
                labelHelp1.Visible = false;
                labelHelp1.Dock = DockStyle.None;
                this.Height -= labelHelp1.Height;
            }

            // Only the preset, macro and source forms are told about the help tip change.
            if (presets_form != null)
            {
                presets_form.HelpTipsUpdate();
            }

            if (macro_form != null)
            {
                macro_form.HelpTipsUpdate();
            }

            if (source_form != null)
            {
                source_form.HelpTipsUpdate();
            }
        }
        #region Basic Click

        /// <summary>
        /// Each click opens a new basic form; only the newest is tracked, saved and nulled on
        /// close.
        /// </summary>
        private void Basic_Click(object sender, EventArgs e)
        {
            Start_Basic();
        }
        #endregion

        #region Sis Click

        private void SIS_Click(object sender, EventArgs e)
        {
            // Each click makes a new form and moves the field to it, leaving any earlier one open.
            SIS_Form = new c25compress.frm_mainTc();
            SIS_Form.Show();
        }

        #endregion

        #region Multiview Click

        private void btnMultiview_Click(object sender, EventArgs e)
        {
            Start_Multiviewer();
        }

        /// <summary>
        /// Chooses loaded or fresh settings the same way as Start_EdgeBlender.
        /// </summary>
        private void Start_Multiviewer()
        {
            if (bFile == true)
            {
                if (clsGlobal.prog_MultiViewer != null)
                {
                    M_View_Form = new MultiView.MultiView(true);
                }
                else
                {
                    M_View_Form = new MultiView.MultiView(false);
                }
            }
            else
            {
                M_View_Form = new MultiView.MultiView(false);
            }

            // Like the edge blender, no Disposed handler is attached, so M_View_Form is never set
            // back to null.
            M_View_Form.onSave += new CommonLib.userEvent(M_View_Form_onSave);
            M_View_Form.onLoad += new CommonLib.userEvent(M_View_Form_onLoad);
            M_View_Form.Show();
        }

        #endregion

        #region Video wall Click

        private void btnVedioWall_Click(object sender, EventArgs e)
        {
            // Opens the edge blender form in video wall mode.
            Start_EdgeBlender(true);
        }

        # endregion

        #region Protocol Click

        private void btnProtcol_Click(object sender, EventArgs e)
        {
            // A new protocol form on every click, kept in the public MsgForm field.
            MsgForm = new frmProtocol();
            MsgForm.Show();
        }

        #endregion

        # region Flash Tools Click

        private void btnFlash_Click(object sender, EventArgs e)
        {
            // The designer sets this button Visible false; set_prog changes only Enabled, so it
            // stays hidden.
            FlashForm = new FlashTools.FlashTools();
            FlashForm.Show();
        }

        #endregion

        private void btn3D_Click(object sender, EventArgs e)
        {
            Start_3D();
        }

        private void btn8000_Click(object sender, EventArgs e)
        {
            // A new form on every click; the button is enabled only when Is8000Live passes.
            Form8000 = new Live8000.frmLive8000();
            Form8000.Show();
        }

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            // Frees the designer components container; the base call then disposes the form's
            // controls.
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Designer-built layout: every tool button starts disabled except Configure Scalers, the
        /// Tools menu is hidden, and the Load, FormClosing and FormClosed events are wired to the
        /// handlers above.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(MainForm));
            this.helpProvider1 = new System.Windows.Forms.HelpProvider();
            this.menuStrip1 = new System.Windows.Forms.MenuStrip();
            this.fileToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.loadToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.saveAsToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.exitToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.programmeToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.edgeBlenderToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.resolutionEditToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.pIPToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.sourceSelectorToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.logoToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.scriptingToolToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.presetToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.macroToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.helpToolStripMenuItem1 = new System.Windows.Forms.ToolStripMenuItem();
            this.indexToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.demoModeToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.helpTipsToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.aboutToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.statusStrip1 = new System.Windows.Forms.StatusStrip();
            this.lbl_comm_type = new System.Windows.Forms.ToolStripStatusLabel();
            this.openFileDialog1 = new System.Windows.Forms.OpenFileDialog();
            this.saveFileDialog1 = new System.Windows.Forms.SaveFileDialog();
            this.panel1 = new System.Windows.Forms.Panel();
            this.btn8000 = new System.Windows.Forms.Button();
            this.btn3D = new System.Windows.Forms.Button();
            this.btnFlash = new System.Windows.Forms.Button();
            this.btnProtcol = new System.Windows.Forms.Button();
            this.btnVedioWall = new System.Windows.Forms.Button();
            this.SIS = new System.Windows.Forms.Button();
            this.Basic = new System.Windows.Forms.Button();
            this.btnMacro = new System.Windows.Forms.Button();
            this.btnAssignScaler = new System.Windows.Forms.Button();
            this.btnPreset = new System.Windows.Forms.Button();
            this.btnSource = new System.Windows.Forms.Button();
            this.btnRes = new System.Windows.Forms.Button();
            this.btnEdge = new System.Windows.Forms.Button();
            this.btnMultiview = new System.Windows.Forms.Button();
            this.labelHelp1 = new System.Windows.Forms.Label();
            this.menuStrip1.SuspendLayout();
            this.statusStrip1.SuspendLayout();
            this.panel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // helpProvider1
            // 
            this.helpProvider1.HelpNamespace = "";
            // 
            // menuStrip1
            // 
            this.menuStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.fileToolStripMenuItem,
            this.programmeToolStripMenuItem,
            this.helpToolStripMenuItem1});
            this.menuStrip1.Location = new System.Drawing.Point(0, 0);
            this.menuStrip1.Name = "menuStrip1";
            this.menuStrip1.Size = new System.Drawing.Size(575, 24);
            this.menuStrip1.TabIndex = 11;
            this.menuStrip1.Text = "menuStrip1";
            // 
            // fileToolStripMenuItem
            // 
            this.fileToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.loadToolStripMenuItem,
            this.saveAsToolStripMenuItem,
            this.exitToolStripMenuItem});
            this.fileToolStripMenuItem.Name = "fileToolStripMenuItem";
            this.fileToolStripMenuItem.Size = new System.Drawing.Size(35, 20);
            this.fileToolStripMenuItem.Text = "&File";
            // 
            // loadToolStripMenuItem
            // 
            this.loadToolStripMenuItem.Name = "loadToolStripMenuItem";
            this.loadToolStripMenuItem.Size = new System.Drawing.Size(112, 22);
            this.loadToolStripMenuItem.Text = "&Load";
            this.loadToolStripMenuItem.Click += new System.EventHandler(this.loadToolStripMenuItem_Click);
            // 
            // saveAsToolStripMenuItem
            // 
            this.saveAsToolStripMenuItem.Name = "saveAsToolStripMenuItem";
            this.saveAsToolStripMenuItem.Size = new System.Drawing.Size(112, 22);
            this.saveAsToolStripMenuItem.Text = "&Save as";
            this.saveAsToolStripMenuItem.Click += new System.EventHandler(this.saveAsToolStripMenuItem_Click);
            // 
            // exitToolStripMenuItem
            // 
            this.exitToolStripMenuItem.Name = "exitToolStripMenuItem";
            this.exitToolStripMenuItem.Size = new System.Drawing.Size(112, 22);
            this.exitToolStripMenuItem.Text = "&Exit";
            this.exitToolStripMenuItem.Click += new System.EventHandler(this.exitToolStripMenuItem_Click);
            // 
            // programmeToolStripMenuItem
            // 
            this.programmeToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.edgeBlenderToolStripMenuItem,
            this.resolutionEditToolStripMenuItem,
            this.pIPToolStripMenuItem,
            this.sourceSelectorToolStripMenuItem,
            this.logoToolStripMenuItem,
            this.scriptingToolToolStripMenuItem,
            this.presetToolStripMenuItem,
            this.macroToolStripMenuItem});
            this.programmeToolStripMenuItem.Name = "programmeToolStripMenuItem";
            this.programmeToolStripMenuItem.Size = new System.Drawing.Size(44, 20);
            this.programmeToolStripMenuItem.Text = "&Tools";
            this.programmeToolStripMenuItem.Visible = false;
            // 
            // edgeBlenderToolStripMenuItem
            // 
            this.edgeBlenderToolStripMenuItem.Name = "edgeBlenderToolStripMenuItem";
            this.edgeBlenderToolStripMenuItem.Size = new System.Drawing.Size(149, 22);
            this.edgeBlenderToolStripMenuItem.Text = "&Edge Blender";
            // 
            // resolutionEditToolStripMenuItem
            // 
            this.resolutionEditToolStripMenuItem.Name = "resolutionEditToolStripMenuItem";
            this.resolutionEditToolStripMenuItem.Size = new System.Drawing.Size(149, 22);
            this.resolutionEditToolStripMenuItem.Text = "&Resolution Edit";
            // 
            // pIPToolStripMenuItem
            // 
            this.pIPToolStripMenuItem.Name = "pIPToolStripMenuItem";
            this.pIPToolStripMenuItem.Size = new System.Drawing.Size(149, 22);
            this.pIPToolStripMenuItem.Text = "&PIP";
            // 
            // sourceSelectorToolStripMenuItem
            // 
            this.sourceSelectorToolStripMenuItem.Name = "sourceSelectorToolStripMenuItem";
            this.sourceSelectorToolStripMenuItem.Size = new System.Drawing.Size(149, 22);
            this.sourceSelectorToolStripMenuItem.Text = "S&ource Selector";
            // 
            // logoToolStripMenuItem
            // 
            this.logoToolStripMenuItem.Name = "logoToolStripMenuItem";
            this.logoToolStripMenuItem.Size = new System.Drawing.Size(149, 22);
            this.logoToolStripMenuItem.Text = "L&ogo";
            // 
            // scriptingToolToolStripMenuItem
            // 
            this.scriptingToolToolStripMenuItem.Name = "scriptingToolToolStripMenuItem";
            this.scriptingToolToolStripMenuItem.Size = new System.Drawing.Size(149, 22);
            this.scriptingToolToolStripMenuItem.Text = "Scripting &Tool";
            // 
            // presetToolStripMenuItem
            // 
            this.presetToolStripMenuItem.Name = "presetToolStripMenuItem";
            this.presetToolStripMenuItem.Size = new System.Drawing.Size(149, 22);
            this.presetToolStripMenuItem.Text = "&Preset";
            this.presetToolStripMenuItem.Click += new System.EventHandler(this.presetToolStripMenuItem_Click);
            // 
            // macroToolStripMenuItem
            // 
            this.macroToolStripMenuItem.Name = "macroToolStripMenuItem";
            this.macroToolStripMenuItem.Size = new System.Drawing.Size(149, 22);
            this.macroToolStripMenuItem.Text = "&Macro";
            this.macroToolStripMenuItem.Click += new System.EventHandler(this.macroToolStripMenuItem_Click);
            // 
            // helpToolStripMenuItem1
            // 
            this.helpToolStripMenuItem1.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.indexToolStripMenuItem,
            this.demoModeToolStripMenuItem,
            this.helpTipsToolStripMenuItem,
            this.aboutToolStripMenuItem});
            this.helpToolStripMenuItem1.Name = "helpToolStripMenuItem1";
            this.helpToolStripMenuItem1.Size = new System.Drawing.Size(40, 20);
            this.helpToolStripMenuItem1.Text = "&Help";
            // 
            // indexToolStripMenuItem
            // 
            this.indexToolStripMenuItem.Name = "indexToolStripMenuItem";
            this.indexToolStripMenuItem.Size = new System.Drawing.Size(130, 22);
            this.indexToolStripMenuItem.Text = "&Help";
            this.indexToolStripMenuItem.Click += new System.EventHandler(this.indexToolStripMenuItem_Click);
            // 
            // demoModeToolStripMenuItem
            // 
            this.demoModeToolStripMenuItem.CheckOnClick = true;
            this.demoModeToolStripMenuItem.Name = "demoModeToolStripMenuItem";
            this.demoModeToolStripMenuItem.Size = new System.Drawing.Size(130, 22);
            this.demoModeToolStripMenuItem.Text = "Demo mode";
            this.demoModeToolStripMenuItem.CheckStateChanged += new System.EventHandler(this.demoModeToolStripMenuItem_CheckStateChanged);
            // 
            // helpTipsToolStripMenuItem
            // 
            this.helpTipsToolStripMenuItem.Checked = true;
            this.helpTipsToolStripMenuItem.CheckOnClick = true;
            this.helpTipsToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked;
            this.helpTipsToolStripMenuItem.Name = "helpTipsToolStripMenuItem";
            this.helpTipsToolStripMenuItem.Size = new System.Drawing.Size(130, 22);
            this.helpTipsToolStripMenuItem.Text = "Help Tips";
            this.helpTipsToolStripMenuItem.CheckStateChanged += new System.EventHandler(this.helpTipsToolStripMenuItem_CheckStateChanged);
            // 
            // aboutToolStripMenuItem
            // 
            this.aboutToolStripMenuItem.Name = "aboutToolStripMenuItem";
            this.aboutToolStripMenuItem.Size = new System.Drawing.Size(130, 22);
            this.aboutToolStripMenuItem.Text = "&About";
            this.aboutToolStripMenuItem.Click += new System.EventHandler(this.aboutToolStripMenuItem_Click);
            // 
            // statusStrip1
            // 
            this.statusStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.lbl_comm_type});
            this.statusStrip1.Location = new System.Drawing.Point(0, 377);
            this.statusStrip1.Name = "statusStrip1";
            this.statusStrip1.Size = new System.Drawing.Size(575, 22);
            this.statusStrip1.TabIndex = 12;
            this.statusStrip1.Text = "statusStrip1";
            // 
            // lbl_comm_type
            // 
            this.lbl_comm_type.Name = "lbl_comm_type";
            this.lbl_comm_type.Size = new System.Drawing.Size(0, 17);
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.btn8000);
            this.panel1.Controls.Add(this.btn3D);
            this.panel1.Controls.Add(this.btnFlash);
            this.panel1.Controls.Add(this.btnProtcol);
            this.panel1.Controls.Add(this.btnVedioWall);
            this.panel1.Controls.Add(this.SIS);
            this.panel1.Controls.Add(this.Basic);
            this.panel1.Controls.Add(this.btnMacro);
            this.panel1.Controls.Add(this.btnAssignScaler);
            this.panel1.Controls.Add(this.btnPreset);
            this.panel1.Controls.Add(this.btnSource);
            this.panel1.Controls.Add(this.btnRes);
            this.panel1.Controls.Add(this.btnEdge);
            this.panel1.Controls.Add(this.btnMultiview);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(0, 88);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(575, 289);
            this.panel1.TabIndex = 53;
            // 
            // btn8000
            // 
            this.btn8000.Enabled = false;
            this.btn8000.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btn8000.Image = ((System.Drawing.Image)(resources.GetObject("btn8000.Image")));
            this.btn8000.ImageAlign = System.Drawing.ContentAlignment.TopCenter;
            this.btn8000.Location = new System.Drawing.Point(134, 194);
            this.btn8000.Name = "btn8000";
            this.btn8000.Size = new System.Drawing.Size(100, 62);
            this.btn8000.TabIndex = 12;
            this.btn8000.Text = "Event manager";
            this.btn8000.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            this.btn8000.UseVisualStyleBackColor = true;
            this.btn8000.Click += new System.EventHandler(this.btn8000_Click);
            // 
            // btn3D
            // 
            this.btn3D.Enabled = false;
            this.btn3D.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btn3D.Image = ((System.Drawing.Image)(resources.GetObject("btn3D.Image")));
            this.btn3D.ImageAlign = System.Drawing.ContentAlignment.TopCenter;
            this.btn3D.Location = new System.Drawing.Point(28, 194);
            this.btn3D.Name = "btn3D";
            this.btn3D.Size = new System.Drawing.Size(100, 62);
            this.btn3D.TabIndex = 11;
            this.btn3D.Text = "3D Tools";
            this.btn3D.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            this.btn3D.UseVisualStyleBackColor = true;
            this.btn3D.Click += new System.EventHandler(this.btn3D_Click);
            // 
            // btnFlash
            // 
            this.btnFlash.Enabled = false;
            this.btnFlash.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnFlash.Image = ((System.Drawing.Image)(resources.GetObject("btnFlash.Image")));
            this.btnFlash.ImageAlign = System.Drawing.ContentAlignment.TopCenter;
            this.btnFlash.Location = new System.Drawing.Point(240, 194);
            this.btnFlash.Name = "btnFlash";
            this.btnFlash.Size = new System.Drawing.Size(100, 62);
            this.btnFlash.TabIndex = 13;
            this.btnFlash.Text = "Flash Tools";
            this.btnFlash.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            this.btnFlash.UseVisualStyleBackColor = true;
            this.btnFlash.Visible = false;
            this.btnFlash.Click += new System.EventHandler(this.btnFlash_Click);
            // 
            // btnProtcol
            // 
            this.btnProtcol.Enabled = false;
            this.btnProtcol.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnProtcol.Image = ((System.Drawing.Image)(resources.GetObject("btnProtcol.Image")));
            this.btnProtcol.ImageAlign = System.Drawing.ContentAlignment.TopCenter;
            this.btnProtcol.Location = new System.Drawing.Point(452, 126);
            this.btnProtcol.Name = "btnProtcol";
            this.btnProtcol.Size = new System.Drawing.Size(100, 62);
            this.btnProtcol.TabIndex = 10;
            this.btnProtcol.Text = "Protocol";
            this.btnProtcol.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            this.btnProtcol.UseVisualStyleBackColor = true;
            this.btnProtcol.Click += new System.EventHandler(this.btnProtcol_Click);
            // 
            // btnVedioWall
            // 
            this.btnVedioWall.Enabled = false;
            this.btnVedioWall.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnVedioWall.Image = ((System.Drawing.Image)(resources.GetObject("btnVedioWall.Image")));
            this.btnVedioWall.ImageAlign = System.Drawing.ContentAlignment.TopCenter;
            this.btnVedioWall.Location = new System.Drawing.Point(240, 126);
            this.btnVedioWall.Name = "btnVedioWall";
            this.btnVedioWall.Size = new System.Drawing.Size(100, 62);
            this.btnVedioWall.TabIndex = 8;
            this.btnVedioWall.Text = "Video Wall";
            this.btnVedioWall.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            this.btnVedioWall.UseVisualStyleBackColor = true;
            this.btnVedioWall.Click += new System.EventHandler(this.btnVedioWall_Click);
            // 
            // SIS
            // 
            this.SIS.Enabled = false;
            this.SIS.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.SIS.Image = ((System.Drawing.Image)(resources.GetObject("SIS.Image")));
            this.SIS.ImageAlign = System.Drawing.ContentAlignment.TopCenter;
            this.SIS.Location = new System.Drawing.Point(346, 126);
            this.SIS.Name = "SIS";
            this.SIS.Size = new System.Drawing.Size(100, 62);
            this.SIS.TabIndex = 9;
            this.SIS.Text = "SIS";
            this.SIS.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            this.SIS.UseVisualStyleBackColor = true;
            this.SIS.Click += new System.EventHandler(this.SIS_Click);
            // 
            // Basic
            // 
            this.Basic.Enabled = false;
            this.Basic.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Basic.Image = ((System.Drawing.Image)(resources.GetObject("Basic.Image")));
            this.Basic.ImageAlign = System.Drawing.ContentAlignment.TopCenter;
            this.Basic.Location = new System.Drawing.Point(452, 58);
            this.Basic.Name = "Basic";
            this.Basic.Size = new System.Drawing.Size(100, 62);
            this.Basic.TabIndex = 5;
            this.Basic.Text = "Basic";
            this.Basic.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            this.Basic.UseVisualStyleBackColor = true;
            this.Basic.Click += new System.EventHandler(this.Basic_Click);
            // 
            // btnMacro
            // 
            this.btnMacro.Enabled = false;
            this.btnMacro.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnMacro.Image = ((System.Drawing.Image)(resources.GetObject("btnMacro.Image")));
            this.btnMacro.ImageAlign = System.Drawing.ContentAlignment.TopCenter;
            this.btnMacro.Location = new System.Drawing.Point(134, 58);
            this.btnMacro.Name = "btnMacro";
            this.btnMacro.Size = new System.Drawing.Size(100, 62);
            this.btnMacro.TabIndex = 2;
            this.btnMacro.Text = "Macro";
            this.btnMacro.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            this.btnMacro.UseVisualStyleBackColor = true;
            this.btnMacro.Click += new System.EventHandler(this.btnMacro_Click);
            // 
            // btnAssignScaler
            // 
            this.btnAssignScaler.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnAssignScaler.Location = new System.Drawing.Point(28, 12);
            this.btnAssignScaler.Name = "btnAssignScaler";
            this.btnAssignScaler.Size = new System.Drawing.Size(100, 40);
            this.btnAssignScaler.TabIndex = 0;
            this.btnAssignScaler.Text = "Configure Scalers";
            this.btnAssignScaler.UseVisualStyleBackColor = true;
            this.btnAssignScaler.Click += new System.EventHandler(this.btnAssignScaler_Click);
            // 
            // btnPreset
            // 
            this.btnPreset.Enabled = false;
            this.btnPreset.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnPreset.Image = ((System.Drawing.Image)(resources.GetObject("btnPreset.Image")));
            this.btnPreset.ImageAlign = System.Drawing.ContentAlignment.TopCenter;
            this.btnPreset.Location = new System.Drawing.Point(28, 58);
            this.btnPreset.Name = "btnPreset";
            this.btnPreset.Size = new System.Drawing.Size(100, 62);
            this.btnPreset.TabIndex = 1;
            this.btnPreset.Text = "Preset";
            this.btnPreset.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            this.btnPreset.UseVisualStyleBackColor = true;
            this.btnPreset.Click += new System.EventHandler(this.btnPreset_Click);
            // 
            // btnSource
            // 
            this.btnSource.Enabled = false;
            this.btnSource.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnSource.Image = ((System.Drawing.Image)(resources.GetObject("btnSource.Image")));
            this.btnSource.ImageAlign = System.Drawing.ContentAlignment.TopCenter;
            this.btnSource.Location = new System.Drawing.Point(240, 58);
            this.btnSource.Name = "btnSource";
            this.btnSource.Size = new System.Drawing.Size(100, 62);
            this.btnSource.TabIndex = 3;
            this.btnSource.Text = "Sources";
            this.btnSource.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            this.btnSource.UseVisualStyleBackColor = true;
            this.btnSource.Click += new System.EventHandler(this.btnSource_Click);
            // 
            // btnRes
            // 
            this.btnRes.Enabled = false;
            this.btnRes.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnRes.Image = ((System.Drawing.Image)(resources.GetObject("btnRes.Image")));
            this.btnRes.ImageAlign = System.Drawing.ContentAlignment.TopCenter;
            this.btnRes.Location = new System.Drawing.Point(346, 58);
            this.btnRes.Name = "btnRes";
            this.btnRes.Size = new System.Drawing.Size(100, 62);
            this.btnRes.TabIndex = 4;
            this.btnRes.Text = "Resolution";
            this.btnRes.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            this.btnRes.UseVisualStyleBackColor = true;
            this.btnRes.Click += new System.EventHandler(this.btnRes_Click);
            // 
            // btnEdge
            // 
            this.btnEdge.Enabled = false;
            this.btnEdge.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnEdge.Image = ((System.Drawing.Image)(resources.GetObject("btnEdge.Image")));
            this.btnEdge.ImageAlign = System.Drawing.ContentAlignment.TopCenter;
            this.btnEdge.Location = new System.Drawing.Point(134, 126);
            this.btnEdge.Name = "btnEdge";
            this.btnEdge.Size = new System.Drawing.Size(100, 62);
            this.btnEdge.TabIndex = 7;
            this.btnEdge.Text = "EdgeBlend";
            this.btnEdge.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            this.btnEdge.UseVisualStyleBackColor = true;
            this.btnEdge.Click += new System.EventHandler(this.btnEdge_Click);
            // 
            // btnMultiview
            // 
            this.btnMultiview.Enabled = false;
            this.btnMultiview.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnMultiview.Image = ((System.Drawing.Image)(resources.GetObject("btnMultiview.Image")));
            this.btnMultiview.ImageAlign = System.Drawing.ContentAlignment.TopCenter;
            this.btnMultiview.Location = new System.Drawing.Point(28, 126);
            this.btnMultiview.Name = "btnMultiview";
            this.btnMultiview.Size = new System.Drawing.Size(100, 62);
            this.btnMultiview.TabIndex = 6;
            this.btnMultiview.Text = "Multiviewer";
            this.btnMultiview.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            this.btnMultiview.UseVisualStyleBackColor = true;
            this.btnMultiview.Click += new System.EventHandler(this.btnMultiview_Click);
            // 
            // labelHelp1
            // 
            this.labelHelp1.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(192)))), ((int)(((byte)(255)))), ((int)(((byte)(192)))));
            this.labelHelp1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.labelHelp1.Dock = System.Windows.Forms.DockStyle.Top;
            this.labelHelp1.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelHelp1.ForeColor = System.Drawing.Color.Black;
            this.labelHelp1.Location = new System.Drawing.Point(0, 24);
            this.labelHelp1.Name = "labelHelp1";
            this.labelHelp1.Size = new System.Drawing.Size(575, 64);
            this.labelHelp1.TabIndex = 52;
            this.labelHelp1.Text = "Help text appears here.";
            // 
            // MainForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit;
            this.BackColor = System.Drawing.SystemColors.Control;
            this.ClientSize = new System.Drawing.Size(575, 399);
            this.Controls.Add(this.panel1);
            this.Controls.Add(this.labelHelp1);
            this.Controls.Add(this.statusStrip1);
            this.Controls.Add(this.menuStrip1);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MainMenuStrip = this.menuStrip1;
            this.Name = "MainForm";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "CORIOtools Suite";
            this.Load += new System.EventHandler(this.MainForm_Load);
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.MainForm_FormClosing);
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.MainForm_FormClosed);
            this.menuStrip1.ResumeLayout(false);
            this.menuStrip1.PerformLayout();
            this.statusStrip1.ResumeLayout(false);
            this.statusStrip1.PerformLayout();
            this.panel1.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        #endregion
    }

    }
