using System;
using System.IO;
using System.IO.Ports;
using System.Net.Sockets;
using System.Threading;

namespace Communication
{
    public enum CommsType { SERIAL, ETHERNET }

    /// <summary>
    /// One received byte, handed on as a char holding the byte's value (0-255).
    /// </summary>
    public delegate void CommsDelegate(char c);

    /// <summary>
    /// A link to one scaler. open returns false on any failure and never throws; received bytes
    /// are raised through onComms from a background reader thread.
    /// </summary>
    public interface IComms
    {
        event CommsDelegate onComms;
        bool open(string address);
        void close();
        void send(string msg);
        void send(byte[] buf, int len);
    }

    /// <summary>
    /// Reads a stream on a background thread and raises onComms once per byte. An exception in a
    /// handler is caught so that it cannot end the reader.
    /// </summary>
    public abstract class StreamComms : IComms
    {
        public event CommsDelegate onComms;
        protected Stream stream;
        private Thread reader;

        public abstract bool open(string address);

        public virtual void close()
        {
            Stream s = stream;
            stream = null;
            try
            {
                if (s != null) s.Close();
            }
            catch (Exception)
            {
            }
        }

        public void send(string msg)
        {
            byte[] b = new byte[msg.Length];
            for (int i = 0; i < msg.Length; i++) b[i] = (byte)msg[i];
            send(b, b.Length);
        }

        public void send(byte[] buf, int len)
        {
            try
            {
                stream.Write(buf, 0, len);
                stream.Flush();
            }
            catch (Exception)
            {
            }
        }

        protected void startReader()
        {
            reader = new Thread(read);
            reader.IsBackground = true;
            reader.Start(stream);
        }

        private void read(object o)
        {
            Stream s = (Stream)o;
            byte[] buf = new byte[256];
            while (!Ethernet.bStop && s == stream)
            {
                int n;
                try
                {
                    n = s.Read(buf, 0, buf.Length);
                }
                catch (Exception)
                {
                    break;
                }
                if (n <= 0) break;
                for (int i = 0; i < n && s == stream; i++)
                {
                    try
                    {
                        if (onComms != null) onComms((char)buf[i]);
                    }
                    catch (Exception)
                    {
                    }
                }
            }
        }
    }

    /// <summary>
    /// A serial line. Where the port cannot be opened as a serial port (a pseudo-terminal under
    /// Mono), a /dev/ name is opened as a plain device file.
    /// </summary>
    public class Serial : StreamComms
    {
        private SerialPort port;

        public override bool open(string address)
        {
            try
            {
                port = new SerialPort(address);
                port.Open();
                stream = port.BaseStream;
            }
            catch (Exception)
            {
                port = null;
                if (address == null || !address.StartsWith("/dev/")) return false;
                try
                {
                    stream = new FileStream(address, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1);
                }
                catch (Exception)
                {
                    return false;
                }
            }
            startReader();
            return true;
        }

        public override void close()
        {
            base.close();
            try
            {
                if (port != null) port.Close();
            }
            catch (Exception)
            {
            }
            port = null;
        }
    }

    /// <summary>
    /// A TCP link to the scaler's port. bStop ends every reader when the program closes.
    /// </summary>
    public class Ethernet : StreamComms
    {
        public static bool bStop = false;
        private const int CONNECT_TIMEOUT_MS = 2000;
        private int port;
        private TcpClient client;

        public Ethernet(int port)
        {
            this.port = port;
        }

        public override bool open(string address)
        {
            try
            {
                client = new TcpClient();
                if (!client.ConnectAsync(address, port).Wait(CONNECT_TIMEOUT_MS) || !client.Connected)
                {
                    client.Close();
                    return false;
                }
                client.NoDelay = true;
                stream = client.GetStream();
            }
            catch (Exception)
            {
                return false;
            }
            startReader();
            return true;
        }

        public override void close()
        {
            base.close();
            try
            {
                if (client != null) client.Close();
            }
            catch (Exception)
            {
            }
            client = null;
        }
    }
}
