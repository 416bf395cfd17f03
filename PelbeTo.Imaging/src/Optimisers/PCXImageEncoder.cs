/*
 * Adapts PCXBitmap to IImageEncoder. Load quantises the bitmap immediately and drops any cached
 * bytes, Calculate encodes and caches them, and Save reuses that cache or encodes on demand. Load
 * must be called first.
 */
using System.Drawing;

namespace PelbeTo.Imaging.Optimisers
{
    public class PCXImageEncoder : IImageEncoder
    {
        Encoders.PCXBitmap _pcx;
        byte[] _data;

        public void Load(System.Drawing.Bitmap bitmap)
        {
            this._pcx = new Encoders.PCXBitmap(bitmap);
            this._data = null;
        }

        public int Calculate()
        {
            this._data = this._pcx.Save();
            return this._data.Length;
        }

        public byte[] Save()
        {
            if (this._data == null)
            {
                this.Calculate();
            }

            return this._data;
        }


        public Bitmap Image
        {
            get { return this._pcx.Image; }
        }
    }
}
