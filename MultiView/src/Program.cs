using System;
using System.Windows.Forms;
using CommonLib;

namespace MultiView
{
    static class Program
    {
        private static ApplicationContext context = new ApplicationContext();
        private static MultiView form;

        /// <summary>
        /// The main entry point for the application.
        /// </summary>
        [STAThread]
        static void Main()
        {
            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);
            // The product database beside the program, as the suite's MainForm sets it.
            clsGlobal.dbSource = AppDomain.CurrentDomain.BaseDirectory + "WTSDB.mdb";
            new clsDB().setDB();
            // Starts the message loop on the main form, with false passed to its constructor; the
            // program ends when the form open last closes.
            Start(false);
            Application.Run(context);

        }

        /// <summary>
        /// Opens the form with its File > Load and Save As handled here, as the suite does in
        /// Start_Multiviewer; it takes the place of the form open before it.
        /// </summary>
        private static void Start(bool file)
        {
            Form old = form;
            form = new MultiView(file);
            form.onSave += new userEvent(form_onSave);
            form.onLoad += new userEvent(form_onLoad);
            context.MainForm = form;
            form.Show();
            if (old != null) old.Close();
        }

        /// <summary>
        /// Loads a suite file as the suite's loading_file does, then opens the form on its units,
        /// from its Multiviewer section when it has one.
        /// </summary>
        private static void form_onLoad()
        {
            OpenFileDialog openFileDialog1 = new OpenFileDialog();
            openFileDialog1.Filter = "XML File(*.xml) | *.xml";
            if (openFileDialog1.ShowDialog() == DialogResult.OK)
            {
                foreach (Scaler mScaler in clsGlobal.Tested_S_List)
                {
                    mScaler.close();
                }
                clsGlobal.Tested_S_List.Clear();
                if (new clsFile().load_from_file(openFileDialog1.FileName))
                {
                    clsGlobal.bFile = true;
                    new frmScalerAssign(true).ShowDialog();
                    Start(clsGlobal.prog_MultiViewer != null);
                }
                else
                {
                    MessageBox.Show("No Scaler been assignd", "File error", MessageBoxButtons.OK, MessageBoxIcon.Information);
                    clsGlobal.bFile = false;
                }
            }
        }

        /// <summary>
        /// Saves the units and the form's settings as a suite file, as the suite's onSavefile does.
        /// </summary>
        private static void form_onSave()
        {
            SaveFileDialog saveFileDialog1 = new SaveFileDialog();
            saveFileDialog1.Filter = "XML File(*.xml) | *.xml";
            if (saveFileDialog1.ShowDialog() == DialogResult.OK)
            {
                clsFile savefile = new clsFile();
                savefile.save_file_setting();
                form.Setting_Save();
                savefile.save_optional(form.M_View_setting, 7);
                savefile.save_to_file(saveFileDialog1.FileName);
            }
        }
    }
}
