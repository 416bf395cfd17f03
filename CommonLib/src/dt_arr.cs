using System.Data.SqlClient;
using System.Windows.Forms;
using Communication;

namespace CommonLib
{
    /// <summary>
    /// Plain mutable holder with public fields; every field defaults independently, so a new
    /// instance is command 0, value 0.
    /// </summary>
    public class dt_arr
    {
        public int dt_cmd;
        public int dt_val;

        /// <summary>
        /// Defaults to 'A', the first window, when the sender does not set one.
        /// </summary>
        public char win_char = 'A';
        public int output_idx = 0;
        /************
         *  win_char:
         *  0x41(WIN 1), 0x42(WIN2), 0x43(WIN3)
         ************/
    }//public class dt_arr

}//end of namespace CommonLib
