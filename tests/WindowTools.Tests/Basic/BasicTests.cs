using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using CommonLib;
using ScalerDevice;
using WindowTools.Tests.Support;
using static WindowTools.Tests.Support.Units;
using Xunit;

namespace WindowTools.Tests.Basic
{
    /// <summary>
    /// Basic opened as the hub opens it (new Basic(false) on a unit of Tested_S_List connected to
    /// the stand-in). Identity picks the product: null is the default 8000 unit.
    /// </summary>
    public class BasicUnit : IDisposable
    {
        public Units Units = new Units();
        public Scaler S;
        public Device D;
        public BasicControl.Basic Form;

        protected BasicUnit(Dictionary<int, int> identity, Action<Device> before = null)
        {
            Units.Start(identity);
            D = Units.Devices[0];
            if (before != null) before(D);
            S = Units.Add(Units.Address(0), "unit1");
            Form = new BasicControl.Basic(false);
            Form.Show();
        }

        public void Dispose()
        {
            Form.Close();
            Units.Dispose();
        }
    }

    public class Unit8000 : BasicUnit
    {
        /// <summary>
        /// The window is passed as the char 'A', which converts to 65. That matches the window byte
        /// of a native frame, so the key is (0, 65, 259).
        /// </summary>
        public Unit8000() : base(null, d => d.SetValue(0, 'A', 259, 5000)) { }
    }

    public class Unit7300 : BasicUnit
    {
        /// <summary>
        /// Overrides only command 196, the product type, which otherwise answers 126; the other
        /// identity values keep the Device defaults.
        /// </summary>
        public Unit7300() : base(new Dictionary<int, int> { { 196, 108 } }) { }
    }

    public class Unit6204 : BasicUnit
    {
        public Unit6204() : base(new Dictionary<int, int> { { 196, 114 } }) { }
    }

    public class Unit2450A : BasicUnit
    {
        public Unit2450A() : base(new Dictionary<int, int> { { 196, 106 } }) { }
    }

    /// <summary>
    /// Drives the form's controls as a user does (the events reach the handlers through the
    /// designer's wiring) and checks what reaches the stand-in and what the unit's cache reads back.
    /// </summary>
    public abstract class BasicTestsBase
    {
        protected BasicUnit u;
        /// <summary>
        /// Left button, one click, at (5, 5); shared by every raised mouse event.
        /// </summary>
        protected static readonly MouseEventArgs Mouse = new MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0);

        /// <summary>
        /// Looks a member up on the form by name. It is not only for controls:
        /// ALogoOnTheTopLayerShows reads the int field maxLayer through it.
        /// </summary>
        protected T C<T>(string name) { return Units.Control<T>(u.Form, name); }

        /// <summary>
        /// The value changes between MouseDown and MouseUp, as in a drag;
        /// AHeldSliderIsResentByTheTimer shows the form treats a pressed slider apart.
        /// </summary>
        protected void Slide(string name, int value)
        {
            TrackBar t = C<TrackBar>(name);
            Raise(t, "MouseDown", Mouse);
            t.Value = value;
            Raise(t, "MouseUp", Mouse);
        }

        /// <summary>
        /// The text is set first, so the KeyUp handler sees the whole value; the key code is only
        /// there to raise the event.
        /// </summary>
        protected void Type(string name, string text)
        {
            TextBox t = C<TextBox>(name);
            t.Text = text;
            Raise(t, "KeyUp", new KeyEventArgs(Keys.D0));
        }

        /// <summary>
        /// The mouse events come first, so SelectedIndexChanged fires after them, as it does after
        /// a user's click.
        /// </summary>
        protected void Pick(string name, int index)
        {
            ComboBox c = C<ComboBox>(name);
            Raise(c, "MouseDown", Mouse);
            Raise(c, "MouseUp", Mouse);
            c.SelectedIndex = index;
        }

        protected void Press(string name)
        {
            Button b = C<Button>(name);
            b.PerformClick();
            Raise(b, "MouseUp", Mouse);
        }

        /// <summary>
        /// Any ButtonBase other than a RadioButton is cast to CheckBox, so other kinds throw.
        /// Setting Checked to its current value raises no CheckedChanged, but the MouseUp still
        /// reaches the handler.
        /// </summary>
        protected void Check(string name)
        {
            ButtonBase b = C<ButtonBase>(name);
            if (b is RadioButton) ((RadioButton)b).Checked = true;
            else ((CheckBox)b).Checked = true;
            Raise(b, "MouseUp", Mouse);
        }

        /// <summary>
        /// The failure message names the unit, since the tabs shown depend on its product type.
        /// </summary>
        protected void Tab(string page)
        {
            C<TabControl>("tabControl1").SelectedTab = C<TabPage>(page);
            Assert.True(Units.WaitFor(() => C<TabPage>(page).Visible), page + " on " + u.S.scaler_display);
        }

        /// <summary>
        /// Cast throws if the panel holds a control other than a RadioButton, and Single throws
        /// unless exactly one button has the window's letter.
        /// </summary>
        protected void Window(string panel, char win)
        {
            C<Panel>(panel).Controls.Cast<RadioButton>().Single(r => r.Text == win.ToString()).Checked = true;
        }

        /// <summary>
        /// Maps a source name from the unit's list to its chip number; an unknown or repeated name
        /// throws.
        /// </summary>
        protected int Chip(string source)
        {
            return u.S.lst_Src.Single(s => s.src == source).iChip;
        }

        /// <summary>
        /// Takes the first source whose name contains DVI; a unit without one throws.
        /// </summary>
        protected string Dvi()
        {
            return u.S.lst_Src.First(s => s.src.Contains("DVI")).src;
        }

        /// <summary>
        /// The unit holds the value, and so does the window's cache once the echo is read back.
        /// </summary>
        protected void Sent(int cmd, int value, char win = 'A', int output = 0)
        {
            Assert.True(Units.WaitFor(() => u.D.Value(output, win, cmd) == value), cmd + " on " + win + ": " + u.D.Value(output, win, cmd));
            clsS_Window w = u.S.s_output[output].s_win.Single(x => x.winID == win);
            Assert.True(Units.WaitFor(() => w.dt_win[cmd - 128] == value), cmd + " read back on " + win);
            Settle();
        }

        protected void SentTo(int chip, int cmd, int value)
        {
            Assert.True(Units.WaitFor(() => u.D.SourceValue(chip, cmd) == value), cmd + " on chip " + chip + ": " + u.D.SourceValue(chip, cmd));
            Settle();
        }

        /// <summary>
        /// Lets the refresh that the unit's last echo raised reach the form.
        /// </summary>
        protected void Settle()
        {
            // The second wait's condition never holds, so WaitFor runs out its limit of 30 and
            // acts as a fixed pause.
            Units.WaitFor(() => !u.S.busy);
            Units.WaitFor(() => false, 30);
        }

        protected bool Logged(string part)
        {
            // Device threads append to Log, so it is read under its own lock. Matches a substring
            // of Native's format, e.g. "R out=0 win=A src=0 cmd=335 val=2".
            return Units.WaitFor(() => { lock (u.D.Log) return u.D.Log.Any(l => l.Contains(part)); });
        }
    }

    public class BasicTests : BasicTestsBase, IClassFixture<Unit8000>
    {
        public BasicTests(Unit8000 unit)
        {
            // xUnit makes a new instance for each test, so each test starts with window A chosen
            // even when the shared form was left on another window.
            u = unit;
            Window("pnl_win_Size", 'A');
        }

        [Fact]
        public void OpensOnTheUnitWithItsTabsListsAndValues()
        {
            Assert.Equal("Basic Control: " + u.S.scaler_display, u.Form.Text);
            TabControl tabs = C<TabControl>("tabControl1");
            Assert.Equal(new[] { "tabWindow", "tabLockBG", "tabLabels", "tabKeyer", "tabBorder", "tabTrans", "tabHDCP", "tabSource", "tabEB", "tabLogo", "tabSystem" },
                tabs.TabPages.Cast<TabPage>().Select(p => p.Name));
            Assert.Equal(new[] { "A", "B", "C", "D", "Z" }, C<Panel>("pnl_win_Size").Controls.Cast<Control>().Select(c => c.Text));
            Assert.Equal(u.D.Resolutions.Select(r => r.Name), C<ComboBox>("combOutputResolution").Items.Cast<string>().Select(n => n.Trim()));
            Assert.Equal(u.S.lst_Src.Count, C<ComboBox>("combSource_Source").Items.Count);
            Assert.Equal(1000, C<TrackBar>("trkBHZoom").Value);
            Assert.Equal("360", C<Label>("lblSW").Text);
        }

        [Fact]
        public void OutputModeResolutionAndType()
        {
            Tab("tabWindow");
            Pick("combMode", 1);
            Sent(265, 1);
            Pick("combOutputResolution", 2);
            Sent(131, 3);
            Pick("combOutputType", 3);
            Sent(226, 3);
        }

        [Fact]
        public void WindowSizePanPositionShrinkAndPixelWindow()
        {
            Tab("tabWindow");
            Window("pnl_win_Size", 'B');
            Slide("trkBHZoom", 300);
            Sent(259, 300, 'B');
            Type("txtPanH", "40");
            Sent(159, 40, 'B');
            Type("txtPosV", "50");
            Press("btnPosVPlus");
            // The test expects 49 after the typed 50 and one press.
            Sent(219, 49, 'B');
            Check("optShrinkAdvanced");
            Sent(258, 1, 'B');
            Type("txtInX", "100");
            Sent(539, 100, 'B');
            // An empty pixel box asks the unit for its value.
            u.D.SetValue(0, 'B', 540, 640);
            C<TextBox>("txtInH").Text = "";
            Raise(C<TextBox>("txtInH"), "Leave", EventArgs.Empty);
            Assert.True(Units.WaitFor(() => C<TextBox>("txtInH").Text == "640"));
            Window("pnl_win_Size", 'Z');
            // Window Z disables the size panel.
            Assert.False(C<Panel>("pnl_size").Enabled);
        }

        [Fact]
        public void AHeldSliderIsResentByTheTimer()
        {
            Tab("tabWindow");
            TrackBar t = C<TrackBar>("trkBHShrink");
            Raise(t, "MouseDown", Mouse);
            // The pointer holds the slider at 55 while the unit's echoes refresh the form.
            Assert.True(Units.WaitFor(() => { t.Value = 55; return u.D.Value(0, 'A', 260) == 55; }), "not sent while held");
            // Releases the slider, so the shared form is not left held for the next test.
            Raise(t, "MouseUp", Mouse);
        }

        [Fact]
        public void LockAndBackgroundColour()
        {
            Tab("tabLockBG");
            Check("rad_Genlock");
            Sent(266, 1);
            Pick("comb_LockSrc", 1);
            // The window value is the chip number of the source the combo shows.
            Sent(329, Chip(C<ComboBox>("comb_LockSrc").Text));
            Slide("trk_U_bColor", 100);
            Sent(316, 100);
            Type("txt_Y_bColor", "200");
            Sent(315, 200);
        }

        [Fact]
        public void SourceLabelTextFontColoursSizeAndPosition()
        {
            Tab("tabLabels");
            ComboBox sources = C<ComboBox>("cboSources");
            sources.SelectedItem = Dvi();
            int chip = Chip(Dvi());
            C<TextBox>("txtLabel").Text = "CAM 1";
            C<Button>("btnWrite").PerformClick();
            Assert.Equal("CAM 1".PadRight(24), u.D.Label(chip));
            Pick("combFont", 2);
            SentTo(chip, 582, 2);
            C<Button>("btnRed").PerformClick();
            SentTo(chip, 584, 4);
            C<Button>("button13").PerformClick();
            SentTo(chip, 583, 3);
            Slide("trk_HSize", 3);
            // The slider at 3 is expected as 2 on the unit.
            SentTo(chip, 585, 2);
            C<RadioButton>("btnPos_5").PerformClick();
            // One position button writes two commands, 589 and 590, under the chip.
            SentTo(chip, 589, 2);
            SentTo(chip, 590, 3);
        }

        [Fact]
        public void AnEmptyLabelBlanksTheUnitsLabel()
        {
            Tab("tabLabels");
            C<ComboBox>("cboSources").SelectedItem = "RGB 1";
            C<TextBox>("txtLabel").Text = "";
            C<Button>("btnWrite").PerformClick();
            // An empty text leaves all 24 characters as spaces.
            Assert.Equal(new string(' ', 24), u.D.Label(Chip("RGB 1")));
        }

        [Fact]
        public void KeyerOfTheChosenWindow()
        {
            Tab("tabKeyer");
            Window("pnl_win_Keyer", 'B');
            Check("chkKeyer");
            Sent(295, 1, 'B');
            Slide("trk_Y_Min", 30);
            Sent(175, 30, 'B');
            Type("txt_U_Soft", "60");
            // Only the last typed value is checked; the 60 sent first is overwritten.
            Type("txt_U_Soft", "20");
            Sent(291, 20, 'B');
            Check("chk_V_Invert");
            Sent(294, 1, 'B');
        }

        [Fact]
        public void BordersOfTheChosenWindow()
        {
            Tab("tabBorder");
            Window("pnl_win_Borders", 'C');
            Check("chkBorber");
            Sent(336, 1, 'C');
            Slide("trk_H_Size", 10);
            Sent(337, 10, 'C');
            Type("txt_V_Offset", "7");
            Sent(340, 7, 'C');
            Slide("trk_Y_Border", 100);
            Sent(341, 100, 'C');
            Type("txt_Opacity", "50");
            Sent(344, 50, 'C');
        }

        [Fact]
        public void TransitionTypeTimeWipeSizeAndDirection()
        {
            Tab("tabTrans");
            Check("rad_Wipe");
            Sent(274, 2);
            Assert.True(C<GroupBox>("grpWipeSize").Visible);
            Slide("trk_Trans_Time", 25);
            Sent(245, 25);
            // The box shows the time in tenths: 25 reads "2.5", and 300 later reads "30.0".
            u.Form.UpdateScreen(true, false);
            Assert.Equal("2.5", C<TextBox>("txt_Trans_Time").Text);
            Type("txt_Wipe_Size", "500");
            Sent(326, 500);
            Check("opt_Diag");
            Sent(325, 4);
        }

        [Fact]
        public void HdcpOnTheOutputAndADviInput()
        {
            Tab("tabHDCP");
            Check("chk_HDCP");
            Sent(563, 1);
            CheckBox dvi = C<FlowLayoutPanel>("pnl_HDCP").Controls.Cast<CheckBox>().First();
            dvi.Checked = true;
            Raise(dvi, "MouseUp", Mouse);
            SentTo(Chip(dvi.Text), 567, 1);
        }

        [Fact]
        public void SystemLockStoreResetAndRefresh()
        {
            Tab("tabSystem");
            C<Button>("btnLock").PerformClick();
            Sent(252, 1);
            C<Button>("btnUnlock").PerformClick();
            Sent(252, 0);
            C<Button>("btnStore").PerformClick();
            Sent(200, 1);
            // Answers Yes to the reset confirmation.
            using (new Dialogs(DialogResult.Yes))
                C<Button>("btnReset").PerformClick();
            Assert.True(Logged("OEM 04 01 55 AA 55 B2"));
            u.D.SetValue(0, 'A', 261, 420);
            u.D.SetValue(0, 'A', 245, 300);
            C<Button>("btnRefresh").PerformClick();
            // Checked with no wait, so btnRefresh must return only after the read-back.
            Assert.Equal(420, u.S.s_output[0].s_win[0].dt_win[261 - 128]);
            Assert.Equal("30.0", C<TextBox>("txt_Trans_Time").Text);
        }

        [Fact]
        public void EdgeBlendOfTheChosenWindow()
        {
            Tab("tabEB");
            Window("pnl_win_EdgeBlend", 'B');
            // Set directly, with none of Pick's mouse events.
            C<ComboBox>("combBlendEdge").SelectedIndex = 5;
            Sent(384, 5, 'B');
            Check("rad_Guide_Auto");
            Sent(399, 1, 'B');
            Slide("trk_B_SizeH", 100);
            Sent(395, 100, 'B');
            Slide("trk_B_GammaH", 150);
            Sent(392, 150, 'B');
            Type("txt_B_GammaV", "1.2");
            // The typed gamma is scaled by 100: "1.2" is sent as 120.
            Sent(397, 120, 'B');
            Slide("trk_Comp_Side", 20);
            Sent(413, 20, 'B');
        }

        [Fact]
        public void SourceSettingsOfTheChosenInput()
        {
            Tab("tabSource");
            ComboBox sources = C<ComboBox>("combSource_Source");
            Raise(sources, "Click", EventArgs.Empty);
            sources.SelectedItem = Dvi();
            int chip = Chip(Dvi());
            // Choosing a source writes command 278 with its own chip, under that chip as well as
            // under the window.
            SentTo(chip, 278, chip);
            Assert.True(C<Panel>("pnlEDID").Visible);
            C<ComboBox>("comb_Aspect").SelectedIndex = 2;
            SentTo(chip, 576, 2);
            C<ComboBox>("comb_SrcLoss").SelectedIndex = 3;
            SentTo(chip, 163, 3);
            C<ComboBox>("comb_InputType").SelectedIndex = 1;
            // Index 1 of the input type list is expected as 6.
            SentTo(chip, 193, 6);
            Type("txtTL_H", "5");
            SentTo(chip, 182, 5);
            Type("txtBR_V", "10");
            Press("btnBR_V_DOWN");
            SentTo(chip, 223, 11);
            C<Button>("btnGrab").PerformClick();
            SentTo(chip, 581, 1);
            C<ComboBox>("combAudioEmb").SelectedIndex = 1;
            SentTo(chip, 616, 1);
        }

        [Fact]
        public void LogoPositionDisplayFadeNumberAndLayer()
        {
            Tab("tabLogo");
            // Raised by hand; the check that follows looks for the read of command 335, the logo
            // count.
            Raise(C<TabPage>("tabLogo"), "Enter", EventArgs.Empty);
            Assert.True(Logged("cmd=335"));
            // Logo windows are named in lower case, and Sent matches winID as given.
            C<ComboBox>("combLogoWin").SelectedItem = "b";
            Type("txtPosH_Logo", "30");
            Sent(218, 30, 'b');
            C<RadioButton>("radOn_Logo").Checked = true;
            Sent(299, 1, 'b');
            Slide("trkFadel_Logo", 40);
            Sent(271, 40, 'b');
            C<ComboBox>("combLogoNum").SelectedItem = "2";
            Sent(323, 2, 'b');
            NumericUpDown layer = C<NumericUpDown>("Layer_logo");
            layer.Value = 2;
            Raise(layer, "Click", EventArgs.Empty);
            // Layer 2 in the box is expected as 1 on the unit.
            Sent(324, 1, 'b');
        }

        [Fact]
        public void ALogoOnTheTopLayerShows()
        {
            Tab("tabLogo");
            int top = C<int>("maxLayer");
            C<ComboBox>("combLogoWin").SelectedItem = "a";
            // Written straight into the cache, so the handler, called by name, must show it
            // without a read from the unit.
            u.S.s_output[0].s_win.Single(w => w.winID == 'a').dt_win[324 - 128] = top;
            Units.Invoke(u.Form, "combLogoWin_SelectedIndexChanged");
            Assert.Equal(top, C<NumericUpDown>("Layer_logo").Value);
        }

        [Fact]
        public void MenuSaveAndLoadAndTheSavedPlace()
        {
            int saved = 0, loaded = 0;
            // Counts each raise of the form's save and load events; each menu item must raise its
            // event once.
            u.Form.onSave += () => saved++;
            u.Form.onLoad += () => loaded++;
            C<ToolStripMenuItem>("saveAsToolStripMenuItem").PerformClick();
            C<ToolStripMenuItem>("loadToolStripMenuItem").PerformClick();
            Assert.Equal(1, saved);
            Assert.Equal(1, loaded);
            u.Form.Location = new System.Drawing.Point(40, 30);
            u.Form.Setting_Save();
            Assert.Equal(40, u.Form.basic_setting.location_X);
            // clsGlobal is static and shared by the suite; a form built with true takes its place
            // from here, and the null afterwards keeps later forms from doing so.
            clsGlobal.prog_basic = u.Form.basic_setting;
            using (BasicControl.Basic fromFile = new BasicControl.Basic(true))
            {
                fromFile.Show();
                Assert.Equal(u.Form.Bounds, fromFile.Bounds);
                fromFile.Close();
            }
            clsGlobal.prog_basic = null;
        }

        [Fact]
        public void ChoosingTheUnitAgainKeepsItsListsAndOneRefreshSubscription()
        {
            string[] lists = { "combTallyInput1", "combTallyInput8", "combBlendEdge", "combLogoWin", "combLogoNum" };
            int[] before = lists.Select(n => C<ComboBox>(n).Items.Count).ToArray();
            Units.Invoke(u.Form, "combScaler_list_SelectedIndexChanged");
            Assert.Equal(before, lists.Select(n => C<ComboBox>(n).Items.Count).ToArray());
            // The 8000 unit's tally lists hold 16 inputs.
            Assert.Equal(16, before[0]);
            // Reads the scaler's private delegate field by reflection; choosing the unit again
            // must leave one handler, not add a second. A null field throws here.
            Delegate refresh = (Delegate)typeof(Scaler).GetField("DTChangedEvent", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(u.S);
            Assert.Single(refresh.GetInvocationList());
        }

        [Fact]
        public void OutputTypeWithWindowZChosen()
        {
            Tab("tabWindow");
            Window("pnl_win_Size", 'Z');
            Pick("combOutputType", 4);
            Sent(226, 4, 'Z');
        }

        [Fact]
        public void TypedKeyerColourAndBorderBoxesWithNoNumberSendNothing()
        {
            Tab("tabKeyer");
            Window("pnl_win_Keyer", 'A');
            // A "-" with no number must neither throw nor block the later write of 40.
            Type("txt_Y_Min", "-");
            Type("txt_V_Soft", "-");
            Type("txt_Y_Min", "40");
            Sent(175, 40);
            Tab("tabLockBG");
            Type("txt_V_bColor", "-");
            Tab("tabBorder");
            Type("txt_U_Border", "-");
            Type("txt_H_Size", "-");
        }

        [Fact]
        public void BackgroundColourWritesRestartTheRefreshTimer()
        {
            Tab("tabLockBG");
            // The refresh timer must be running after each background colour write, whether from
            // the slider or the box.
            Timer check = C<Timer>("tmrCheckDt");
            Slide("trk_V_bColor", 90);
            Sent(317, 90);
            Assert.True(check.Enabled, "after the V slider");
            Type("txt_U_bColor", "120");
            Sent(316, 120);
            Assert.True(check.Enabled, "after the typed U");
        }

        [Fact]
        public void ChoosingTheUnitAgainShowsItsInputAndWritesToTheWindowShown()
        {
            Window("pnl_win_Size", 'Z');
            Tab("tabSource");
            ComboBox sources = C<ComboBox>("combSource_Source");
            Raise(sources, "Click", EventArgs.Empty);
            sources.SelectedItem = Dvi();
            Sent(278, Chip(Dvi()));
            // The Labels tab shows an RGB input until the unit is chosen again.
            C<ComboBox>("cboSources").SelectedItem = "RGB 2";
            C<ComboBox>("cboSources").SelectedItem = "RGB 1";
            Units.Invoke(u.Form, "combScaler_list_SelectedIndexChanged");
            // Choosing the unit again must show the DVI input chosen on the Source tab, not the
            // RGB input chosen last.
            Assert.Equal(Dvi(), C<ComboBox>("cboSources").SelectedItem);
            // Window A is shown chosen, and the size controls write to it.
            Tab("tabWindow");
            Assert.True(C<Panel>("pnl_size").Enabled);
            Slide("trkBHZoom", 400);
            Sent(259, 400);
        }

        [Fact]
        public void ALabelWriteToAUnitThatDoesNotAnswerGivesUp()
        {
            Tab("tabLabels");
            C<ComboBox>("cboSources").SelectedItem = "RGB 2";
            clsSource src = u.S.lst_Src.Single(s => s.src == "RGB 2");
            string before = src.strDisplay_Label;
            C<TextBox>("txtLabel").Text = "CAM 2";
            // Closes the unit's link so no write is answered; btnWrite must still return within 20
            // s.
            u.S.close();
            // Should the form wait on, the queue is emptied after 30 s, so the test fails rather than hangs.
            using (new System.Threading.Timer(_ => src.MsgWrite.Clear(), null, 30000, System.Threading.Timeout.Infinite))
            {
                DateTime start = DateTime.Now;
                C<Button>("btnWrite").PerformClick();
                Assert.True(DateTime.Now - start < TimeSpan.FromSeconds(20), "still waiting");
            }
            // Drops the unanswered writes before the link reopens, so they are never sent; the
            // label must stay as it was.
            src.MsgWrite.Clear();
            u.S.open();
            Assert.Equal(before, src.strDisplay_Label);
        }
    }

    public class BasicAudioTests : BasicTestsBase, IClassFixture<Unit7300>
    {
        public BasicAudioTests(Unit7300 unit) { u = unit; }

        [Fact]
        public void AudioRoutingVolumeDelayAndWindowAudio()
        {
            Tab("tabAudio");
            Pick("combSDIAESCh2", 5);
            Sent(524, 5);
            Pick("combSrcAudio", 1);
            int chip = Chip(C<ComboBox>("combSrcAudio").Text);
            Sent(278, chip);
            Pick("combAudioCh1", 3);
            SentTo(chip, 531, 3);
            Pick("combAudioSrc", 2);
            Sent(515, 2);
            Slide("trkVolume", 50);
            // Volume and delay are checked under chip 2.
            SentTo(2, 517, 50);
            Slide("trkDelay", 100);
            SentTo(2, 516, 100);
            Slide("trkVol_win", 60);
            Sent(518, 60);
            Check("chkAudio");
            Sent(519, 1);
        }

        [Fact]
        public void TypedDelayMovesTheBarAndAStoredSourceBeyondTheListIsClamped()
        {
            Tab("tabAudio");
            // A typed 5000 is held at 1000, on the bar and in the value sent.
            Type("txtDelay", "5000");
            Assert.Equal(1000, C<TrackBar>("trkDelay").Value);
            Assert.True(Logged("cmd=516 val=1000"));
            Assert.True(C<Timer>("tmrCheckDt").Enabled);
            Tab("tabSystem");
            // 40 lies beyond the audio source list, so the combo must show its last item.
            u.D.SetValue(0, 'A', 515, 40);
            C<Button>("btnRefresh").PerformClick();
            Units.Invoke(u.Form, "combScaler_list_SelectedIndexChanged");
            ComboBox src = C<ComboBox>("combAudioSrc");
            Assert.Equal(src.Items.Count - 1, src.SelectedIndex);
        }
    }

    public class BasicTallyTests : BasicTestsBase, IClassFixture<Unit6204>
    {
        public BasicTallyTests(Unit6204 unit) { u = unit; }

        [Fact]
        public void TallyModePresetsUmdAddressesAndAudioBars()
        {
            Tab("tabTally");
            Check("radPresets");
            // Presets mode is written as 2.
            Sent(0x260, 2);
            Assert.True(C<Panel>("pnl_Tally_presets").Visible);
            Pick("combTallyInput3", 1);
            // The third input's index 1 is stored as 2, index + 1.
            Assert.True(Units.WaitFor(() => u.S.Tally_Input_array[2] == 2));
            TextBox umd = C<FlowLayoutPanel>("pnl_UMD_lbl").Controls.OfType<TextBox>().First();
            umd.Text = "12";
            Raise(umd, "KeyUp", new KeyEventArgs(Keys.D2));
            // Each UMD box is named after its source, so its name gives the chip.
            SentTo(Chip(umd.Name), 0x263, 12);
            Tab("tabSystem");
            Assert.True(C<Panel>("pnl_AudioBar").Visible);
            Pick("combAudioBar", 1);
            Sent(594, 1);
            // A stored value beyond the list shows its last item.
            u.D.SetValue(0, 'A', 594, 5);
            C<Button>("btnRefresh").PerformClick();
            Assert.Equal(1, C<ComboBox>("combAudioBar").SelectedIndex);
        }
    }

    public class BasicFourWayBlendTests : BasicTestsBase, IClassFixture<Unit2450A>
    {
        public BasicFourWayBlendTests(Unit2450A unit) { u = unit; }

        [Fact]
        public void FourWayBlendUsesSideCommandsAndQueuesTheLinkedSide()
        {
            Tab("tabEB");
            // The 2450A unit names the first size slider after the left side.
            Assert.Equal("Blend Size H (Left)", C<Label>("label_S_H").Text);
            Slide("trk_B_SizeH", 64);
            Sent(631, 64);
            C<CheckBox>("chk_4Way").Checked = false;
            Slide("trk_B_SizeV", 32);
            Sent(633, 32);
            // With the four-way link unticked, one V slider change must write both 633 and 634.
            Sent(634, 32);
        }
    }
}
