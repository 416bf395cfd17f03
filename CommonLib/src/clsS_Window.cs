using System.Collections.Generic;
using System.Threading;
using System.Windows.Forms;
using System.Xml.Serialization;

namespace CommonLib
{
    /// <summary>
    /// this class is for each output of scaler , for multiple output scaler ,this class is used more than 1. 
    /// </summary>
    public class clsS_Window
    {

        /// <summary>
        /// store scaler information
        /// </summary>
        public Scaler scaler;
        /// <summary>
        /// to recognize scaler by ID number.
        /// </summary>
        public int scalerID;
        /// <summary>
        /// to recognize output by char
        /// </summary>
        public char winID;
        /// <summary>
        /// to recognize output by index id
        /// </summary>
        public int index;
        /// <summary>
        /// to recognize input resolution index.
        /// </summary>
        public int input_res_index;
        /// <summary>
        /// input resolution's H data
        /// </summary>
        public int input_res_H;
        /// <summary>
        /// input resolution's V data
        /// </summary>
        public int input_res_V;
        /// <summary>
        /// Command ids start at 0x80; subtracting this gives the slot in dt_win.
        /// </summary>
        private const int DT_ADJ = 0x80;

        /// <summary>
        /// initial the value to its class
        /// </summary>
        /// <param name="sc"></param>
        /// <param name="scid"></param>
        /// <param name="win"></param>
        /// <param name="output_id"></param>
        public clsS_Window(Scaler sc, int scid, char win,int output_id)
        {
            this.scaler = sc;
            this.scalerID = scid;
            this.winID = win;
            outputID = output_id;

        }
        /// <summary>
        /// Parameterless constructor so XmlSerializer can create the type; scaler stays null, so
        /// the property setters and send methods need it set first.
        /// </summary>
        public clsS_Window()
        { }       

        /// <summary>
        /// fire this event when value changed , it means some one setting this value
        /// </summary>
        public event userEvent onSync_dt;


        /// <summary>
        /// id of output
        /// </summary>
        public int outputID = 0;
        /// <summary>
        /// turn dt_value from string to integer
        /// </summary>
        public int[] dt_win = new int[clsDataType.all_dt_numbers];
        /// <summary>
        /// record what need to read
        /// </summary>
        public List<dt_arr> MsgRead = new List<dt_arr>();
        /// <summary>
        /// record what need to write
        /// </summary>
       public List<dt_arr> MsgWrite = new List<dt_arr>();

        /// <summary>
        /// public static for all instances
        /// </summary>
        public static int inputResolution;

        #region struct
        /// <summary>
        /// source mode
        /// </summary>
        public int SourceMode
        {
            // Getters return the last value cached from the device; setters only queue a write and
            // do not update dt_win, which changes when a reply arrives.
            get { return dt_win[(int)dtCommand.win1_dispmode - DT_ADJ]; }
            set
            {
                 
                writeValue((int)dtCommand.win1_dispmode, value); 
            }
        }
        /// <summary>
        /// output resolution
        /// </summary>
        public int outputResolution
        {
            get { return dt_win[(int)dtCommand.win1_resolution - DT_ADJ]; }
            set
            {
 
                writeValue((int)dtCommand.win1_resolution, value); 
            }
        }

        /// <summary>
        /// input source
        /// </summary>
        public int source
        {
            get { return dt_win[(int)dtCommand.win1_connsrc - DT_ADJ]; }
            set
            {
                writeValue((int)dtCommand.win1_connsrc, value); 
            }
        }
        /// <summary>
        /// restore Adjust
        /// </summary>
        public int restoadjust
        {
            get { return dt_win[(int)dtCommand.win1_restoadjust - DT_ADJ]; }
            set
            {
 
 
                writeValue((int)dtCommand.win1_restoadjust, value); 
            }
        }
        /// <summary>
        /// input H start
        /// </summary>
        public int inHStart
        {
            get { return dt_win[(int)dtCommand.win1_hsizeSource - DT_ADJ]; }
            set
            {

                writeValue((int)dtCommand.win1_hsizeSource, value); 
            }
        }
        /// <summary>
        /// input Vstart
        /// </summary>
        public int inVStart
        {
            get { return dt_win[(int)dtCommand.win1_vsizeSource - DT_ADJ]; }
            set
            {
 
                writeValue((int)dtCommand.win1_vsizeSource, value); 
            }
        }
        /// <summary>
        /// input Hsize
        /// </summary>
        public int inHSize
        {
            get { return dt_win[(int)dtCommand.win1_hsize - DT_ADJ]; }
            set
            {
 
                writeValue((int)dtCommand.win1_hsize, value);
            }
        }
        /// <summary>
        /// input Vsize
        /// </summary>
        public int inVSize
        {
            get { return dt_win[(int)dtCommand.win1_vsize - DT_ADJ]; }
            set
            {
 
                writeValue((int)dtCommand.win1_vsize, value); 
            }
        }
        /// <summary>
        /// output Hstart
        /// </summary>
        public int outHStart
        {
            get { return dt_win[(int)dtCommand.win1_hstarthard - DT_ADJ]; }
            set
            {
 
                writeValue((int)dtCommand.win1_hstarthard, value); 
            }
        }
        /// <summary>
        /// output Vstart
        /// </summary>
        public int outVStart
        {
            get { return dt_win[(int)dtCommand.win1_vstarthard - DT_ADJ]; }
            set
            {
 
                writeValue((int)dtCommand.win1_vstarthard, value);
            }
        }
        /// <summary>
        /// output Hsize
        /// </summary>
        public int outHSize
        {
            get { return dt_win[(int)dtCommand.win1_htotlen - DT_ADJ]; }
            set
            {
 
                writeValue((int)dtCommand.win1_htotlen, value); 
            }
        }
        /// <summary>
        /// output Vsize
        /// </summary>
        public int outVSize
        {
            get { return dt_win[(int)dtCommand.win1_vtotlen - DT_ADJ]; }
            set
            {
 
                writeValue((int)dtCommand.win1_vtotlen, value); 
            }
        }
        /// <summary>
        /// H Shrink
        /// </summary>
        public int H_Shrink
        {
            get { return dt_win[(int)dtCommand.win1_hdshrink_ratio - DT_ADJ]; }
            set
            {
 
                writeValue((int)dtCommand.win1_hdshrink_ratio, value);
            }
        }
        /// <summary>
        /// V shrink
        /// </summary>
        public int V_Shrink
        {
            get { return dt_win[(int)dtCommand.win1_vdshrink_ratio - DT_ADJ]; }
            set
            {
 
                writeValue((int)dtCommand.win1_vdshrink_ratio, value);
            }
        }
        /// <summary>
        /// center H
        /// </summary>
        public int CENTER_H
        {
            get { return dt_win[(int)dtCommand.CENTER_H - DT_ADJ]; }
            set
            {
 
                writeValue((int)dtCommand.CENTER_H, value);
            }
        }
        /// <summary>
        /// center V
        /// </summary>
        public int CENTER_V
        {
            get { return dt_win[(int)dtCommand.CENTER_V - DT_ADJ]; }
            set
            {
 
                writeValue((int)dtCommand.CENTER_V, value);
            }
        }
        /// <summary>
        /// aspect
        /// </summary>
        public int aspect
        {
            // Uses the same command as SourceMode, so aspect and SourceMode always read and write
            // one value.
            get { return dt_win[(int)dtCommand.win1_dispmode - DT_ADJ]; }
            set
            {
 
                writeValue((int)dtCommand.win1_dispmode, value);

            }
        }
        /// <summary>
        /// edgeblend
        /// </summary>
        public int edgeBlend
        {
            get { return dt_win[(int)dtCommand.win1_edgeblend_enable - DT_ADJ]; }
            set
            {
 
                writeValue((int)dtCommand.win1_edgeblend_enable, value);
            }
        }
        /// <summary>
        /// guide line
        /// </summary>
        public int guides
        {
            get { return dt_win[(int)dtCommand.win1_edgeblend_info_enable - DT_ADJ]; }
            set
            {
 
                writeValue((int)dtCommand.win1_edgeblend_info_enable, value);
            }
        }
        /// <summary>
        /// edgeblend Hsize
        /// </summary>
        public int ebHSize
        {
            get { return scaler.b2450A?dt_win[(int)dtCommand.win1_eb_hbardist1 - DT_ADJ]:dt_win[(int)dtCommand.win1_eb_hbardist - DT_ADJ]; }
            set
            {
                // On b2450A models the value is written to both the ...1 and ...2 commands, and
                // the getter reports only the ...1 one.
                if (scaler.b2450A)
                {
                    addtoWrite((int)dtCommand.win1_eb_hbardist1, value);
                    addtoWrite((int)dtCommand.win1_eb_hbardist2, value);
                    scaler.sendNextMessage();
                }
                else
                {
                    writeValue((int)dtCommand.win1_eb_hbardist, value);
                }
            }
        }
        /// <summary>
        /// edgeblend Vsize
        /// </summary>
        public int ebVSize
        {
            get { return scaler.b2450A?dt_win[(int)dtCommand.win1_eb_vbardist1 - DT_ADJ]:dt_win[(int)dtCommand.win1_eb_vbardist - DT_ADJ]; }
            set
            {
                if (scaler.b2450A)
                {
                    addtoWrite((int)dtCommand.win1_eb_vbardist1, value);
                    // The send is started between the two queued writes here, unlike the other
                    // b2450A setters, so the second write relies on a later sendNextMessage.
                    scaler.sendNextMessage();
                    addtoWrite((int)dtCommand.win1_eb_vbardist2, value);
                }
                else
                {
                    writeValue((int)dtCommand.win1_eb_vbardist, value);
                }
            }
        }
        /// <summary>
        /// edgeblend Hgamma
        /// </summary>
        public int ebHGamma
        {
            get { return scaler.b2450A ?dt_win[(int)dtCommand.win1_eb_hbgamma1 - DT_ADJ]:dt_win[(int)dtCommand.win1_eb_hbgamma - DT_ADJ]; }
            set
            {
                if (scaler.b2450A)
                {
                    addtoWrite((int)dtCommand.win1_eb_hbgamma1, value);
                    addtoWrite((int)dtCommand.win1_eb_hbgamma2, value);
                    scaler.sendNextMessage();
                }
                else
                {
                    writeValue((int)dtCommand.win1_eb_hbgamma, value);
                }
            }
        }
        /// <summary>
        /// edgeblend Vgamma
        /// </summary>
        public int ebVGamma
        {
            get { return scaler.b2450A?dt_win[(int)dtCommand.win1_eb_vbgamma1 - DT_ADJ]:dt_win[(int)dtCommand.win1_eb_vbgamma - DT_ADJ]; }
            set
            {
                if (scaler.b2450A)
                {
                    addtoWrite((int)dtCommand.win1_eb_vbgamma1, value);
                    addtoWrite((int)dtCommand.win1_eb_vbgamma2, value);
                    scaler.sendNextMessage();
                }
                else
                {
                    writeValue((int)dtCommand.win1_eb_vbgamma, value);
                }
            }
        }
        /// <summary>
        /// edgeblend corner
        /// </summary>
        public int ebCompCorner
        {
            get { return dt_win[(int)dtCommand.win1_eb_comp_corner - DT_ADJ]; }
            set
            {
 
                writeValue((int)dtCommand.win1_eb_comp_corner, value);
            }
        }
        /// <summary>
        /// edgeblend side
        /// </summary>
        public int ebCompSide
        {
            get { return dt_win[(int)dtCommand.win1_eb_comp_side - DT_ADJ]; }
            set
            {
 
                writeValue((int)dtCommand.win1_eb_comp_side, value);
            }
        }

        /// <summary>
        /// output type , for b 
        /// </summary>
        public int outputType
        {
            get { return dt_win[(int)dtCommand.output_type - DT_ADJ]; }
            set
            {
                writeValue((int)dtCommand.output_type, value);             
            }
        }
        #endregion
        /// <summary>
        /// read message class
        /// </summary>
        /// <param name="cmd"></param>
        /// <param name="src"></param>
        public void addtoRead(int cmd, int src)
        {
            dt_arr item=new dt_arr();
            item.dt_cmd = cmd;
            item.dt_val=src;
            MsgRead.Add(item);
        }
        /// <summary>
        /// write message class
        /// </summary>
        /// <param name="cmd"></param>
        /// <param name="val"></param>
        public void addtoWrite(int cmd, int val)
        {
            dt_arr item = new dt_arr();
            item.dt_cmd = cmd;
            item.dt_val = val;
            MsgWrite.Add(item);
         
        }

        /// <summary>
        /// for multi output scaler , is for gb200 only
        /// </summary>
        /// <param name="cmd"></param>
        /// <param name="val"></param>
        public void addtoWrite_multiOutput(int cmd, int val)
        {
            dt_arr item = new dt_arr();
            item.dt_cmd = cmd;
            item.dt_val = val;
            // Writes queued here are tagged for window 'B' on output index 1.
            item.win_char = 'B';
            item.output_idx = 1;
            MsgWrite.Add(item);
        
        }

        /// <summary>
        /// add message to class and call scaler to send
        /// </summary>
        /// <param name="item"></param>
        /// <param name="val"></param>
        public void writeValue(int item, int val)
        {
            // Queue first, then ask the scaler to send, so the new item is in the queue when
            // sending starts.
            addtoWrite(item, val);
           
            scaler.sendNextMessage();
        }
        /// <summary>
        /// call scaler to send input resolution about window class
        /// </summary>
        public void readInputResolution()
        {
            addtoRead((int)dtCommand.win_oscan_current_resolution, 0);
            scaler.sendNextMessage();
        }
        /// <summary>
        /// identify the output of window class
        /// </summary>
        public void identify()
        {
            // Both colour slots are set in the cache and queued so the window shows a visible
            // change.
            dt_win[(int)dtCommand.win1_bkgdcl_red - DT_ADJ] =0;
            addtoWrite((int)dtCommand.win1_bkgdcl_red, 0);

            dt_win[(int)dtCommand.win1_bkgdcl_yel - DT_ADJ] = 0;
            addtoWrite((int)dtCommand.win1_bkgdcl_yel, 0);
            // Each sendNextMsg sends only the head of the write queue; one of the two queued
            // writes stays queued after each call.
            sendNextMsg();
            // Blocks the calling thread for half a second so the first colour stays on screen
            // before the second is set.
            System.Threading.Thread.Sleep(500);

            dt_win[(int)dtCommand.win1_bkgdcl_red - DT_ADJ] =1;
            addtoWrite((int)dtCommand.win1_bkgdcl_red,1);

            dt_win[(int)dtCommand.win1_bkgdcl_yel - DT_ADJ] = 100;
            addtoWrite((int)dtCommand.win1_bkgdcl_yel, 100);
            sendNextMsg();
        }

        /// <summary>
        /// calling from scaler mainform timer , take the first message from write class and write list then send it to assigned scaler , if writing list is empty will use read message
        /// </summary>
        /// <returns></returns>
        public bool sendNextMsg()
        {
            if (MsgWrite.Count > 0)
            {
                if (MsgWrite.Count > 0)
                {
                 
                    // The current source value from the cache goes with every write.
                    scaler.sendWriteMessage(MsgWrite[0].dt_cmd, source, winID, outputID, MsgWrite[0].dt_val);
                    // Status 6 is the preset state; messages are recorded only when no preset is
                    // being replayed, so replaying does not record itself.
                    if (scaler.cur_statue == 6 & !scaler.b_preset_running)
                    {
                        scaler.Save_latest_Msg(true, true, MsgWrite[0], index, outputID, source);
                    }
                    // The count is checked again in case the send or save emptied the queue.
                    if (MsgWrite.Count > 0) MsgWrite.RemoveAt(0);
                    return true;
                }
            }
            if (MsgRead.Count > 0)
            {
                scaler.sendReadMessage(MsgRead[0].dt_cmd, MsgRead[0].dt_val, winID, outputID);
                if (scaler.cur_statue == 6 & !scaler.b_preset_running)
                {
                    scaler.Save_latest_Msg(false, true, MsgRead[0], index, outputID, 0);
                }
                if (MsgRead.Count > 0) MsgRead.RemoveAt(0);
                return true;
            }
            else
                return false;
        }
        /// <summary>
        /// save value to array
        /// </summary>
        /// <param name="cmd"></param>
        /// <param name="val"></param>
        private void save_to_dt_arr(int cmd, short val)
        {
            // Commands below 0x80 have no slot and are dropped; 0x80 goes to slot 0, and a value
            // of cmd - 0x80 beyond dt_win's size throws.
            if (cmd >= DT_ADJ)
            {
                int idx = (cmd - DT_ADJ);
                dt_win[idx] = val;
            }

        }

        /// <summary>
        /// get H and V size of the resolution index
        /// </summary>
        /// <param name="res_idx"></param>
        /// <param name="res_h"></param>
        /// <param name="res_v"></param>
        public void Get_resolution_info(int res_idx, out int res_h, out int res_v)
        {
            res_h = res_v = 0;
            // Resolution indexes are 1-based: index 1 is res_datas[0]. If the list is too short,
            // both outputs stay 0.
            if (scaler.res_datas.Count > res_idx - 1)
            {
                res_h = scaler.res_datas[res_idx - 1].HWidth;
                res_v = scaler.res_datas[res_idx - 1].VHeight;

            }
        }
     
        /// <summary>
        /// when syn data with scaler , will auto trigger this handler function
        /// </summary>
        /// <param name="cmd"></param>
        /// <param name="b"></param>
        /// <param name="statue"></param>
        /// <param name="op_idx"></param>
        public void handleMessage(int cmd, byte[] b , int statue,int op_idx)
        {
            // These statuses are the sync states; a reply in any of them overwrites the cached
            // value.
            if (statue == 8 | statue == 11 | statue == 15 | statue == 18 | statue == 19)
            {//get read from assigned scaler message will save to array

                save_to_dt_arr(cmd, clsGlobal.Get_Msg_val(b));
            }
            if (statue == 2)
            {//multi scaler identfy will save value to array
                // During a multi-scaler identify, replies are ignored while the scaler is writing,
                // so in-flight writes are not overwritten by stale reads.
                if (!scaler.writing)
                {
                    save_to_dt_arr(cmd, clsGlobal.Get_Msg_val(b));
                }
            }
            else if (statue == 6)
            {//case preset will call scaler to save


                // Macro replay, macro record and tiled OSD commands are never stored in a preset.
                if (cmd != (int)dtCommand.macro_replay & cmd != (int)dtCommand.macro_record & cmd != 
                    (int)dtCommand.output_TiledOSD)
                {
                    if (!scaler.b_preset_running)
                    {
                        scaler.save_presets(b, op_idx, cmd);
                    }
                }
            }
            if (cmd == (int)dtCommand.win_oscan_current_resolution)
            {
                // The static value is shared by all windows, so the last window to report sets it
                // for everyone.
                inputResolution = input_res_index = clsGlobal.Get_Msg_val(b);
                // Zero means no resolution, and H and V keep their old values.
                if (input_res_index > 0)
                {
                    Get_resolution_info(input_res_index, out input_res_H,  out input_res_V);
                }
            }
            // fire event to update UI
            if(onSync_dt != null) onSync_dt();

        }
        /// <summary>
        /// get window index whit window id , for b need winid
        /// </summary>
        /// <param name="win"></param>
        /// <returns></returns>
        public int GetIndex_winID(char win)
        {
            // The char argument is ignored; this window's own index is returned.
            return this.index;
        }
    }
}
