// A stand-in for a scaler device, written from what CommonLib/Scaler.cs sends and expects. It is
// no model of a real unit: it keeps what is written and returns what it keeps, over TCP and over a
// pseudo-terminal, so that the suite can run where no device exists.
using System;
using System.Collections.Generic;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;

namespace ScalerDevice
{
    /// <summary>
    /// One resolution table entry as the unit keeps it: the data of the two 32-byte blocks that
    /// Scaler reads and writes as block type 1, packet 0 and packet 1.
    /// Block0: name [0..23], flags [24], HFreq 24-bit little-endian [25..27], VTotal [28..29],
    /// sync polarity [30] (PP=0, NP=1, PN=2, NN=3).
    /// Block1: HTotal, HSync, VSync, width, height, HPos and VPos as 16-bit little-endian from [2].
    /// </summary>
    public class ResolutionEntry
    {
        public byte[] Block0 = new byte[32];
        public byte[] Block1 = new byte[32];

        public string Name
        {
            get { return Encoding.ASCII.GetString(Block0, 0, 24).TrimEnd(' ', '\0'); }
        }
    }

    /// <summary>
    /// The unit's state and its answers. Native frames ("F", hex pairs, checksum, CR) read or
    /// write one value and are answered with a 20-character frame that echoes request bytes 1-4.
    /// OEM frames ('S', length, operation ...) read a block (A2), write a block (22), erase the
    /// resolution table (24) or reset the unit (04, no answer). Each answer follows the request
    /// after REPLY_DELAY_MS, as a unit on a serial line would; the first answer on a new link
    /// after FIRST_REPLY_DELAY_MS, since the host, starting cold, takes longer to take its first
    /// message off the queue after sending it.
    /// </summary>
    public class Device : IDisposable
    {
        const int REPLY_DELAY_MS = 5;
        const int FIRST_REPLY_DELAY_MS = 100;
        const int BLOCK_LEN = 32;
        const int LBL_LEN = 24;
        const int EDID_MEMORIES = 8;
        const int EDID_LEN = 256;

        const int CMD_RESOLUTIONS = 216;
        const int CMD_OUTPUT_RES = 131;
        /// <summary>The output resolution until one is written: entry 6 (1-based) of the table, 1920x1080@60.</summary>
        const int OUTPUT_RES = 6;
        const int CMD_CHIP = 404;
        const int CMD_CONNECTOR = 405;
        const int CMD_PRESET_SELECT = 0x225;
        const int CMD_PRESET_RECALL = 0x226;
        const int CMD_PRESET_STORE = 0x227;
        const int CMD_LBL_POINTER = 0x24B;
        const int CMD_LBL_CHAR = 0x24C;
        const int CMD_TALLY_POINTER = 0x261;
        const int CMD_TALLY_PRESET = 0x262;
        const int NO_CONNECTOR = 0xFF;

        const byte OP_READ_BLOCK = 0xA2;
        const byte OP_WRITE_BLOCK = 0x22;
        const byte OP_ERASE = 0x24;
        const byte OP_RESET = 0x04;
        const int TYPE_RESOLUTION = 1;
        const int TYPE_GAMMA = 4;
        const int TYPE_EDID = 7;

        static readonly byte[] ACK = { 0x53, 0x02, 0x40, 0x95 };
        static readonly byte[] ERASE_ACK = { 0x53, 0x02, 0x40, 0x95, 0x00 };

        /// <summary>
        /// Identity values by command: 210 firmware version, 196 product type, 562 variant of the
        /// 8000 family, 194 board type, 211-213 firmware date, 217 test cards, 335 logos. The
        /// resolution count (216) is the length of Resolutions.
        /// </summary>
        public Dictionary<int, int> Identity = new Dictionary<int, int>
        {
            { 210, 360 }, { 196, 126 }, { 562, 1 }, { 194, 2 },
            { 211, 2012 }, { 212, 5 }, { 213, 8 }, { 217, 4 }, { 335, 2 }
        };

        /// <summary>
        /// The I/O map read by the scan: source address -> index into clsGlobal.CONN_text
        /// (405). Addresses not in the map answer 0xFF, no connector.
        /// </summary>
        public Dictionary<int, int> Inputs = new Dictionary<int, int>
        {
            { 16, 0 }, { 17, 1 }, { 48, 48 }, { 64, 64 }, { 80, 80 }, { 96, 96 }, { 192, 192 }
        };

        public List<ResolutionEntry> Resolutions = new List<ResolutionEntry>();
        public byte[][] Edid = new byte[EDID_MEMORIES][];
        public byte[] Gamma = new byte[256];
        /// <summary>Every OEM block write (22) as received, 'S' and length included, in order; lock it to read.</summary>
        public List<byte[]> Blocks = new List<byte[]>();
        /// <summary>One line per frame received; lock it to read while the device runs.</summary>
        public List<string> Log = new List<string>();
        internal bool Verbose;

        readonly object sync = new object();
        readonly string address;
        readonly int port;
        Dictionary<(int, int, int), int> winValues = new Dictionary<(int, int, int), int>();
        Dictionary<(int, int), int> srcValues = new Dictionary<(int, int), int>();
        readonly Dictionary<(int, int, int), byte[]> otherBlocks = new Dictionary<(int, int, int), byte[]>();
        readonly Dictionary<int, char[]> labels = new Dictionary<int, char[]>();
        readonly Dictionary<int, int> labelPointers = new Dictionary<int, int>();
        readonly int[] tallyPresets = new int[8];
        int tallyPointer;
        int selectedPreset;
        readonly Dictionary<int, (Dictionary<(int, int, int), int>, Dictionary<(int, int), int>)> presets =
            new Dictionary<int, (Dictionary<(int, int, int), int>, Dictionary<(int, int), int>)>();

        TcpListener listener;
        readonly List<TcpClient> clients = new List<TcpClient>();
        Pty pty;
        volatile bool stopped;

        public Device(string address = "127.0.0.1", int port = 10001)
        {
            this.address = address;
            this.port = port;
            for (int m = 0; m < EDID_MEMORIES; m++)
            {
                Edid[m] = new byte[EDID_LEN];
                for (int i = 1; i < 7; i++) Edid[m][i] = 0xFF;
            }
            for (int i = 0; i < Gamma.Length; i++) Gamma[i] = (byte)i;
            AddMode("640x480@60", 31469, 800, 525, 96, 2, 640, 480, 144, 35, 3);
            AddMode("800x600@60", 37879, 1056, 628, 128, 4, 800, 600, 216, 27, 0);
            AddMode("1024x768@60", 48363, 1344, 806, 136, 6, 1024, 768, 296, 35, 3);
            AddMode("1280x720@60", 45000, 1650, 750, 40, 5, 1280, 720, 260, 25, 0);
            AddMode("1280x1024@60", 63981, 1688, 1066, 112, 3, 1280, 1024, 360, 41, 0);
            AddMode("1920x1080@60", 67500, 2200, 1125, 44, 5, 1920, 1080, 192, 41, 0);
        }

        void AddMode(string name, int hfreq, int htotal, int vtotal, int hsync, int vsync, int width, int height, int hpos, int vpos, int pol)
        {
            ResolutionEntry r = new ResolutionEntry();
            byte[] n = Encoding.ASCII.GetBytes(name.PadRight(LBL_LEN));
            Array.Copy(n, r.Block0, LBL_LEN);
            Put(r.Block0, 25, hfreq, 3);
            Put(r.Block0, 28, vtotal, 2);
            r.Block0[30] = (byte)pol;
            int[] sizes = { htotal, hsync, vsync, width, height, hpos, vpos };
            for (int i = 0; i < sizes.Length; i++) Put(r.Block1, 2 + 2 * i, sizes[i], 2);
            Resolutions.Add(r);
        }

        static void Put(byte[] b, int at, int val, int len)
        {
            for (int i = 0; i < len; i++) b[at + i] = (byte)(val >> (8 * i));
        }

        /// <summary>Starts listening on TCP and returns once the port is open.</summary>
        public void Start()
        {
            listener = new TcpListener(IPAddress.Parse(address), port);
            listener.Server.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, true);
            listener.Start();
            Thread t = new Thread(Accept);
            t.IsBackground = true;
            t.Start();
        }

        /// <summary>Serves the same protocol on a new pseudo-terminal; returns its /dev/pts name.</summary>
        public string StartPty()
        {
            pty = new Pty();
            Link link = new Link(this, pty.Write);
            pty.Start(link.Feed, () => stopped);
            return pty.Name;
        }

        public int Value(int output, int window, int cmd)
        {
            lock (sync)
            {
                int v;
                return winValues.TryGetValue((output, window, cmd), out v) ? v : 0;
            }
        }

        public int SourceValue(int chip, int cmd)
        {
            lock (sync)
            {
                int v;
                return srcValues.TryGetValue((chip, cmd), out v) ? v : 0;
            }
        }

        public void SetValue(int output, int window, int cmd, int value)
        {
            lock (sync) winValues[(output, window, cmd)] = value;
        }

        public string Label(int chip)
        {
            lock (sync) return new string(LabelOf(chip));
        }

        char[] LabelOf(int chip)
        {
            char[] l;
            if (!labels.TryGetValue(chip, out l))
            {
                l = new string(' ', LBL_LEN).ToCharArray();
                labels[chip] = l;
            }
            return l;
        }

        public void Dispose()
        {
            stopped = true;
            if (listener != null) listener.Stop();
            lock (clients)
            {
                foreach (TcpClient c in clients) Close(c);
                clients.Clear();
            }
            if (pty != null) pty.Close();
        }

        static void Close(TcpClient c)
        {
            try { c.Client.Shutdown(SocketShutdown.Both); } catch (Exception) { }
            c.Close();
        }

        void Accept()
        {
            while (!stopped)
            {
                TcpClient c;
                try { c = listener.AcceptTcpClient(); }
                catch (Exception) { return; }
                c.NoDelay = true;
                lock (clients) clients.Add(c);
                Thread t = new Thread(() => Serve(c));
                t.IsBackground = true;
                t.Start();
            }
        }

        void Serve(TcpClient c)
        {
            byte[] buf = new byte[512];
            try
            {
                NetworkStream s = c.GetStream();
                Link link = new Link(this, r => s.Write(r, 0, r.Length));
                int n;
                while (!stopped && (n = s.Read(buf, 0, buf.Length)) > 0)
                    for (int i = 0; i < n; i++) link.Feed(buf[i]);
            }
            catch (Exception) { }
            lock (clients) clients.Remove(c);
            Close(c);
        }

        void AddLog(string line)
        {
            lock (Log) Log.Add(line);
            if (Verbose) Console.WriteLine(line);
        }

        /// <summary>
        /// Answers a native frame, given as the hex text between "F" and CR. A read (84) is 5
        /// bytes: src, window, output nibble | cmd high, cmd low; a write (04) adds a 24-bit
        /// big-endian value. Frames with a wrong checksum or length are dropped unanswered.
        /// </summary>
        byte[] Native(string hex)
        {
            byte[] b = new byte[hex.Length / 2];
            try
            {
                for (int i = 0; i < b.Length; i++) b[i] = Convert.ToByte(hex.Substring(2 * i, 2), 16);
            }
            catch (Exception) { return null; }
            if (hex.Length % 2 != 0 || b.Length < 6) return null;
            byte sum = 0;
            for (int i = 0; i < b.Length - 1; i++) sum += b[i];
            if (sum != b[b.Length - 1]) return null;

            int src = b[1], win = b[2], output = b[3] >> 4, cmd = ((b[3] & 0x0F) << 8) + b[4];
            int val;
            lock (sync)
            {
                if (b[0] == 0x84 && b.Length == 6)
                {
                    val = Read(output, win, src, cmd);
                    AddLog(string.Format("R out={0} win={1} src={2} cmd={3} val={4}", output, (char)win, src, cmd, val));
                }
                else if (b[0] == 0x04 && b.Length == 9)
                {
                    val = (b[5] << 16) + (b[6] << 8) + b[7];
                    AddLog(string.Format("W out={0} win={1} src={2} cmd={3} val={4}", output, (char)win, src, cmd, val));
                    Write(output, win, src, cmd, val);
                }
                else return null;
            }
            byte[] r = { 0x04, b[1], b[2], b[3], b[4], (byte)(val >> 16), (byte)(val >> 8), (byte)val, 0 };
            StringBuilder reply = new StringBuilder("F");
            for (int i = 0; i < r.Length - 1; i++)
            {
                r[8] += r[i];
                reply.Append(r[i].ToString("X2"));
            }
            reply.Append(r[8].ToString("X2")).Append('\r');
            return Encoding.ASCII.GetBytes(reply.ToString());
        }

        int Read(int output, int win, int src, int cmd)
        {
            int v;
            switch (cmd)
            {
                case CMD_RESOLUTIONS: return Resolutions.Count;
                case CMD_CHIP: return Inputs.ContainsKey(src) ? src : NO_CONNECTOR;
                case CMD_CONNECTOR: return Inputs.TryGetValue(src, out v) ? v : NO_CONNECTOR;
                case CMD_LBL_POINTER: return labelPointers.TryGetValue(src, out v) ? v : 0;
                case CMD_LBL_CHAR: return LabelOf(src)[labelPointers.TryGetValue(src, out v) ? v : 0];
                case CMD_TALLY_POINTER: return tallyPointer;
                case CMD_TALLY_PRESET: return tallyPointer >= 1 && tallyPointer <= tallyPresets.Length ? tallyPresets[tallyPointer - 1] : 0;
            }
            if (src == 0 && Identity.TryGetValue(cmd, out v)) return v;
            if (src != 0) return srcValues.TryGetValue((src, cmd), out v) ? v : 0;
            if (winValues.TryGetValue((output, win, cmd), out v)) return v;
            return cmd == CMD_OUTPUT_RES ? OUTPUT_RES : 0;
        }

        /// <summary>
        /// Stores a written value under the window and, when the frame names a source, under that
        /// source too (window writes carry the window's current source). Label, tally and preset
        /// commands act on their own state.
        /// </summary>
        void Write(int output, int win, int src, int cmd, int val)
        {
            switch (cmd)
            {
                case CMD_LBL_POINTER:
                    if (val >= 0 && val < LBL_LEN) labelPointers[src] = val;
                    return;
                case CMD_LBL_CHAR:
                    int p;
                    LabelOf(src)[labelPointers.TryGetValue(src, out p) ? p : 0] = (char)(val & 0xFF);
                    return;
                case CMD_TALLY_POINTER:
                    tallyPointer = val;
                    return;
                case CMD_TALLY_PRESET:
                    if (tallyPointer >= 1 && tallyPointer <= tallyPresets.Length) tallyPresets[tallyPointer - 1] = val;
                    return;
                case CMD_PRESET_SELECT:
                    selectedPreset = val;
                    break;
                case CMD_PRESET_STORE:
                    presets[selectedPreset] = (new Dictionary<(int, int, int), int>(winValues), new Dictionary<(int, int), int>(srcValues));
                    break;
                case CMD_PRESET_RECALL:
                    if (presets.ContainsKey(selectedPreset))
                    {
                        winValues = new Dictionary<(int, int, int), int>(presets[selectedPreset].Item1);
                        srcValues = new Dictionary<(int, int), int>(presets[selectedPreset].Item2);
                    }
                    break;
            }
            winValues[(output, win, cmd)] = val;
            if (src != 0) srcValues[(src, cmd)] = val;
        }

        /// <summary>
        /// Answers an OEM frame, given without its leading 'S': f[0] is the length, f[1] the
        /// operation, then block type, number (2 bytes), packet (2 bytes), data and a last byte.
        /// </summary>
        byte[] Oem(byte[] f)
        {
            if (f.Length < 2) return null;
            AddLog("OEM " + BitConverter.ToString(f, 1).Replace('-', ' '));
            int type = f.Length > 2 ? f[2] : 0;
            int num = f.Length > 4 ? f[3] + (f[4] << 8) : 0;
            int pak = f.Length > 6 ? f[5] + (f[6] << 8) : 0;
            lock (sync)
            {
                switch (f[1])
                {
                    case OP_READ_BLOCK:
                        byte[] r = new byte[41];
                        r[0] = 0x53;
                        r[1] = 0x27;
                        r[2] = OP_WRITE_BLOCK;
                        Array.Copy(f, 2, r, 3, Math.Min(5, f.Length - 2));
                        Array.Copy(Fetch(type, num, pak), 0, r, 8, BLOCK_LEN);
                        r[40] = 0x3F;
                        return r;
                    case OP_WRITE_BLOCK:
                        byte[] frame = new byte[f.Length + 1];
                        frame[0] = 0x53;
                        Array.Copy(f, 0, frame, 1, f.Length);
                        lock (Blocks) Blocks.Add(frame);
                        if (f.Length > 8)
                        {
                            byte[] data = new byte[f.Length - 8];
                            Array.Copy(f, 7, data, 0, data.Length);
                            Store(type, num, pak, data);
                        }
                        return ACK;
                    case OP_ERASE:
                        Resolutions.Clear();
                        return ERASE_ACK;
                }
            }
            return null;
        }

        byte[] Fetch(int type, int num, int pak)
        {
            byte[] b = new byte[BLOCK_LEN];
            byte[] kept;
            if (type == TYPE_RESOLUTION)
            {
                if (num < Resolutions.Count && pak < 2) return pak == 0 ? Resolutions[num].Block0 : Resolutions[num].Block1;
            }
            else if (type == TYPE_EDID)
            {
                if (num < EDID_MEMORIES && (pak + 1) * BLOCK_LEN <= EDID_LEN) Array.Copy(Edid[num], pak * BLOCK_LEN, b, 0, BLOCK_LEN);
            }
            else if (type == TYPE_GAMMA)
            {
                if ((pak + 1) * BLOCK_LEN <= Gamma.Length) Array.Copy(Gamma, pak * BLOCK_LEN, b, 0, BLOCK_LEN);
            }
            else if (otherBlocks.TryGetValue((type, num, pak), out kept)) return kept;
            return b;
        }

        /// <summary>
        /// Keeps a written block. Resolution entries grow the table up to the entry written, so
        /// an erase followed by entries 0..n-1 leaves a table of n entries.
        /// </summary>
        void Store(int type, int num, int pak, byte[] data)
        {
            byte[] b = new byte[BLOCK_LEN];
            Array.Copy(data, b, Math.Min(data.Length, BLOCK_LEN));
            if (type == TYPE_RESOLUTION)
            {
                if (pak > 1) return;
                while (Resolutions.Count <= num) Resolutions.Add(new ResolutionEntry());
                if (pak == 0) Resolutions[num].Block0 = b; else Resolutions[num].Block1 = b;
            }
            else if (type == TYPE_EDID)
            {
                if (num < EDID_MEMORIES && (pak + 1) * BLOCK_LEN <= EDID_LEN) Array.Copy(b, 0, Edid[num], pak * BLOCK_LEN, BLOCK_LEN);
            }
            else if (type == TYPE_GAMMA)
            {
                if ((pak + 1) * BLOCK_LEN <= Gamma.Length) Array.Copy(b, 0, Gamma, pak * BLOCK_LEN, BLOCK_LEN);
            }
            else otherBlocks[(type, num, pak)] = b;
        }

        /// <summary>
        /// Splits one link's byte stream into frames: "F" up to CR, or 'S', a length byte and that
        /// many bytes. Other bytes between frames are skipped.
        /// </summary>
        class Link
        {
            const int MAX_NATIVE = 40;
            readonly Device device;
            readonly Action<byte[]> send;
            readonly List<byte> frame = new List<byte>();
            int kind;
            bool answered;

            public Link(Device device, Action<byte[]> send)
            {
                this.device = device;
                this.send = send;
            }

            public void Feed(byte c)
            {
                byte[] reply = null;
                switch (kind)
                {
                    case 0:
                        if (c == 'F' || c == 'S')
                        {
                            kind = c;
                            frame.Clear();
                        }
                        return;
                    case 'F':
                        if (c != '\r')
                        {
                            frame.Add(c);
                            if (frame.Count > MAX_NATIVE) kind = 0;
                            return;
                        }
                        kind = 0;
                        reply = device.Native(Encoding.ASCII.GetString(frame.ToArray()));
                        break;
                    case 'S':
                        frame.Add(c);
                        if (frame.Count < frame[0] + 1) return;
                        kind = 0;
                        reply = device.Oem(frame.ToArray());
                        break;
                }
                if (reply == null) return;
                Thread.Sleep(answered ? REPLY_DELAY_MS : FIRST_REPLY_DELAY_MS);
                answered = true;
                try { send(reply); }
                catch (Exception) { }
            }
        }
    }
}
