/*
 * Holds plain data: two sets of display timing fields (active sizes, sync positions, totals, sync
 * polarities, flags) and a Display record with an index, an assigned flag and a channel. Nothing
 * here converts between the two timing classes or checks any value.
 */
namespace CommonLib
{
    public class res_scaler_type
    {
        public string s_title;
        public double l_hfreq;
        public double l_clkline;
        public double l_linefield;
        public double l_hactive;
        public double l_vactive;
        public double l_hsync;
        public double l_vsync;
        public double l_hstart;
        public double l_vstart;
        public double l_htotal;
        public double l_vtotal;
        public bool b_hpol;
        public bool b_vpol;
        public string s_flags;
    }

    public class res_linux_type
    {
        public string s_title;
        public double l_pixelclock;
        public double l_scnwidth;
        public double l_hsyncstart;
        public double l_hsyncend;
        public double l_htotal;
        public double l_scnheight;
        public double l_vsyncstart;
        public double l_vsynend;
        public double l_vtotal;
        public string s_specialflags;
        public bool b_hpol;
        public bool b_vpol;
    }

    public class Display
    {
        public int index;
        public bool assigned;
        public int channel;
        /// <summary>
        /// Starts unassigned with the given index; channel is not set here, so it keeps the int
        /// default of 0.
        /// </summary>
        public Display(int i)
        {
            this.assigned = false;
            this.index = i;
        }
        /// <summary>
        /// Gives the same state as Display(0).
        /// </summary>
        public Display()
        {
            this.assigned = false;
            this.index = 0;
        }
    }

}
