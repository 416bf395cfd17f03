/*
 * Tests the Configure Scalers dialog (frmScalerAssign) by driving its controls, waiting for the
 * asynchronous test result in the last row of its unit list, and checking what ends up in the
 * shared clsGlobal.Tested_S_List. Units either connects a tested Scaler directly (Connect) or only
 * brings up a device for the dialog to reach (Start). xUnit makes a new instance for each test and
 * calls Dispose after it, so each test gets its own Units and its devices end with that test.
 */
using System;
using System.Collections.Generic;
using System.Net;
using System.Net.Sockets;
using System.Windows.Forms;
using CommonLib;
using Communication;
using ScalerDevice;
using WindowTools.Tests.Support;
using Xunit;

namespace WindowTools.Tests.CommonLibTests
{
    /// <summary>
    /// Configure Scalers: adding, testing, refusing, file units, serial units and preset reads.
    /// </summary>
    public class ScalerAssignTests : IDisposable
    {
        private Units units = new Units();

        public void Dispose()
        {
            units.Dispose();
        }

        /// <summary>
        /// Reads the fourth column of the last row, so after each Add the check looks at the row
        /// that Add just created.
        /// </summary>
        private static string Result(frmScalerAssign form)
        {
            ListView list = Units.Control<ListView>(form, "lstScalers");
            return list.Items[list.Items.Count - 1].SubItems[3].Text;
        }

        [Fact]
        public void AnAddedUnitIsTestedAndKept()
        {
            Scaler s = units.Connect();
            Assert.Equal("Tested OK", s.testResult);
            Assert.Equal("unit1", s.scalerName);
            Assert.Equal(126, s.pro_type_index);
            Assert.NotEqual(0xff, s.cur_statue);
            Assert.Single(clsGlobal.Tested_S_List);
        }

        [Fact]
        public void AWrongAddressOrASilentUnitIsNotKept()
        {
            // A listener that accepts connections on port 10001 but never answers, so the second
            // address times out with "Not responding.", while nothing listens on the first address
            // and it fails with "Can't access".
            TcpListener silent = new TcpListener(IPAddress.Parse(Units.Address(1)), 10001);
            silent.Start();
            using (frmScalerAssign form = new frmScalerAssign())
            {
                form.Show();
                foreach (string address in new[] { Units.Address(0), Units.Address(1) })
                {
                    string[] parts = address.Split('.');
                    // Splits the dotted address into the four boxes txtIP1 to txtIP4.
                    for (int i = 0; i < 4; i++) Units.Control<TextBox>(form, "txtIP" + (i + 1)).Text = parts[i];
                    Units.Control<Button>(form, "btnAdd").PerformClick();
                    string expected = address == Units.Address(0) ? "Can't access " + address : "Not responding.";
                    // The failure message shows the row's actual result.
                    Assert.True(Units.WaitFor(() => Result(form).StartsWith(expected), 4000), Result(form));
                }
            }
            silent.Stop();
            // Neither failed address may be added to the list of tested units.
            Assert.Empty(clsGlobal.Tested_S_List);
        }

        [Fact]
        public void UnitsFromAFileAreTestedWhenTheDialogOpens()
        {
            units.Start();
            // The Scaler is added as a file load would add it, pointing at the device just
            // started.
            Scaler s = new Scaler { commsType = CommsType.ETHERNET, ipAddress = Units.Address(0).Split('.'), scalerName = "loaded" };
            clsGlobal.Tested_S_List.Add(s);
            using (frmScalerAssign form = new frmScalerAssign(true))
            {
                form.Show();
                Assert.True(Units.WaitFor(() => Result(form) == "Tested OK"));
            }
            // testOK is set on the same object that was placed in the list, so the dialog tests
            // the loaded unit in place rather than replacing it.
            Assert.True(s.testOK);
        }

        [Fact]
        public void ASerialUnitIsTestedOverItsLine()
        {
            Device d = units.Start();
            // The pseudo-terminal path is typed in as the serial port, and the test checks later
            // that it is kept as strAddress.
            string pty = d.StartPty();
            using (frmScalerAssign form = new frmScalerAssign())
            {
                form.Show();
                Units.Control<RadioButton>(form, "rad_Serial").Checked = true;
                Units.Control<TextBox>(form, "txtPort").Text = pty;
                Units.Control<Button>(form, "btnAdd").PerformClick();
                Assert.True(Units.WaitFor(() => clsGlobal.Tested_S_List.Count == 1));
            }
            Assert.Equal(CommsType.SERIAL, clsGlobal.Tested_S_List[0].commsType);
            Assert.Equal(pty, clsGlobal.Tested_S_List[0].strAddress);
        }

        [Fact]
        public void PresetDataIsReadForEachPreset()
        {
            Scaler s = units.Connect();
            Device d = units.Devices[0];
            // Two of the unit's presets keep the test short.
            s.preset_numbers = 2;
            // Preset 2 of the unit holds source 96 on window A.
            d.SetValue(0, 'A', 130, 96);
            s.Store_preset(2);
            s.sendNextMessage();
            // Waits until the store command has been sent and the write queue is empty before the
            // live value changes.
            Units.WaitFor(() => !s.busy && s.MsgWrite.Count == 0);
            // The live value changes to 16 after the store, so reading 96 later proves the value
            // came from preset 2 and not from the current window.
            d.SetValue(0, 'A', 130, 16);

            using (frmScalerAssign form = new frmScalerAssign())
            {
                form.Show();
                Units.Control<ListView>(form, "lstScalers").Items[0].Selected = true;
                Units.Control<Button>(form, "btnReadPreset").PerformClick();
            }
            Assert.True(s.preset_detail);
            Assert.Equal(s.preset_numbers, s.preset_detail_numbers);
            // Index 1 is preset 2, because the preset list is zero-based.
            var preset2 = s.Preset_data.preset[1].dt_preset_val[0].dt_value.Find(v => v.dt_cmd == 130);
            Assert.Equal(96, preset2.dt_win_val[0]);
        }
    }
}
