/*
 * Tests for the resolution editor. They cover reading a unit's resolution table, adding an
 * interlaced CVT mode and writing it back, and the CVT and GTF generators checked against standard
 * timings. They also cover detailed timing entry, where pixels and lines are turned into times and
 * back, deleting several selected rows, and input that is not yet a number. Tests without Units
 * work on the form's own cur_scaler. Values typed into timing boxes take effect only through the
 * Type helper, which runs the box's Enter key handler.
 */
using System.Linq;
using System.Windows.Forms;
using CommonLib;
using ResolutionEdit;
using WindowTools.Tests.Support;
using Xunit;

namespace WindowTools.Tests.ResolutionEdit
{
    public class ResolutionEditTests
    {
        static void Type(frmResolutionEdit f, string box, string text)
        {
            Units.Control<TextBox>(f, box).Text = text;
            // The form acts on a typed value in the box's KeyUp handler, so Enter is sent after
            // the text is set.
            Units.Invoke(f, box + "_KeyUp", new KeyEventArgs(Keys.Enter));
        }

        [Fact]
        public void ReadsTheUnitsTableAddsAnInterlacedCvtModeWritesItAndReadsItBack()
        {
            using (var units = new Units())
            {
                Scaler s = units.Connect();
                var d = units.Devices[0];
                ResolutionData added;
                using (var f = new frmResolutionEdit())
                {
                    f.Show();
                    // Showing the form reads the unit's table into res_datas, and the names are
                    // trimmed before they are compared with the device's.
                    Assert.Equal(d.Resolutions.Select(r => r.Name), s.res_datas.Select(r => r.Name.Trim()));
                    // This waits until the grid has drawn its first row, so the table has reached
                    // the screen.
                    Units.WaitFor(() => Units.Control<DataGridView>(f, "resView").Rows[0].Displayed);
                    Units.Control<TextBox>(f, "txtH").Text = "1920";
                    Units.Control<TextBox>(f, "txtV").Text = "1080";
                    Units.Control<TextBox>(f, "txtF").Text = "60";
                    Units.Control<CheckBox>(f, "chkInterlaced").Checked = true;
                    // Calculate opens a message box, which is answered Yes so the mode is added.
                    using (new Dialogs(DialogResult.Yes))
                        Units.Invoke(f, "btnCalc_Click");
                    added = s.res_datas.Last();
                    // Exactly one mode is added to the table that was read.
                    Assert.Equal(d.Resolutions.Count + 1, s.res_datas.Count);
                    // An interlaced mode carries the flags RI.
                    Assert.Equal("RI", added.Flags);
                    Units.Invoke(f, "btnWrite_Click");
                }
                // After Write, the device's last entry has the new name.
                Assert.Equal(added.Name.Trim(), d.Resolutions.Last().Name);

                // Emptying the list makes the second form fill it again from the device rather
                // than reuse the old entries.
                s.res_datas.Clear();
                using (var f = new frmResolutionEdit())
                {
                    f.Show();
                    var back = s.res_datas.Last();
                    Assert.Equal(d.Resolutions.Count, s.res_datas.Count);
                    // All twelve fields must survive the write and the read back unchanged.
                    Assert.Equal(new object[] { added.Name, added.Flags, added.HWidth, added.VHeight, added.HFreq, added.HTotal, added.VTotal, added.HSync, added.VSync, added.HPos, added.VPos, added.Sync },
                        new object[] { back.Name, back.Flags, back.HWidth, back.VHeight, back.HFreq, back.HTotal, back.VTotal, back.HSync, back.VSync, back.HPos, back.VPos, back.Sync });
                }
            }
        }

        // Standard CVT 1.1 and GTF timings: clock, h sync start/end/total, v sync start/end/total.
        [Theory]
        [InlineData("CVT", 1920, 1080, 173.00, 2048, 2248, 2576, 1083, 1088, 1120)]
        [InlineData("GTF", 1920, 1080, 172.80, 2040, 2248, 2576, 1081, 1084, 1118)]
        public void GeneratorsGiveTheStandardTimings(string mode, int h, int v, double clk, int hs, int he, int ht, int vs, int ve, int vt)
        {
            using (var f = new frmResolutionEdit())
            {
                // CVT is given the size and rate as doubles, GTF as ints, each followed by its
                // option flags.
                if (mode == "CVT")
                    Units.Call(f, "CVT", (double)h, (double)v, 60.0, false, false, true);
                else
                    Units.Call(f, "GTF", h, v, 60, false, false, false, false);
                // Both generators leave their result in l_res; for CVT 1920 x 1080 at 60 the clock
                // is 173.00 with totals of 2576 and 1120.
                var l = Units.Control<res_linux_type>(f, "l_res");
                Assert.Equal(new double[] { clk, h, hs, he, ht, v, vs, ve, vt },
                    new[] { l.l_pixelclock, l.l_scnwidth, l.l_hsyncstart, l.l_hsyncend, l.l_htotal, l.l_scnheight, l.l_vsyncstart, l.l_vsynend, l.l_vtotal });
            }
        }

        [Fact]
        public void DetailedEntryConvertsPixelsAndLinesToTimesAndAddsTheMode()
        {
            using (var f = new frmResolutionEdit())
            {
                // Lines typed before any line rate is known are only stored.
                Type(f, "txt_vsyncl", "2");
                // Like the sync width above, the back porch of 33 lines is kept until a line rate
                // is known.
                Type(f, "txt_vbackl", "33");
                Type(f, "txtPixelclock", "25.175");
                Type(f, "txt_hactivep", "640");
                // 640 pixels at 25.175 MHz take 640 / 25.175 = 25.422 µs.
                Assert.Equal("25.422", Units.Control<TextBox>(f, "txt_hactiveu").Text);
                Type(f, "txt_hfrontu", "0.636");
                // 0.636 µs at 25.175 MHz is 16.01 pixels, which is shown rounded as 16.
                Assert.Equal("16", Units.Control<TextBox>(f, "txt_hfrontp").Text);
                // The rounded value is typed back as pixels.
                Type(f, "txt_hfrontp", "16");
                Type(f, "txt_hsyncp", "96");
                Type(f, "txt_hbackp", "48");
                Type(f, "txt_htotalp", "800");
                // 25.175 MHz over 800 pixels gives 31468.75 Hz, which is shown as 31.469 kHz.
                Assert.Equal("31.469", Units.Control<TextBox>(f, "txt_hscanrate").Text);
                Type(f, "txt_vactivel", "480");
                // 480 lines at 31.469 kHz take 15.253 ms.
                Assert.Equal("15.253", Units.Control<TextBox>(f, "txt_vactivem").Text);
                Type(f, "txt_vfrontm", "0.318");
                // 0.318 ms at 31.469 kHz is 10.007 lines, shown as 10.
                Assert.Equal("10", Units.Control<TextBox>(f, "txt_vfrontl").Text);
                Type(f, "txt_vfrontl", "10");

                // New adds one mode: the total of 480 + 10 + 2 + 33 = 525 lines at 31468.75 Hz
                // gives the 59.94 in its name.
                Units.Invoke(f, "btnNew_Click");
                var r = f.cur_scaler.res_datas.Single();
                Assert.StartsWith("640 x 480 59.94", r.Name);
                // The line rate is stored in Hz, as 31469.
                Assert.Equal(new double[] { 640, 480, 800, 525, 96, 2, 48, 33, 31469 }, new double[] { r.HWidth, r.VHeight, r.HTotal, r.VTotal, r.HSync, r.VSync, r.HPos, r.VPos, r.HFreq });
            }
        }

        [Fact]
        public void DeletingSeveralRowsRemovesTheSelectedOnes()
        {
            using (var f = new frmResolutionEdit())
            {
                f.Show();
                foreach (var n in new[] { "A", "B", "C", "D" })
                    f.cur_scaler.res_datas.Add(new ResolutionData { Name = n });
                // update_screen fills the grid from res_datas.
                Units.Call(f, "update_screen");
                var grid = Units.Control<DataGridView>(f, "resView");
                grid.ClearSelection();
                grid.Rows[1].Selected = true;
                grid.Rows[3].Selected = true;
                // The rows are selected out of order, and all three selected rows must go.
                grid.Rows[2].Selected = true;
                Units.Invoke(f, "resView_KeyUp", new KeyEventArgs(Keys.Delete));
                Assert.Equal(new[] { "A" }, f.cur_scaler.res_datas.Select(r => r.Name));
            }
        }

        [Fact]
        public void TextThatIsNoNumberYetIsLeftAsTypedAndCalculateAsksForWholeNumbers()
        {
            using (var f = new frmResolutionEdit())
            {
                f.Show();
                // A lone point or sign on the way to a number, or a slip of the finger.
                foreach (var box in new[] { "txtPixelclock", "txt_hscanrate", "txt_hactivep", "txt_hfrontu", "txt_vfrontl" })
                    foreach (var text in new[] { ".", "-", "x" })
                        Type(f, box, text);
                Units.Control<TextBox>(f, "txtH").Text = "1920";
                // The aspect text 16: is not complete, so no height follows from it.
                Units.Control<TextBox>(f, "txt_aspa").Text = "16:";
                Units.Control<TextBox>(f, "txt_aspb").Text = "9";
                Units.Control<RadioButton>(f, "rad_Custom").Checked = true;
                Units.Control<TextBox>(f, "txtH").Text = "192o";
                // The width 192o is not a number, so choosing 16:9 leaves the height empty.
                Units.Control<RadioButton>(f, "rad_16_9").Checked = true;
                Assert.Equal("", Units.Control<TextBox>(f, "txtV").Text);

                Units.Control<TextBox>(f, "txtH").Text = "1920";
                Units.Control<TextBox>(f, "txtV").Text = "1080";
                Units.Control<TextBox>(f, "txtF").Text = "59.94";
                // With no answers given, the message box is closed with OK and its text is kept.
                using (var d = new Dialogs())
                {
                    Units.Invoke(f, "btnCalc_Click");
                    // A rate of 59.94 is refused with one message asking for whole numbers.
                    Assert.Contains("whole numbers", Assert.Single(d.Messages));
                }
                // The refused mode is not added.
                Assert.Empty(f.cur_scaler.res_datas);
            }
        }

        [Fact]
        public void LineRateRefreshAndTotalTimesFillTheirPartnersAndKeepWhatIsTyped()
        {
            using (var f = new frmResolutionEdit())
            {
                Type(f, "txtPixelclock", "25.175");
                Type(f, "txt_hscanrate", "31.469");
                // 25.175 MHz over 31.469 kHz gives 800 pixels.
                Assert.Equal("800", Units.Control<TextBox>(f, "txt_htotalp").Text);
                Type(f, "txt_htotalu", "31.7");
                Type(f, "txt_vtotalm", "16.7");
                // 31.7 µs at 25.175 MHz gives 798 pixels, which raises the line rate to 31.548
                // kHz, and 16.7 ms at that rate gives the 527 lines.
                Assert.Equal(new[] { "31.7", "798", "16.7", "527" }, new[] { "txt_htotalu", "txt_htotalp", "txt_vtotalm", "txt_vtotall" }.Select(b => Units.Control<TextBox>(f, b).Text));
            }
            using (var f = new frmResolutionEdit())
            {
                // Lines typed before the line rate; the refresh typed last gives them their times.
                Type(f, "txt_vactivel", "480");
                Type(f, "txt_vtotall", "525");
                Type(f, "txt_hscanrate", "31.469");
                // A keystroke raises KeyDown before KeyUp, so both handlers run in that order.
                Units.Invoke(f, "txt_vrefresh_KeyDown", new KeyEventArgs(Keys.D6));
                Type(f, "txt_vrefresh", "60");
                // At 31.469 kHz, 480 lines take 15.253 ms and 525 lines take 16.683 ms.
                Assert.Equal(new[] { "15.253", "16.683" }, new[] { "txt_vactivem", "txt_vtotalm" }.Select(b => Units.Control<TextBox>(f, b).Text));
            }
        }
    }
}
