using System;
using System.Collections.Generic;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using CommonLib;
using ScalerDevice;

namespace WindowTools.Tests.Support
{
    /// <summary>
    /// Stand-in units on loopback addresses, added and tested through Configure Scalers as a user
    /// adds them. Dispose closes the units and clears the suite's shared state.
    /// </summary>
    public class Units : IDisposable
    {
        public List<Device> Devices = new List<Device>();

        static Units()
        {
            // Scaler traces every frame to the console; the test host's captured console can
            // stall a sender long enough for a reply to overtake it.
            Console.SetOut(System.IO.TextWriter.Null);
        }

        public Units()
        {
            clsGlobal.dbSource = System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WTSDB.mdb");
            new clsDB().setDB();
            // A .dmc file loaded by an earlier test stays in force until the next load.
            clsGlobal.bEMC_file_load = false;
        }

        /// <summary>
        /// Starts a stand-in on the next loopback address and returns it; identity values (command -> value)
        /// override its defaults, e.g. { 196, 114 } for a product 114 unit.
        /// </summary>
        public Device Start(Dictionary<int, int> identity = null)
        {
            Device d = new Device(Address(Devices.Count));
            if (identity != null)
                foreach (var kv in identity) d.Identity[kv.Key] = kv.Value;
            d.Start();
            Devices.Add(d);
            return d;
        }

        /// <summary>
        /// Starts a stand-in and adds it in Configure Scalers; returns the tested unit.
        /// </summary>
        public Scaler Connect(Dictionary<int, int> identity = null)
        {
            Start(identity);
            string address = Address(Devices.Count - 1);
            Scaler s = Add(address, "unit" + Devices.Count);
            if (s == null) throw new InvalidOperationException("The stand-in at " + address + " did not test OK");
            return s;
        }

        // Each test run takes its own block of loopback addresses, so runs side by side don't meet.
        static readonly string net = "127." + (System.Diagnostics.Process.GetCurrentProcess().Id % 250 + 1) + ".0.";

        public static string Address(int n)
        {
            return net + (2 + n);
        }

        /// <summary>
        /// Fills in and presses Add in Configure Scalers; returns the new unit once it tested OK,
        /// or null when it did not within the time a user would wait.
        /// </summary>
        public static Scaler Add(string address, string name)
        {
            using (frmScalerAssign form = new frmScalerAssign())
            {
                form.Show();
                string[] parts = address.Split('.');
                Control<TextBox>(form, "txtName").Text = name;
                for (int i = 0; i < 4; i++) Control<TextBox>(form, "txtIP" + (i + 1)).Text = parts[i];
                int before = clsGlobal.Tested_S_List.Count;
                Control<Button>(form, "btnAdd").PerformClick();
                WaitFor(() => clsGlobal.Tested_S_List.Count > before);
                Scaler s = clsGlobal.Tested_S_List.Count > before ? clsGlobal.Tested_S_List[before] : null;
                // The rest of the connection test (identity reads) is let finish before use.
                if (s != null) WaitFor(() => !s.busy && s.MsgRead.Count == 0);
                form.Close();
                return s;
            }
        }

        /// <summary>
        /// A form's control by its field name.
        /// </summary>
        public static T Control<T>(object form, string name)
        {
            return (T)form.GetType().GetField(name, BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public).GetValue(form);
        }

        /// <summary>
        /// Runs a form's handler by name with empty event arguments.
        /// </summary>
        public static void Invoke(object form, string handler, EventArgs e = null)
        {
            Call(form, handler, form, e ?? EventArgs.Empty);
        }

        /// <summary>
        /// Runs a method of an object by name.
        /// </summary>
        public static object Call(object target, string name, params object[] args)
        {
            return target.GetType().GetMethod(name, BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public).Invoke(target, args);
        }

        /// <summary>
        /// Raises a control's event (On + ev) as the control does itself.
        /// </summary>
        public static void Raise(Control c, string ev, EventArgs e)
        {
            typeof(Control).GetMethod("On" + ev, BindingFlags.Instance | BindingFlags.NonPublic).Invoke(c, new object[] { e });
        }

        /// <summary>
        /// Pumps the UI until done() holds or the time is up (5 s by default).
        /// </summary>
        public static bool WaitFor(Func<bool> done, int ms = 15000)
        {
            DateTime end = DateTime.Now.AddMilliseconds(ms);
            while (!done())
            {
                if (DateTime.Now > end) return false;
                Application.DoEvents();
                Thread.Sleep(5);
            }
            return true;
        }

        public void Dispose()
        {
            foreach (Scaler s in clsGlobal.Tested_S_List) s.close();
            clsGlobal.Tested_S_List.Clear();
            foreach (Device d in Devices) d.Dispose();
            clsGlobal.bDemo = clsGlobal.bFile = Communication.Ethernet.bStop = false;
            clsGlobal.prog_preset = null;
            clsGlobal.prog_macro = null;
            clsGlobal.prog_source = null;
            clsGlobal.prog_Resolution = null;
            clsGlobal.prog_basic = null;
            clsGlobal.prog_EdgeBlender = null;
            clsGlobal.prog_MultiViewer = null;
        }
    }
}
