/*
 * One node of the colour octree. Internal nodes route a colour to one of eight children using one
 * bit of each channel, and leaves sum the channels and pixel count of every colour that reaches
 * them. Merging folds a node's children into it and makes it a leaf, palette construction gives
 * each leaf its average colour and an index, and lookup walks down to the first leaf.
 */
namespace PelbeTo.Imaging.Quantisers
{
    using System;
    using System.Collections.Generic;
    using System.Diagnostics;
    using System.Drawing;
    using System.Linq;

    public class OctreeNode
    {
        /// <summary>
        /// Levels 0–6 route on bits 7 down to 1, so colours that differ only in bit 0 of each
        /// channel share a leaf, e.g. (200,100,130) and (201,101,131).
        /// </summary>
        private static readonly Int32[] Mask = new[] { 0x80, 0x40, 0x20, 0x10, 0x08, 0x04, 0x02, 0x01 };
        private OctreeNode[] _children;
        private Boolean _isLeaf;
        private long _red;
        private long _green;
        private long _blue;
        private long _pixelCount;
        private int _paletteIndex;

        public OctreeNode[] Children
        {
            get
            {
                return this._children;
            }
        }

        public Boolean IsLeaf
        {
            get
            {
                return this._isLeaf;
            }

            private set
            {
                this._isLeaf = value;
            }
        }

        /// <summary>
        /// The node's own count plus its direct children's counts; Palletise sorts by this value.
        /// </summary>
        public long ActiveNodesPixelCount
        {
            get
            {
                return this._pixelCount + this.Children.Where(node => node != null).Sum(node => node._pixelCount);
            }
        }

        /// <summary>
        /// Level-7 nodes are leaves and only raise the tree's leaf count. Lower levels register in
        /// Levels and get eight empty child slots.
        /// </summary>
        public OctreeNode(int level, Octree octree)
        {
            if ((level < 0) || (level > 7))
            {
                throw new ArgumentOutOfRangeException("level", "The level should be 0 to 7!");
            }

            this.IsLeaf = (level == 7);

            if (this.IsLeaf)
            {
                octree.Leaves++;
                this._children = null;
            }
            else
            {
                octree.Levels[level].Add(this);
                this._children = new OctreeNode[8];
            }
        }

        /// <summary>
        /// Children are created only on the path of an added colour, so every leaf holds at least
        /// one pixel, which ConstructPalette relies on when it divides by the count.
        /// </summary>
        public void AddColour(Color pixel, int level, Octree octree)
        {
            if (this.IsLeaf)
            {
                this._red += pixel.R;
                this._green += pixel.G;
                this._blue += pixel.B;
                this._pixelCount++;
            }
            else
            {
                Int32 index = GetColourIndexAtLevel(ref pixel, level);
                OctreeNode child = this.Children[index];

                if (child == null)
                {
                    child = new OctreeNode(level + 1, octree);
                    this.Children[index] = child;
                }

                child.AddColour(pixel, level + 1, octree);
            }
        }

        /// <summary>
        /// Folds all children's sums and counts into this node, removes the children and makes the
        /// node a leaf. It returns the net leaf reduction, so merging three children into one leaf
        /// returns 2. Palletise reaches a level only after fully merging every deeper level, so the
        /// children here are leaves.
        /// </summary>
        public int MergeLeaves()
        {
            this._blue = this._green = this._red = 0;
            var leafMergeCount = 0;

            for (int index = 0; index < 8; index++)
            {
                OctreeNode child = this.Children[index];

                if (child != null)
                {
                    this._red += child._red;
                    this._green += child._green;
                    this._blue += child._blue;
                    this._pixelCount += child._pixelCount;
                    leafMergeCount++;

                    this.Children[index] = null;
                }
            }

            this.IsLeaf = true;

            return leafMergeCount - 1;
        }

        public void ConstructPalette(List<Color> palette, ref int paletteIndex)
        {
            if (this.IsLeaf)
            {
                // Indices follow depth-first child order 0 to 7. The colour is the truncated
                // average, so reds of 200 and 201 over two pixels give 200.
                this._paletteIndex = paletteIndex++;
                var color = Color.FromArgb((Int32)(this._red / this._pixelCount), (Int32)(this._green / this._pixelCount), (Int32)(this._blue / this._pixelCount));
                palette.Add(color);
            }
            else
            {
                foreach (OctreeNode child in this.Children)
                {
                    if (child != null)
                    {
                        child.ConstructPalette(palette, ref paletteIndex);
                    }
                }
            }
        }

        /// <summary>
        /// Descends by the colour's bits until it reaches a leaf, which after merging may sit above
        /// level 7. The colour must have been added earlier, or the child slot is empty.
        /// </summary>
        public int GetPaletteIndex(Color colour, int level)
        {
            var paletteIndex = this._paletteIndex;

            if (!this.IsLeaf)
            {
                Int32 index = GetColourIndexAtLevel(ref colour, level);
                OctreeNode child = this.Children[index];

                Debug.Assert(child != null, "child should never be null");

                paletteIndex = child.GetPaletteIndex(colour, level + 1);
            }

            return paletteIndex;
        }

        /// <summary>
        /// Packs bit 7 - level of red, green and blue into a child index 0–7. At level 0, the
        /// colour (200,100,130) has its red and blue bits set, giving 4 | 1 = 5.
        /// </summary>
        private static Int32 GetColourIndexAtLevel(ref Color pixel, int level)
        {
            return ((pixel.R & Mask[level]) == Mask[level] ? 4 : 0) | ((pixel.G & Mask[level]) == Mask[level] ? 2 : 0) | ((pixel.B & Mask[level]) == Mask[level] ? 1 : 0);
        }
    }
}
