using System;
using System.Collections;
using System.IO;
using System.Windows.Forms;
using ScalerDevice;
using WindowTools.Tests.Support;
using Xunit;

namespace WindowTools.Tests.FlashTools
{
    /// <summary>
    /// Flash tools, opened as the hub opens it, on a unit connected to the stand-in. The file
    /// dialogs and the closing message boxes are answered by a timer, as a user would.
    /// </summary>
    public class FlashToolsTests : IDisposable
    {
        private Units units = new Units();
        private Device device;
        private global::FlashTools.FlashTools form;
        private string folder = Path.Combine(Path.GetTempPath(), "flashtools" + Guid.NewGuid().ToString("N"));

        public FlashToolsTests()
        {
            units.Connect();
            device = units.Devices[0];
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
        /// the transfer has closed its message box.
        /// </summary>
        private void Press(string tab, string button, string dialog, string fileName)
        {
            var tabs = Units.Control<TabControl>(form, "ctlFlash");
            tabs.SelectedTab = Units.Control<TabPage>(form, tab);
            Units.Invoke(form, tab + "_Enter");
            Units.Control<FileDialog>(form, dialog).FileName = fileName;
            bool answered = false;
            var timer = new Timer { Interval = 100 };
            timer.Tick += delegate
            {
                foreach (Form modal in new ArrayList(Application.OpenForms))
                {
                    if (!modal.Modal) continue;
                    if (modal.Text.EndsWith("complete")) answered = true;
                    // Posted, so that the timer runs again inside a dialog the click opens.
                    IButtonControl accept = modal.AcceptButton;
                    if (accept != null) modal.BeginInvoke((Action)accept.PerformClick);
                    else modal.DialogResult = DialogResult.Yes;
                }
            };
            timer.Start();
            Units.Control<Button>(form, button).PerformClick();
            Units.WaitFor(() => answered);
            timer.Stop();
        }

        private string FileIn(string name)
        {
            return Path.Combine(folder, name);
        }

        [Fact]
        public void ReadsAnEdidMemoryToABinFile()
        {
            string file = FileIn("unit.bin");
            File.WriteAllBytes(file, new byte[300]);

            Press("tabEDID", "btnRead", "saveFileDialog1", file);

            Assert.Equal(device.Edid[0], File.ReadAllBytes(file));
        }

        [Fact]
        public void ReadsAnEdidMemoryToHexTextThatWritesBackTheSameBytes()
        {
            string file = FileIn("unit.edid");
            Press("tabEDID", "btnRead", "saveFileDialog1", file);
            Assert.StartsWith("256 BYTES OF EDID CODE:", File.ReadAllText(file));

            Units.Control<RadioButton>(form, "rad_Mem3").Checked = true;
            Press("tabEDID", "btnWrite", "openFileDialog1", file);

            Assert.Equal(device.Edid[0], device.Edid[2]);
            Assert.Equal(8, device.Blocks.Count);
        }

        [Fact]
        public void WritesAnEdidMemoryFromABinFile()
        {
            string file = FileIn("new.bin");
            var edid = new byte[256];
            new Random(3).NextBytes(edid);
            File.WriteAllBytes(file, edid);

            Press("tabEDID", "btnWrite", "openFileDialog1", file);

            Assert.Equal(edid, device.Edid[0]);
        }

        [Fact]
        public void ReadsTheGammaTableToARawFile()
        {
            string file = FileIn("gamma.raw");
            Press("tabGamma", "btnRead_Gamma", "saveFileDialog1", file);

            Assert.Equal(device.Gamma, File.ReadAllBytes(file));
        }
    }

    public class HexTextTests
    {
        [Fact]
        public void HexTextParsesBackToTheBytesItWasMadeFrom()
        {
            using (var form = new global::FlashTools.FlashTools())
            {
                var edid = Units.Control<byte[]>(form, "receive_buff");
                for (int i = 0; i < edid.Length; i++)
                {
                    edid[i] = (byte)(i * 7 + 3);
                }

                string[] lines = ((string)Units.Call(form, "Convert_b_Hex")).Split(new[] { Environment.NewLine }, StringSplitOptions.None);

                Assert.Equal("256 BYTES OF EDID CODE:", lines[0]);
                for (int row = 0; row < 26; row++)
                {
                    int len = row == 25 ? 6 : 10;
                    var bytes = (byte[])Units.Call(form, "Convert_Hex_Bytes", lines[3 + row], len);
                    Assert.Equal(new ArraySegment<byte>(edid, row * 10, len), new ArraySegment<byte>(bytes, 0, len));
                }
            }
        }
    }
}
