// The console start of the stand-in for a scaler device, written from what CommonLib/Scaler.cs
// sends and expects.
using System;
using System.Collections.Generic;
using System.Threading;

namespace ScalerDevice
{
    static class Program
    {
        const string USAGE = "ScalerDevice [--address A] [--port P] [--product N] [--variant N] [--version N] [--testcards N] [--logos N] [--pty] [-v]";

        /// <summary>
        /// Runs one stand-in unit until it is killed or Enter is pressed. At the end of input
        /// (a background job reads /dev/null) it keeps running until killed.
        /// </summary>
        static int Main(string[] args)
        {
            string address = "127.0.0.1";
            int port = 10001;
            bool pty = false, verbose = false;
            Dictionary<int, int> identity = new Dictionary<int, int>();
            Dictionary<string, int> identityOptions = new Dictionary<string, int>
            {
                { "--product", 196 }, { "--variant", 562 }, { "--version", 210 }, { "--testcards", 217 }, { "--logos", 335 }
            };
            try
            {
                for (int i = 0; i < args.Length; i++)
                {
                    if (args[i] == "--address") address = args[++i];
                    else if (args[i] == "--port") port = int.Parse(args[++i]);
                    else if (identityOptions.ContainsKey(args[i])) identity[identityOptions[args[i]]] = int.Parse(args[++i]);
                    else if (args[i] == "--pty") pty = true;
                    else if (args[i] == "-v") verbose = true;
                    else throw new ArgumentException(args[i]);
                }
            }
            catch (Exception)
            {
                Console.Error.WriteLine(USAGE);
                return 1;
            }

            using (Device device = new Device(address, port))
            {
                foreach (KeyValuePair<int, int> kv in identity) device.Identity[kv.Key] = kv.Value;
                device.Verbose = verbose;
                device.Start();
                Console.WriteLine("Scaler stand-in on {0}:{1}, product type {2}, version {3}", address, port, device.Identity[196], device.Identity[210]);
                if (pty) Console.WriteLine("Serial line: " + device.StartPty());
                if (Console.ReadLine() == null) Thread.Sleep(Timeout.Infinite);
            }
            return 0;
        }
    }
}
