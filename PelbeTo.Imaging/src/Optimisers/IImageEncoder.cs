/*
 * The contract the optimiser relies on: Load a bitmap, Calculate its encoded byte size, then read
 * Image or call Save.
 */
using System.Drawing;

namespace PelbeTo.Imaging.Optimisers
{
    public interface IImageEncoder
    {
        void Load(Bitmap bitmap);
        int Calculate();
        byte[] Save();
        Bitmap Image { get; }
    }
}
