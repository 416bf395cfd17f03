/*
 * Tests check frmProgress against the Units fixture. The constructor connects one Scaler and takes
 * its matching Device, whose SetValue seeds the values the scaler will read. Each boolean passed
 * to frmProgress chooses a transfer. Run shows the dialog modally, so it returns only once the
 * dialog has closed. Run then checks that cur_statue is back at its starting value.
 */
using System;
using System.Collections.Generic;
using CommonLib;
using ScalerDevice;
using WindowTools.Tests.Support;
using Xunit;

namespace WindowTools.Tests.CommonLibTests
{
    /// <summary>
    /// Each transfer of frmProgress completes against the stand-in and closes the dialog.
    /// </summary>
    public class ProgressTests : IDisposable
    {
        private Units units = new Units();
        private Scaler s;
        private Device d;

        public ProgressTests()
        {
            s = units.Connect();
            d = units.Devices[0];
        }

        public void Dispose()
        {
            units.Dispose();
        }

        private void Run(frmProgress progress)
        {
            // The state is recorded first because ShowDialog blocks until the transfers end and
            // the dialog closes.
            int statue = s.cur_statue;
            progress.ShowDialog();
            Assert.Equal(statue, s.cur_statue);
        }

        [Fact]
        public void IoScanAndInputSettings()
        {
            d.SetValue(0, 'A', 182, 0);
            Run(new frmProgress(s, false, true, false, false, true, false));
            Assert.True(s.bIO_finished);
            Assert.True(s.bInput_setting_finshed);
            Assert.Equal(d.Inputs.Count, s.lst_Src.Count);
            Assert.Contains(s.lst_Src, src => src.src == "DVI-U 1" && src.iChip == 96);
        }

        [Fact]
        public void WindowDataAndMultiviewerData()
        {
            d.SetValue(1, 'B', 130, 48);
            Run(new frmProgress(s, false, false, false, true, false, false));
            // Output 1's 'B' value lands in s_win[1], and command 130 is stored at 130 - 128 = 2,
            // so window data is indexed from command 128.
            Assert.Equal(48, s.s_output[1].s_win[1].dt_win[130 - 128]);

            d.SetValue(0, 'A', 0x83, 5);
            Run(new frmProgress(s, true));
            // 0x83 is 131, and 131 - 128 = 3 gives dt_win[3]; output 0's 'A' lands in s_win[0].
            Assert.Equal(5, s.s_output[0].s_win[0].dt_win[3]);
        }

        [Fact]
        public void WindowRepliesAreKeptBeforeTheWindowEvent()
        {
            clsS_Window w = s.s_output[0].s_win[0];
            int indexAtEvent = -1;
            // The index is captured when onSync_dt fires, so 6 here shows command 248's reply was
            // stored before the event.
            w.onSync_dt += delegate { indexAtEvent = w.input_res_index; };
            d.SetValue(0, 'A', 128, 7);
            d.SetValue(0, 'A', 248, 6);
            // Basic's state: replies go to the window named in them.
            s.cur_statue = 8;
            // Command 128 is queued before readInputResolution, which adds the 248 read.
            w.addtoRead(128, 0);
            w.readInputResolution();
            Units.WaitFor(() => w.dt_win[0] == 7 && indexAtEvent == 6);
            Assert.Equal(7, w.dt_win[0]);
            Assert.Equal(6, indexAtEvent);
        }

        [Fact]
        public void AudioSettingsReadAgainReplaceTheOldValues()
        {
            // The second connected unit is Devices[1], seeded below.
            Scaler audio = units.Connect(new Dictionary<int, int> { { 196, 109 } });
            Device a = units.Devices[1];
            a.SetValue(0, 'A', 517, 10);
            Run(new frmProgress(audio, false, false, false, false, false, true));
            a.SetValue(0, 'A', 517, 20);
            Run(new frmProgress(audio, false, false, false, false, false, true));
            // Audio source 0 holds one value per command, the last read.
            var held = audio.lst_AudioSrc[0].lst_src_dt;
            // Equal counts after two reads show the second read replaced entries instead of adding
            // to them.
            Assert.Equal(audio.Audio_Dt.Count, held.Count);
            Assert.Equal(20, held.Find(v => v.dt_cmd == 517).dt_val);
        }
    }
}
