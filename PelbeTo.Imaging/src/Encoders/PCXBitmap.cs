/*
 * Reads and writes 8-bit, single-plane, run-length-encoded PCX images through GDI+ bitmaps.
 * Loading pulls the whole stream into a byte array, marshals its first 128 bytes into PCXHeader,
 * validates it, decodes the pixel rows into an 8bpp indexed Bitmap and then reads the 256-colour
 * palette from the last 768 bytes. Constructing from a Bitmap instead quantises it to 256 colours
 * and fills the header's size fields. Saving writes the marshalled header, then each row
 * run-length encoded on its own, then a marker byte and the palette. The decoder and encoder share
 * the RunFlag and RunLengthMask constants that define the byte format.
 */
namespace PelbeTo.Imaging.Encoders
{
    using System;
    using System.Collections.Generic;
    using System.IO;
    using System.Linq;
    using System.Runtime.InteropServices;
    using System.Drawing;
    using PelbeTo.Imaging.Quantisers;
    using System.Drawing.Imaging;

    public enum PCXManufacturer : byte
    {
        ZSoftPCX = 10
    }

    public enum PCXVersion : byte
    {
        Version3_0 = 5,
        Version2_8_DefaultPalette = 3,
        Version2_8_Palette = 2,
        Version2_5 = 0
    }

    public enum PCXEncoding : byte
    {
        None = 0,
        RLE = 1,
    }

    /// <summary>
    /// Inclusive pixel bounds: width is Xmax - Xmin + 1 and height is Ymax - Ymin + 1, so a 640×480
    /// image has Xmax 639 and Ymax 479.
    /// </summary>
    public struct PCXWindow
    {
        public UInt16 Xmin;
        public UInt16 Ymin;
        public UInt16 Xmax;
        public UInt16 Ymax;
    }

    /// <summary>
    /// With Pack = 1 the fields marshal to exactly 128 bytes (4 single bytes, 8 for the window, 4
    /// for the resolutions, 48, 2, 8 and 54). That is the header size ReadImageData skips and
    /// WriteHeader fills.
    /// </summary>
    [StructLayout(LayoutKind.Sequential, Pack = 1)]
    public class PCXHeader
    {
        public PCXManufacturer Manufacturer;        // Always 10 = 0x0a
        public PCXVersion Version;                  // Always 5 = 0x05 
        public PCXEncoding Encoding;                // Always 1
        public byte BitsPerPixel;                   // How many bits per pixel per plane - should be 8
        public PCXWindow Window;                    // Window
        public UInt16 HDpi;                         // Horizontal resolution in dots per inch value = 0x0048 = 72
        public UInt16 VDpi;                         // Vertical resolution in dots per inch value = 0x0048 = 72
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 48)]
        public byte[] Colormap;                     // deprecated 16 colour index - set to 0
        public byte Reserved;                       // unused
        public byte NPlanes;                        // number of colour planes: This is 1 for a colormapped image. 
        public UInt16 BytesPerLine;                 // Should be an even number
        public UInt16 PaletteInfo;                  // how to interpret palette (1= colour, 2= grey ramp)
        public UInt16 HscreenSize;                  // mode specific, now unused
        public UInt16 VscreenSize;                  //  " " 
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 54)]
        public byte[] Filler;                       // must be ignored

        /// <summary>
        /// The defaults describe an 8-bit, one-plane, RLE, version-5 file. Window and BytesPerLine
        /// stay zero until PCXBitmap(Bitmap) sets them, and both arrays are sized to their
        /// marshalled lengths.
        /// </summary>
        public PCXHeader()
        {
            this.Manufacturer = PCXManufacturer.ZSoftPCX;
            this.Version = PCXVersion.Version3_0;
            this.Encoding = PCXEncoding.RLE;
            this.BitsPerPixel = 8;

            this.HDpi = 72;
            this.VDpi = 72;
            this.Colormap = new byte[48];
            this.NPlanes = 1;
            this.PaletteInfo = 1;
            this.Filler = new byte[54];
        }
    }

    public class PCXBitmap
    {
        private PCXHeader _header;
        private Bitmap _image;

        public PCXHeader Header
        {
            get { return this._header; }
            private set { this._header = value; }
        }

        public Bitmap Image
        {
            get { return this._image; }
            private set { this._image = value; }
        }


        /// <summary>
        /// For a 640×480 source the header gets Xmax 639, Ymax 479 and BytesPerLine 640, so rows
        /// carry no padding. The quantiser returns a new 8bpp indexed Bitmap, and that Bitmap is
        /// what Save encodes.
        /// </summary>
        public PCXBitmap(Bitmap bitmap)
        {
            this.Header = new PCXHeader();

            this.Header.Window.Xmax = (ushort)(bitmap.Width - 1);
            this.Header.Window.Ymax = (ushort)(bitmap.Height - 1);
            this.Header.BytesPerLine = (ushort)bitmap.Width;

            var quantiser = new OctreeQuantiser(256);
            this._image = quantiser.Quantise(bitmap);
        }

        /// <summary>
        /// Used only by the Load factories, which fill Header and Image through Load.
        /// </summary>
        private PCXBitmap() { }

        public static PCXBitmap LoadFromFile(string filename)
        {
            var pcx = new PCXBitmap();
            pcx.Load(filename);
            return pcx;
        }

        public static PCXBitmap LoadFromStream(Stream input)
        {
            var pcx = new PCXBitmap();
            pcx.Load(input);
            return pcx;
        }

        void Load(string filename)
        {
            using (System.IO.FileStream stream = System.IO.File.OpenRead(filename))
            {
                this.Load(stream);
            }
        }

        void Load(Stream input)
        {
            // Reading starts at offset 0 whatever the current position, so the stream must support
            // Seek and Length.
            input.Seek(0, SeekOrigin.Begin);

            var data = new byte[input.Length];
            input.Read(data, 0, data.Length);

            this.ReadHeader(data);

            this.ValidateHeader();

            this.ReadImageData(data);

            this.ReadPalette(data);
        }

        private void ReadHeader(byte[] data)
        {
            // The buffer must hold at least the marshalled header size, 128 bytes.
            if (data.Length < Marshal.SizeOf(typeof(PCXHeader)))
            {
                throw new FormatException("The PCX header is incomplete.");
            }

            // Pinning keeps the array at a fixed address while PtrToStructure copies the header
            // out of it. The handle is freed straight afterwards.
            GCHandle gch = GCHandle.Alloc(data, GCHandleType.Pinned);
            this._header = (PCXHeader)Marshal.PtrToStructure(gch.AddrOfPinnedObject(), typeof(PCXHeader));
            gch.Free();
        }


        private void ValidateHeader()
        {
            if (this._header.Manufacturer != PCXManufacturer.ZSoftPCX)
            {
                throw new FormatException("This is not a PCX file.");
            }

            if (this._header.Version != PCXVersion.Version3_0 && this._header.Version != PCXVersion.Version2_8_DefaultPalette && this._header.Version != PCXVersion.Version2_8_Palette && this._header.Version != PCXVersion.Version2_5)
            {
                throw new FormatException(string.Format("Unsupported PCX version: {0}", this._header.Version));
            }

            if (this._header.BitsPerPixel != 8)
            {
                throw new FormatException(string.Format("Unsupported PCX bits per pixel: {0} bits per pixel, we only support 8bit", this._header.BitsPerPixel));
            }

            // The window fields are ushort, so these sums run in int. Xmin 0 with Xmax 65535 gives
            // 65536 and is rejected, and an Xmax below Xmin gives a negative width.
            var width = this._header.Window.Xmax - this._header.Window.Xmin + 1;
            var height = this._header.Window.Ymax - this._header.Window.Ymin + 1;

            if (width < 0 || height < 0 || width > UInt16.MaxValue || height > UInt16.MaxValue)
            {
                throw new FormatException(string.Format("Invalid image dimensions: ({0},{1})-({2},{3})",
                    this._header.Window.Xmin,
                    this._header.Window.Ymin,
                    this._header.Window.Xmax,
                    this._header.Window.Ymax));
            }

            // Lines may carry padding beyond the visible width, but never fewer bytes than it.
            if (this._header.BytesPerLine < width)
            {
                throw new FormatException(string.Format("Invalid PCX bytes per line: {0} for an image width of {1}", this._header.BytesPerLine, width));
            }

            // BitsPerPixel is already known to be 8 here, so this passes only when NPlanes is 1.
            var bitDepth = this._header.BitsPerPixel * this._header.NPlanes;

            if (bitDepth != 8)
            {
                throw new FormatException(string.Format("Unsupported PCX bit depth: {0}", bitDepth));
            }
        }

        private unsafe void ReadImageData(byte[] data)
        {
            // Counts encoded bytes, not visible pixels: each line contributes BytesPerLine per
            // plane, padding included. This is exactly the number of bytes the row loop below
            // pulls from the decoder.
            var totalNumberOfPixels = (long)this._header.BytesPerLine * this._header.NPlanes * (1 + this._header.Window.Ymax - this._header.Window.Ymin);
            // The window is inclusive, so the bitmap is max minus min plus one each way; a
            // non-zero Xmin or Ymin only moves the window.
            var bitmapPixels = (long)(this._header.Window.Xmax - this._header.Window.Xmin + 1) * (this._header.Window.Ymax - this._header.Window.Ymin + 1);

            // Each pair of encoded bytes yields at most one full run of pixels.
            var encodedLength = (long)data.Length - 128;
            // The bound counts everything after the 128-byte header. A 1000-byte file leaves 872
            // bytes and allows at most (872 × 63 + 1) / 2 = 27468 pixels.
            var maxDecodablePixels = encodedLength <= 0 ? 0 : (encodedLength * MaxRunLength + 1) / 2;

            // Checked before the Bitmap is allocated, so dimensions that the file's bytes could
            // never fill are rejected without building the image.
            if (totalNumberOfPixels > maxDecodablePixels || bitmapPixels > maxDecodablePixels)
            {
                throw new FormatException("The PCX image data is too short for the image dimensions.");
            }

            this._image = new Bitmap(this._header.Window.Xmax - this._header.Window.Xmin + 1, this._header.Window.Ymax - this._header.Window.Ymin + 1, PixelFormat.Format8bppIndexed);

            BitmapData outputData = null;

            try
            {
                var bounds = new Rectangle(0, 0, this._image.Width, this._image.Height);
                outputData = this._image.LockBits(bounds, ImageLockMode.WriteOnly, PixelFormat.Format8bppIndexed);
                var outputRow = (byte*)outputData.Scan0.ToPointer();
                var pOutputPixel = outputRow;

                // The decoder is lazy, and one enumerator is shared by all rows, so a run may
                // continue from the end of one line into the next.
                var decoder = RLEDecoder(data, 128, totalNumberOfPixels);
                var iterator = decoder.GetEnumerator();

                for (int row = 0; row < this._image.Height; row++)
                {
                    pOutputPixel = outputRow;

                    for (int col = 0; col < this._image.Width; col++, pOutputPixel++)
                    {
                        iterator.MoveNext();
                        *pOutputPixel = iterator.Current;
                    }

                    // Padding bytes between the visible width and BytesPerLine are decoded and
                    // discarded.
                    for (int pad = this._image.Width; pad < this._header.BytesPerLine; pad++)
                    {
                        iterator.MoveNext();
                    }

                    // GDI+ pads rows in memory, so Stride can exceed the width and the row pointer
                    // moves by Stride, not by Width.
                    outputRow += outputData.Stride;
                }
            }
            finally
            {
                this._image.UnlockBits(outputData);
            }
        }

        /// <summary>
        /// Yields pixel bytes starting at imageOffset until at least totalNumberOfPixels have been
        /// produced. The last run may yield more than needed, and the caller simply stops pulling.
        /// For example, 0x12 yields one 0x12, while 0xC5 0x12 yields five.
        /// </summary>
        private static IEnumerable<byte> RLEDecoder(byte[] data, int imageOffset, long totalNumberOfPixels)
        {
            long index = 0;

            while (index < totalNumberOfPixels)
            {
                // If the bytes run out before enough pixels are produced, this raises
                // FormatException instead of reading past the array.
                if (imageOffset >= data.Length)
                {
                    throw new FormatException("The PCX image data ended unexpectedly.");
                }

                var value = data[imageOffset];

                byte runLength = 1;
                byte runValue = value;

                // Only bytes with both top bits set (0xC0–0xFF) start a run. A byte such as 0x80
                // or 0x40 is a literal pixel.
                var inRunLength = (RunFlag & value) == RunFlag;
                if (inRunLength)
                {
                    // A run header must be followed by its value byte.
                    if (imageOffset + 1 >= data.Length)
                    {
                        throw new FormatException("The PCX image data ended unexpectedly.");
                    }

                    // The low six bits give a count of 0–63 pixels. A count of 0 consumes both
                    // bytes and yields nothing.
                    runLength = (byte)(value & RunLengthMask);
                    runValue = data[++imageOffset];
                }

                imageOffset++;

                for (byte iRun = 0; iRun < runLength; iRun++)
                {
                    yield return runValue;
                }

                index += runLength;
            }

            yield break;
        }

        /// <summary>
        /// Reads the 256 RGB triples, 768 bytes, that end the file right after the byte at
        /// markerOffset. Each entry gets full opacity from Color.FromArgb(r, g, b).
        /// </summary>
        private void ReadPalette(byte[] data)
        {
            var markerOffset = data.Length - 768 - 1;
            var paletteOffset = markerOffset + 1;

            // Palette returns a copy, so the entries are filled on that copy and it is assigned
            // back at the end to take effect.
            var palette = this._image.Palette;

            for (int i = 0; i < 256; i++)
            {
                var j = paletteOffset + (i * 3);
                palette.Entries[i] = Color.FromArgb(data[j], data[j + 1], data[j + 2]);
            }

            this._image.Palette = palette;
        }

        /// <summary>
        /// Encodes into memory; PCXImageEncoder uses the length of this array as the file size.
        /// </summary>
        public byte[] Save()
        {
            using (var ms = new MemoryStream())
            {
                this.Save(ms);
                return ms.ToArray();
            }
        }

        public void Save(string fileName)
        {
            using (FileStream output = System.IO.File.Create(fileName))
            {
                this.Save(output);
            }
        }

        /// <summary>
        /// Header, pixel rows and palette are written in the order Load expects. Writing starts at
        /// offset 0, so the stream must be seekable.
        /// </summary>
        public void Save(Stream output)
        {
            output.Seek(0, SeekOrigin.Begin);

            this.WriteHeader(output);

            this.WriteRLEEncodedBytes(output);

            this.WritePalette(output);
        }

        private void WriteHeader(Stream output)
        {
            // The 128-byte buffer matches the marshalled header size, and the header is copied
            // into it while the buffer is pinned.
            var header = new byte[128];
            GCHandle gch = GCHandle.Alloc(header, GCHandleType.Pinned);
            Marshal.StructureToPtr(this._header, gch.AddrOfPinnedObject(), false);
            gch.Free();

            output.Write(header, 0, header.Length);
        }

        private void WritePalette(Stream output)
        {
            // 0x0C marks the palette. ReadPalette reads back 256 entries from the last 768 bytes,
            // so the palette round-trips only when it holds 256 entries.
            output.WriteByte(0x0C);

            foreach (var value in this._image.Palette.Entries)
            {
                output.WriteByte(value.R);
                output.WriteByte(value.G);
                output.WriteByte(value.B);
            }
        }

        /// <summary>
        /// Each row is encoded separately, so no run crosses a row boundary. Only Width pixels per
        /// row are written, which matches the BytesPerLine that PCXBitmap(Bitmap) sets.
        /// </summary>
        private unsafe void WriteRLEEncodedBytes(Stream output)
        {
            BitmapData inputData = null;

            try
            {
                var bounds = new Rectangle(0, 0, this._image.Width, this._image.Height);
                inputData = this._image.LockBits(bounds, ImageLockMode.ReadOnly, PixelFormat.Format8bppIndexed);
                var sourceBuffer = (byte*)inputData.Scan0.ToPointer();
                var pSourcePixel = sourceBuffer;

                for (int row = 0; row < this._image.Height; row++)
                {
                    pSourcePixel = sourceBuffer;
                    // EncodeRow advances the pointer by Width pixels. It is reset from
                    // sourceBuffer for every row because Stride may be larger than Width.
                    var rowBytes = EncodeRow(this._image, ref pSourcePixel);
                    output.Write(rowBytes, 0, rowBytes.Length);
                    sourceBuffer += inputData.Stride;
                }
            }
            finally
            {
                this._image.UnlockBits(inputData);
            }
        }

        /// <summary>
        /// A byte with both top bits set (RunFlag) is a run header whose low six bits
        /// (RunLengthMask) hold the count, so one run covers at most 63 pixels.
        /// </summary>
        static readonly byte RunFlag = 0xC0;
        static readonly byte RunLengthMask = 0x3F;
        static readonly byte MaxRunLength = RunLengthMask;

        /// <summary>
        /// Groups equal neighbouring pixels into runs of at most 63. A row of 70 pixels of value 5
        /// emits 0xFF 0x05 at the 63rd pixel and resets the count to 0. It then counts the
        /// remaining 7 pixels and flushes 0xC7 0x05 after the loop.
        /// </summary>
        private static unsafe byte[] EncodeRow(Bitmap image, ref byte* pSourcePixel)
        {
            var data = new List<byte>();

            byte index = *pSourcePixel++;
            byte runCount = 1;

            for (int col = 1; col < image.Width; col++, pSourcePixel++)
            {
                byte nextIndex = *pSourcePixel;

                if (nextIndex == index)
                {
                    runCount++;
                    if (runCount == MaxRunLength)
                    {
                        data.AddRange(Encode(nextIndex, runCount));
                        runCount = 0; // force write on next different pixel or end of row
                    }
                }
                else
                {
                    // A count of 0 means the previous run was already written when it reached 63.
                    if (runCount != 0)
                    {
                        data.AddRange(Encode(index, runCount));
                    }
                    index = nextIndex;
                    runCount = 1;
                }
            }

            if (runCount != 0)
            {
                data.AddRange(Encode(index, runCount));
            }

            return data.ToArray();
        }

        /// <summary>
        /// A single pixel below 0xC0 is written as itself; anything else needs a header byte. A
        /// lone 0xD0 becomes 0xC1 0xD0, and a run of four 0x07 becomes 0xC4 0x07.
        /// </summary>
        private static List<byte> Encode(byte index, byte runCount)
        {
            var data = new List<byte>();

            if (runCount == 1 && RunFlag != (RunFlag & index))
            {
                data.Add(index);
            }
            else
            {
                data.Add((byte)(runCount | RunFlag));
                data.Add(index);
            }

            return data;
        }
    }


}
