/*
 * Tests for the protocol monitor form: each test connects one device through Units, opens the form
 * and ticks the first unit in its list, then types a message and runs the Send handler by
 * reflection. The first test checks that the sent text and the unit's reply are both recorded and
 * shown, and that closing the form clears the active flag. The second test switches on real-time
 * and hex modes and checks that the reply is shown in the form without being stored on the unit.
 * Dispose resets the real-time global and the shared unit state.
 */
using System;
using System.Windows.Forms;
using CommonLib;
using ProtocolTool;
using WindowTools.Tests.Support;
using Xunit;

namespace WindowTools.Tests.Protocol
{
    /// <summary>
    /// The protocol monitor sends a typed message to a watched stand-in and shows its reply.
    /// </summary>
    public class ProtocolTests : IDisposable
    {
        private Units units = new Units();
        private Scaler s;
        private frmProtocol form;

        public ProtocolTests()
        {
            s = units.Connect();
            form = new frmProtocol();
            form.Show();
            // Ticking the first entry is what makes Send go to the unit just connected.
            Units.Control<CheckedListBox>(form, "chklist_scaler").SetItemChecked(0, true);
        }

        public void Dispose()
        {
            // A test may have closed the form already, so Close runs only when it is still open.
            if (!form.IsDisposed) form.Close();
            // Real-time mode is kept in a global, so it is switched off here to keep it from
            // reaching the next test.
            clsGlobal.bProtocolRealTime = false;
            units.Dispose();
        }

        private void Send(string message)
        {
            Units.Control<TextBox>(form, "txtMessage").Text = message;
            // The handler is run by name, as a click on Send would run it.
            Units.Invoke(form, "btnSend_Click");
        }

        [Fact]
        public void ATypedTextFrameAndItsReplyAreRecorded()
        {
            Send("F84004100D297");
            Assert.True(Units.WaitFor(() => s.ReceivedMsg.Contains("F04004100D200016880")));
            Assert.Contains("F84004100D297", s.SentMsg);
            TextBox received = Units.Control<TextBox>(form, "txtReceived");
            Assert.True(Units.WaitFor(() => received.Text.Contains("F04004100D200016880")));
            form.Close();
            // Closing the form is what clears the active flag.
            Assert.False(clsGlobal.bProtocalActive);
        }

        [Fact]
        public void HexBytesInRealTimeModeShowTheReplyAsItComes()
        {
            Units.Control<CheckBox>(form, "chkRealTime").Checked = true;
            Units.Control<RadioButton>(form, "radHex").Checked = true;
            Send("46 38 34 30 30 34 31 30 30 43 34 38 39 0D");
            // Spaces are stripped so the check does not depend on how SentMsg spaces the bytes.
            Assert.Contains("46383430303431303043343839", s.SentMsg.Replace(" ", ""));
            TextBox received = Units.Control<TextBox>(form, "txtReceived");
            Assert.True(Units.WaitFor(() => received.Text.Contains("F04004100C4")));
            // In real-time mode the reply reaches the text box while the unit's ReceivedMsg stays
            // empty.
            Assert.Equal("", s.ReceivedMsg);
        }
    }
}
