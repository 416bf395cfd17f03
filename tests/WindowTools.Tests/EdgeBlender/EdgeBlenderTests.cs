using System;
using System.Windows.Forms;
using CommonLib;
using EdgeBlender;
using ScalerDevice;
using WindowTools.Tests.Support;
using Xunit;

namespace WindowTools.Tests.EdgeBlender
{
    /// <summary>
    /// EdgeBlend and Video Wall: each tool sending a wall to stand-in units.
    /// </summary>
    public class EdgeBlenderTests : IDisposable
    {
        private const int WIN_A = 'A';
        private Units units = new Units();

        public void Dispose()
        {
            units.Dispose();
        }

        /// <summary>
        /// Opens the tool as the hub does, ticks every unit and goes to the wall.
        /// </summary>
        private static frmEdgeBlener Open(bool fromFile, bool videoWall)
        {
            frmEdgeBlener form = new frmEdgeBlener(fromFile, videoWall);
            form.Show();
            if (!fromFile)
            {
                for (int i = 0; i < clsGlobal.Tested_S_List.Count; i++) Units.Control<CheckBox[]>(form, "chk_scaler")[i].Checked = true;
                Units.Control<Button>(form, "btnNext").PerformClick();
            }
            return form;
        }

        private static void Set(frmEdgeBlener form, string name, int value)
        {
            Units.Control<NumericUpDown>(form, name).Value = value;
        }

        /// <summary>
        /// Presses Send and waits until every unit has had all its window values answered.
        /// </summary>
        private static void Send(frmEdgeBlener form)
        {
            Units.Control<Button>(form, "btnSend").PerformClick();
            Assert.True(Units.WaitFor(() => clsGlobal.Tested_S_List.TrueForAll(s => !s.busy
                && s.s_output.TrueForAll(op => op.s_win.TrueForAll(w => w.MsgWrite.Count == 0))), 20000));
        }

        private static string Window(Device d, int output, params dtCommand[] cmds)
        {
            return Join(Array.ConvertAll(cmds, c => d.Value(output, WIN_A, (int)c)));
        }

        /// <summary>
        /// Values as one text: xunit's array comparison and Join over an int[] overflow the stack
        /// under Mono with intrinsics off.
        /// </summary>
        private static string Join(params int[] values)
        {
            return string.Join(", ", Array.ConvertAll(values, v => v.ToString()));
        }

        private static readonly dtCommand[] inH = { dtCommand.win1_hsizeSource, dtCommand.win1_hsize, dtCommand.win1_vsizeSource, dtCommand.win1_vsize };
        private static readonly dtCommand[] outH = { dtCommand.win1_hstarthard, dtCommand.win1_htotlen, dtCommand.win1_vstarthard, dtCommand.win1_vtotlen };
        private static readonly dtCommand[] blend = { dtCommand.win1_edgeblend_enable, dtCommand.win1_eb_hbardist, dtCommand.win1_eb_hbgamma, dtCommand.win1_eb_vbardist };

        [Fact]
        public void EdgeBlendSendsEachUnitItsShareAndBlend()
        {
            units.Connect();
            units.Connect();
            frmEdgeBlener form = Open(false, false);
            Set(form, "num_OutputX", 1024);
            Set(form, "num_OutputY", 768);
            Set(form, "num_BlendX", 128);
            // Channels: unit1 output 1 and 2, then unit2 output 1 and 2; the second display goes to unit2.
            ((ComboBox)form.Controls.Find("comb_display1", true)[0]).SelectedIndex = 3;
            Send(form);
            form.Close();

            Device left = units.Devices[0], right = units.Devices[1];
            Assert.Equal("0, 1024, 0, 1080", Window(left, 0, inH));
            Assert.Equal("896, 1024, 0, 1080", Window(right, 0, inH));
            Assert.Equal("0, 1024, 0, 768", Window(right, 0, outH));
            Assert.Equal("2, 128, 220, 0", Window(left, 0, blend));
            Assert.Equal("1, 128, 220, 0", Window(right, 0, blend));
            Assert.Equal(0, left.Value(1, WIN_A, (int)dtCommand.win1_hsize));
        }

        [Fact]
        public void VideoWallSendsEachOutputItsShareAndTurnsBlendingOff()
        {
            units.Connect();
            units.Connect();
            units.Devices[1].SetValue(1, WIN_A, (int)dtCommand.win1_edgeblend_enable, 15);
            frmEdgeBlener form = Open(false, true);
            Set(form, "num_Y", 2);
            Set(form, "num_BlendX", 80);
            Set(form, "num_BlendY", 40);
            Set(form, "num_MarginY", 20);
            // 1920x1080@60, the size already shown, still goes to the units.
            units.Devices[0].SetValue(0, WIN_A, (int)dtCommand.win1_resolution, 4);
            Units.Control<ComboBox>(form, "combOutRes").SelectedIndex = 6;
            Send(form);
            // The hub keeps the closed form and still saves it with a file.
            form.Close();
            form.Setting_Save();

            Assert.Equal("80, 40, 0, 0", Join(form.EdgeBlender_setting.bezelX, form.EdgeBlender_setting.bezelY, form.EdgeBlender_setting.blendX, form.EdgeBlender_setting.blendY));
            // Displays in rows: unit1 output 1 and 2 on top, unit2 output 1 and 2 below. Each window is
            // 1080 high less 20 at each end, so the wall is 2 * 1040 + 40 = 2120 high.
            Assert.Equal("980, 940, 0, 530", Window(units.Devices[0], 1, inH));
            Assert.Equal("980, 940, 550, 530", Window(units.Devices[1], 1, inH));
            Assert.Equal("0, 1920, 20, 1040", Window(units.Devices[1], 1, outH));
            Assert.Equal("0, 0, 0, 0", Window(units.Devices[1], 1, blend));
            Assert.Equal(6, units.Devices[0].Value(0, WIN_A, (int)dtCommand.win1_resolution));
        }
    }
}
