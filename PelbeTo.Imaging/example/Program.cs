// Example: shrinks an image until its PCX encoding fits a target size and writes the PCX.
// Usage: mono PcxExample.exe in.png out.pcx [targetBytes]
using System;
using System.Drawing;
using PelbeTo.Imaging.Encoders;
using PelbeTo.Imaging.Optimisers;

namespace PelbeTo.Imaging.Example
{
    static class Program
    {
        static int Main(string[] args)
        {
            if (args.Length < 2)
            {
                Console.Error.WriteLine("usage: PcxExample.exe in.png out.pcx [targetBytes]");
                return 1;
            }
            int target = args.Length > 2 ? int.Parse(args[2]) : 270000;
            using (var source = new Bitmap(args[0]))
            {
                Bitmap image = new FileSizeOptimiser(new PCXImageEncoder(), source, target).Optimise();
                var pcx = new PCXBitmap(image);
                pcx.Save(args[1]);
                Console.WriteLine("{0}x{1} -> {2}", pcx.Image.Width, pcx.Image.Height, args[1]);
            }
            return 0;
        }
    }
}
