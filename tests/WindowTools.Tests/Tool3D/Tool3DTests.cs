/*
 * A test for the 3D tools form. It sets an extraction flag on the device, opens the form, finds
 * the grid row for output 1, window B, and waits until the row shows the flag. It then edits the
 * cell and checks the new value on the device, in the unit's window data and nowhere on output 0.
 */
using System;
using System.Windows.Forms;
using CommonLib;
using ScalerDevice;
using Tool3D;
using WindowTools.Tests.Support;
using Xunit;

namespace WindowTools.Tests.Tool3D
{
    /// <summary>
    /// 3D Tools reads each window's extraction flag from a stand-in and writes a changed one.
    /// </summary>
    public class Tool3DTests : IDisposable
    {
        private Units units = new Units();

        public void Dispose()
        {
            units.Dispose();
        }

        [Fact]
        public void AChangedFlagIsWrittenToItsWindowAndReadBack()
        {
            Scaler s = units.Connect();
            Device d = units.Devices[0];
            // Output 1, window B, command 665 is set to 2 before the form reads it.
            d.SetValue(1, 'B', 665, 2);
            frm3DTools form = new frm3DTools();
            form.Show();
            DataGridView grid = Units.Control<DataGridView>(form, "dgv3D");
            int row = 0;
            while (!(grid.Rows[row].Cells[1].Value.Equals(2) && (string)grid.Rows[row].Cells[2].Value == "B")) row++;
            // Cell 3 shows the flag once the read has finished.
            Assert.True(Units.WaitFor(() => grid.Rows[row].Cells[3].Value.Equals(2)));

            grid.Rows[row].Cells[3].Value = 1;
            Assert.True(Units.WaitFor(() => d.Value(1, 'B', 665) == 1));
            // The unit keeps command 665 at index 665 - 128 = 537 of window 1's data.
            Assert.True(Units.WaitFor(() => s.s_output[1].s_win[1].dt_win[665 - 128] == 1));
            Assert.Equal(0, d.Value(0, 'B', 665));
            form.Close();
        }
    }
}
