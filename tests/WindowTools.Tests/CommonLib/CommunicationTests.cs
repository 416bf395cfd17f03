/*
 * Tests run Scaler's Ethernet test path against a TcpListener on loopback. The constructor starts
 * the listener and points the scaler at the port the system gave it. Each test calls scaler.test()
 * and accepts the resulting connection as unit. It then reads carriage-return-ended frames from
 * that side, writes replies, and polls with Units.WaitFor until the scaler's fields change.
 * Dispose closes the scaler first, then the accepted client, and stops the listener last.
 */
using System;
using System.Net;
using System.Net.Sockets;
using System.Text;
using CommonLib;
using Communication;
using WindowTools.Tests.Support;
using Xunit;

namespace WindowTools.Tests.CommonLibTests
{
    /// <summary>
    /// The Ethernet link through Scaler, against the test's own listener on loopback.
    /// </summary>
    public class CommunicationTests : IDisposable
    {
        /// <summary>
        /// Port 0 asks the system for any free port.
        /// </summary>
        private TcpListener listener = new TcpListener(IPAddress.Loopback, 0);
        private Scaler scaler = new Scaler();
        /// <summary>
        /// The accepted end of the scaler's connection; it stays null in tests that never accept,
        /// which Dispose allows.
        /// </summary>
        private TcpClient unit;

        public CommunicationTests()
        {
            listener.Start();
            scaler.commsType = CommsType.ETHERNET;
            scaler.ipAddress = new string[] { "127", "0", "0", "1" };
            // LocalEndpoint carries the assigned port only after Start, so this line must follow
            // listener.Start().
            scaler.IP_Port = ((IPEndPoint)listener.LocalEndpoint).Port;
        }

        public void Dispose()
        {
            scaler.close();
            if (unit != null) unit.Close();
            listener.Stop();
        }

        /// <summary>
        /// Reads single bytes until '\r' or end of stream (ReadByte gives -1) and drops the
        /// terminator, so the bytes "AB\r" give "AB".
        /// </summary>
        private string ReadFrame()
        {
            var sb = new StringBuilder();
            int b;
            while ((b = unit.GetStream().ReadByte()) >= 0 && b != '\r') sb.Append((char)b);
            return sb.ToString();
        }

        private void Send(params byte[] bytes)
        {
            unit.GetStream().Write(bytes, 0, bytes.Length);
        }

        [Fact]
        public void TestSendsTheConnectionReadsAndTakesTheReplies()
        {
            scaler.onTest += delegate { };
            scaler.test();
            // The listener queues the connection opened by test(), so accepting after the call
            // does not miss it.
            unit = listener.AcceptTcpClient();
            // With a 5000 ms limit, ReadFrame fails instead of blocking forever when the scaler
            // sends nothing.
            unit.ReceiveTimeout = 5000;

            Assert.Equal("F84004100D297", ReadFrame());
            Send(Encoding.ASCII.GetBytes("F04004100D200016880\r"));
            Assert.Equal("F84004100C489", ReadFrame());
            Units.WaitFor(() => scaler.version == 360);
            Assert.Equal(360, scaler.version);
        }

        [Fact]
        public void RepliesReachScalerAsByteValuesEvenWhenAHandlerThrows()
        {
            scaler.onTest += delegate { if (scaler.testOK) throw new InvalidOperationException(); };
            scaler.test();
            unit = listener.AcceptTcpClient();
            // Version and resolution count complete the test, whose handler throws on the reader.
            Send(Encoding.ASCII.GetBytes("F04004100D200016880\rF04004100D800000830\r"));
            Units.WaitFor(() => scaler.testOK);
            Assert.True(scaler.testOK);

            // The raw bytes below are sent only after cur_statue is set, so they are taken in that
            // state.
            scaler.cur_statue = UART_STATE.TESTCARD;
            Send(0x53, 0x02, 0x40, 0x95);
            Units.WaitFor(() => scaler.sis_back);
            Assert.True(scaler.sis_back);
        }

        [Fact]
        public void ATestRunAgainReportsASilentUnitBeforeGivingUp()
        {
            int reports = 0;
            scaler.onTest += delegate { if (scaler.testResult == "Not responding.") reports++; };
            scaler.test();
            Units.WaitFor(() => scaler.cur_statue == 20);
            scaler.test();
            // WaitFor ends on either two reports or state 20, so the count is settled by the
            // Assert below.
            Units.WaitFor(() => reports == 2 || scaler.cur_statue == 20);
            Assert.Equal(2, reports);
        }

        [Fact]
        public void AnAddressThatCannotBeOpenedIsReported()
        {
            // With the listener stopped, nothing accepts on the port, so the scaler's connect
            // fails.
            listener.Stop();
            string result = null;
            // Only the first testResult reported is kept.
            scaler.onTest += delegate { if (result == null) result = scaler.testResult; };
            scaler.test();
            // No wait comes first, so this relies on the report being raised before test()
            // returns.
            Assert.StartsWith("Can't access 127.0.0.1", result);
        }
    }
}
