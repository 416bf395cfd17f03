/*
 * Base for colour reduction to an 8-bit indexed Bitmap. Quantise copies the source as 32-bit ARGB
 * and, unless the quantiser is single-pass, feeds every pixel to OnInitialQuantisePixel. It then
 * asks OnGetPalette for the palette and maps each pixel through OnQuantisePixel into the output.
 * The palette is requested after the first pass, so subclasses can build it from what that pass
 * gathered, and each instance handles one image.
 */
namespace PelbeTo.Imaging.Quantisers
{
    using System;
    using System.Drawing;
    using System.Drawing.Imaging;

    public unsafe abstract class Quantiser
    {
        /// <summary>
        /// Set by the first Quantise call; any later call throws.
        /// </summary>
        private bool _processed = false;
        private bool _singlePass;

        public Quantiser(bool singlePass)
        {
            this._singlePass = singlePass;
        }

        public Bitmap Quantise(Bitmap source)
        {
            if (this._processed)
            {
                throw new InvalidOperationException("You must create a new instance for each image.");
            }

            this._processed = true;

            int height = source.Height;
            int width = source.Width;
            var bounds = new Rectangle(0, 0, width, height);
            // Cloning to Format32bppArgb gives every input the same 4-byte pixel layout, which
            // both passes read as ints. The clone is unlocked and disposed in finally, and the
            // source is left untouched.
            Bitmap output = source.Clone(bounds, PixelFormat.Format32bppArgb);
            var result = new Bitmap(width, height, PixelFormat.Format8bppIndexed);

            BitmapData outputData = null;

            // Lock the source 
            try
            {
                outputData = output.LockBits(bounds, ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb);

                if (!this._singlePass)
                {
                    this.FirstPass(outputData, width, height);
                }

                // Bitmap.Palette returns a copy, so the filled palette is assigned back. This
                // happens before the second pass because OnQuantisePixel may depend on indices
                // fixed here.
                result.Palette = this.OnGetPalette(result.Palette);

                this.SecondPass(outputData, result, width, height, bounds);
            }
            finally
            {
                output.UnlockBits(outputData);
                output.Dispose();
            }

            return result;
        }

        protected abstract byte OnQuantisePixel(Color pixel);

        protected abstract ColorPalette OnGetPalette(ColorPalette original);

        /// <summary>
        /// Reads each 32-bit pixel as an int, which Color.FromArgb decodes as ARGB, and moves
        /// between rows by Stride.
        /// </summary>
        protected virtual void FirstPass(BitmapData sourceData, int width, int height)
        {
            var sourceBuffer = (byte*)sourceData.Scan0.ToPointer();

            for (int row = 0; row < height; row++)
            {
                var pSourcePixel = (int*)sourceBuffer;

                for (int col = 0; col < width; col++, pSourcePixel++)
                {
                    this.OnInitialQuantisePixel(Color.FromArgb(*pSourcePixel));
                }

                sourceBuffer += sourceData.Stride;
            }
        }

        protected virtual void SecondPass(BitmapData sourceData, Bitmap output, int width, int height, Rectangle bounds)
        {
            BitmapData outputData = null;

            try
            {
                outputData = output.LockBits(bounds, ImageLockMode.WriteOnly, PixelFormat.Format8bppIndexed);

                var sourceBuffer = (byte*)sourceData.Scan0.ToPointer();
                var pPreviousPixel = (int*)sourceBuffer;
                var pOutputRow = (byte*)outputData.Scan0.ToPointer();
                var pOutputPixel = pOutputRow;

                // The first pixel is quantised up front so that pPreviousPixel has a value to
                // compare against. After that, consecutive identical ARGB values, even across
                // rows, reuse quantizedValue instead of calling OnQuantisePixel again.
                byte quantizedValue = this.OnQuantisePixel(Color.FromArgb(*pPreviousPixel));
                *pOutputPixel = quantizedValue;

                for (int row = 0; row < height; row++)
                {
                    var pCurrentPixel = (int*)sourceBuffer;

                    pOutputPixel = pOutputRow;
                    for (int col = 0; col < width; col++, pCurrentPixel++, pOutputPixel++)
                    {
                        if ((*pPreviousPixel != *pCurrentPixel))
                        {
                            quantizedValue = this.OnQuantisePixel(Color.FromArgb(*pCurrentPixel));
                            pPreviousPixel = pCurrentPixel;
                        }

                        *pOutputPixel = quantizedValue;
                    }

                    sourceBuffer += sourceData.Stride;
                    pOutputRow += outputData.Stride;
                }
            }
            finally
            {
                output.UnlockBits(outputData);
            }
        }

        /// <summary>
        /// Does nothing by default; single-pass quantisers never call it because the first pass is
        /// skipped.
        /// </summary>
        protected virtual void OnInitialQuantisePixel(Color pixel)
        {
        }
    }
}
