/*
 * Tests the suite's main window: which tool buttons are enabled for the connected units, Save as
 * and Load of suite files that bring back units and open tools, the event manager's unit list,
 * Exit with a tool open, and loading a .dmc file into the edge blender. Private handlers are run
 * by name through Units.Invoke and Units.Call, and controls are found by name through
 * Units.Control. Dialogs answers the message boxes and file dialogs the test expects, and can also
 * take a Form predicate such as CloseWhenTested to close a window once it is ready. Dispose
 * disposes every other open form before the main form, then releases the units and deletes the
 * saved file.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Windows.Forms;
using CommonLib;
using WindowToolsApp;
using WindowTools.Tests.Support;
using Xunit;

namespace WindowTools.Tests.Hub
{
    /// <summary>
    /// The suite's main window: which tools its units allow, and Save as / Load of suite files.
    /// </summary>
    public class MainFormTests : IDisposable
    {
        private Units units = new Units();
        private MainForm main;
        /// <summary>
        /// A GUID name keeps each test's saved suite file separate.
        /// </summary>
        private string path = Path.Combine(Path.GetTempPath(), Guid.NewGuid() + ".xml");

        public MainFormTests()
        {
            // Beside the test assembly the hub finds no database of its own: it says so and goes on.
            using (Dialogs dialogs = new Dialogs(DialogResult.OK))
                main = new MainForm();
            new clsDB().setDB();
            main.Show();
        }

        public void Dispose()
        {
            // Copies OpenForms first, because disposing a form removes it from that collection
            // while it is being looped over.
            foreach (Form f in new System.Collections.ArrayList(Application.OpenForms)) if (f != main) f.Dispose();
            main.Dispose();
            units.Dispose();
            File.Delete(path);
        }

        private Button Tool(string name)
        {
            return Units.Control<Button>(main, name);
        }

        private string Enabled()
        {
            string on = "";
            // Lists the enabled buttons in a fixed order in one string, so each state can be
            // checked with a single comparison.
            foreach (string b in new[] { "btnPreset", "btnMacro", "btnSource", "btnRes", "Basic", "btnMultiview", "btnEdge", "btnVedioWall", "SIS", "btnProtcol", "btn3D", "btn8000" })
                if (Tool(b).Enabled) on += b + " ";
            return on.Trim();
        }

        private void Set_prog(bool ready)
        {
            Units.Call(main, "set_prog", ready);
        }

        /// <summary>
        /// Closes Configure Scalers once every unit it tests has answered.
        /// </summary>
        internal static Func<Form, bool> CloseWhenTested()
        {
            // Returns true only when f is the Configure Scalers dialog and every unit is tested,
            // idle and has an empty read queue; && stops early, so Close runs only in that case
            // and its true reports the form as handled.
            return f => f is frmScalerAssign && clsGlobal.Tested_S_List.TrueForAll(s => s.testOK && !s.busy && s.MsgRead.Count == 0) && Close(f);
        }

        private static bool Close(Form f)
        {
            f.Close();
            return true;
        }

        [Fact]
        public void ToolsFollowWhatTheUnitsAllow()
        {
            string all = "btnPreset btnMacro btnSource btnRes Basic btnMultiview btnEdge btnVedioWall SIS btnProtcol btn3D btn8000";
            // No unit is connected yet, so no tool is enabled.
            Assert.Equal("", Enabled());

            units.Connect();
            Set_prog(true);
            Assert.Equal(all, Enabled());

            clsGlobal.Tested_S_List.Clear();
            // The dictionary overrides the unit's answer to command 196, the product type read,
            // with index 114; with that product btnMacro and btn8000 stay off.
            units.Connect(new Dictionary<int, int> { { 196, 114 } });
            Set_prog(true);
            Assert.Equal("btnPreset btnSource btnRes Basic btnMultiview btnEdge btnVedioWall SIS btnProtcol btn3D", Enabled());

            clsGlobal.Tested_S_List.Clear();
            // With the list cleared and not ready, every tool turns off again.
            Set_prog(false);
            Assert.Equal("", Enabled());

            // Demo mode enables every tool without any unit.
            Units.Control<ToolStripMenuItem>(main, "demoModeToolStripMenuItem").Checked = true;
            Assert.Equal(all, Enabled());
        }

        [Fact]
        public void SaveAsThenLoadBringsBackTheUnitsAndTheOpenTools()
        {
            units.Connect();
            units.Connect();
            Set_prog(true);
            Tool("btnPreset").PerformClick();
            Form presets = Units.Control<Form>(main, "presets_form");
            // Ticks only the second unit, which the reload must bring back as the one assigned
            // unit shown first in the combo box.
            Units.Control<CheckBox[]>(presets, "chk_scaler")[1].Checked = true;
            Units.Invoke(presets, "btnNext_Click");
            Tool("Basic").PerformClick();
            Form basic = Units.Control<Form>(main, "BasicControl_Form");
            // A moved location that must survive the save and load.
            basic.Location = new System.Drawing.Point(40, 30);

            using (Dialogs dialogs = new Dialogs(path, DialogResult.OK))
                Units.Invoke(main, "saveAsToolStripMenuItem_Click");
            Assert.True(File.Exists(path));
            // Closing each tool raises one prompt, and each is answered OK.
            using (Dialogs dialogs = new Dialogs(DialogResult.OK, DialogResult.OK))
            {
                presets.Close();
                basic.Close();
            }

            // Load is answered Yes, then the file path, then Configure Scalers is closed once the
            // reloaded units have tested.
            using (Dialogs dialogs = new Dialogs(DialogResult.Yes, path, CloseWhenTested()))
                Units.Invoke(main, "loadToolStripMenuItem_Click");

            Assert.Equal(new[] { "unit1", "unit2" }, clsGlobal.Tested_S_List.ConvertAll(s => s.scalerName));
            Assert.Equal(Units.Address(1), clsGlobal.Tested_S_List[1].strAddress);
            Assert.True(clsGlobal.Tested_S_List.TrueForAll(s => s.testOK));
            var reopened = Units.Control<global::Presets.frmPresets>(main, "presets_form");
            Assert.NotNull(reopened);
            Assert.Equal(1, clsGlobal.prog_preset.assigned_to_preset_scalers);
            // The reopened preset form lists the second unit, matching the single tick made before
            // saving.
            Assert.Equal(clsGlobal.Tested_S_List[1].scaler_display, Units.Control<ComboBox>(reopened, "combScaler_list").Items[0]);
            Assert.Equal(new System.Drawing.Point(40, 30), Units.Control<Form>(main, "BasicControl_Form").Location);

            // Loaded again with the preset form open: closing the older form leaves the new one to be saved.
            using (Dialogs dialogs = new Dialogs(DialogResult.Yes, path, CloseWhenTested(), DialogResult.OK))
            {
                Units.Invoke(main, "loadToolStripMenuItem_Click");
                // Closing the older preset form inside the dialogs scope gets its prompt answered
                // OK.
                reopened.Close();
            }
            // presets_form still refers to a form, namely the one the second load opened.
            Assert.NotNull(Units.Control<Form>(main, "presets_form"));
        }

        [Fact]
        public void EventManagerListsOnlyThe8000Units()
        {
            Scaler unit8000 = units.Connect();
            units.Connect(new Dictionary<int, int> { { 196, 114 } });
            Set_prog(true);
            Tool("btn8000").PerformClick();

            // Assert.Single requires exactly one listed unit, and it must be the unit with the
            // default product, not the one answering 114.
            Assert.Equal(unit8000.scaler_display, Assert.Single(Units.Control<ListBox>(main.Form8000, "lstScaler").Items));
        }

        [Fact]
        public void ExitWithPresetOpenAsksPresetThenEndsTheLoopAndClosesTheUnits()
        {
            Scaler unit = units.Connect();
            Set_prog(true);
            Tool("btnPreset").PerformClick();
            Form presets = Units.Control<Form>(main, "presets_form");
            Units.Control<CheckBox[]>(presets, "chk_scaler")[0].Checked = true;
            Units.Invoke(presets, "btnNext_Click");
            // Ends a loop that Exit left running, so the test fails instead of hanging; Mono loses an
            // end posted while the disposed main form is the loop's, so the guard takes it away first.
            ApplicationContext loop = new ApplicationContext(main);
            Timer guard = new Timer { Interval = 10000, Enabled = true };
            guard.Tick += delegate { guard.Stop(); loop.MainForm = null; loop.ExitThread(); };

            using (Dialogs dialogs = new Dialogs(DialogResult.OK))
            {
                // BeginInvoke queues the Exit click to run only after Application.Run has started
                // the loop below.
                main.BeginInvoke((Action)(() => Units.Invoke(main, "exitToolStripMenuItem_Click")));
                Application.Run(loop);
                // The guard is still enabled only if Exit ended the loop before the guard's ten
                // seconds ran out.
                Assert.True(guard.Enabled);
                // The first message box asks whether to continue and is answered OK.
                Assert.Contains("continue?", dialogs.Messages[0]);
            }
            guard.Dispose();
            Assert.True(presets.IsDisposed);
            // After Exit the unit's comms field is null, so its connection has been closed.
            Assert.Null(Units.Control<object>(unit, "comms"));
        }

        /// <summary>
        /// The hub loads the .dmc file, tests its units and opens the edge blender from the file:
        /// the wall is the file's, and Send gives each unit the file's channel as it was saved.
        /// </summary>
        [Fact]
        public void LoadingADmcFileGivesTheEdgeBlenderItsWallAndUnits()
        {
            // Data/wall2x1.dmc is copied to the output folder beside the test assembly.
            string dmc = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data", "wall2x1.dmc"));
            units.Start();
            units.Start();
            string[] a0 = Units.Address(0).Split('.'), a1 = Units.Address(1).Split('.');
            dmc = dmc.Replace("<ip0>127</ip0><ip1>0</ip1><ip2>0</ip2><ip3>2</ip3>", "<ip0>127</ip0><ip1>" + a0[1] + "</ip1><ip2>0</ip2><ip3>" + a0[3] + "</ip3>")
                     .Replace("<ip0>127</ip0><ip1>0</ip1><ip2>0</ip2><ip3>3</ip3>", "<ip0>127</ip0><ip1>" + a1[1] + "</ip1><ip2>0</ip2><ip3>" + a1[3] + "</ip3>");
            // The same temporary name with a .dmc extension; Dispose deletes only the .xml path,
            // so this file is deleted right after loading.
            string file = Path.ChangeExtension(path, ".dmc");
            File.WriteAllText(file, dmc);

            using (Dialogs dialogs = new Dialogs(file, CloseWhenTested()))
                Units.Invoke(main, "loadToolStripMenuItem_Click");
            File.Delete(file);

            Assert.Equal(2, clsGlobal.Tested_S_List.Count);
            Assert.True(clsGlobal.Tested_S_List.TrueForAll(s => s.testOK));
            var edge = Units.Control<global::EdgeBlender.frmEdgeBlener>(main, "EdgeBlend_Form");
            Assert.NotNull(edge);
            // Setting_Save fills EdgeBlender_setting from the form, and the wall size is read from
            // it.
            edge.Setting_Save();
            Assert.Equal(2, edge.EdgeBlender_setting.X);
            Assert.Equal(1, edge.EdgeBlender_setting.Y);
            Units.Control<Button>(edge, "btnSend").PerformClick();
            // Waits up to 20 seconds until every unit is idle and every window's write queue is
            // empty.
            Assert.True(Units.WaitFor(() => clsGlobal.Tested_S_List.TrueForAll(s => !s.busy
                && s.s_output.TrueForAll(op => op.s_win.TrueForAll(w => w.MsgWrite.Count == 0))), 20000));

            // The file's channel 1 (second unit): its half of the input, blended on the left with
            // gamma 100, at output resolution 5, as saved.
            ScalerDevice.Device right = units.Devices[1];
            Assert.Equal(896, right.Value(0, 'A', (int)dtCommand.win1_hsizeSource));
            Assert.Equal(1024, right.Value(0, 'A', (int)dtCommand.win1_hsize));
            Assert.Equal(1, right.Value(0, 'A', (int)dtCommand.win1_edgeblend_enable));
            Assert.Equal(100, right.Value(0, 'A', (int)dtCommand.win1_eb_hbgamma));
            Assert.Equal(5, right.Value(0, 'A', (int)dtCommand.win1_resolution));
        }
    }
}
