/*
 * Shrinks a bitmap until the IImageEncoder's output is smaller than a target byte count. Optimise
 * first caps the size at maxWidth × maxHeight. It then binary-searches the width, resampling the
 * original bitmap and measuring it through Load then Calculate, and finally steps the width down
 * until the output fits. Each return hands back the encoder's Image, that is, the encoded version
 * of the last size tried.
 */
using System;
using System.Drawing;
using System.Drawing.Imaging;

namespace PelbeTo.Imaging.Optimisers
{
    public class FileSizeOptimiser
    {
        IImageEncoder _encoder;
        int _targetFileSize;
        Bitmap _bitmap;
        int _fileSizeThreshold;


        /// <summary>
        /// The defaults aim below 270000 bytes and accept any size up to 3000 bytes under it as
        /// close enough.
        /// </summary>
        public FileSizeOptimiser(IImageEncoder encoder, Bitmap bitmap, int targetFileSize = 270000, int fileSizeThreshold = 3000)
        {
            this._encoder = encoder;
            this._targetFileSize = targetFileSize;
            this._bitmap = bitmap;
            this._fileSizeThreshold = fileSizeThreshold;
        }

        public Bitmap Optimise(int maxWidth = 2048, int maxHeight = 2048)
        {
            Bitmap image = this.LimitImageDimensions(this._bitmap, maxWidth, maxHeight);

            this._encoder.Load(image);
            int fileSize = this._encoder.Calculate();

            // An image already under the target is returned at its capped size without searching.
            if (fileSize < this._targetFileSize)
            {
                return this._encoder.Image;
            }

            int minWidth = 0;
            int maxWidthToTry = image.Width;
            int tmpWidth = maxWidthToTry;

            while (minWidth < maxWidthToTry)
            {
                int delta = fileSize - this._targetFileSize;
                // Close enough means strictly between target - threshold and target, which is
                // 267001 to 269999 bytes with the defaults. On the first pass fileSize is still
                // the capped image's, which is not below the target, so this check cannot end the
                // search before a resize.
                bool isWithinThreshold = delta > -this._fileSizeThreshold && delta < 0;

                if (isWithinThreshold)
                {
                    break;
                }

                // Rounds the midpoint up, so the loop always ends: when the image fits minWidth
                // grows, otherwise maxWidthToTry drops below tmpWidth.
                tmpWidth = (minWidth + maxWidthToTry + 1) / 2;

                // Every trial is resampled from the original bitmap, not from the previous trial.
                image = this.ResizeImage(this._bitmap, tmpWidth);
                this._encoder.Load(image);
                fileSize = this._encoder.Calculate();

                System.Diagnostics.Debug.WriteLine(String.Format("Size = {0}  {1}x{2}  r={3}", fileSize, image.Width, image.Height, (double)image.Height / (double)image.Width));

                if (fileSize > this._targetFileSize)
                {
                    maxWidthToTry = tmpWidth - 1;
                }
                else
                {
                    minWidth = tmpWidth;
                }
            }

            // The search can end on a width that encodes above the target, so the width is lowered
            // one step at a time until the output fits.
            while (fileSize > this._targetFileSize)
            {
                image = this.ResizeImage(this._bitmap, tmpWidth = tmpWidth - 1);
                this._encoder.Load(image);
                fileSize = this._encoder.Calculate();
            }

            return this._encoder.Image;
        }

        /// <summary>
        /// Scales down to fit both limits while keeping the aspect ratio, then always resamples. A
        /// 1000×5000 image with limits of 2048 has ratio 5, so height becomes 2048 and width 409,
        /// and ResizeImage turns that into 408×2040.
        /// </summary>
        private Bitmap LimitImageDimensions(Bitmap b, int maxWidth, int maxHeight)
        {
            var ratio = (double)b.Height / b.Width;
            var width = b.Width;
            var height = b.Height;

            if (b.Width > maxWidth)
            {
                width = maxWidth;
                height = (int)(width * ratio);
            }

            if (height > maxHeight)
            {
                height = maxHeight;
                width = (int)(height / ratio);
            }

            return this.ResizeImage(b, width);
        }

        /// <summary>
        /// The width is made even first, and the height follows from the source aspect ratio and is
        /// also made even. The new Bitmap uses the default 32-bit ARGB format.
        /// </summary>
        private Bitmap ResizeImage(Bitmap imageToResize, int destinationWidth)
        {
            destinationWidth = MakeEven(destinationWidth);
            var ratio = (double)imageToResize.Height / imageToResize.Width;
            var destinationHeight = (int)(destinationWidth * ratio);
            destinationHeight = MakeEven(destinationHeight);

            var image = new Bitmap(destinationWidth, destinationHeight);
            using (Graphics graphics = Graphics.FromImage(image))
            {
                graphics.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic;
                graphics.DrawImage(imageToResize, 0, 0, destinationWidth, destinationHeight);
            }

            return image;
        }

        /// <summary>
        /// Positive odd values drop by one; for example, 409 becomes 408.
        /// </summary>
        private static int MakeEven(int number)
        {
            if (number % 2 == 1)
            {
                number--;
            }

            return number;
        }
    }
}
