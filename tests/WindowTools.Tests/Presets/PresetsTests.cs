/*
 * Tests frmPresets in its Preset and Macro modes against units connected through Units: assigning
 * units, storing and running presets, and saving and restoring the form's file section. xUnit
 * builds the class once per test, so each test gets fresh units that Dispose releases. Open builds
 * and shows a form, Assign ticks units and presses Next, Press calls a handler with one numbered
 * button as sender, and Sent polls a device's log for a written command. Restore tests put a saved
 * section in clsGlobal.prog_preset or prog_macro, then open the form with its file flag true.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using CommonLib;
using Presets;
using ScalerDevice;
using WindowTools.Tests.Support;
using Xunit;

namespace WindowTools.Tests.Presets
{
    /// <summary>
    /// Preset and Macro as the hub opens them, on stand-in units.
    /// </summary>
    public class PresetsTests : IDisposable
    {
        private Units units = new Units();

        public void Dispose()
        {
            units.Dispose();
        }

        static frmPresets Open(string kind, bool file)
        {
            // The kind is "Preset" or "Macro"; with file true, the form restores from the section
            // held in clsGlobal.
            var f = new frmPresets(kind, file);
            f.Show();
            return f;
        }

        /// <summary>
        /// Ticks the units on the Assignment tab and presses Next.
        /// </summary>
        static void Assign(frmPresets f, params int[] chosen)
        {
            foreach (int i in chosen) Units.Control<CheckBox[]>(f, "chk_scaler")[i].Checked = true;
            Units.Invoke(f, "btnNext_Click");
        }

        static void Press(frmPresets f, string handler, string buttons, int n)
        {
            // Button n of the named list is passed as the sender, so the handler can tell which
            // button was pressed.
            Units.Call(f, handler, Units.Control<List<Button>>(f, buttons)[n], EventArgs.Empty);
        }

        static bool Sent(Device d, int cmd, int val)
        {
            // Matches a write log line, one starting "W " and ending "cmd=<cmd> val=<val>", under
            // the log's lock.
            return Units.WaitFor(() => { lock (d.Log) return d.Log.Any(l => l.StartsWith("W ") && l.EndsWith("cmd=" + cmd + " val=" + val)); });
        }

        [Fact]
        public void AStoredPresetRunLaterRestoresTheUnitsWindowValues()
        {
            Scaler s0 = units.Connect(), s1 = units.Connect();
            Device d0 = units.Devices[0], d1 = units.Devices[1];
            using (var f = Open("Preset", false))
            {
                Assign(f, 0, 1);
                // The title lists both assigned units' display names.
                Assert.Equal("Preset: " + s0.scaler_display + ", " + s1.scaler_display, f.Text);
                d0.SetValue(0, 'A', 0x83, 11);
                using (new Dialogs(DialogResult.Yes))
                    Press(f, "frmPresets_Store_Click", "btnPresets_Store", 2);
                // Store button index 2 stores preset 3: 3 is written under both 0x225 and 0x227.
                Assert.True(Sent(d0, 0x225, 3) && Sent(d0, 0x227, 3));
                d0.SetValue(0, 'A', 0x83, 22);
                Press(f, "frmPresets_Click", "btnPresets", 2);
                // Running index 2 sends 3 under 0x226 to both units and brings back the stored 11.
                Assert.True(Sent(d0, 0x226, 3) && Sent(d1, 0x226, 3));
                Assert.Equal(11, d0.Value(0, 'A', 0x83));
            }
        }

        [Fact]
        public void MacroRunsOnTheUnitWithOneButtonAMacro()
        {
            units.Connect();
            using (var f = Open("Macro", false))
            {
                Assign(f, 0);
                // The Macro form shows 7 buttons and has no store tab.
                Assert.Equal(7, Units.Control<List<Button>>(f, "btnPresets").Count);
                Assert.DoesNotContain(Units.Control<TabPage>(f, "tabStore"), Units.Control<TabControl>(f, "ctlPreset").TabPages.Cast<TabPage>());
                Press(f, "frmPresets_Click", "btnPresets", 2);
                Assert.True(Sent(units.Devices[0], 241, 3));
            }
        }

        [Fact]
        public void SaveAsksToReadPresetDataAndTheSavedSectionRestoresTheForm()
        {
            units.Connect();
            Scaler s1 = units.Connect();
            clsAll_in_file.preset_prog saved = null;
            using (var f = Open("Preset", false))
            {
                // Captures the section only when a save actually completes.
                f.onSave += delegate { f.Setting_Save(); saved = f.preset_setting; };
                Assign(f, 0, 1);
                Units.Control<CheckBox[]>(f, "chk_scaler")[0].Checked = false;
                // Unticks the second assigned unit's first preset from its run list.
                Units.Control<List<CheckedListBox>>(f, "chklist_scaler")[1].SetItemChecked(0, false);
                Units.Control<List<TextBox>>(f, "preset_btn_Name")[0].Text = "Opening";
                using (new Dialogs(DialogResult.Yes, DialogResult.OK))
                    Units.Invoke(f, "saveToolStripMenuItem_Click");
                // Answering Yes and then OK to the first save does not complete it; the save that
                // follows a No does.
                Assert.Null(saved);
                using (new Dialogs(DialogResult.No))
                    Units.Invoke(f, "saveToolStripMenuItem_Click");
            }
            // Only the second unit stays assigned after the first was unticked.
            Assert.Equal(1, saved.assigned_to_preset_scalers);

            clsGlobal.prog_preset = saved;
            using (var f = Open("Preset", true))
            {
                Assert.Equal(new[] { s1 }, Units.Control<List<Scaler>>(f, "Preset_assigned"));
                Assert.Equal("Opening", Units.Control<List<Button>>(f, "btnPresets")[0].Text);
                bool[,] run = Units.Control<bool[,]>(f, "run_which");
                Assert.True(run[0, 0]);
                // The unticked run entry is restored as false.
                Assert.False(run[0, 1]);
            }
        }

        [Fact]
        public void AFormWithNoUnitAssignedSavesASectionThatLoadsAgain()
        {
            units.Connect();
            using (var p = Open("Preset", false))
            using (var m = Open("Macro", false))
            {
                p.Setting_Save();
                m.Macro_Setting_Save();
                Assert.Empty(p.preset_setting.preset_scalers);
                // With nothing assigned, the defaults Preset1 and Macro1 are still saved and
                // loaded.
                Assert.Equal("Preset1", p.preset_setting.presets[0].presetName);
                Assert.Equal("Macro1", m.macro_setting.macros[0].macroName);
                clsGlobal.prog_preset = p.preset_setting;
            }
            using (var f = Open("Preset", true))
                Assert.Equal("Preset1", Units.Control<List<Button>>(f, "btnPresets")[0].Text);
        }

        [Fact]
        public void MacroFormRestoresFromItsOwnSectionBesideAPresetSection()
        {
            Scaler s0 = units.Connect();
            clsAll_in_file.macro_prog saved = null;
            using (var f = Open("Macro", false))
            {
                Assign(f, 0);
                Units.Control<List<CheckedListBox>>(f, "chklist_scaler")[0].SetItemChecked(0, false);
                f.Macro_Setting_Save();
                saved = f.macro_setting;
            }
            using (var f = Open("Preset", false))
            {
                Assign(f, 0);
                f.Setting_Save();
                // A preset section is present too, and the Macro form must restore from
                // prog_macro, not from it.
                clsGlobal.prog_preset = f.preset_setting;
            }
            clsGlobal.prog_macro = saved;
            using (var f = Open("Macro", true))
            {
                Assert.Equal(new[] { s0 }, Units.Control<List<Scaler>>(f, "Preset_assigned"));
                Assert.Equal(7, Units.Control<List<Button>>(f, "btnPresets").Count);
                bool[,] run = Units.Control<bool[,]>(f, "run_which");
                Assert.False(run[0, 0]);
                Assert.True(run[0, 1]);
            }
        }

        [Fact]
        public void AUnitWithMoreThan50PresetsGetsAButtonEach()
        {
            // 60 presets give 60 buttons; the last, index 59, sends 60 under 0x226.
            units.Connect().preset_numbers = 60;
            using (var f = Open("Preset", false))
            {
                Assign(f, 0);
                Assert.Equal(60, Units.Control<List<Button>>(f, "btnPresets").Count);
                Press(f, "frmPresets_Click", "btnPresets", 59);
                Assert.True(Sent(units.Devices[0], 0x226, 60));
            }
        }

        [Fact]
        public void RunListsAndStoreTargetFollowTheUnitsAfterTheAssignmentChanges()
        {
            Scaler s0 = units.Connect(), s1 = units.Connect();
            using (var f = Open("Preset", false))
            {
                Assign(f, 1);
                Units.Control<CheckBox[]>(f, "chk_scaler")[0].Checked = true;
                Assert.True(Units.Control<bool[,]>(f, "run_which")[1, 1]);
                Units.Control<List<CheckedListBox>>(f, "chklist_scaler")[0].SetItemChecked(1, false);
                units.Connect(); // added in Configure Scalers meanwhile
                f.Setting_Save();
                // Preset 1's run list keeps only s1, and the unit connected later is left out.
                Assert.Equal(new[] { s1.index }, f.preset_setting.presets[0].run_scaler_info.Select(r => r.scaler_index));
                Units.Control<ComboBox>(f, "combScaler_list").SelectedIndex = 1;
                Units.Control<CheckBox[]>(f, "chk_scaler")[1].Checked = false;
                // Unticking unit 1 clears its run entries.
                Assert.False(Units.Control<bool[,]>(f, "run_which")[0, 0]);
                using (new Dialogs(DialogResult.Yes))
                    Press(f, "frmPresets_Store_Click", "btnPresets_Store", 2);
                // Store then goes to the unit still assigned, Devices[0].
                Assert.True(Sent(units.Devices[0], 0x227, 3));
                Units.Control<CheckBox[]>(f, "chk_scaler")[0].Checked = false;
                using (new Dialogs(DialogResult.Yes))
                    Press(f, "frmPresets_Store_Click", "btnPresets_Store", 2);
            }
        }

        [Fact]
        public void MacroFormRestoresWhenNoUnitOfTheFileAnswers()
        {
            Scaler s0 = units.Connect();
            using (var f = Open("Macro", false))
            {
                Assign(f, 0);
                f.Macro_Setting_Save();
                clsGlobal.prog_macro = f.macro_setting;
            }
            // A load closes the units it replaces; the file's unit then fails its test.
            s0.close();
            clsGlobal.Tested_S_List.Clear();
            // Dialogs with no answers is in place for any prompt the load raises.
            using (new Dialogs())
            using (var f = Open("Macro", true))
                Assert.Equal("Macro1", Units.Control<List<Button>>(f, "btnPresets")[0].Text);
        }
    }
}
