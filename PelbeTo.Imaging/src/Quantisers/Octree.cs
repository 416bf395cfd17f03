/*
 * Reduces a set of colours to a palette. AddColour sends each pixel from the root down to a
 * depth-7 leaf, and Palletise merges nodes from the deepest level upward until the leaf count
 * fits, then numbers the leaves into a palette. GetPaletteIndex maps a colour to the index of its
 * leaf. OctreeNode keeps Levels and Leaves up to date as nodes are created and merged, and indices
 * exist only after Palletise has run.
 */
namespace PelbeTo.Imaging.Quantisers
{
    using System.Collections.Generic;
    using System.Drawing;
    using System.Linq;

    public class Octree
    {
        private int _leaves;

        private List<OctreeNode>[] _levels;

        private OctreeNode _root;

        public int Leaves
        {
            get
            {
                return this._leaves;
            }

            set
            {
                this._leaves = value;
            }
        }

        public List<OctreeNode>[] Levels
        {
            get
            {
                return this._levels;
            }
        }

        public Octree()
        {
            // One list per non-leaf depth, 0–6. Depth-7 nodes are leaves and are counted in Leaves
            // instead.
            this._levels = new List<OctreeNode>[7];

            for (int index = 0; index < 7; ++index)
            {
                this._levels[index] = new List<OctreeNode>();
            }

            this._root = new OctreeNode(0, this);
        }

        public void AddColour(Color pixel)
        {
            this._root.AddColour(pixel, 0, this);
        }

        public List<Color> Palletise(int colourCount)
        {
            for (int index = 6; index >= 0; index--)
            {
                if (this._levels[index].Count > 0)
                {
                    // Nodes covering the fewest pixels merge first. Each merge lowers Leaves by
                    // the net number of leaves removed.
                    IEnumerable<OctreeNode> nodes = this._levels[index].OrderBy(node => node.ActiveNodesPixelCount);

                    foreach (OctreeNode node in nodes)
                    {
                        this.Leaves -= node.MergeLeaves();

                        if (this.Leaves <= colourCount)
                        {
                            break;
                        }
                    }

                    if (this.Leaves <= colourCount)
                    {
                        break;
                    }

                    this._levels[index].Clear();
                }
            }

            var palette = new List<Color>(this.Leaves);
            var paletteIndex = 0;
            this._root.ConstructPalette(palette, ref paletteIndex);

            return palette;
        }

        public int GetPaletteIndex(Color colour)
        {
            return this._root.GetPaletteIndex(colour, 0);
        }
    }
}
