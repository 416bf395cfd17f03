/*
 * Tests the PelbeTo imaging code: a PCX save and load round trip, a PCX whose header window does
 * not start at the origin, transparency kept through quantisation, the octree quantiser's colour
 * limit, and the file-size optimiser. Every test builds its source from Gradient, a noisy image
 * with many colours, so quantising and compressing have real work to do.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using PelbeTo.Imaging.Encoders;
using PelbeTo.Imaging.Optimisers;
using PelbeTo.Imaging.Quantisers;
using Xunit;

namespace WindowTools.Tests.Imaging
{
    public class ImagingTests
    {
        // A gradient with noise, so it has thousands of colours and compresses badly.
        private static Bitmap Gradient(int width, int height)
        {
            var bitmap = new Bitmap(width, height);
            for (int y = 0; y < height; y++)
            {
                for (int x = 0; x < width; x++)
                {
                    // Red follows x, green follows y, and blue is noise; for a width of 61 at x =
                    // 10, y = 5 this gives red 10 * 255 / 61 = 41 and blue (70 + 65) % 256 = 135.
                    bitmap.SetPixel(x, y, Color.FromArgb(x * 255 / width, y * 255 / height, (x * 7 + y * 13) % 256));
                }
            }
            return bitmap;
        }

        [Fact]
        public void PcxSavedAndLoadedKeepsSizeAndQuantisedColours()
        {
            var pcx = new PCXBitmap(Gradient(61, 40));
            var stream = new MemoryStream();
            pcx.Save(stream);

            // The reloaded image is compared with pcx.Image, the quantised image, because the PCX
            // holds palette colours and not the source's colours.
            AssertSameImage(pcx.Image, PCXBitmap.LoadFromStream(stream).Image);
        }

        private static void AssertSameImage(Bitmap expected, Bitmap read)
        {
            Assert.Equal(expected.Size, read.Size);
            // Checks every third pixel in each direction to keep the comparison short.
            for (int y = 0; y < read.Height; y += 3)
            {
                for (int x = 0; x < read.Width; x += 3)
                {
                    Assert.Equal(expected.GetPixel(x, y).ToArgb(), read.GetPixel(x, y).ToArgb());
                }
            }
        }

        [Fact]
        public void PcxWhoseWindowStartsAwayFromTheOriginLoadsAtTheWindowSize()
        {
            var pcx = new PCXBitmap(Gradient(61, 40));
            byte[] data = pcx.Save();
            // The window (Xmin, Ymin, Xmax, Ymax) is four words from offset 4: (10,5)-(70,44).
            ushort[] window = { 10, 5, 70, 44 };
            for (int i = 0; i < 4; i++)
            {
                // Each word takes two bytes, starting at offsets 4, 6, 8 and 10.
                BitConverter.GetBytes(window[i]).CopyTo(data, 4 + 2 * i);
            }

            AssertSameImage(pcx.Image, PCXBitmap.LoadFromStream(new MemoryStream(data)).Image);
        }

        [Fact]
        public void TransparentPixelsStayTransparentWhenQuantised()
        {
            Bitmap source = Gradient(20, 20);
            source.SetPixel(3, 4, Color.Transparent);

            Bitmap quantised = new PCXBitmap(source).Image;

            Assert.Equal(0, quantised.GetPixel(3, 4).A);
            // An ordinary pixel stays fully opaque.
            Assert.Equal(255, quantised.GetPixel(5, 5).A);
        }

        [Fact]
        public void QuantiserKeepsAtMostItsMaximumColours()
        {
            Bitmap quantised = new OctreeQuantiser(16).Quantise(Gradient(64, 64));

            var colours = new HashSet<int>();
            for (int y = 0; y < quantised.Height; y++)
            {
                for (int x = 0; x < quantised.Width; x++)
                {
                    colours.Add(quantised.GetPixel(x, y).ToArgb());
                }
            }
            // Quantising must leave at least two and at most sixteen distinct colours.
            Assert.InRange(colours.Count, 2, 16);
        }

        [Fact]
        public void OptimiserBringsALargeImageUnderTargetAndKeepsAspect()
        {
            var encoder = new PCXImageEncoder();
            Bitmap image = new FileSizeOptimiser(encoder, Gradient(400, 300), 30000, 3000).Optimise();

            // The encoder holds the optimiser's last result, which must fit within 30000 bytes.
            Assert.True(encoder.Save().Length <= 30000);
            Assert.True(image.Width < 400);
            // The source is 300 / 400 = 0.75 high for its width, and the result may differ from
            // that by at most 0.01.
            Assert.InRange((double)image.Height / image.Width, 0.74, 0.76);
        }
    }
}
