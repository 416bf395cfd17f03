namespace PelbeTo.Imaging.Quantisers
{
    using System;
    using System.Collections.Generic;
    using System.Drawing;
    using System.Drawing.Imaging;

    public class OctreeQuantiser : Quantiser
    {
        private Octree _octree;

        private int _maxColours;

        public OctreeQuantiser(int maxColours)
            : base(false)
        {
            if (maxColours > 256)
            {
                throw new ArgumentOutOfRangeException("maxColours", maxColours, "The number of colours should be less than or equal to 256");
            }

            // We quantise to maxColours - 1 to leave space for the single transparent color, each pixel will get a palette
            // index from 0 to maxColours - 2, with maxColours - 1 being used for the transparency color.
            this._octree = new Octree();
            // With 256 requested, _maxColours becomes 255, which is the transparent index; visible
            // colours are limited below it.
            this._maxColours = maxColours - 1;
        }

        protected override void OnInitialQuantisePixel(Color pixel)
        {
            this._octree.AddColour(pixel);
        }

        protected override byte OnQuantisePixel(Color pixel)
        {
            // The last colour in the palette is the transparent color.
            byte index = (byte)this._maxColours;

            // Pixels with alpha 0 skip the tree lookup and always map to the reserved transparent
            // index.
            if (pixel.A > 0)
            {
                index = (byte)this._octree.GetPaletteIndex(pixel);
            }

            return index;
        }

        protected override ColorPalette OnGetPalette(ColorPalette original)
        {
            // Palletise is asked for _maxColours - 1 leaves, so with 256 requested at most 254
            // visible entries are filled.
            List<Color> palette = this._octree.Palletise(this._maxColours - 1);

            for (int index = 0; index < palette.Count; index++)
            {
                original.Entries[index] = palette[index];
            }

            // Add the transparent color
            original.Entries[this._maxColours] = Color.FromArgb(0, 0, 0, 0);

            return original;
        }
    }
}
