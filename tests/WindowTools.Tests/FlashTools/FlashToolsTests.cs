/*
 * Tests the FlashTools form, which reads a connected unit's EDID memories and gamma table to files
 * and writes EDID files back. The constructor connects one unit, fills EDID memory 0 and the gamma
 * table with known patterns, makes a private temporary folder and shows the form. Dispose closes
 * the form, releases the units and deletes the folder. Press does what a user would: it selects a
 * tab, runs that tab's Enter handler, clicks the button, answers the file dialog with the given
 * name and any message box with Yes, and waits for the message that ends the transfer.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Windows.Forms;
using ScalerDevice;
using WindowTools.Tests.Support;
using Xunit;

namespace WindowTools.Tests.FlashTools
{
    /// <summary>
    /// Flash tools, opened as the hub opens it, on a unit connected to the stand-in. The file
    /// dialogs and the closing message boxes are answered as a user would.
    /// </summary>
    public class FlashToolsTests : IDisposable
    {
        private Units units = new Units();
        private Device device;
        private global::FlashTools.FlashTools form;
        /// <summary>
        /// A new GUID per test instance keeps the files of separate tests apart.
        /// </summary>
        private string folder = Path.Combine(Path.GetTempPath(), "flashtools" + Guid.NewGuid().ToString("N"));

        public FlashToolsTests()
        {
            units.Connect();
            device = units.Devices[0];
            // The patterns make each byte distinct from its index: Edid[0][i] is 255 - i, and
            // Gamma[i] is i * 3 wrapped by the byte cast, so i = 100 gives 300 - 256 = 44.
            for (int i = 0; i < 256; i++)
            {
                device.Edid[0][i] = (byte)(255 - i);
                device.Gamma[i] = (byte)(i * 3);
            }
            Directory.CreateDirectory(folder);
            form = new global::FlashTools.FlashTools();
            form.Show();
        }

        public void Dispose()
        {
            form.Close();
            units.Dispose();
            Directory.Delete(folder, true);
        }

        /// <summary>
        /// Presses a button on the given tab, choosing fileName in its file dialog, and waits until
        /// the transfer has closed its message box; returns the texts of the message boxes.
        /// </summary>
        private List<string> Press(string tab, string button, string fileName)
        {
            var tabs = Units.Control<TabControl>(form, "ctlFlash");
            tabs.SelectedTab = Units.Control<TabPage>(form, tab);
            // Calls the tab's Enter handler directly, so whatever it prepares is in place before
            // the button is pressed.
            Units.Invoke(form, tab + "_Enter");
            using (Dialogs dialogs = new Dialogs(fileName, DialogResult.Yes))
            {
                Units.Control<Button>(form, button).PerformClick();
                // The result of WaitFor is ignored, so a timeout shows up as a failing assertion
                // in the caller.
                Units.WaitFor(() => dialogs.Messages.Exists(m => m == "File saved" || m == "Write to scaler complete" || m == "Not Right EDID File"));
                return dialogs.Messages;
            }
        }

        private string FileIn(string name)
        {
            return Path.Combine(folder, name);
        }

        [Fact]
        public void ReadsAnEdidMemoryToABinFile()
        {
            string file = FileIn("unit.bin");
            // A 300-byte file already exists, so matching 256 bytes afterwards shows that the read
            // replaces the file rather than writing over its start.
            File.WriteAllBytes(file, new byte[300]);

            Press("tabEDID", "btnRead", file);

            Assert.Equal(device.Edid[0], File.ReadAllBytes(file));
        }

        [Fact]
        public void ReadsAnEdidMemoryToHexTextThatWritesBackTheSameBytes()
        {
            string file = FileIn("unit.edid");
            Press("tabEDID", "btnRead", file);
            // The .edid extension selects the hex text format, which begins with this header.
            Assert.StartsWith("256 BYTES OF EDID CODE:", File.ReadAllText(file));

            Units.Control<RadioButton>(form, "rad_Mem3").Checked = true;
            // The text read from memory 0 is written to the memory chosen by rad_Mem3, and that
            // memory must end up holding the same bytes.
            Press("tabEDID", "btnWrite", file);

            Assert.Equal(device.Edid[0], device.Edid[2]);
            Assert.Equal(8, device.Blocks.Count);
        }

        [Fact]
        public void WritesAnEdidMemoryFromABinFile()
        {
            string file = FileIn("new.bin");
            var edid = new byte[256];
            // The fixed seed makes the random EDID the same on every run.
            new Random(3).NextBytes(edid);
            File.WriteAllBytes(file, edid);

            Press("tabEDID", "btnWrite", file);

            Assert.Equal(edid, device.Edid[0]);

            // A file of the 128-byte base block alone is written with zeros after it.
            Array.Resize(ref edid, 128);
            File.WriteAllBytes(file, edid);
            Press("tabEDID", "btnWrite", file);
            // Growing the array back to 256 pads it with zeros, which gives the expected memory
            // contents.
            Array.Resize(ref edid, 256);
            Assert.Equal(edid, device.Edid[0]);
        }

        [Fact]
        public void WritesATruncatedTextFileWithZerosAndRefusesAnEmptyOne()
        {
            string text = FileIn("cut.edid");
            // Only ten bytes are given on row 0, so the other 246 bytes are expected to be zero.
            File.WriteAllText(text, "256 BYTES OF EDID CODE:\n\n\n  0  |  00  FF  FF  FF  FF  FF  FF  00  12  34\n");
            Press("tabEDID", "btnWrite", text);
            var expected = new byte[256];
            new byte[] { 0, 255, 255, 255, 255, 255, 255, 0, 0x12, 0x34 }.CopyTo(expected, 0);
            Assert.Equal(expected, device.Edid[0]);

            string empty = FileIn("empty.edid");
            File.WriteAllText(empty, "");
            // The empty file is refused with this message, which also ends Press's wait.
            Assert.Contains("Not Right EDID File", Press("tabEDID", "btnWrite", empty));
        }

        [Fact]
        public void ReadsTheGammaTableToARawFile()
        {
            string file = FileIn("gamma.raw");
            Press("tabGamma", "btnRead_Gamma", file);

            Assert.Equal(device.Gamma, File.ReadAllBytes(file));
        }
    }
}
