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

            Bitmap read = PCXBitmap.LoadFromStream(stream).Image;

            Assert.Equal(pcx.Image.Size, read.Size);
            for (int y = 0; y < read.Height; y += 3)
            {
                for (int x = 0; x < read.Width; x += 3)
                {
                    Assert.Equal(pcx.Image.GetPixel(x, y).ToArgb(), read.GetPixel(x, y).ToArgb());
                }
            }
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
            Assert.InRange(colours.Count, 2, 16);
        }

        [Fact]
        public void OptimiserBringsALargeImageUnderTargetAndKeepsAspect()
        {
            var encoder = new PCXImageEncoder();
            Bitmap image = new FileSizeOptimiser(encoder, Gradient(400, 300), 30000, 3000).Optimise();

            Assert.True(encoder.Save().Length <= 30000);
            Assert.True(image.Width < 400);
            Assert.InRange((double)image.Height / image.Width, 0.74, 0.76);
        }
    }
}
