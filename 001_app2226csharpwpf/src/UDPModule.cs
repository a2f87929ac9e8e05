/*
 * Forwards each data block from the S2226 device callback to a UDP destination as one datagram.
 * open connects the shared UdpClient, enables sending, registers the callback for a device handle
 * and starts it; close disables sending and stops the stream. These methods share state through
 * static fields.
 */
using System;
using System.Net.Sockets;
using Sensoray;

namespace app_2226_csharpwpf
{
    class UDPModule
    {
        public static UdpClient udpClient = new UdpClient();
        public static S2226.DataCallback m_handler = new S2226.DataCallback(cb);
        public static bool m_open;
        public static int m_hdev;

        public static int bufsize = 1024; // initial buffer size
        public static byte[] data = new byte[bufsize];

        //--------------------------------------------- AVコールバックルーチン
        public static int cb(IntPtr merged, int size, int board) // avコールバック
        {
            // The buffer only grows: a 1500-byte block replaces the 1024-byte buffer, and later
            // smaller blocks reuse it.
            if (size > bufsize)
            {
                data = null;
                GC.Collect();
                GC.WaitForPendingFinalizers();
                data = new byte[size];
                bufsize = size;
            }
            System.Runtime.InteropServices.Marshal.Copy(merged, data, 0, size);
            // Before open or after close, blocks are still copied but not sent.
            if (m_open)
            {
                udpClient.Send(data, size);
            }

            // 2006-06-08
            GC.KeepAlive(udpClient);
            GC.KeepAlive(m_handler);

            return 0;
        }
        public static int open(string dest, int port, int hdev)
        {
            int ret;
            udpClient.Connect(dest, port);
            m_open = true;
            S2226.RegisterCallback(m_handler, hdev);

            // 2006-06-08
            GC.KeepAlive(m_handler);
            GC.KeepAlive(udpClient);

            ret = S2226.StartCallback(hdev);
            m_hdev = hdev;
            return ret;
        }
        public static void close()
        {
            m_open = false;
            S2226.StopStream(m_hdev);
        }
    }
}
