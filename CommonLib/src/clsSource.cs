/*
 * Represents one scaler input connector, identified by address, chip and connector index, for the
 * source selector. The constructor picks the connector's display name from one of three label
 * tables, depending on the scaler's flags. Commands are queued with addtoRead and addtoWrite, and
 * sendNextMsg later sends them to the scaler one at a time, always as window 'A', output 0.
 */
using System.Collections.Generic;
using System.Windows.Forms;

namespace CommonLib
{
    /// <summary>
    /// for the source selector plugin 
    /// </summary>
    public class clsSource
    {
        /// <summary>
        /// series number for serial mode
        /// </summary>
        public int iAddr;
        /// <summary>
        /// chip id 
        /// </summary>
        public int iChip;
        /// <summary>
        /// connector id 
        /// </summary>
        public int iConn;
        public clsSource() { }
        public Scaler scaler;     
        public List<int> lstDt = new List<int>();    
        public List<dt_arr> lst_src_dt = new List<dt_arr>();
        public List<dt_arr> MsgRead = new List<dt_arr>();
        public List<dt_arr> MsgWrite = new List<dt_arr>();
        public string strDisplay_Label = "";
        public bool b_lock_src;
        public bool b_grp_lock_src;
        public string src;
        /// <summary>
        /// init the class with port
        /// </summary>
        /// <param name="sc"></param>
        /// <param name="addr"></param>
        /// <param name="ichip"></param>
        /// <param name="iconn"></param>
        public clsSource(Scaler sc, int addr, int ichip, int iconn)
        {
            scaler = sc;
            iAddr = addr;
            iChip = ichip;
            iConn = iconn;
            // b8000 is tested before bSIS, so a scaler with both flags gets the 8000 label table;
            // iconn indexes the chosen table directly.
            if (sc.b8000)
            {
                src = clsGlobal.CONN_text_8000[iconn];
            }
            else
            {
                if (sc.bSIS)
                    src = clsGlobal.CONN_text_6000[iconn];
                else
                    src = clsGlobal.CONN_text[iconn];
            }
       
        }
        /// <summary>
        /// Leaves scaler null, so scaler must be assigned before sendNextMsg is called; the label
        /// always comes from CONN_text.
        /// </summary>
        public clsSource(int addr, int ichip, int iconn)
        {
            iAddr = addr;
            iChip = ichip;
            iConn = iconn;
            src = clsGlobal.CONN_text[iconn];
        }
        public void addtoRead(int cmd, int src)
        {
            dt_arr item = new dt_arr();
            item.dt_cmd = cmd;            
            item.dt_val = src;
            MsgRead.Add(item);          
        }

        public void addtoWrite(int cmd, int val)
        {         

            dt_arr item = new dt_arr();
            item.dt_cmd = cmd;           
            item.dt_val = val;
            MsgWrite.Add(item);          
        }

        /// <summary>
        /// Sends at most one queued command per call, and every queued write goes out before any
        /// read. It returns false only when both queues are empty, so a caller can poll until
        /// false.
        /// </summary>
        public bool sendNextMsg()
        {
            if (MsgWrite.Count > 0)
            {
   
                // For writes, iChip is passed in the position where clsS_Window passes its input
                // source.
                scaler.sendWriteMessage(MsgWrite[0].dt_cmd, iChip, 'A',0,MsgWrite[0].dt_val);
                // The item is removed only after the send call returns, so a send that throws
                // leaves it at the head of the queue.
                MsgWrite.RemoveAt(0);
                return true;
            }
            else
                if (MsgRead.Count > 0)
                {
                    scaler.sendReadMessage(MsgRead[0].dt_cmd, MsgRead[0].dt_val,'A',0);
                    MsgRead.RemoveAt(0);
                    return true;
                }
            return false;
        }

    }
}
