using System;
using System.IO;
using System.Windows.Forms;
using CommonLib;
using EdgeBlender;
using ScalerDevice;
using WindowTools.Tests.Support;
using Xunit;

namespace WindowTools.Tests.EdgeBlender
{
    /// <summary>
    /// EdgeBlend and Video Wall: the channel computation, each tool sending a wall to stand-in units,
    /// and a .dmc file opening the tool with its settings.
    /// </summary>
    public class EdgeBlenderTests : IDisposable
    {
        private const int WIN_A = 'A';
        private Units units = new Units();

        public void Dispose()
        {
            units.Dispose();
            clsGlobal.bEMC_file_load = false;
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

        /// <summary>
        /// Two 1024x768 outputs overlapping by 128 make a 1920 wide wall: each shows 1024 input
        /// pixels, the second from 896, and only the edge between them is blended.
        /// </summary>
        [Fact]
        public void EdgeBlend_2x1_overlaps_and_blends_inner_edges_only()
        {
            clsAll_in_file.EdgeBlender_prog wall = new clsAll_in_file.EdgeBlender_prog { X = 2, Y = 1, inputX = 1920, inputY = 1080, outputX = 1024, outputY = 768, blendX = 128, blendY = 64 };
            Channel left = frmEdgeBlener.Calc_Channel(wall, 0, 0, 220);
            Channel right = frmEdgeBlener.Calc_Channel(wall, 1, 0, 220);

            Assert.Equal("0, 1024, 0, 1080, 0, 1024, 0, 768", Join(left.inHStart, left.inHSize, left.inVStart, left.inVSize, left.outHStart, left.outHSize, left.outVStart, left.outVSize));
            Assert.Equal("896, 1024, 0, 1080", Join(right.inHStart, right.inHSize, right.inVStart, right.inVSize));
            // Edge bits: 1 left, 2 right; no top or bottom neighbour, so no vertical blend.
            Assert.Equal("2, 128, 220, 0, 0", Join(left.edgeBlend, left.ebHSize, left.ebHGamma, left.ebVSize, left.ebVGamma));
            Assert.Equal("1, 128, 220, 0, 0", Join(right.edgeBlend, right.ebHSize, right.ebHGamma, right.ebVSize, right.ebVGamma));
        }

        /// <summary>
        /// A 2x2 wall of 1920x1080 outputs with 80x40 bezels is 3920x2200 output pixels; the input
        /// behind the bezels is skipped, and nothing is blended.
        /// </summary>
        [Fact]
        public void VideoWall_2x2_skips_the_input_behind_the_bezels()
        {
            clsAll_in_file.EdgeBlender_prog wall = new clsAll_in_file.EdgeBlender_prog { VideoWall = true, X = 2, Y = 2, inputX = 1920, inputY = 1080, outputX = 1920, outputY = 1080, bezelX = 80, bezelY = 40, blendX = 128 };
            Channel bottomRight = frmEdgeBlener.Calc_Channel(wall, 1, 1, 220);
            Channel topLeft = frmEdgeBlener.Calc_Channel(wall, 0, 0, 220);

            // 1920 * 1920 / 3920 = 940.4; 2000 * 1920 / 3920 = 979.6; 1080 * 1080 / 2200 = 530.2; 1120 * 1080 / 2200 = 549.8
            Assert.Equal("0, 940, 0, 530", Join(topLeft.inHStart, topLeft.inHSize, topLeft.inVStart, topLeft.inVSize));
            Assert.Equal("980, 940, 550, 530", Join(bottomRight.inHStart, bottomRight.inHSize, bottomRight.inVStart, bottomRight.inVSize));
            Assert.Equal("0, 1920, 0, 1080", Join(bottomRight.outHStart, bottomRight.outHSize, bottomRight.outVStart, bottomRight.outVSize));
            Assert.Equal("0, 0, 0, 0", Join(bottomRight.edgeBlend, bottomRight.ebHSize, bottomRight.ebVSize, bottomRight.ebHGamma));
        }

        [Fact]
        public void EdgeBlend_sends_each_unit_its_share_and_blend()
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
        public void VideoWall_sends_each_output_its_share_and_turns_blending_off()
        {
            Scaler s = units.Connect();
            units.Connect();
            // The first unit's resolutions, read as the Resolution tool reads them.
            s.create_res_list();
            new frmProgress(s, false, false, true, false, false, false).ShowDialog();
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

        /// <summary>
        /// The hub loads the .dmc file, tests its units and opens the tool from the file: the wall and
        /// mapping are the file's, and Send gives each unit the file's channel as it was saved.
        /// </summary>
        [Fact]
        public void A_dmc_file_opens_the_tool_with_its_settings()
        {
            units.Start();
            units.Start();
            Assert.True(new clsFile().load_from_file(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data", "wall2x1.dmc")));
            clsGlobal.bFile = true;
            // The file's units are pointed at this test's stand-ins.
            for (int i = 0; i < 2; i++) clsGlobal.Tested_S_List[i].ipAddress = Units.Address(i).Split('.');
            using (frmScalerAssign assign = new frmScalerAssign(true))
            {
                assign.Show();
                Assert.True(Units.WaitFor(() => clsGlobal.Tested_S_List.TrueForAll(s => s.testOK && !s.busy && s.MsgRead.Count == 0)));
            }
            frmEdgeBlener form = Open(true, clsGlobal.prog_EdgeBlender.VideoWall);
            form.Setting_Save();
            clsAll_in_file.EdgeBlender_prog saved = form.EdgeBlender_setting;
            Assert.Equal("2, 1, 1920, 1080, 1024, 768, 128, 2", Join(saved.X, saved.Y, saved.inputX, saved.inputY, saved.outputX, saved.outputY, saved.blendX, saved.assigned_scalers));
            Assert.True(saved.display[1].assigned);
            Assert.Equal(1, saved.display[1].channel);
            Send(form);
            form.Close();

            // The file's channel 1 (second unit): output resolution 5 and gamma 100 as saved.
            Assert.Equal("896, 1024, 0, 1080", Window(units.Devices[1], 0, inH));
            Assert.Equal("1, 128, 100, 0", Window(units.Devices[1], 0, blend));
            Assert.Equal(5, units.Devices[1].Value(0, WIN_A, (int)dtCommand.win1_resolution));
        }
    }
}
