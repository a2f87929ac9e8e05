/*
 * Opens one board through the S2226 binding and hands its handle to UDPModule.open, aimed at a
 * loopback UDP port. It checks that the first datagram is made of whole 188-byte transport stream
 * packets, and that UDPModule.close stops further sends.
 */
using System;
using System.Net;
using System.Net.Sockets;
using Sensoray;
using Xunit;

namespace app_2226_csharpwpf
{
    public class UDPModuleTests
    {
        [Fact]
        public void StreamsTheBoardsBlocksToTheAddressUntilClosed()
        {
            // one board attached, opened as Window1's setup opens it
            Environment.SetEnvironmentVariable("MID2226_BOARDS", "1");
            S2226.S2226_DEVICE_INFO[] info = new S2226.S2226_DEVICE_INFO[1];
            int count = 1;
            Assert.Equal(0, S2226.Enumerate(ref count, info));
            int hdev = S2226.OpenBoard(0);
            // Port 0 lets the system pick a free port, which is read back on the next lines.
            using (UdpClient receiver = new UdpClient(new IPEndPoint(IPAddress.Loopback, 0)))
            {
                // Receive throws a SocketException after 2000 ms instead of hanging when nothing
                // arrives.
                receiver.Client.ReceiveTimeout = 2000;
                int port = ((IPEndPoint)receiver.Client.LocalEndPoint).Port;
                IPEndPoint from = null;

                // as btnStartStream_Click does
                Assert.Equal(0, UDPModule.open("127.0.0.1", port, hdev));
                byte[] block = receiver.Receive(ref from);
                Assert.Equal(0x47, block[0]);
                Assert.Equal(0, block.Length % 188);

                UDPModule.close();
                // what was sent before close is taken; after it nothing more arrives
                System.Threading.Thread.Sleep(200);
                while (receiver.Available > 0) receiver.Receive(ref from);
                // Anything that arrives in this 500 ms wait was sent after close and fails the
                // next assert.
                System.Threading.Thread.Sleep(500);
                Assert.Equal(0, receiver.Available);
            }
            S2226.CloseBoard(hdev);
        }
    }
}
