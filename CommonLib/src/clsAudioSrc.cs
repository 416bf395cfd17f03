/*
 * Stores one audio source's name and address, plus two queues of command/value pairs that are sent
 * one at a time through the supplied Scaler. The name is looked up in clsGlobal.str_Audio by the
 * constructor index, and that same index becomes the address. Callers queue entries with
 * addtoWrite or addtoRead, then call sendNextMsg repeatedly until it returns false.
 */
using System.Collections.Generic;
using CommonLib;

namespace CommonLib
{
  public  class clsAudioSrc
    {
        public Scaler scaler;
        public string srcName;
        public int iAddr;

        public List<int> lstDt = new List<int>();
        public List<dt_arr> lst_src_dt = new List<dt_arr>();
        public List<dt_arr> MsgRead = new List<dt_arr>();
        public List<dt_arr> MsgWrite = new List<dt_arr>();

            public clsAudioSrc(Scaler sc,int iIndex)
        {
            scaler = sc;
            iAddr = iIndex;
            // iIndex must be within the bounds of clsGlobal.str_Audio, or this lookup throws.
            srcName = clsGlobal.str_Audio[iIndex];
            }

            /// <summary>
            /// to add Update message to the INFO list
            /// </summary>
            /// <param name="cmd"></param>
            /// <param name="src"></param>
            public void addtoRead(int cmd, int src)
            {
                dt_arr lst = new dt_arr();
                lst.dt_cmd = cmd;
                lst.dt_val = src;
                MsgRead.Add(lst);
            }

            /// <summary>
            /// to add command message to the CMD list
            /// </summary>
            /// <param name="cmd"></param>
            /// <param name="val"></param>
            public void addtoWrite(int cmd, int val)
            {
                dt_arr lst = new dt_arr();
                lst.dt_cmd = cmd;
                lst.dt_val = val;
                MsgWrite.Add(lst);
            }

            /// <summary>
            /// to send next avaiable message .
            /// </summary>
            /// <returns>whether send failed or succeed</returns>
            public bool sendNextMsg()
            {
                // Writes always go before reads: with two writes and one read queued, three calls
                // return true (write, write, read) and the fourth returns false.
                if (MsgWrite.Count>0)
                {
                    // Write messages carry this source's iAddr after the command; the read branch
                    // below passes the queued value there instead and does not pass iAddr.
                    scaler.sendWriteMessage(MsgWrite[0].dt_cmd, iAddr,'A', 0, MsgWrite[0].dt_val);
                    // The entry is removed only after the send call returns, so if that call
                    // throws, the entry stays queued and is retried on the next call.
                    MsgWrite.RemoveAt(0);
                    return true;
                }
                else if (MsgRead.Count > 0)
                {
                    scaler.sendReadMessage(MsgRead[0].dt_cmd, MsgRead[0].dt_val, 'A', 0); 
                     MsgRead.RemoveAt(0);
                     return true;
                }
                else
                    return false;
             }
    }
}
