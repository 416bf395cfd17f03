/*
 * Tests for the source selector as the hub opens it. Assign opens the form, ticks units and
 * presses Next to scan their inputs. The first test checks that pressing a source switches every
 * ticked device to that input. The second saves a section to a temporary file, closes all units,
 * loads the file and opens the form in restore mode. It checks that the sources and units come
 * back the same and that a press still switches only the assigned device. Describe reduces a
 * section to one string so that two sections can be compared.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using CommonLib;
using ScalerDevice;
using SourceSelector;
using WindowTools.Tests.Support;
using Xunit;

namespace WindowTools.Tests.SourceSelector
{
    /// <summary>
    /// Sources, opened as the hub opens it: a press switches every assigned unit, and a saved
    /// section brings the same sources and units back, still switching them.
    /// </summary>
    public class SourceSelectTests : IDisposable
    {
        private Units units = new Units();
        /// <summary>
        /// A new file name for each test, which Dispose deletes.
        /// </summary>
        private string path = Path.Combine(Path.GetTempPath(), Guid.NewGuid() + ".xml");

        public void Dispose()
        {
            units.Dispose();
            File.Delete(path);
        }

        /// <summary>
        /// Opens the form, ticks the given units and presses Next, which scans their inputs.
        /// </summary>
        private static frmSourceSelect Assign(params int[] ticked)
        {
            // The argument is false for a new setup; the restore test passes true after loading a
            // file.
            frmSourceSelect form = new frmSourceSelect(false);
            form.Show();
            List<CheckBox> chk = Units.Control<List<CheckBox>>(form, "chk_scaler");
            foreach (int i in ticked) chk[i].Checked = true;
            Units.Invoke(form, "btnNext_Click");
            return form;
        }

        private static string Describe(clsAll_in_file.source_prog p)
        {
            // Each source is written as index=name@units, separated by semicolons, with the
            // section's units after the bar.
            return string.Join(";", p.sources.Select(s => s.source_index + "=" + s.sourceName + "@" + string.Join(",", s.run_scaler_info.Select(i => i.scaler_name))))
                + "|" + string.Join(",", p.source_scalers.Select(i => i.scaler_name));
        }

        [Fact]
        public void ASourcePressSelectsItOnEachAssignedUnit()
        {
            Scaler a = units.Connect();
            units.Connect();
            frmSourceSelect form = Assign(0, 1);
            // The source button is found by the name the first unit gives to input chip 96.
            string dvi = a.lst_Src.First(src => src.iChip == 96).src;
            Units.Control<List<Button>>(form, "btnSources").First(b => b.Text == dvi).PerformClick();
            // Every device must report 96 at output 0, window A, command 130.
            Assert.True(Units.WaitFor(() => units.Devices.All(d => d.Value(0, 'A', 130) == 96)));
            form.Close();
        }

        [Fact]
        public void ASavedSectionRestoresTheSourcesAndUnits()
        {
            units.Connect();
            units.Connect();
            frmSourceSelect form = Assign(1);
            // The first edit box is renamed Camera, and the name is saved with the section.
            Units.Control<FlowLayoutPanel>(form, "flow_pnlEdit").Controls[0].Text = "Camera";
            form.setting_save();
            clsFile file = new clsFile();
            file.save_file_setting();
            // The source section is added to the file as the optional section 3.
            file.save_optional(form.source_setting, 3);
            Assert.True(file.save_to_file(path));
            form.Close();
            // All units are closed and dropped, so the restore must rebuild them from the file.
            foreach (Scaler s in clsGlobal.Tested_S_List) s.close();
            clsGlobal.Tested_S_List.Clear();

            Assert.True(new clsFile().load_from_file(path));
            // With bFile set, the form opened with true reads the loaded section.
            clsGlobal.bFile = true;
            frmSourceSelect restored = new frmSourceSelect(true);
            restored.Show();
            restored.setting_save();
            // Source 16 is named Camera and assigned to unit2, the only unit that was ticked.
            Assert.StartsWith("16=Camera@unit2;", Describe(restored.source_setting));
            Assert.Equal(Describe(form.source_setting), Describe(restored.source_setting));

            // A unit loaded without window data gets the source written directly.
            clsGlobal.Tested_S_List[1].open();
            Units.Control<List<Button>>(restored, "btnSources")[0].PerformClick();
            Assert.True(Units.WaitFor(() => units.Devices[1].Value(0, 'A', 130) == 16));
            // The first device was not assigned, so its value stays 0.
            Assert.Equal(0, units.Devices[0].Value(0, 'A', 130));
            restored.Close();
        }
    }
}
