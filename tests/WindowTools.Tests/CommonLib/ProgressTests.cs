using System;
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
            Assert.Equal(48, s.s_output[1].s_win[1].dt_win[130 - 128]);

            d.SetValue(0, 'A', 0x83, 5);
            Run(new frmProgress(s, true));
            Assert.Equal(5, s.s_output[0].s_win[0].dt_win[3]);
        }
    }
}
