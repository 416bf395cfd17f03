// Part of the stand-in for a scaler device, written from what CommonLib/Scaler.cs sends and
// expects: the pseudo-terminal that serves the Serial path.
using System;
using System.Runtime.InteropServices;
using System.Threading;

namespace ScalerDevice
{
    /// <summary>
    /// A pseudo-terminal in raw mode. The device reads and writes the master side; the host opens
    /// the slave (/dev/pts/N) as its serial port. The device keeps the slave open itself, so that
    /// the line survives a host closing and opening it again.
    /// </summary>
    class Pty
    {
        const int O_RDWR = 2;
        const int O_NOCTTY = 0x100;
        const int TCSANOW = 0;
        const short POLLIN = 1;
        const int POLL_MS = 200;

        [StructLayout(LayoutKind.Sequential)]
        struct PollFd
        {
            public int fd;
            public short events;
            public short revents;
        }

        [DllImport("libc", SetLastError = true)] static extern int posix_openpt(int flags);
        [DllImport("libc")] static extern int grantpt(int fd);
        [DllImport("libc")] static extern int unlockpt(int fd);
        [DllImport("libc")] static extern IntPtr ptsname(int fd);
        [DllImport("libc")] static extern int open(string path, int flags);
        [DllImport("libc")] static extern int close(int fd);
        [DllImport("libc")] static extern int tcgetattr(int fd, byte[] termios);
        [DllImport("libc")] static extern void cfmakeraw(byte[] termios);
        [DllImport("libc")] static extern int tcsetattr(int fd, int action, byte[] termios);
        [DllImport("libc")] static extern int poll(ref PollFd fds, uint nfds, int timeout);
        [DllImport("libc")] static extern IntPtr read(int fd, byte[] buf, IntPtr count);
        [DllImport("libc")] static extern IntPtr write(int fd, byte[] buf, IntPtr count);

        public string Name;
        int master = -1;
        int slave = -1;
        Thread reader;

        public Pty()
        {
            master = posix_openpt(O_RDWR | O_NOCTTY);
            if (master < 0 || grantpt(master) != 0 || unlockpt(master) != 0)
                throw new InvalidOperationException("No pseudo-terminal could be opened.");
            Name = Marshal.PtrToStringAnsi(ptsname(master));
            slave = open(Name, O_RDWR | O_NOCTTY);
            byte[] termios = new byte[256];
            if (slave < 0 || tcgetattr(slave, termios) != 0)
                throw new InvalidOperationException("Can't set up " + Name + ".");
            cfmakeraw(termios);
            tcsetattr(slave, TCSANOW, termios);
        }

        /// <summary>Hands every byte from the host to feed until stop returns true.</summary>
        public void Start(Action<byte> feed, Func<bool> stop)
        {
            reader = new Thread(() =>
            {
                byte[] buf = new byte[512];
                PollFd p = new PollFd();
                p.fd = master;
                p.events = POLLIN;
                while (!stop())
                {
                    if (poll(ref p, 1, POLL_MS) <= 0) continue;
                    int n = (int)read(master, buf, (IntPtr)buf.Length);
                    if (n <= 0)
                    {
                        Thread.Sleep(POLL_MS);
                        continue;
                    }
                    for (int i = 0; i < n; i++) feed(buf[i]);
                }
            });
            reader.IsBackground = true;
            reader.Start();
        }

        public void Write(byte[] b)
        {
            byte[] rest = b;
            while (rest.Length > 0)
            {
                int n = (int)write(master, rest, (IntPtr)rest.Length);
                if (n <= 0) return;
                rest = new byte[rest.Length - n];
                Array.Copy(b, b.Length - rest.Length, rest, 0, rest.Length);
            }
        }

        /// <summary>Waits for the reader to see the stop flag, then closes both sides.</summary>
        public void Close()
        {
            if (reader != null) reader.Join(2 * POLL_MS + 100);
            if (slave >= 0) close(slave);
            if (master >= 0) close(master);
            slave = master = -1;
        }
    }
}
