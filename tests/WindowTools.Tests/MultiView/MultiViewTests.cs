/*
 * Drives the MultiView form against units connected through Units, using reflection helpers that
 * set its controls, call its private handlers and read the values each Device received. The Canvas
 * fixture connects two units and turns on windows A-D on each. It then takes the form through Next
 * and Configure once, and every MultiViewTests test shares that one form, so changes one test
 * leaves (moved windows, a reordered cascade) are seen by the next. Most tests pick or change
 * something, call Idle so queued messages drain, and then poll a Device with Wait until the
 * expected command value arrives. MultiViewAloneTests builds its own forms and units for the cases
 * with no unit, with missing units, and with a standalone load and save.
 */
using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using CommonLib;
using MultiView;
using ScalerDevice;
using WindowTools.Tests.Support;
using Xunit;

namespace WindowTools.Tests.MultiView
{
    /// <summary>
    /// Two stand-in units of the 8000 family, assigned in Multiviewer as the hub opens it, read
    /// (Next) and built into a canvas (Configure) once for the class.
    /// </summary>
    public class Canvas : IDisposable
    {
        /// <summary>
        /// Owns the connected units and their Device objects, in connection order; Dispose releases
        /// them after the form is closed.
        /// </summary>
        public Units Units = new Units();
        /// <summary>
        /// The global:: prefix is needed because, inside namespace WindowTools.Tests.MultiView, a
        /// plain MultiView would resolve to that test namespace.
        /// </summary>
        public global::MultiView.MultiView Form;
        /// <summary>
        /// Connection order only; the Multiviewer order can change, so tests find first or last
        /// through MultiViewer_index or bLast_Multiviewer.
        /// </summary>
        public Scaler A, B;

        public Canvas()
        {
            A = Units.Connect();
            B = Units.Connect();
            foreach (Device d in Units.Devices)
            {
                // Windows A-D on, in layers 1-4; the output is the stand-in's own, 1920x1080.
                for (int w = 0; w < 4; w++)
                {
                    // 'A' + w is an int char code, so w 0 to 3 addresses windows A, B, C and D.
                    d.SetValue(0, 'A' + w, 299, 1);
                    d.SetValue(0, 'A' + w, 324, w + 1);
                }
            }
            // False opens a fresh form; forms opened with true restore from
            // clsGlobal.prog_MultiViewer, which the tests set first.
            Form = new global::MultiView.MultiView(false);
            Form.Show();
            // Only index 1 is ticked here, yet NextAssignsAndReadsTheCheckedUnits expects every
            // box checked afterwards, so the box at index 0 is already checked when the form
            // opens.
            Units.Control<CheckBox[]>(Form, "chk_scaler")[1].Checked = true;
            Units.Invoke(Form, "btnNext_Click");
            // Dialogs answers Yes to the question Configure asks;
            // OpenedWithItsUnitsMissingThenLeftAtTheQuestion shows that No closes the form
            // instead.
            using (new Dialogs(DialogResult.Yes))
                Units.Invoke(Form, "btnConfig_Click");
            // The first test starts only after the reads issued by Configure have been answered.
            Idle();
        }

        /// <summary>Waits until every unit has sent all it queued and had its answers.</summary>
        public void Idle()
        {
            // True only when neither scaler is busy and every read and write queue is empty: the
            // scaler's own, those of each window under each output, and those of each source in
            // lst_Src; a timeout fails the fixture.
            Assert.True(Units.WaitFor(() => new[] { A, B }.All(s => !s.busy && s.MsgRead.Count + s.MsgWrite.Count
                + s.s_output.Sum(o => o.s_win.Sum(w => w.MsgRead.Count + w.MsgWrite.Count)) + s.lst_Src.Sum(x => x.MsgRead.Count + x.MsgWrite.Count) == 0)));
            // Their last answers update the form.
            Units.WaitFor(() => false, 100);
        }

        public void Dispose()
        {
            Form.Close();
            Units.Dispose();
        }
    }

    /// <summary>
    /// xUnit makes one Canvas for the whole class and does not fix the test order, so each test
    /// must work whatever state earlier tests left.
    /// </summary>
    public class MultiViewTests : IClassFixture<Canvas>
    {
        private Canvas c;
        private global::MultiView.MultiView f;

        public MultiViewTests(Canvas c)
        {
            this.c = c;
            f = c.Form;
        }

        /// <summary>
        /// Reads any named member of the form, not only controls: tests also read int, char and
        /// Scaler fields this way.
        /// </summary>
        private T Get<T>(string name)
        {
            return Units.Control<T>(f, name);
        }

        private Device Dev(Scaler s)
        {
            // Relies on clsGlobal.Tested_S_List and Units.Devices holding the units in the same
            // order.
            return c.Units.Devices[clsGlobal.Tested_S_List.IndexOf(s)];
        }

        private static void Mouse(Control ctl, string what, int x, int y)
        {
            // Raises MouseDown, MouseMove or MouseUp with a single left click at x,y, in the
            // control's own coordinates.
            Units.Raise(ctl, "Mouse" + what, new MouseEventArgs(MouseButtons.Left, 1, x, y, 0));
        }

        /// <summary>Clicks a window on the canvas ("unit2" + index) and returns it.</summary>
        private TranspControl Pick(string name)
        {
            // Drains earlier writes first, so the selection does not race them.
            c.Idle();
            // Canvas windows are keyed by unit name plus window index; unit name + "2" selects
            // window C, as the next test asserts.
            TranspControl w = (TranspControl)Get<Panel>("pnl_display").Controls[name];
            Mouse(w, "Down", 5, 5);
            Mouse(w, "Up", 5, 5);
            return w;
        }

        private static void Wait(Device d, char win, int cmd, int val)
        {
            // On timeout, the message shows the value the device last held next to the one
            // expected.
            Assert.True(Units.WaitFor(() => d.Value(0, win, cmd) == val), cmd + " on " + win + " is " + d.Value(0, win, cmd) + ", not " + val);
        }

        [Fact]
        public void NextAssignsAndReadsTheCheckedUnits()
        {
            Assert.All(Get<CheckBox[]>("chk_scaler"), x => Assert.True(x.Enabled && x.Checked));
            // Lst_unit holds one entry per assigned unit.
            Assert.Equal(2, Get<System.Collections.IList>("Lst_unit").Count);
            // The resolution table was read, so its names fill the output list.
            Assert.Equal("1920x1080@60", c.A.res_datas[5].Name.Trim());
            Assert.Equal(6, Get<ComboBox>("OutputRes").Items.Count);
            // Each device must end with 4 under 324 on window 'Z', the same window and command
            // RefreshReadsTheUnitsAgain finds in the read log.
            foreach (Device d in c.Units.Devices) Wait(d, 'Z', 324, 4);
            // Next and Configure each set the title; the units still report once.
            FieldInfo ev = typeof(Scaler).GetField("DTChangedEvent", BindingFlags.Instance | BindingFlags.NonPublic);
            // Reflection reads the event's private backing delegate; an invocation list of one
            // means the form added a single handler, even though both Next and Configure ran.
            Assert.Single(((Delegate)ev.GetValue(c.A)).GetInvocationList());
        }

        [Fact]
        public void ConfigureConvertsTheWindowsAndBuildsTheCanvas()
        {
            Panel canvas = Get<Panel>("pnl_display");
            // Four windows on each of the two units.
            Assert.Equal(8, canvas.Controls.OfType<TranspControl>().Count());
            // The height follows the output's aspect in integer math; for example, a width of 960
            // gives 960 * 1080 / 1920 = 540.
            Assert.Equal(canvas.Width * 1080 / 1920, canvas.Height);
            // Shrink off: on the first unit the window spans the output, with the output's aspect.
            Device d = Dev(c.A);
            Wait(d, 'B', 544, 1920);
            Wait(d, 'B', 546, 1080);
            Wait(d, 'B', 258, 2);
            Wait(d, 'B', 576, 0);
            Assert.NotEmpty(Get<FlowLayoutPanel>("pnl_src").Controls);
            // One layer control for each of a unit's four windows.
            Assert.Equal(4, Get<FlowLayoutPanel>("pnl_Layer2").Controls.Count);
        }

        [Fact]
        public void AThreeDigitOutputHeightIsRead()
        {
            Scaler[] units = { c.A, c.B };
            // Saved so it can be restored at the end, because the fixture is shared with later
            // tests.
            int was = c.A.s_output[0].s_win[0].dt_win[SubAddress.ADDR_BASIC_OUTPUT_RES];
            // Table entry 4 is 1280x720, as the asserts below show.
            foreach (Scaler s in units) s.s_output[0].s_win[0].dt_win[SubAddress.ADDR_BASIC_OUTPUT_RES] = 4;
            f.GetOutputResolution();
            Assert.Equal(1280, Get<int>("output_res_W"));
            Assert.Equal(720, Get<int>("output_res_H"));
            // The older reader must also get the three-digit height of 720.
            f.GetOutputResolution_old();
            Assert.Equal(720, Get<int>("output_res_H"));
            foreach (Scaler s in units) s.s_output[0].s_win[0].dt_win[SubAddress.ADDR_BASIC_OUTPUT_RES] = was;
            f.GetOutputResolution();
            // Each unit takes the selected entry, the last of its list, as it is configured.
            foreach (Scaler s in units) s.output_res_W = 0;
            Units.Call(f, "Get_Scaler_res");
            Assert.All(units, s => Assert.Equal(1920, s.output_res_W));
        }

        [Fact]
        public void ArrowsReorderTheCascadeAndReadTheNewFirstUnit()
        {
            Get<TabControl>("ctlMultiViewer").SelectedTab = Get<TabPage>("tabAdjust");
            System.Collections.IList units = Get<System.Collections.IList>("Lst_unit");
            // Earlier tests may already have swapped the units, so first is whichever unit
            // currently has index 0.
            Scaler first = c.A.MultiViewer_index == 0 ? c.A : c.B, second = first == c.A ? c.B : c.A;
            // Sets the second unit's lock mode 2, which should appear on chkBGInput once that unit
            // becomes first.
            second.s_output[0].s_win[0].dt_win[138] = 2;
            // One handler serves both arrows and is passed the right-arrow button as its sender;
            // moving entry 0 right puts the second unit first and makes the old first unit the
            // last.
            Units.Call(units[0], "btnLeft_Click", Units.Control<Button>(units[0], "btnRight"), EventArgs.Empty);
            Assert.Equal(0, second.MultiViewer_index);
            Assert.True(first.bLast_Multiviewer);
            Assert.False(second.bLast_Multiviewer);
            // The new first unit's lock mode 2 shows as the background input.
            Assert.True(Get<CheckBox>("chkBGInput").Checked);
            // Lst_unit is read again after the reorder, before left is pressed on entry 1.
            units = Get<System.Collections.IList>("Lst_unit");
            // Moving entry 1 left restores the order the test started with.
            Units.Call(units[1], "btnLeft_Click", Units.Control<Button>(units[1], "btnLeft"), EventArgs.Empty);
            Assert.Equal(0, first.MultiViewer_index);
            // The canvas is built again in the order it had.
            Units.Invoke(f, "btnConfig_Click");
            c.Idle();
        }

        [Fact]
        public void BackgroundInputLocksTheLastUnitToItsSource()
        {
            CheckBox bg = Get<CheckBox>("chkBGInput");
            // The last unit in the cascade, the one the background input acts on.
            Device d = Dev(c.A.bLast_Multiviewer ? c.A : c.B);
            // Each click is replayed as MouseDown on the old Checked state, then the new Checked
            // value is set.
            bg.Checked = false;
            Units.Call(f, "chkBGInput_MouseDown", bg, new MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0));
            bg.Checked = true;
            // When checked, window A gets 2 under 266 and 16 under 329.
            Wait(d, 'A', 266, 2);
            Wait(d, 'A', 329, 16);
            Units.Call(f, "chkBGInput_MouseDown", bg, new MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0));
            bg.Checked = false;
            Wait(d, 'A', 266, 0);
            // Unchecking only resets 266; 329 keeps 16.
            Assert.Equal(16, d.Value(0, 'A', 329));
        }

        [Fact]
        public void AWindowIsPickedResizedAndMovedOnTheCanvas()
        {
            Scaler s = c.B;
            // Window index 2 of unit B, which is window C.
            TranspControl w = Pick(s.scalerName + "2");
            System.Drawing.Size size = w.Size;
            Assert.True(w.bActive);
            Assert.Equal('C', Get<char>("cur_win"));
            Assert.Same(s, Get<Scaler>("cur_scaler"));
            // Output pixels per canvas pixel on each axis; a canvas 960 wide gives wr = 2.
            double wr = 1920.0 / Get<Panel>("pnl_display").Width, hr = 1080.0 / Get<Panel>("pnl_display").Height;
            // The bottom right handle, dragged up and left.
            Control grip = w.Controls.OfType<Panel>().Last();
            // Down at 3,3 and then moving to -297,-197 gives a drag of 300 left and 200 up.
            Mouse(grip, "Down", 3, 3);
            Mouse(grip, "Move", -297, -197);
            Mouse(grip, "Up", -297, -197);
            // Width shrinks by 300; height shrinks by 200 but is held at MAX_SIZE_H when that is
            // lower.
            Assert.Equal(new System.Drawing.Size(size.Width - 300, Math.Min(size.Height - 200, w.MAX_SIZE_H)), w.Size);
            size = w.Size;
            // The canvas width is converted to output pixels and truncated; with wr = 2, a width
            // of 400 becomes 800.
            Wait(Dev(s), 'C', 544, (int)(wr * size.Width));
            Wait(Dev(s), 'C', 546, (int)(hr * size.Height));
            c.Idle();
            // Dragging from 10,10 to 110,60 moves the window 100 right and 50 down, which the
            // assert expects to put it at 100,50.
            Mouse(w, "Down", 10, 10);
            Mouse(w, "Move", 110, 60);
            Mouse(w, "Up", 110, 60);
            Assert.Equal(new System.Drawing.Point(100, 50), w.Location);
            // The position is scaled the same way: wr * 100 and hr * 50.
            Wait(Dev(s), 'C', 543, (int)(wr * 100));
            Wait(Dev(s), 'C', 545, (int)(hr * 50));
        }

        /// <summary>Types text into a box and presses Return.</summary>
        private void Type(TextBox box, string text)
        {
            box.Text = text;
            // A digit KeyUp comes before Return; TypedGeometryIsSentWithTheMinimumSize shows that
            // a digit alone is also sent once typing pauses.
            Units.Call(f, "txtZoom_KeyUp", box, new KeyEventArgs(Keys.D0));
            Units.Call(f, "txtZoom_KeyUp", box, new KeyEventArgs(Keys.Return));
        }

        [Fact]
        public void TypedGeometryIsSentWithTheMinimumSize()
        {
            // Window index 3 of unit A, which is window D.
            Pick(c.A.scalerName + "3");
            Device d = Dev(c.A);
            TextBox x = Get<TextBox>("txtOUT_X"), h = Get<TextBox>("txtOUT_H"), y = Get<TextBox>("txtIN_Y");
            Type(x, "200");
            Wait(d, 'D', 543, 200);
            Type(h, "10");
            // A typed height of 10 goes out as 32, the minimum size.
            Wait(d, 'D', 544, 32);
            // Typed without Return: sent when typing pauses.
            c.Idle();
            y.Text = "24";
            Units.Call(f, "txtZoom_KeyUp", y, new KeyEventArgs(Keys.D4));
            // The 6000 timeout leaves room for the typing pause before the send.
            Assert.True(Units.WaitFor(() => d.Value(0, 'D', 541) == 24, 6000));
        }

        [Fact]
        public void ZoomAndPanCropTheInput()
        {
            // Window index 1 of unit A, which is window B.
            Pick(c.A.scalerName + "1");
            Device d = Dev(c.A);
            Get<TextBox>("txtPanH").Text = "50";
            Get<TextBox>("txtPanV").Text = "50";
            Get<TrackBar>("trkZoom").Value = 200;
            // Setting Value alone sends nothing; the MouseUp handler sends the zoom.
            Units.Call(f, "trkZoom_MouseUp", Get<TrackBar>("trkZoom"), new MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0));
            // No input resolution was read, so the input is 1280x1024: half of it, centred.
            Wait(d, 'B', 540, 640);
            // Half of 1280x1024 is 640x512, so with pans at 50 the offsets are (1280 - 640) / 2 =
            // 320 and (1024 - 512) / 2 = 256.
            Wait(d, 'B', 542, 512);
            Wait(d, 'B', 539, 320);
            Wait(d, 'B', 541, 256);
            Button plus = Get<Button>("btnPanHPlus");
            Units.Call(f, "btnPanHPlus_Click", plus, EventArgs.Empty);
            Units.Call(f, "PanHChange", plus, new MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0));
            // The click plus the PanHChange call take the horizontal pan to 52, so the offset is
            // 1280 * 52 / 200 = 332 (at 50, the same formula gives 320).
            Wait(d, 'B', 539, 1280 * 52 / 200);
            // A zoom past the bar's end leaves the bar; a typed zoom, then typed pans, crop from the input.
            Get<TextBox>("txtZoom").Text = "1500";
            // 1500 is set without Return and is past the bar's end, so the bar stays at 200.
            Assert.Equal(200, Get<TrackBar>("trkZoom").Value);
            Type(Get<TextBox>("txtZoom"), "200");
            c.Idle();
            Type(Get<TextBox>("txtPanH"), "25");
            // With the zoom at 200 and the pan at 25, the offset is 1280 * 25 / 200 = 160.
            Wait(d, 'B', 539, 1280 * 25 / 200);
            Type(Get<TextBox>("txtPanV"), "25");
            // The vertical pan uses the input height: 1024 * 25 / 200 = 128.
            Wait(d, 'B', 541, 1024 * 25 / 200);
        }

        [Fact]
        public void AspectResetTakesTheInputsAspect()
        {
            Pick(c.A.scalerName + "0");
            Get<TextBox>("txtOUT_H").Text = "1600";
            Units.Invoke(f, "btnAspReset_Click");
            // The 1280x1024 input aspect applied to the typed 1600 gives 1600 * 1024 / 1280 =
            // 1280.
            Wait(Dev(c.A), 'A', 546, 1600 * 1024 / 1280);
        }

        [Fact]
        public void WindowOnOffAndBorder()
        {
            TranspControl w = Pick(c.B.scalerName + "1");
            Device d = Dev(c.B);
            CheckBox on = Get<CheckBox>("chkWindowEnable"), border = Get<CheckBox>("chkBorber");
            on.Checked = false;
            // The handler is passed a null MouseEventArgs; only the checkbox state is set before
            // the call.
            Units.Call(f, "chkWindowEnable_MouseUp", on, null);
            Wait(d, 'B', 299, 0);
            // The canvas control follows the device: bEnable is false once 299 is 0.
            Assert.False(w.bEnable);
            on.Checked = true;
            Units.Call(f, "chkWindowEnable_MouseUp", on, null);
            Wait(d, 'B', 299, 1);
            Assert.True(w.bEnable);
            border.Checked = true;
            Units.Call(f, "chkBorber_MouseUp", border, null);
            Wait(d, 'B', 336, 1);
            Get<TrackBar>("trk_H_Size").Value = 5;
            Units.Call(f, "trk_H_Size_MouseUp", f, null);
            // A border size of 5 is sent under both 337 and 338.
            Wait(d, 'B', 337, 5);
            Wait(d, 'B', 338, 5);
            // All three trackbars are set to 255; only the Y handler is called, and all three
            // values are expected on the device.
            foreach (string t in new[] { "trk_Y_Border", "trk_U_Border", "trk_V_Border" }) Get<TrackBar>(t).Value = 255;
            Units.Call(f, "trk_Y_Border_MouseUp", f, null);
            // White in HD video range.
            Wait(d, 'B', 341, 235);
            Wait(d, 'B', 342, 128);
            Wait(d, 'B', 343, 128);
            // HD red comes back red from the unit, and its border is drawn over the window's fill.
            c.Idle();
            Get<TrackBar>("trk_Y_Border").Value = 255;
            Get<TrackBar>("trk_U_Border").Value = Get<TrackBar>("trk_V_Border").Value = 0;
            Units.Call(f, "trk_Y_Border_MouseUp", f, null);
            // The asserts expect 240 under 343 and the unit's answer bringing the Y bar back as
            // 254.
            Wait(d, 'B', 343, 240);
            Assert.True(Units.WaitFor(() => Get<TrackBar>("trk_Y_Border").Value == 254));
            using (System.Drawing.Bitmap bmp = new System.Drawing.Bitmap(w.Width, w.Height))
            {
                // OnPaint is called directly onto a bitmap of the window's size, so its pixels can
                // be read.
                Units.Call(w, "OnPaint", new PaintEventArgs(System.Drawing.Graphics.FromImage(bmp), w.ClientRectangle));
                // One pixel in from the left at mid-height lies on the border, which is drawn in
                // the read-back red over the window's fill.
                Assert.Equal(System.Drawing.Color.FromArgb(254, 0, 0).ToArgb(), bmp.GetPixel(1, w.Height / 2).ToArgb());
            }
            Get<TrackBar>("trk_Opacity").Value = 40;
            Units.Call(f, "trk_Opacity_MouseUp", f, null);
            Wait(d, 'B', 344, 40);
        }

        private Button Source(Scaler s)
        {
            // Picks the unit's source button whose text begins with its name and a line break,
            // skipping names containing SIS or TC; First throws if there is none.
            return Get<FlowLayoutPanel>("pnl_src").Controls.OfType<Button>().First(b => b.Text.StartsWith(s.scalerName + "\r\n") && !b.Name.Contains("SIS") && !b.Name.Contains("TC"));
        }

        [Fact]
        public void ASourceDroppedOnAWindowIsConnectedAndItsAspectTaken()
        {
            TranspControl w = Pick(c.A.scalerName + "2");
            Device d = Dev(c.A);
            // The input the unit reports after the switch: 1280x720.
            d.SetValue(0, 'C', 248, 4);
            Type(Get<TextBox>("txtOUT_H"), "960");
            // Waits until window index 2's stored height shows 960, so the aspect below is taken
            // from it.
            Assert.True(Units.WaitFor(() => c.A.s_output[0].s_win[2].dt_win[SubAddress.ADDR_SW_OUTHSIZE] == 960));
            Button src = Source(c.A);
            // The MouseDown selects the source before the drop, and the chip is then looked up
            // from the lst_Src entry that has the button's name.
            Units.Call(f, "src_MouseDown", src, new MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0));
            int chip = c.A.lst_Src.First(x => x.src == src.Name).iChip;
            // The drag data carries the button text, as a real drag would.
            Units.Call(f, "pnl_win_DragDrop", w, new DragEventArgs(new DataObject(src.Text), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy));
            Wait(d, 'C', 130, chip);
            // The switched-to 1280x720 aspect applied to the 960 gives 960 * 720 / 1280 = 540.
            Wait(d, 'C', 546, 960 * 720 / 1280);
        }

        [Fact]
        public void ALabelIsWrittenPlacedAndColoured()
        {
            Pick(c.B.scalerName + "0");
            Button src = Source(c.B);
            Units.Call(f, "src_MouseDown", src, new MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0));
            c.Idle();
            int chip = c.B.lst_Src.First(x => x.src == src.Name).iChip;
            Device d = Dev(c.B);
            Get<TextBox>("txtLabel").Text = "CAM 1";
            Units.Invoke(f, "btnWrite_Click");
            Assert.Equal("CAM 1", d.Label(chip).TrimEnd());
            // The button's second line shows the label as written.
            Assert.StartsWith("CAM 1", src.Text.Split('\n')[1]);
            Get<TextBox>("txtLabel").Text = "";
            Units.Invoke(f, "btnWrite_Click");
            // Writing an empty label clears it on the device.
            Assert.Equal("", d.Label(chip).Trim());
            Units.Call(f, "btnPos_Click", Get<RadioButton>("btnPos_5"), EventArgs.Empty);
            // Position button 5 is sent as 2 under 589 and 3 under 590.
            Assert.True(Units.WaitFor(() => d.SourceValue(chip, 589) == 2 && d.SourceValue(chip, 590) == 3));
            c.Idle();
            Get<ComboBox>("comb_ForeColor").SelectedIndex = 4;
            // Colour index 4 is sent as 4 under 584.
            Assert.True(Units.WaitFor(() => d.SourceValue(chip, 584) == 4));

            // To a unit that does not answer, the write gives up and the label is not taken as written.
            clsSource s = Units.Control<clsInput>(f, "cur_input").cur_source;
            Get<TextBox>("txtLabel").Text = "CAM 2";
            // Closes unit B so that it stops answering.
            c.B.close();
            // Should the form wait on, the queue is emptied after 30 s, so the test fails rather than hangs.
            using (new System.Threading.Timer(_ => s.MsgWrite.Clear(), null, 30000, System.Threading.Timeout.Infinite))
            {
                DateTime start = DateTime.Now;
                Units.Invoke(f, "btnWrite_Click");
                // Checked well inside the timer's 30 s, so a form that kept waiting fails here.
                Assert.True(DateTime.Now - start < TimeSpan.FromSeconds(20), "still waiting");
            }
            s.MsgWrite.Clear();
            // Reopened because later tests share unit B through the fixture.
            c.B.open();
            // The last padding character's echo may come after the write ends and add a space.
            Assert.Equal("", s.strDisplay_Label.Trim());
        }

        [Fact]
        public void ALayerDroppedOnAnotherTakesItsLayer()
        {
            FlowLayoutPanel layers = Get<FlowLayoutPanel>("pnl_Layer");
            Layer_ctl dragged = layers.Controls.OfType<Layer_ctl>().First(x => x.window_index == 0);
            Layer_ctl target = layers.Controls.OfType<Layer_ctl>().First(x => x.window_index == 3);
            // A point 2 pixels inside the target, in screen coordinates, as DragEventArgs carries
            // them.
            System.Drawing.Point p = layers.PointToScreen(new System.Drawing.Point(target.Left + 2, target.Top + 2));
            Units.Call(f, "Layer_DragDrop", layers, new DragEventArgs(new DataObject(dragged), 0, p.X, p.Y, DragDropEffects.Move, DragDropEffects.Move));
            // The fixture put window index 3 in layer 4, so the dragged window index 0 should take
            // layer 4.
            Wait(Dev(dragged.linked_scaler), 'A', 324, 4);
        }

        [Fact]
        public void PresetsAreStoredAndRunOnEveryUnit()
        {
            // Value to be captured by the store.
            foreach (Device d in c.Units.Devices) d.SetValue(0, 'A', 545, 70);
            using (new Dialogs(DialogResult.OK))
                Units.Call(f, "preset_store_Click", Get<Button>("preset3_store"), EventArgs.Empty);
            foreach (Device d in c.Units.Devices)
            {
                // Each device records 3 under 551; 545 is then changed to 500, so only the run can
                // bring back 70.
                Wait(d, 'A', 551, 3);
                d.SetValue(0, 'A', 545, 500);
            }
            // Kept to detect that the canvas has been rebuilt with new controls.
            Control before = Get<Panel>("pnl_display").Controls[0];
            using (new Dialogs(DialogResult.OK))
                Units.Call(f, "preset_run_Click", Get<Button>("preset3_run"), EventArgs.Empty);
            foreach (Device d in c.Units.Devices) Wait(d, 'A', 545, 70);
            // The canvas is read back and rebuilt once the units had time to load it.
            Assert.True(Units.WaitFor(() => !Get<Panel>("pnl_display").Controls.Contains(before), 8000));
            // The form's own copy has been read back too, not just the device.
            Assert.Equal(70, c.A.s_output[0].s_win[0].dt_win[SubAddress.ADDR_SW_OUTVSTART]);
        }

        [Fact]
        public void RefreshReadsTheUnitsAgain()
        {
            int reads;
            Device d = c.Units.Devices[0];
            // Log count is read under the same lock the other log reads use; later checks look
            // only past this point.
            lock (d.Log) reads = d.Log.Count;
            d.SetValue(0, 'B', 544, 777);
            Units.Invoke(f, "btnRefresh_Click");
            Assert.Equal(2, Get<System.Collections.IList>("Lst_unit").Count);
            // Window B's 544 is stored as s_win[1]'s ADDR_SW_OUTHSIZE after the refresh.
            Assert.Equal(777, c.A.s_output[0].s_win[1].dt_win[SubAddress.ADDR_SW_OUTHSIZE]);
            // Only log lines written since the refresh began are searched.
            lock (d.Log) Assert.Contains(d.Log.Skip(reads), l => l.Contains("win=Z") && l.Contains("cmd=324"));
        }

        [Fact]
        public void SavedUnitsAreCheckedAgainWhenTheFileIsLoaded()
        {
            bool saved = false;
            // onSave is raised by Save As, and the test checks that it fired.
            f.onSave += delegate { saved = true; };
            Units.Invoke(f, "saveAsToolStripMenuItem_Click");
            Assert.True(saved);
            f.Setting_Save();
            Assert.Equal(new[] { "unit1", "unit2" }, f.M_View_setting.AssignedScalers.Select(x => x.scaler_name));
            // A form opened with true restores from this section; it is reset to null afterwards
            // so later forms open fresh.
            clsGlobal.prog_MultiViewer = f.M_View_setting;
            using (global::MultiView.MultiView again = new global::MultiView.MultiView(true))
            {
                again.Show();
                Assert.All(Units.Control<CheckBox[]>(again, "chk_scaler"), x => Assert.True(x.Checked));
                again.Close();
            }
            clsGlobal.prog_MultiViewer = null;
        }
    }

    /// <summary>
    /// Not a fixture user: each test makes its own units and forms.
    /// </summary>
    public class MultiViewAloneTests
    {
        [Fact]
        public void WithNoUnitNextStaysOnTheAssignment()
        {
            using (global::MultiView.MultiView f = new global::MultiView.MultiView(false))
            {
                f.Show();
                Units.Invoke(f, "btnNext_Click");
                // With no unit to assign, Next leaves tabAssign selected.
                Assert.Equal("tabAssign", Units.Control<TabControl>(f, "ctlMultiViewer").SelectedTab.Name);
                f.Close();
            }
        }

        [Fact]
        public void OpenedWithItsUnitsMissingThenLeftAtTheQuestion()
        {
            // A saved section that names unit1 while no unit is connected.
            clsGlobal.prog_MultiViewer = new clsAll_in_file.Multiviewer_prog { size_W = 800, size_H = 600 };
            clsGlobal.prog_MultiViewer.AssignedScalers.Add(new clsAll_in_file.Multiviewer_prog.MV_scaler_info { scaler_name = "unit1" });
            using (Units units = new Units())
            {
                // The file's unit is not among the tested ones, of which there are none.
                global::MultiView.MultiView f = new global::MultiView.MultiView(true);
                f.Show();
                // Cleared straight after Show, so the forms opened later do not restore it.
                clsGlobal.prog_MultiViewer = null;
                // A unit added since is not saved as assigned.
                units.Connect();
                f.Setting_Save();
                // The unit connected after opening is not saved as assigned.
                Assert.Empty(f.M_View_setting.AssignedScalers);
                f.Close();
                // No to the pixel mode question closes the form before the canvas is built.
                f = new global::MultiView.MultiView(false);
                f.Show();
                Units.Invoke(f, "btnNext_Click");
                using (new Dialogs(DialogResult.No))
                    Units.Invoke(f, "btnConfig_Click");
                Assert.True(f.IsDisposed);
                // The form is disposed and its canvas was never filled.
                Assert.Empty(Units.Control<Panel>(f, "pnl_display").Controls);
            }
        }

        [Fact]
        public void AloneItLoadsASuiteFileAndSavesIt()
        {
            // Unique temp paths for the first save and the re-save.
            string path = Path.Combine(Path.GetTempPath(), Guid.NewGuid() + ".xml"), again = Path.ChangeExtension(path, ".again.xml");
            using (Units units = new Units())
            {
                units.Connect();
                units.Connect();
                WindowToolsApp.MainForm main;
                using (new Dialogs(DialogResult.OK))
                    main = new WindowToolsApp.MainForm();
                main.Show();
                Units.Call(main, "set_prog", true);
                Units.Control<Button>(main, "btnMultiview").PerformClick();
                Form suite = Units.Control<Form>(main, "M_View_Form");
                // Ticks the second unit in the suite's Multiview form before saving.
                Units.Control<CheckBox[]>(suite, "chk_scaler")[1].Checked = true;
                using (new Dialogs(path, DialogResult.OK))
                    Units.Invoke(main, "saveAsToolStripMenuItem_Click");
                suite.Dispose();
                main.Dispose();

                Type program = typeof(global::MultiView.MultiView).Assembly.GetType("MultiView.Program");
                // Starts the standalone program through reflection; its static form field holds
                // the open form.
                program.GetMethod("Start", BindingFlags.Static | BindingFlags.NonPublic).Invoke(null, new object[] { false });
                FieldInfo form = program.GetField("form", BindingFlags.Static | BindingFlags.NonPublic);
                Form alone = (Form)form.GetValue(null);
                using (new Dialogs(path, Hub.MainFormTests.CloseWhenTested()))
                    Units.Invoke(alone, "loadToolStripMenuItem_Click");
                Form loaded = (Form)form.GetValue(null);
                Assert.True(alone.IsDisposed);
                Assert.Equal(new[] { "unit1", "unit2" }, clsGlobal.Tested_S_List.ConvertAll(s => s.scalerName));
                // The units are recreated from the file, named unit1 and unit2, and each has
                // passed its test.
                Assert.True(clsGlobal.Tested_S_List.TrueForAll(s => s.testOK));
                // The second unit is checked only by the file's Multiviewer section.
                Assert.All(Units.Control<CheckBox[]>(loaded, "chk_scaler"), x => Assert.True(x.Checked));

                using (new Dialogs(again))
                    Units.Invoke(loaded, "saveAsToolStripMenuItem_Click");
                string saved = File.ReadAllText(again);
                // The re-saved file keeps the second unit's address and name.
                Assert.Contains("<comm_addr>" + Units.Address(1) + "</comm_addr>", saved);
                Assert.Contains("<scaler_name>unit2</scaler_name>", saved);
                loaded.Close();
            }
            File.Delete(path);
            File.Delete(again);
        }
    }
}
