/*
 * Talks to one connected device over a serial or Ethernet link through an IComms object, using a
 * request-and-reply pump. Callers queue reads and writes here or in the windows, sources and audio
 * sources, then call sendNextMessage, which sends one frame, sets busy and arms a timeout. onComms
 * assembles replies, either 'F' hex text for handleMessage or 'S' binary for handleOEMMessage, and
 * those handlers normally call sendNextMessage again, so the queues drain one frame at a time.
 * cur_statue decides how replies are read and which queue is served, state steps the resolution
 * table transfer, and clsGlobal flags switch reception into block-transfer modes.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Text;
using System.Threading;
using Communication;
using System.IO.Ports;
using System.Windows.Forms;


namespace CommonLib
{
    public class Scaler
    {
        /// <summary>
        /// Set to false by every sendWriteMessage call and never set back to true in this class;
        /// being static, it is shared by all instances.
        /// </summary>
        public static bool stored = true;
        /// <summary>
        /// Receive parser state: NONE waits for a frame start, NATIVE collects an 'F' text frame
        /// and OEM collects an 'S' binary frame.
        /// </summary>
        private enum ProtocolType { NONE, NATIVE, OEM }
        /// <summary>
        /// Steps of the resolution table transfer driven by sendNextMessage and handleOEMMessage:
        /// NAME then SIZE for reading, ERASE then WRITE_1 then WRITE_2 for writing, and IDLE when
        /// no transfer runs.
        /// </summary>
        private enum ResolutionState { IDLE, NAME, SIZE, ERASE, WRITE_1, WRITE_2 }

        /// <summary>
        /// Member order gives the polarity codes 0 to 3; update_res_struct casts the received byte
        /// to this enum and keeps its name, and get_res_hvpol maps the same names back to 0 to 3.
        /// </summary>
        private enum sync_resolution
        {
            PP,
            NP,
            PN,
            NN
        }



        /// <summary>
        /// Snapshot of the last frame sent, stored by Save_latest_Msg so RecoverMsg can put it back
        /// at the head of the queue it came from, either the device queues or one window's queues.
        /// </summary>
        struct temp_msg
        {
            public bool iswrite;
            public bool is_win;
            public dt_arr dt_msg;
            public int window_id;
            public int output_id;
            public int source;
        }

        /// <summary>
        /// Length of a complete native reply: 'F', nine bytes as 18 hex digits and '\r' make 20
        /// characters.
        /// </summary>
        const int MAX_REV_LENGTH = 20;

        const int IP_ADDRESS_LEN = 4;
        const int MAX_BUFF_LEN = 256;

        /// <summary>
        /// TIMEOUT_MS is armed by sendBytes for native text frames; RES_TIMEOUT_MS is armed by the
        /// raw binary senders such as send_F_Bytes and the resolution programming methods.
        /// </summary>
        const int TIMEOUT_MS = 1200;
        const int RES_TIMEOUT_MS = 2000;



        /// <summary>
        /// Width of the name field in resolution frames, which occupies bytes 8 to 31; shorter
        /// names are padded with spaces by Program_resolution_1.
        /// </summary>
        const int RES_NAME_LENTH = 24;
        /// <summary>
        /// Longest label kept by Update_lbl; the label character position cur_lbl_pos stops at
        /// LBL_LENTH - 1, which is 23.
        /// </summary>
        const int LBL_LENTH = 24;

        const int BYTE_LEN = 8;
        /// <summary>
        /// sync_dt subtracts this from a data-type number to index a window's dt_win array; data
        /// type 0x260 (608) lands in dt_win[480] and 0x83 (131) in dt_win[3], the same slots
        /// handleMessage writes directly.
        /// </summary>
        const int DT_ADDR_ADJ = 128;

        /// <summary>
        /// sync_IO loops from each START while the address is below its END, so END itself is not
        /// queried; the RGB range reads addresses 16 to 30.
        /// </summary>
        const int SRC_RGB_START = 16;
        const int SRC_RGB_END = 31;

        const int SRC_CV_START = 48;
        const int SRC_CV_END = 63;

        const int SRC_YC_START = 64;
        const int SRC_YC_END = 79;

        const int SRC_SDI_START = 80;
        const int SRC_SDI_END = 95;

        const int SRC_OUT_START = 208;
        const int SRC_OUT_END = 223;

        const int SRC_TC_START = 240;
        const int SRC_TC_END = 255;


        public CommsType commsType;
        public string port;
        public string strAddress;
        /// <summary>
        /// Indexed by the value of a 0x232 reply through UpdateProductLabel; a value past the last
        /// entry falls back to entry 0.
        /// </summary>
        public string[] Product_lbl_8000 = new string[7] { "C2-8000-UNKNOWN", "C2-8110", "C2-8120", "C2-8130", "C2-8160", "C2-8210", "C2-8260" };

        /// <summary>
        /// Events are raised from the reply handlers and from onTimer; System.Timers.Timer raises
        /// Elapsed on a thread-pool thread when no SynchronizingObject is set, so handlers reached
        /// from a timeout do not run on the UI thread.
        /// </summary>
        public event userEvent onTest;
        public event userEvent onResolution;
        public event userEvent onSync_IO;
        public event userEvent onSync_src_dt;
        public event userEvent onSync_audio_dt;

        public event userEvent onChr_position;
        public event userEvent onChr_value;
        public event userEvent onTally_pos;
        public event userEvent onTally_Preset;
        public event userEvent onEDID;


        public event userEvent onLogoTransmit;
        public event userEvent onTestcardTransmit;
        public event userEvent onTestcardPCXTransmit;
        public event userEvent onCloneReading;
        public event userEvent onCloneWriting;

        public event DTChangedDelegate DTChangedEvent;
        public event LBL_ChangedDelegate LBL_ChangeEvent;
        public event MsgReceivedDelegate MsgReceived;

        /// <summary>
        /// True from the moment a frame is sent until a reply is handled or the timeout fires;
        /// sendNextMessage returns at once while it is set, which keeps one request outstanding at
        /// a time.
        /// </summary>
        public bool busy = false;
        public string[] ipAddress = new string[IP_ADDRESS_LEN];
        public bool testOK = false;
        /// <summary>
        /// Counted up by onTimer during the connection test and by each wait_timer tick; reset by
        /// test() and by send_wait when it starts waiting.
        /// </summary>
        public int err_count = 0;
        public string testResult = "Not tested";
        /// <summary>
        /// dt_num is the number of entries in valid_Dt and bounds the loop in sync_dt; LAST_DT is
        /// the highest entry once get_validDt has sorted the list.
        /// </summary>
        public int dt_num;
        public int LAST_DT;

        public int version = 0;
        public int BoardType = 0;
        public int SW_Year = 0;
        public int SW_Month = 0;
        public int SW_Day = 0;

        /// <summary>
        /// Number of resolution table entries, taken from the 0xD8 reply or, for writing, from
        /// res_datas.Count in writeResolution; NAME, SIZE and both WRITE steps stop when resCount
        /// reaches it.
        /// </summary>
        public int resolutions = 0;
        public int output_res_index = 0;
        public int output_res_W = 0;
        public int output_res_H = 0;
        public int pro_type_index = 0;
        public string pro_name = "";

        public int win_numbers = 1;
        public int preset_numbers = 0;
        public int macro_numbers = 0;
        public int output_numbers = 0;
        public int logo_numbers = 0;
        public int TC_numbers = 0;

        /// <summary>
        /// When above zero and clsGlobal.bProtocalActive is set, onComms passes each received
        /// character to MsgReceived or adds it to ReceivedMsg.
        /// </summary>
        public int AssignProtocol = 0;


        /// <summary>
        /// Text logs of traffic, grown while clsGlobal.bProtocalActive is set; nothing in this
        /// class trims them.
        /// </summary>
        public string ReceivedMsg = "";
        public string SentMsg = "";


        public bool bHasLabels = false;
        public bool bHasLockBG = false;
        public bool bHasKeyer = false;
        public bool bHasBorders = false;
        public bool bHasHDCP = false;
        public bool bHasTrans = false;
        public bool bHasAudio = false;
        public bool bHasABBusMode = false;
        public bool bHasTally = false;
        public bool bHasEdgeBlend = false;
        public bool bHasAudioEmb = false;

        public bool bSIS = false;







        /// <summary>
        /// Command number of the last native reply that decoded; send_wait and wait poll it to
        /// learn that an expected reply has arrived.
        /// </summary>
        public int msg_back = 0;
        public int preset_detail_numbers = 10;
        public bool b_winZ = false;

        /// <summary>
        /// Set from the reply to command 0x109, with mode_changed raised so a caller can notice the
        /// change.
        /// </summary>
        public int mode = 0;

        public bool b7000 = false;
        public bool b8000 = false;
        public bool b3300 = false;
        public bool bGL = false;

        public bool b6104A = false;
        public bool b2450A = false;
        public bool b3D = false;
        public bool bProgressOn = false;
        public bool mode_changed = false;



        /// <summary>
        /// TCP port handed to the Ethernet link when open builds it.
        /// </summary>
        public int IP_Port = 10001;

        /// <summary>
        /// Sorted, duplicate-free list of data types that windows on this product read and write;
        /// built by get_validDt, with check_there refusing repeats.
        /// </summary>
        public List<int> valid_Dt = new List<int>();
        public List<int> MultiViewer_Dt = new List<int>();

        /// <summary>
        /// Per-connector data-type lists filled by get_SourceDt and add_moreSourceDt; addSrc gives
        /// each source a reference to one of these lists, so all sources of one kind share the same
        /// list object.
        /// </summary>
        public List<int> RGB_Dt = new List<int>();
        public List<int> Video_Dt = new List<int>();
        public List<int> SDI_Dt = new List<int>();
        public List<int> DVI_Dt = new List<int>();
        public List<int> TC_Dt = new List<int>();
        public List<int> Audio_Dt = new List<int>();
        /// <summary>
        /// Holds the same entries as SDI_Dt and serves the sources kept for labels containing
        /// "3300".
        /// </summary>
        public List<int> UNI_Dt = new List<int>();

        /// <summary>
        /// Identifies this device to the caller; passed to each clsOutput and sent with
        /// LBL_ChangeEvent.
        /// </summary>
        public int index = 0;
        public int MultiViewer_index = 0;

        public bool dt_sync = false;
        public bool preset_detail;

        public bool bIO_finished = false;
        public bool bInput_setting_finshed = false;

        /// <summary>
        /// Indexed by resCount while reading the resolution table; each holds 256 entries and
        /// handleOEMMessage checks the index before writing.
        /// </summary>
        public string[] resDetails = new string[MAX_BUFF_LEN];
        public int[] width = new int[MAX_BUFF_LEN];
        public int[] height = new int[MAX_BUFF_LEN];

        public List<clsOutput> s_output = new List<clsOutput>();
        public List<clsSource> lst_Src = new List<clsSource>();
        public List<clsAudioSrc> lst_AudioSrc = new List<clsAudioSrc>();

        /// <summary>
        /// Chip numbers as strings, parsed from strLockInput by get_lock_input; sources whose chip
        /// appears here get b_lock_src.
        /// </summary>
        public List<string> lst_lockInput = new List<string>();
        public string strLockInput = "";

        public string str_Group_LockSrc = "";
        public List<string> lst_Group_LockSrc = new List<string>();



        /// <summary>
        /// One-shot reply timeout (AutoReset false) armed by every send that sets busy; onTimer
        /// clears busy and moves on so a lost reply does not stall the queue. wait_timer keeps the
        /// default repeating behaviour and ticks every 200 ms for send_wait.
        /// </summary>
        public System.Timers.Timer timer = new System.Timers.Timer(1000);
        public System.Timers.Timer wait_timer = new System.Timers.Timer(200);

        /// <summary>
        /// Created by open and dropped by close; most send methods return without sending while it
        /// is null.
        /// </summary>
        private Communication.IComms comms = null;
        /// <summary>
        /// Text of the native frame being assembled; the block-transfer modes in onComms also use
        /// its length as their byte counter.
        /// </summary>
        private string rxMessage = "";
        private string txMessage = "";

        /// <summary>
        /// Shared output buffer; every send method overwrites it from index 0, so a frame must be
        /// sent before the next one is built, and each frame must fit in its 256 bytes.
        /// </summary>
        private byte[] txBytes = new byte[MAX_BUFF_LEN];
        /// <summary>
        /// Holds the nine decoded bytes of a native reply or the raw bytes of a binary frame;
        /// onComms_IP replaces the array with one sized to the received message.
        /// </summary>
        public byte[] rxBytes = new byte[MAX_BUFF_LEN];

        private ProtocolType pType = ProtocolType.NONE;
        private ResolutionState state = ResolutionState.IDLE;
        /// <summary>
        /// Selects how handleMessage and handleOEMMessage read replies and which queues
        /// sendNextMessage serves; 0xff is the connection test, during which only MsgRead is sent.
        /// This class sets 1 for sync_IO, 2 for window data, 3 for inputs, 4 for audio, 6 for
        /// preset window data and 20 after a failed test.
        /// </summary>
        public int cur_statue = 0xff;

        /// <summary>
        /// Counted up once for each handled reply in most modes, so a caller can compare it with
        /// the number of requests it queued.
        /// </summary>
        public int progress;
        /// <summary>
        /// Device-level queues; outside the test sendNextMessage empties MsgWrite before it sends
        /// anything from MsgRead.
        /// </summary>
        public List<dt_arr> MsgRead = new List<dt_arr>();
        public List<dt_arr> MsgWrite = new List<dt_arr>();

        /// <summary>
        /// TestMsg_handle reports success only once both the firmware version and the resolution
        /// count have arrived.
        /// </summary>
        public bool get_sw_ok = false;
        public bool get_res_ok = false;

        /// <summary>
        /// While true, handleMessage drops any native reply whose command differs from
        /// expected_cmd.
        /// </summary>
        public bool bReading_progress = false;
        /// <summary>
        /// rxCount is the write position in rxBytes and rxLen the length byte of the binary frame
        /// being received; the frame ends once rxCount passes rxLen.
        /// </summary>
        private int rxCount;
        private int rxLen;
        /// <summary>
        /// ichip comes from a 0x194 reply and iconn from the 0x195 reply that follows it; together
        /// they describe one input for addSrc.
        /// </summary>
        private int ichip;
        private int iconn;
        public int resCount;
        /// <summary>
        /// Command of the last native frame built by sendReadMessage or sendWriteMessage.
        /// </summary>
        public int expected_cmd;

        public string scalerName = "";
        public string sclerName_6000 = "";
        public string productLabel = "";

        /// <summary>
        /// Joins the name and label, so scalerName "Left" and productLabel "X" give "Left (X)".
        /// </summary>
        public string scaler_display
        {
            get
            {
                return scalerName + " (" + productLabel + ")";
            }
        }
        public string scaler_display_6000
        {
            get
            {
                return sclerName_6000 + " (" + productLabel + ")";
            }

        }
        public bool bLast_Multiviewer = false;

        /// <summary>
        /// Resolution table entries; update_res_struct fills them while reading only when
        /// create_res_list has made room, and writeResolution sends one entry per element.
        /// </summary>
        public List<ResolutionData> res_datas = new List<ResolutionData>();
        public bool latest_waiting = false;









        public bool writing = false;

        /// <summary>
        /// Added to valid_Dt by get_validDt whatever the database query returns.
        /// </summary>
        private int NEW_DT = 576;
        public int cur_src_index = 0;
        public int cur_lbl_pos = 0;

        /// <summary>
        /// Eight tally entries addressed by cur_Tally_pos - 1, so the valid positions are 1 to 8.
        /// </summary>
        public int[] Tally_Input_array = new int[8];
        public int cur_Tally_pos = 0;

        public int sel_win_idx = 0;

        public bool b_preset_running;
        private temp_msg msg_last;
        public clsPreset Preset_data;
        /// <summary>
        /// Label characters copied by Get_char and sent one at a time by Write_LBL_Chr.
        /// </summary>
        public char[] cur_char;



        /// <summary>
        /// Wires both timers and leaves them disabled; the reply timeout is armed by each send, and
        /// wait_timer by send_wait.
        /// </summary>
        public Scaler()
        {

            timer.Elapsed += new System.Timers.ElapsedEventHandler(onTimer);
            timer.AutoReset = false;
            timer.Enabled = false;

            msg_last = new temp_msg();


            wait_timer.Elapsed += wait_timer_Elapsed;
            wait_timer.Enabled = false;




        }

        /// <summary>
        /// Releases the link; the next open builds a fresh one and subscribes onComms again.
        /// </summary>
        public void close()
        {
            if (comms != null)
            {
                comms.close();
                comms = null;
            }
        }

        /// <summary>
        /// Setting resCount to resolutions makes any NAME or SIZE counter look finished, and IDLE
        /// stops sendNextMessage from requesting further resolution frames.
        /// </summary>
        public void clear_res_reading()
        {
            state = ResolutionState.IDLE;
            resCount = resolutions;
        }


        public void clearTest()
        {
            close();

            testOK = false;
            testResult = "Not tested.";
        }

        /// <summary>
        /// Queues a read of command 216 (0xD8); its reply sets resolutions in the default branch of
        /// handleMessage.
        /// </summary>
        public void get_resolution_number()
        {
            addtoRead(216, 0, 'A', 0);
            sendNextMessage();
        }

        /// <summary>
        /// Status 6 and 2 both route replies to the window branch of handleMessage; 6 also makes
        /// sendNextMessage record each device-level write for RecoverMsg while no preset runs.
        /// </summary>
        public void sync_dt(bool write, bool is_preset)
        {
            if (is_preset)
                cur_statue = 6;
            else
                cur_statue = 2;

            for (int op_index = 0; op_index < output_numbers; op_index++)
            {
                for (int wn = 0; wn < s_output[op_index].s_win.Count; wn++)
                {
                    // Reads and writes go into each window's own queues, which sendNextMessage
                    // serves after the device queues. For writes the value comes from dt_win[data
                    // type - 128], so every valid data type must be at least 128 and fit within
                    // dt_win.
                    for (int d = 0; d < dt_num; d++)
                    {
                        if (write)
                            s_output[op_index].s_win[wn].addtoWrite(valid_Dt[d], s_output[op_index].s_win[wn].dt_win[valid_Dt[d] - DT_ADDR_ADJ]);
                        else
                            s_output[op_index].s_win[wn].addtoRead(valid_Dt[d], 0);
                    }
                }

            }
            // Starts the pump; the rest of the queued frames go out one at a time as each reply
            // arrives.
            sendNextMessage();
        }

        /// <summary>
        /// Queues reads of the fixed MultiViewer_Dt list for every window of every output; replies
        /// are handled like other window data under status 2.
        /// </summary>
        public void read_Multiview_dt()
        {
            cur_statue = 2;

            for (int op_index = 0; op_index < output_numbers; op_index++)
            {
                for (int wn = 0; wn < s_output[op_index].s_win.Count; wn++)
                {
                    for (int d = 0; d < MultiViewer_Dt.Count; d++)
                    {
                        s_output[op_index].s_win[wn].addtoRead(MultiViewer_Dt[d], 0);
                    }
                }

            }
            sendNextMessage();

        }

        /// <summary>
        /// Writes pair each entry of the source's lstDt with lst_src_dt at the same index, so
        /// lst_src_dt needs at least as many entries; reads pass the source's chip as the address
        /// byte.
        /// </summary>
        public void sync_input_settings(bool write)
        {
            cur_statue = 3;

            for (int s = 0; s < lst_Src.Count; s++)
            {
                for (int d = 0; d < lst_Src[s].lstDt.Count; d++)
                {
                    if (write)
                        lst_Src[s].addtoWrite(lst_Src[s].lstDt[d], lst_Src[s].lst_src_dt[d].dt_val);
                    else
                        lst_Src[s].addtoRead(lst_Src[s].lstDt[d], lst_Src[s].iChip);
                }
            }

            sendNextMessage();
        }

        /// <summary>
        /// Does nothing on products without audio; otherwise queues reads or writes for each audio
        /// source, addressed by iAddr, and handles replies under status 4.
        /// </summary>
        public void sync_Audio_input_settings(bool write)
        {
            if (bHasAudio == false) return;
            cur_statue = 4;

            for (int s = 0; s < lst_AudioSrc.Count; s++)
            {
                for (int d = 0; d < lst_AudioSrc[s].lstDt.Count; d++)
                {
                    if (write)
                        lst_AudioSrc[s].addtoWrite(lst_AudioSrc[s].lstDt[d], lst_AudioSrc[s].lst_src_dt[d].dt_val);
                    else
                        lst_AudioSrc[s].addtoRead(lst_AudioSrc[s].lstDt[d], lst_AudioSrc[s].iAddr);
                }
            }
            sendNextMessage();
        }


        /// <summary>
        /// Queues a 404 (0x194) read then a 405 (0x195) read for each address; handleMessage takes
        /// the chip from the first reply and builds a source from the second, so the pair order
        /// matters. Nine ranges of 15 addresses give 135 addresses and 270 reads.
        /// </summary>
        public void sync_IO()
        {
            cur_statue = 1;
            for (int s = SRC_RGB_START; s < SRC_RGB_END; s++)
            {
                addtoRead(404, s, 'A', 0);
                addtoRead(405, s, 'A', 0);
            }


            for (int s = SRC_CV_START; s < SRC_CV_END; s++)
            {
                addtoRead(404, s, 'A', 0);
                addtoRead(405, s, 'A', 0);
            }

            for (int s = SRC_YC_START; s < SRC_YC_END; s++)
            {
                addtoRead(404, s, 'A', 0);
                addtoRead(405, s, 'A', 0);
            }

            for (int s = SRC_SDI_START; s < SRC_SDI_END; s++)
            {
                addtoRead(404, s, 'A', 0);
                addtoRead(405, s, 'A', 0);
            }

            for (int s = 96; s < 111; s++)
            {
                addtoRead(404, s, 'A', 0);
                addtoRead(405, s, 'A', 0);
            }


            for (int s = 112; s < 127; s++)
            {
                addtoRead(404, s, 'A', 0);
                addtoRead(405, s, 'A', 0);
            }

            for (int s = 192; s < 207; s++)
            {
                addtoRead(404, s, 'A', 0);
                addtoRead(405, s, 'A', 0);
            }

            for (int s = SRC_OUT_START; s < SRC_OUT_END; s++)
            {
                addtoRead(404, s, 'A', 0);
                addtoRead(405, s, 'A', 0);
            }

            for (int s = SRC_TC_START; s < SRC_TC_END; s++)
            {
                addtoRead(404, s, 'A', 0);
                addtoRead(405, s, 'A', 0);
            }
            sendNextMessage();

        }

        /// <summary>
        /// The address travels in dt_val; sendNextMessage passes dt_val as the address byte when it
        /// sends a read.
        /// </summary>
        public void addtoRead(int cmd, int src, char win_chr, int output_idx)
        {
            dt_arr msg = new dt_arr();
            msg.dt_cmd = cmd;
            msg.dt_val = src;
            msg.output_idx = output_idx;

            msg.win_char = win_chr;
            MsgRead.Add(msg);
        }

        /// <summary>
        /// Only the command and value are set; sendNextMessage sends device-level writes with
        /// address 0 and the value in bytes 5 to 7.
        /// </summary>
        public void addtoWrite(int cmd, int val)
        {
            dt_arr msg = new dt_arr();
            msg.dt_cmd = cmd;
            msg.dt_val = val;


            MsgWrite.Add(msg);
        }

        /// <summary>
        /// Targets the second output: window 'B' and output_idx 1, which makes sendWriteMessage put
        /// 0x10 into byte 3.
        /// </summary>
        public void addtoWrite_op2(int cmd, int val)
        {
            dt_arr msg = new dt_arr();

            msg.dt_cmd = cmd;
            msg.dt_val = val;
            msg.win_char = 'B';
            msg.output_idx = 1;
            MsgWrite.Add(msg);
        }

        /// <summary>
        /// Every audio source shares the one Audio_Dt list object.
        /// </summary>
        public void addAudioSrc(int audio_idx)
        {
            clsAudioSrc aSrc = new clsAudioSrc(this, audio_idx);

            aSrc.lstDt = Audio_Dt;


            lst_AudioSrc.Add(aSrc);
        }
        /// <summary>
        /// Builds a source record and adds it unless one with the same src and iChip exists. Labels
        /// containing "3300" keep only chips 16 to 31, with UNI_Dt.
        /// </summary>
        public void addSrc(int addr, int ichip, int iconn)
        {
            clsSource src = new clsSource(this, addr, ichip, iconn);
            if (this.productLabel.Contains("3300"))
            {
                if (ichip >= SRC_RGB_START & ichip <= SRC_RGB_END)
                {
                    src.lstDt = UNI_Dt;

                    if (IsLockInput(ichip)) src.b_lock_src = true; else
                    {
                        src.b_lock_src = false;
                        if (Is_Group_LockSrc(ichip)) src.b_grp_lock_src = true; else src.b_grp_lock_src = false;


                    }

                    if (!IsIn(src)) lst_Src.Add(src);


                }

            }
            else
            {
                // The checks below are independent, so connector text matching several words
                // reassigns lstDt on the same object and the last match wins; text with both "RGB"
                // and "DVI" ends with DVI_Dt, and IsIn stops a second add.
                if (clsGlobal.CONN_text[iconn].Contains("RGB") | (!b8000 & clsGlobal.CONN_text[iconn].Contains("PC")))
                {
                    src.lstDt = RGB_Dt;

                    // The group lock flag is only looked up when the input is not locked on its
                    // own.
                    if (IsLockInput(ichip)) src.b_lock_src = true; else
                    {
                        src.b_lock_src = false;
                        if (Is_Group_LockSrc(ichip)) src.b_grp_lock_src = true; else src.b_grp_lock_src = false;

                    }
                    if (!IsIn(src)) lst_Src.Add(src);
                }
                if (clsGlobal.CONN_text[iconn].Contains("YUV"))
                {
                    src.lstDt = RGB_Dt;
                    if (IsLockInput(ichip)) src.b_lock_src = true; else
                    {
                        src.b_lock_src = false;
                        if (Is_Group_LockSrc(ichip)) src.b_grp_lock_src = true; else src.b_grp_lock_src = false;

                    }
                    if (!IsIn(src)) lst_Src.Add(src);
                }
                if (clsGlobal.CONN_text[iconn].Contains("SDI"))
                {
                    src.lstDt = SDI_Dt;
                    if (IsLockInput(ichip)) src.b_lock_src = true; else
                    {
                        src.b_lock_src = false;
                        if (Is_Group_LockSrc(ichip)) src.b_grp_lock_src = true; else src.b_grp_lock_src = false;

                    }
                    if (!IsIn(src)) lst_Src.Add(src);
                }

                if (clsGlobal.CONN_text[iconn].Contains("DVI"))
                {
                    src.lstDt = DVI_Dt;
                    if (IsLockInput(ichip)) src.b_lock_src = true; else
                    {
                        src.b_lock_src = false;
                        if (Is_Group_LockSrc(ichip)) src.b_grp_lock_src = true; else src.b_grp_lock_src = false;

                    }
                    if (!IsIn(src)) lst_Src.Add(src);

                }

                // This check uses Get_CONN_text, which also takes bSIS and b8000, and sets no lock
                // flags on the source.
                if (clsGlobal.Get_CONN_text(bSIS, b8000, iconn).Contains("TC") | clsGlobal.Get_CONN_text(bSIS, b8000, iconn).Contains("SIS"))
                {
                    src.lstDt = TC_Dt;
                    if (!IsIn(src)) lst_Src.Add(src);
                }
                if (clsGlobal.CONN_text[iconn].Contains("CV") | clsGlobal.CONN_text[iconn].Contains("YC"))
                {
                    src.lstDt = Video_Dt;

                    if (IsLockInput(ichip)) src.b_lock_src = true; else
                    {
                        src.b_lock_src = false;
                        if (Is_Group_LockSrc(ichip)) src.b_grp_lock_src = true; else src.b_grp_lock_src = false;

                    }

                    if (!IsIn(src)) lst_Src.Add(src);
                }
            }

        }

        /// <summary>
        /// Matches on both src and iChip, so the same src on a different chip counts as a new
        /// source.
        /// </summary>
        public bool IsIn(clsSource s_src)
        {
            foreach (clsSource src in lst_Src)
            {
                if (src.src == s_src.src & src.iChip == s_src.iChip) return true;
            }





            return false;
        }

        /// <summary>
        /// Reopens the link and queues ten reads. Replies are handled in the default branch of
        /// handleMessage because 0xff has no case of its own; 210 and 216 drive TestMsg_handle, and
        /// 196 loads the product, queued before 562 so pro_type_index is known when 0x232 is
        /// checked.
        /// </summary>
        public void test()
        {
            cur_statue = 0xff;

            open();
            testOK = false;
            err_count = 0;
            addtoRead(210, 0, 'A', 0); //Version of firmware
            addtoRead(196, 0, 'A', 0); //product type
            addtoRead(562, 0, 'A', 0); //product type_8000
            addtoRead(216, 0, 'A', 0);  //resolutions

            addtoRead(194, 0, 'A', 0);
            addtoRead(211, 0, 'A', 0);
            addtoRead(212, 0, 'A', 0);
            addtoRead(213, 0, 'A', 0);

            addtoRead(217, 0, 'A', 0);  //Testcard number
            addtoRead(335, 0, 'A', 0);
            sendNextMessage();
            // onTest is raised at once with this in-progress text; the final result comes later
            // from TestMsg_handle or onTimer.
            testResult = "Test in progress...";

            if (onTest != null) onTest();
        }

        /// <summary>
        /// Does nothing while a link exists. onComms is subscribed only when the link opens; on
        /// failure the test result is set and onTest raised.
        /// </summary>
        public void open()
        {
            if (comms == null)
            {
                switch (commsType)
                {
                    case CommsType.SERIAL:
                        comms = new Serial();
                        // The serial port name comes from port when it is set and from strAddress
                        // otherwise, and both end up equal.
                        strAddress = port = port ?? strAddress;
                        if (!comms.open(strAddress))
                        {
                            testOK = false;
                            testResult = "Can't access " + strAddress + ". Check that it is not already in use.";

                            if (onTest != null) onTest();
                        }
                        else
                        {
                            comms.onComms += this.onComms;

                        }
                        break;
                    case CommsType.ETHERNET:
                        // The Ethernet address joins the four ipAddress parts with dots, so parts
                        // "a", "b", "c", "d" give "a.b.c.d".
                        strAddress = ipAddress[0] + "." + ipAddress[1] + "." + ipAddress[2] + "." + ipAddress[3];
                        comms = new Ethernet(IP_Port);
                        if (!comms.open(strAddress))
                        {
                            testOK = false;
                            testResult = "Can't access " + strAddress + ". Check that it is not already in use.";

                            if (onTest != null) onTest();
                        }
                        else
                        {
                            comms.onComms += this.onComms;
                        }
                        break;
                }
            }
        }

        /// <summary>
        /// Each 200 ms tick counts one error and retries the pump; send_wait stops waiting once
        /// err_count passes 5, after about six ticks or 1.2 s.
        /// </summary>
        private void wait_timer_Elapsed(object source, System.Timers.ElapsedEventArgs e)
        {
            err_count++;
            sendNextMessage();
        }

        /// <summary>
        /// Reply timeout. Clearing busy lets the next queued frame go out; the unanswered frame was
        /// already taken off its queue and is not resent here.
        /// </summary>
        private void onTimer(object source, System.Timers.ElapsedEventArgs e)
        {
            busy = false;




            // During the test the first timeout reports "Not responding" and the second closes the
            // link and sets status 20; err_count only advances when something subscribes to
            // onTest.
            if (cur_statue == 0xff)
            {
                testOK = false;
                testResult = "Not responding.";

                if (onTest != null)
                {
                    err_count++;
                    if (err_count < 2) onTest();
                    else
                    {
                        cur_statue = 20;
                        clearTest();
                    }
                }

            }
            sendNextMessage();

        }

        private void LogoTransfer()
        {

        }

        /// <summary>
        /// Called for each received character. The clsGlobal block-transfer flags are checked in
        /// order and only the first one set applies; without any of them, characters go to the
        /// protocol log and then to the frame parser.
        /// </summary>
        private void onComms(char c)
        {
            // Block read: each character is also stored in CloningBlockData, and every 41
            // characters count as one block, reset the index and raise onCloneReading.
            if (clsGlobal.bReadBlocks)
            {
                rxMessage += c.ToString();

                clsGlobal.CloningBlockData[clsGlobal.Cloning_index] = (byte)c;
                clsGlobal.Cloning_index++;

                if (rxMessage.Length == 41)
                {

                    rxMessage = "";
                    clsGlobal.Cloning_index = 0;
                    progress++;
                    if (onCloneReading != null) onCloneReading();


                }
            }
            else if (clsGlobal.bWriteBlocks)
            {
                // With single_num_writing above zero, a 20-character text ending in '\r' counts as
                // one acknowledgement.
                if (clsGlobal.single_num_writing > 0)
                {
                    rxMessage += c.ToString();
                    if (c == '\r' & rxMessage.Length == MAX_REV_LENGTH)
                    {
                        rxMessage = "";


                        if (onCloneWriting != null) onCloneWriting();
                    }
                }

                else
                {


                    // Otherwise an acknowledgement is 0x53, 0x02, 0x40 and any fourth byte. A byte
                    // that does not fit its position is dropped, so a stray byte cannot start a
                    // false match.
                    if ((byte)c == 0x53 & rxMessage.Length == 0 | (byte)c == 0x02 & rxMessage.Length == 1 | (byte)c == 0x40 & rxMessage.Length == 2 | rxMessage.Length == 3)
                    {
                        rxMessage += c.ToString();
                        if (rxMessage.Length == 4)
                        {

                            rxMessage = "";
                            progress++;
                            if (onCloneWriting != null) onCloneWriting();

                        }
                    }

                }
            }
            else if (clsGlobal.bTransmit_logo)
            {




                // Same four-byte acknowledgement; each one moves clsGlobal.iBlockNum on, so the
                // next send_logo frame carries the next block number.
                if ((byte)c == 0x53 & rxMessage.Length == 0 | (byte)c == 0x02 & rxMessage.Length == 1 | (byte)c == 0x40 & rxMessage.Length == 2 | rxMessage.Length == 3)
                {
                    rxMessage += c.ToString();
                    if (rxMessage.Length == 4)
                    {

                        rxMessage = "";
                        clsGlobal.iBlockNum++;
                        progress++;
                        if (onLogoTransmit != null) onLogoTransmit();

                    }
                }


            }
            else if (clsGlobal.bTransmit_testcard)
            {
                // Any four received bytes count as one testcard acknowledgement and move
                // iBlockNum_testcard on.
                rxMessage += c.ToString();
                if (rxMessage.Length == 4)
                {

                    rxMessage = "";
                    clsGlobal.iBlockNum_testcard++;
                    progress++;
                    if (onTestcardTransmit != null) onTestcardTransmit();

                }
            }

            else if (clsGlobal.bTransmit_PCXHeader | clsGlobal.bTransmit_PCXtestcard)
            {

                // Every four bytes move iBlockNum_testcard on. In header mode the first
                // acknowledgement raises iBlockNumPCX_Header from 0 to 1 and the second switches
                // to testcard mode, where each acknowledgement adds progress.
                rxMessage += c.ToString();
                if (rxMessage.Length == 4)
                {

                    rxMessage = "";
                    clsGlobal.iBlockNum_testcard++;

                    if (clsGlobal.bTransmit_PCXHeader)
                    {
                        if (clsGlobal.iBlockNumPCX_Header > 0)
                        {
                            clsGlobal.bTransmit_PCXHeader = false;
                            clsGlobal.bTransmit_PCXtestcard = true;

                        }
                        else
                            clsGlobal.iBlockNumPCX_Header++;


                    }
                    else if (clsGlobal.bTransmit_PCXtestcard)
                    {
                        progress++;
                    }
                    if (onTestcardPCXTransmit != null) onTestcardPCXTransmit();
                }
            }

            else
            {


                // Protocol monitor: characters are forwarded at once in real-time mode, or
                // collected with '\r' written as two spaces.
                if (clsGlobal.bProtocalActive & AssignProtocol > 0)
                {


                    if (clsGlobal.bProtocolRealTime)
                    {
                        if (MsgReceived != null)
                        {
                            MsgReceived(c);

                        }

                    }

                    else
                    {
                        if (c == '\r')
                            this.ReceivedMsg += "  ";
                        else
                            this.ReceivedMsg += c.ToString();

                    }


                }


                // In testcard status the bytes 'S', 0x02, 0x40 and 149 are stored in back_rep and
                // kept from the parser; 149 with the first three already set calls handleResp. Any
                // other byte falls through to the parser below.
                if (cur_statue == UART_STATE.TESTCARD)
                {

                    if (c == 'S')
                    {
                        back_rep[0] = (byte)'S';
                        return;
                    }
                    else if (Convert.ToByte(c) == 0x02)
                    {
                        back_rep[1] = 0x02;
                        return;
                    }

                    else if (Convert.ToByte(c) == 0x40)
                    {
                        back_rep[2] = 0x40;
                        return;
                    }


                    else if (Convert.ToByte(c) == 149)
                    {
                        back_rep[3] = 149;
                        if (back_rep[0] != 0 & back_rep[1] != 0 & back_rep[2] != 0)
                            handleResp();
                        return;
                    }

                }

                switch (pType)
                {
                    case ProtocolType.NONE:
                        // Only 'F' or 'S' can start a frame; any other byte between frames is
                        // dropped.
                        if (c == 'F')
                        {
                            rxMessage += c.ToString();
                            pType = ProtocolType.NATIVE;
                        }
                        else if (c == 'S')
                        {
                            rxCount = 0;
                            rxBytes[rxCount++] = (byte)c;
                            pType = ProtocolType.OEM;
                        }
                        break;
                    case ProtocolType.NATIVE:
                        rxMessage += c.ToString();
                        // A frame ends on '\r' or at 20 characters; handleMessage decodes only
                        // frames of exactly 20.
                        if (c == '\r' || rxMessage.Length == MAX_REV_LENGTH)
                        {
                            handleMessage(rxMessage);
                            rxMessage = "";
                            pType = ProtocolType.NONE;
                        }

                        if (rxMessage.Length > MAX_REV_LENGTH)
                        {
                            rxMessage = "";
                            pType = ProtocolType.NONE;

                        }
                        break;

                    case ProtocolType.OEM:
                        // The second byte is the length, except while erasing under status 0,
                        // where 4 is used, so the erase reply is five bytes.
                        if (rxCount == 1)
                        {
                            if (state == ResolutionState.ERASE & cur_statue == 0x00)

                                rxLen = 4;
                            else
                                rxLen = (byte)c;

                        }
                        // A second 'S' right after the first restarts the frame, so a doubled
                        // start byte is not taken as data; the length is then read from the next
                        // byte.
                        if ((byte)c == 0x53)
                        {
                            if (rxCount == 1) rxCount = 0;


                        }
                        rxBytes[rxCount++] = (byte)c;
                        // A frame holds rxLen + 1 bytes: 'S', 0x02, 0x40 ends after three bytes,
                        // and a length of 0x27 gives 40. The largest length, 255, fills rxBytes
                        // exactly.
                        if (rxCount > rxLen)
                        {
                            handleOEMMessage();
                            rxCount = 0;
                            pType = ProtocolType.NONE;
                        }
                        break;

                }
            }


        }
        /// <summary>
        /// Takes a whole message at once. 'F' text goes to handleMessage and must be exactly 20
        /// characters to decode; 'S' text drops one leading 'S' if doubled and goes to
        /// handleOEMMessage.
        /// </summary>
        private void onComms_IP(string msg)
        {
            if (clsGlobal.bProtocalActive & AssignProtocol > 0)
            {
                ReceivedMsg += msg + " ";

            }
            string strTem = msg;

            rxBytes = System.Text.Encoding.ASCII.GetBytes(strTem);
            if (rxBytes.Length > 0)
            {
                if (rxBytes[0] == 'F')
                {
                    rxMessage = strTem;
                    handleMessage(rxMessage);
                    rxMessage = "";
                }

                else if (rxBytes[0] == 'S')
                {
                    if (rxBytes.Length > 1 && rxBytes[1] == 'S')
                    {
                        // rxBytes is replaced by an array of the message length, so the message
                        // must hold every offset handleOEMMessage reads for the current state.
                        strTem = msg.Substring(1, msg.Length - 1);
                    }
                    rxBytes = System.Text.Encoding.ASCII.GetBytes(strTem);

                    handleOEMMessage();
                }

            }
        }






        /// <summary>
        /// Appends one character to each matching unlocked source's label that is not a testcard or
        /// SIS input, so labels are built one 0x24C reply at a time, up to 24 characters; nothing
        /// is added while writing.
        /// </summary>
        void Update_lbl(int chip, int chr_val)
        {
            if (writing) return;
            foreach (clsSource src in lst_Src)
            {
                if (!src.src.Contains("TC") & !src.src.Contains("SIS"))
                {
                    if (src.iChip == chip)
                    {
                        if (!src.b_lock_src)
                        {
                            if (src.strDisplay_Label.Length < LBL_LENTH)
                                src.strDisplay_Label += Convert.ToChar(chr_val).ToString();

                        }
                    }
                }
            }
        }

        /// <summary>
        /// Updates the first entry with this command in the first source whose chip equals byte 1;
        /// unlike save_input it never adds an entry.
        /// </summary>
        void update_input(int cmd, byte[] b)
        {
            foreach (clsSource src in lst_Src)
            {
                if (src.iChip == b[1])
                {

                    for (int index = 0; index < src.lst_src_dt.Count; index++)
                    {
                        if (src.lst_src_dt[index].dt_cmd == cmd)
                        {
                            src.lst_src_dt[index].dt_val = clsGlobal.Get_Msg_val(b);
                            return;
                        }

                    }
                    return;
                }
            }


        }

        /// <summary>
        /// Same lookup as update_input, keyed on each audio source's iAddr.
        /// </summary>
        void update_Audio_input(int cmd, byte[] b)
        {
            if (bHasAudio == false) return;
            foreach (clsAudioSrc asrc in lst_AudioSrc)
            {
                if (asrc.iAddr == b[1])
                {

                    for (int index = 0; index < asrc.lst_src_dt.Count; index++)
                    {
                        if (asrc.lst_src_dt[index].dt_cmd == cmd)
                        {
                            asrc.lst_src_dt[index].dt_val = clsGlobal.Get_Msg_val(b);
                            return;
                        }

                    }
                    return;
                }
            }

        }

        /// <summary>
        /// Updates the entry for this command in the first source whose chip equals byte 1, or
        /// appends one when none matches; later sources with the same chip are not touched.
        /// </summary>
        void save_input(int cmd, byte[] b)
        {
            bool ib = false;
            for (int index = 0; index < lst_Src.Count; index++)
            {
                if (lst_Src[index].iChip == b[1])
                {
                    dt_arr dt_src = new dt_arr();
                    dt_src.dt_cmd = cmd;
                    dt_src.dt_val = clsGlobal.Get_Msg_val(b);
                    foreach (dt_arr d in lst_Src[index].lst_src_dt)
                    {
                        if (d.dt_cmd == cmd)
                        {
                            d.dt_val = dt_src.dt_val;
                            ib = true;
                            break;

                        }


                    }
                    if (!ib)
                        lst_Src[index].lst_src_dt.Add(dt_src);

                    return;
                }
            }

        }
        /// <summary>
        /// Updates the value of a command already held for the audio source, or adds it when the
        /// command is new.
        /// </summary>
        void Save_Audio(int cmd, byte[] b)
        {
            if (bHasAudio == false) return;
            for (int index = 0; index < lst_AudioSrc.Count; index++)
            {
                // Only the first audio source with this address is updated.
                if (lst_AudioSrc[index].iAddr == b[1])
                {
                    dt_arr dt_src = new dt_arr();
                    dt_src.dt_cmd = cmd;
                    dt_src.dt_val = clsGlobal.Get_Msg_val(b);
                    foreach (dt_arr d in lst_AudioSrc[index].lst_src_dt)
                    {
                        if (d.dt_cmd == cmd)
                        {
                            d.dt_val = dt_src.dt_val;
                            return;
                        }
                    }
                    lst_AudioSrc[index].lst_src_dt.Add(dt_src);

                    return;
                }
            }

        }



        /// <summary>
        /// Converts a 20-character native reply ("F", 18 hex digits, "\r") into 9 bytes in rxBytes.
        /// Each pair is read in base 16. If any pair is not valid hex,
        /// it moves the queue on and returns false, so the reply is dropped.
        /// </summary>
        bool Msg_to_Byte()
        {
            try
            {
                for (int i = 0; i < 9; i++)
                    rxBytes[i] = Convert.ToByte(rxMessage.Substring(1 + 2 * i, 2), 16);
                return true;
            }
            catch
            {
                // handleMessage returns without its own closing call when decoding fails, so this
                // call is what keeps the queue moving.
                sendNextMessage();
                return false;
            }
        }

        /// <summary>
        /// Both flags are cleared on success so a later test starts afresh; with only the
        /// resolution count in, another firmware version read is queued.
        /// </summary>
        private void TestMsg_handle()
        {
            if (get_sw_ok & get_res_ok)
            {
                get_sw_ok = false;
                get_res_ok = false;
                testOK = true;
                testResult = "Tested OK";
                this.onTest();

            }
            else
            {
                if (get_res_ok)
                {
                    addtoRead(210, 0, 'A', 0); //Version of firmware
                }
            }

        }

        /// <summary>
        /// Bytes of the four-byte response seen in testcard status, filled by onComms and cleared
        /// by handleResp.
        /// </summary>
        byte[] back_rep = new Byte[4];
        public bool sis_back = false;
        /// <summary>
        /// Marks the response as seen through sis_back and clears back_rep for the next one.
        /// </summary>
        void handleResp()
        {
            sis_back = true;

            for (int i = 0; i < 4; i++)
                back_rep[i] = 0;
        }


        public int logo_a = 0;
        public int logo_b = 0;

        /// <summary>
        /// For command 299 the value is kept in logo_a or logo_b by window character 'a' (0x61) or
        /// 'b' (0x62). The result ends as false on every path, so handleMessage always continues
        /// past this check.
        /// </summary>
        bool IsLogoInfo(int cmd, int ch, int val)
        {

            bool b = true;
            if (cmd == 299)
                switch (ch)
                {
                    case 0x61:
                        {
                            logo_a = val;
                            b = true;
                        }
                        break;
                    case 0x62:
                        {
                            logo_b = val;
                            b = true;
                        }
                        break;
                }
            b = false;
            return b;
        }

        /// <summary>
        /// Commands 194, 211, 212 and 213 carry the board type and the firmware date parts; a true
        /// result makes handleMessage skip its other checks and move the queue on.
        /// </summary>
        bool IsSystemInfo(int cmd, int val)
        {
            bool b = false;
            switch (cmd)
            {
                case 194:
                    b = true;
                    BoardType = val;
                    break;

                case 211:
                    b = true;
                    SW_Year = val;
                    break;

                case 212:
                    b = true;
                    SW_Month = val;
                    break;

                case 213:
                    b = true;
                    SW_Day = val;
                    break;
            }
            return b;

        }


        /// <summary>
        /// Decodes a native reply and routes it by cur_statue. Every path that does not return
        /// early ends with sendNextMessage, which keeps the pump going.
        /// </summary>
        private void handleMessage(string receivedMsg)
        {
            this.busy = false;
            timer.Enabled = false;
            int output_index = 0;


            // Shorter frames, such as one ended early by '\r', are not decoded and go straight to
            // the closing sendNextMessage.
            if (receivedMsg.Length == MAX_REV_LENGTH)
            {


                Console.WriteLine(receivedMsg);
                if (!Msg_to_Byte()) return;

                // The command is byte 4 plus the low nibble of byte 3; byte 3 = 0x12 and byte 4 =
                // 0x4C give command 0x24C, and the high nibble 1 selects output 1, matching how
                // sendReadMessage builds byte 3.
                int cmd = rxBytes[4] + ((rxBytes[3] & 0x0f) << 8);

                int ch = rxBytes[1];

                // A dropped reply returns before the closing sendNextMessage, and busy and the
                // timeout were already cleared above, so the next send has to come from another
                // call.
                if (bReading_progress)
                {
                    if (expected_cmd != cmd) return;
                }

                msg_back = cmd;
                if (((rxBytes[3] & 0xf0) >> 4) > 0) output_index = 1; else output_index = 0;


                // Bytes 5..7 form a 24-bit big-endian value. For example, 0x00 0x01 0x63 gives 355.
                int val_32bit = (rxBytes[5] << 16) + (rxBytes[6] << 8) + rxBytes[7];
                // The lower 16 bits of the same value, from bytes 6 and 7.
                int val_16bit = (rxBytes[6] << 8) + rxBytes[7];

                if (IsLogoInfo(cmd, rxBytes[2], val_16bit))
                {
                    sendNextMessage();
                    return;
                }


                if (IsSystemInfo(cmd, val_16bit))
                {
                    sendNextMessage();
                    return;
                }

                // A mode reply is recorded and then handled further like any other reply.
                if (cmd == 0x109)
                {
                    mode = val_16bit;
                    mode_changed = true;

                }






                // Replies to 0x226 or 0x227 clear b_preset_running, which ends the hold that
                // send_wait places in sendNextMessage.
                if (cmd == 0x226 | cmd == 0x227)
                {
                    b_preset_running = false;
                    sendNextMessage();
                    return;

                }


                switch (cur_statue)
                {
                    case 12:
                        if (cmd == 0x261)
                        {
                            progress++;
                            if (onTally_pos != null) onTally_pos();
                        }
                        break;
                    case 13:
                        // Tally values are stored at cur_Tally_pos - 1 only for positions 1 to 8;
                        // position 3 fills index 2.
                        if (cmd == 0x262)
                        {
                            progress++;
                            if (!writing && cur_Tally_pos >= 1 && cur_Tally_pos <= Tally_Input_array.Length)
                                Tally_Input_array[cur_Tally_pos - 1] = rxBytes[7];

                            if (onTally_Preset != null)
                            {

                                onTally_Preset();
                            }
                        }
                        break;

                    case 9:
                        if (cmd == 0x24B)
                        {
                            progress++;
                            if (onChr_position != null) onChr_position();
                        }
                        break;
                    case 10:
                        if (cmd == 0x24C)
                        {
                            progress++;
                            // Label characters are appended only when not writing, so a write's
                            // echo does not grow the label.
                            if (!writing) Update_lbl(rxBytes[1], val_16bit);
                            if (onChr_value != null) onChr_value();
                        }
                        break;

                    // Every reply in input status is saved into the source data and counts toward
                    // progress, whatever its command.
                    case 3:
                        save_input(cmd, rxBytes);
                        progress++;
                        if (onSync_src_dt != null) onSync_src_dt();
                        break;

                    // Every reply counts toward progress, but only 0x204 and 0x205 are stored.
                    case 4:
                        progress++;
                        if (cmd == 0x205 | cmd == 0x204) Save_Audio(cmd, rxBytes);
                        if (onSync_audio_dt != null) onSync_audio_dt();
                        break;

                    case 6:
                    case 2:

                        // 0x10d carries the selected window. The reply goes to each window in the
                        // output chosen by byte 3 whose winID equals byte 2, the window character.
                        if (cmd == 0x10d)
                        {
                            sel_win_idx = val_16bit;
                        }
                        progress++;
                        if (output_index < s_output.Count)
                        {
                            if (s_output[output_index].s_win != null)
                            {


                                for (int wn = 0; wn < s_output[output_index].s_win.Count; wn++)
                                {
                                    if (s_output[output_index].s_win[wn].winID == rxBytes[2])
                                        s_output[output_index].s_win[wn].handleMessage(cmd, rxBytes, cur_statue, output_index);
                                }
                            }
                        }
                        break;

                    // Updates input data and window data without counting progress.
                    case 0x12:


                        update_input(cmd, rxBytes);
                        if (s_output[output_index].s_win != null)
                        {
                            for (int wn = 0; wn < s_output[output_index].s_win.Count; wn++)
                            {
                                if (s_output[output_index].s_win[wn].winID == rxBytes[2])
                                    s_output[output_index].s_win[wn].handleMessage(cmd, rxBytes, cur_statue, output_index);

                            }
                        }
                        break;


                    case 8:
                    case 11:

                    case 15:





                        // 0x86 and 0x87 replies are handled as 0x103 and 0x104 from here on.
                        if (cmd == 0x86) cmd = 0x103;
                        if (cmd == 0x87) cmd = 0x104;




                        switch (cmd)
                        {



                            // A tally position reply goes to the first window of the first output,
                            // and its value becomes cur_Tally_pos for the 0x262 reply that
                            // follows.
                            case 0x261:

                                s_output[0].s_win[0].handleMessage(cmd, rxBytes, cur_statue, 0);
                                cur_Tally_pos = rxBytes[7];
                                break;
                            case 0x262:
                                if (cur_Tally_pos >= 1 && cur_Tally_pos <= Tally_Input_array.Length)
                                    Tally_Input_array[cur_Tally_pos - 1] = rxBytes[7];
                                if (DTChangedEvent != null) DTChangedEvent();

                                break;


                            // 0x260 is 608, and 608 - 128 gives slot 480, the same slot sync_dt
                            // uses for this data type.
                            case 0x260:
                                s_output[0].s_win[0].dt_win[480] = rxBytes[7];
                                if (DTChangedEvent != null) DTChangedEvent();
                                break;



                            case 0x24B:
                                break;
                            case 0x24C:
                                Update_lbl(rxBytes[1], val_16bit);
                                break;
                            // 0x83 is 131, so its value lands in slot 3 of the first window of the
                            // reply's output.
                            case 0x83:
                                s_output[output_index].s_win[0].dt_win[3] = val_16bit;
                                if (DTChangedEvent != null) DTChangedEvent();
                                break;
                            // Any other reply may belong to a source, an audio source or a window,
                            // so all three are offered it before DTChangedEvent fires.
                            default:
                                update_input(cmd, rxBytes);
                                update_Audio_input(cmd, rxBytes);

                                if (s_output[output_index].s_win != null)
                                {
                                    for (int wn = 0; wn < s_output[output_index].s_win.Count; wn++)
                                    {
                                        if (s_output[output_index].s_win[wn].winID == rxBytes[2])
                                            s_output[output_index].s_win[wn].handleMessage(cmd, rxBytes, cur_statue, output_index);

                                    }
                                }
                                if (DTChangedEvent != null) DTChangedEvent();
                                break;


                        }
                        break;
                    default:
                        switch (cmd)
                        {
                            case 0xd2:

                                // The firmware version uses all 24 value bits, so 0x00 0x01 0x63
                                // gives 355, the figure dat_fromDB compares.
                                version = val_32bit;
                                get_sw_ok = true;
                                if (cur_statue == 0xff)
                                    TestMsg_handle();
                                break;
                            case 0xD8:
                                resolutions = val_32bit;
                                get_res_ok = true;
                                if (cur_statue == 0xff)
                                    TestMsg_handle();
                                break;
                            // The product type drives the rest of setup: the product row must load
                            // first because the data-type builders read its flags, and
                            // get_SourceDt clears lists that add_moreSourceDt then appends to.
                            // Preset_data is created only once.
                            case 0xc4:
                                pro_type_index = val_32bit;
                                get_product();
                                get_validDt();
                                get_SourceDt();
                                add_moreSourceDt();
                                if (Preset_data == null)
                                {
                                    Preset_data = new clsPreset(this);
                                    Preset_data.init();
                                }





                                break;

                            case 0xD9:
                                TC_numbers = val_16bit;

                                break;

                            case 0x14f:
                                logo_numbers = val_16bit;

                                break;


                            case 0x232: //8000 product type
                                // The 0x232 value only replaces the label when the product type
                                // index is 126.
                                if (pro_type_index == 126) this.UpdateProductLabel(val_32bit);
                                break;
                            case 0x194:
                                ichip = rxBytes[1];
                                progress++;
                                if (onSync_IO != null) onSync_IO();
                                break;
                            case 0x195:
                                // iconn 0xff means no connector and adds no source; when no chip
                                // was seen, the reply's own address stands in.
                                iconn = val_16bit;
                                if (ichip == 0)
                                {
                                    ichip = rxBytes[1];
                                }
                                if (iconn != 0xff && !writing) this.addSrc(rxBytes[1], ichip, iconn);

                                progress++;
                                if (onSync_IO != null) onSync_IO();
                                break;








                        }
                        break;
                }

            }
            sendNextMessage();

        }


        /// <summary>
        /// Compares the chip number as a string against the parsed entries.
        /// </summary>
        public bool IsLockInput(int chip)
        {
            for (int i = 0; i < lst_lockInput.Count; i++)
            {
                if (lst_lockInput.Contains(chip.ToString())) return true;
            }

            return false;
        }

        /// <summary>
        /// Each entry starts a block of 16 chips, so entry "48" covers chips 48 to 63; an entry
        /// that is not a number makes Convert.ToInt16 throw.
        /// </summary>
        public bool Is_Group_LockSrc(int chip)
        {
            if (lst_Group_LockSrc.Count > 0)
            {
                for (int i = 0; i < lst_Group_LockSrc.Count; i++)
                {
                    int val = Convert.ToInt16(lst_Group_LockSrc[i]);
                    if (chip >= val & chip < val + 16) return true;
                }
            }
            return false;
        }
        /// <summary>
        /// Preset_data is created when the product type reply arrives, so this needs that reply
        /// first; nothing is saved while writing.
        /// </summary>
        public void save_presets(byte[] b, int output, int cmd)
        {
            if (!writing)
                Preset_data.save(output, cmd, b);
        }

        /// <summary>
        /// Loads the product row and derives capability flags. Any exception, such as no rows or a
        /// DBNull in an int or bool column, is swallowed and leaves the fields set so far.
        /// </summary>
        public void dat_fromDB(string sql)
        {
            try
            {
                clsDB db = new clsDB();

                DataRow dr = db.RetreiveData(sql).Tables[0].Rows[0];

                productLabel = dr.Field<string>("ProductLabel");
                pro_name = dr.Field<string>("ProductName");
                output_numbers = dr.Field<int>("Outputs");
                win_numbers = dr.Field<int>("Windows");
                preset_numbers = dr.Field<int>("Presets");
                macro_numbers = dr.Field<int>("Macros");
                logo_numbers = dr.Field<int>("Logos");
                TC_numbers = dr.Field<int>("Testcards");
                strLockInput = dr.Field<string>("FixedLockInput");
                str_Group_LockSrc = dr.Field<string>("LockSource");


                bHasLabels = dr.Field<bool>("HasLabels");
                bHasLockBG = dr.Field<bool>("HasLock");
                bHasKeyer = dr.Field<bool>("HasKeyers");
                bHasBorders = dr.Field<bool>("HasBorders");
                bHasHDCP = dr.Field<bool>("HasHDCP");
                bHasTrans = dr.Field<bool>("HasTrans");
                bHasABBusMode = dr.Field<bool>("HasABBus");
                bHasEdgeBlend = dr.Field<bool>("HasEdgeBlend");
                bHasAudioEmb = dr.Field<bool>("HasAudioEmbedding");
                bGL = dr.Field<bool>("IsGL");

                // Lock lists are parsed after both lock strings are read; get_lock_input appends
                // without clearing, while Get_Group_LockSrc starts empty.
                get_lock_input();
                Get_Group_LockSrc();

                b_winZ = dr.Field<bool>("WindowZ");

                // Several flags depend on version, so the firmware version reply must come first;
                // the test queues it ahead of the product type. A matching label with version 354
                // leaves b2450A false.
                if (productLabel.Contains("2450A") & version >= 355)
                    b2450A = true;
                if (productLabel.Contains("6104A")) b6104A = true;


                // These checks only set flags to true (bSIS is the one cleared, in the audio
                // case), so flags left from an earlier product stay set.
                if (productLabel.Contains("6104") || productLabel.Contains("6204"))
                {
                    bSIS = true;
                    b3D = true;

                    if (version >= 316) bHasTally = true;



                }
                if (productLabel.Contains("750") || productLabel.Contains("760"))
                {
                    bSIS = true;
                    if (productLabel.Contains("750")) b3D = true;
                }


                if (productLabel.Contains("7310") || productLabel.Contains("7300"))
                {
                    bHasAudio = true;

                    bSIS = false;
                    lst_AudioSrc.Clear();
                    // Adds one audio source per entry of clsGlobal.str_Audio except the last,
                    // after clearing the list.
                    for (int i = 0; i < clsGlobal.str_Audio.Length - 1; i++) this.addAudioSrc(i);

                }

                // Multi-output products get b7000 unless their label contains "2375", which gets
                // bSIS instead; an "8000" label sets both b7000 and b8000.
                if (output_numbers > 1)
                {
                    if (!productLabel.Contains("2375"))
                        b7000 = true;
                    else
                        bSIS = true;

                    if (productLabel.Contains("8000"))
                    {
                        b8000 = true;
                        bSIS = true;
                        b3D = true;
                    }

                }
                if (productLabel.Contains("3300")) b3300 = true;
            }
            catch (Exception)
            {
            }
        }
        /// <summary>
        /// A value of 3 picks entry 3; a value of 9 is past the seven entries and picks entry 0.
        /// </summary>
        public void UpdateProductLabel(int val_8000)
        {
            if (val_8000 >= Product_lbl_8000.Length)
                val_8000 = 0;

            productLabel = Product_lbl_8000[val_8000];
        }
        public void set_product(string product_name)
        {

            // Quotes in the label are doubled, so a label containing ' becomes '' inside the SQL
            // literal.
            string sql = "SELECT * FROM ProductType WHERE ProductLabel= " + "'" + product_name.Replace("'", "''") + "'";

            dat_fromDB(sql);
            // Outputs are appended without clearing s_output, so a second call adds another set.
            for (int i = 0; i < output_numbers; i++)
            {
                clsOutput op = new clsOutput(this, index, i);
                this.s_output.Add(op);
            }

        }
        public void CreateOutputLst()
        {
            for (int i = 0; i < output_numbers; i++)
            {
                clsOutput op = new clsOutput(this, index, i);
                this.s_output.Add(op);
            }
        }
        /// <summary>
        /// Outputs are created only when not working from a file and none exist yet, so repeated
        /// product replies do not add duplicates.
        /// </summary>
        private void get_product()
        {
            string sql = "SELECT * FROM ProductType WHERE [Index]=" + pro_type_index.ToString();
            dat_fromDB(sql);

            if (!clsGlobal.bFile & s_output.Count == 0)
            {

                CreateOutputLst();
            }
        }

        /// <summary>
        /// Splits on commas and stops at the first "0"; "17,18,0,19" keeps 17 and 18. Repeats are
        /// skipped.
        /// </summary>
        void get_lock_input()
        {
            if (strLockInput != null)
            {
                string[] token = new string[strLockInput.Length];
                token = strLockInput.Split(',');
                for (int i = 0; i < token.Length; i++)
                {
                    if (token[i] == "0" || token[i] == null)
                    {
                        return;
                    }
                    else
                    {

                        if (!lst_lockInput.Contains(token[i]))
                            lst_lockInput.Add(token[i]);
                    }
                }
            }
        }
        /// <summary>
        /// Same parsing as get_lock_input but repeats are kept; the list is cleared first.
        /// </summary>
        void Get_Group_LockSrc()
        {
            lst_Group_LockSrc.Clear();
            if (str_Group_LockSrc != null)
            {
                string[] token = new string[str_Group_LockSrc.Length];
                token = str_Group_LockSrc.Split(',');
                for (int i = 0; i < token.Length; i++)
                {
                    if (token[i] == "0" || token[i] == null)
                    {
                        return;
                    }
                    else
                    {
                        lst_Group_LockSrc.Add(token[i]);


                    }
                }
            }
        }
        /// <summary>
        /// Builds valid_Dt from the database rows whose Adjust flag is false, then adds fixed
        /// extras by product flag, sorts and sets LAST_DT. NEW_DT is always added, so the list is
        /// never empty when its last element is read.
        /// </summary>
        private void get_validDt()
        {
            string sql = "SELECT ProductValidDT.ProductType, DataTypes.Adjust, ProductValidDT.* FROM DataTypes INNER JOIN ProductValidDT " +
                "ON DataTypes.dt = ProductValidDT.dt WHERE (((ProductValidDT.ProductType)=" + pro_type_index.ToString() + ") AND ((DataTypes.Adjust)=False))";

            clsDB db = new clsDB();

            DataSet ds = db.RetreiveData(sql);
            if (ds.Tables.Count > 0)
            {
                dt_num = ds.Tables[0].Rows.Count;
                int dt;


                for (int i = 0; i < dt_num; i++)
                {
                    dt = ds.Tables[0].Rows[i].Field<int>("dt");
                    if (!check_there(dt))
                        valid_Dt.Add(dt);
                }
            }
            add_new_dt(NEW_DT);

            Add_general_dt();
            Add_Border_dt();
            Add_ABBUS_dt();

            Add_Tally_dt();

            Add_Res_dt();
            Add_Blend_dt();




            Add_Source_dt();








            valid_Dt.Sort();
            dt_num = valid_Dt.Count;
            this.LAST_DT = valid_Dt[dt_num - 1];
            init_multiview_dt();
        }

        /// <summary>
        /// Fixed list of 25 data types read for multiviewer windows; sorting sends them in
        /// ascending order.
        /// </summary>
        void init_multiview_dt()
        {
            MultiViewer_Dt.Clear();
            MultiViewer_Dt.Add(0xf8);
            MultiViewer_Dt.Add(0x83);
            MultiViewer_Dt.Add(0x10a);

            MultiViewer_Dt.Add(0x18e);
            MultiViewer_Dt.Add(0x102);
            MultiViewer_Dt.Add(0x12b);

            MultiViewer_Dt.Add(0x21b);
            MultiViewer_Dt.Add(0x21d);
            MultiViewer_Dt.Add(0x21c);

            MultiViewer_Dt.Add(0x21e);
            MultiViewer_Dt.Add(0x21f);
            MultiViewer_Dt.Add(0x221);

            MultiViewer_Dt.Add(0x220);
            MultiViewer_Dt.Add(0x222);
            MultiViewer_Dt.Add(0xa0);

            MultiViewer_Dt.Add(0x155);
            MultiViewer_Dt.Add(0x156);
            MultiViewer_Dt.Add(0x157);

            MultiViewer_Dt.Add(0x151);
            MultiViewer_Dt.Add(0x152);
            MultiViewer_Dt.Add(0x158);

            MultiViewer_Dt.Add(0x150);
            MultiViewer_Dt.Add(0x248);
            MultiViewer_Dt.Add(0x247);
            MultiViewer_Dt.Add(0x144);
            MultiViewer_Dt.Sort();

        }
        /// <summary>
        /// 0x12b is added only for products with at least one window.
        /// </summary>
        private void Add_general_dt()
        {
            int dt = 0x12b;
            if (win_numbers > 0)
            {

                if (!check_there(dt)) valid_Dt.Add(dt);


            }

        }
        void Add_more_dt(int dt)
        {
            if (!check_there(dt)) valid_Dt.Add(dt);
        }



        /// <summary>
        /// Product type 106 gets eight blend types, 0x277 to 0x27e, and others get four; every
        /// blend product then gets four more.
        /// </summary>
        void Add_Blend_dt()
        {
            if (bHasEdgeBlend)
            {
                if (pro_type_index == 106)
                {
                    Add_more_dt(0x277);
                    Add_more_dt(0x278);
                    Add_more_dt(0x279);
                    Add_more_dt(0x27a);
                    Add_more_dt(0x27b);
                    Add_more_dt(0x27c);
                    Add_more_dt(0x27d);
                    Add_more_dt(0x27e);

                }
                else
                {

                    Add_more_dt(0x188);
                    Add_more_dt(0x18b);
                    Add_more_dt(0x18c);
                    Add_more_dt(0x18d);
                }


                Add_more_dt(0x18f);

                Add_more_dt(0x180);
                Add_more_dt(0x198);
                Add_more_dt(0x19d);
            }


        }
        void Add_Res_dt()
        {
            if (productLabel.Contains("750") || productLabel.Contains("6104") || productLabel.Contains("6204"))
                Add_more_dt(0xf8);
        }
        void add_new_dt(int dt)
        {
            if (!check_there(dt)) valid_Dt.Add(dt);
        }
        /// <summary>
        /// Four tally types, added only when bHasTally was set by dat_fromDB.
        /// </summary>
        void Add_Tally_dt()
        {


            if (bHasTally)
            {
                Add_more_dt(0x260);
                Add_more_dt(0x261);
                Add_more_dt(0x262);
                Add_more_dt(0x263);


            }
        }

        /// <summary>
        /// Nine border types, 0x150 to 0x158.
        /// </summary>
        void Add_Border_dt()
        {
            if (!bHasBorders) return;
            Add_more_dt(0x150);
            Add_more_dt(0x151);
            Add_more_dt(0x152);
            Add_more_dt(0x153);
            Add_more_dt(0x154);
            Add_more_dt(0x155);
            Add_more_dt(0x156);
            Add_more_dt(0x157);
            Add_more_dt(0x158);



        }

        void Add_ABBUS_dt()
        {
            if (!bHasABBusMode) return;
            Add_more_dt(0x202);

        }

        /// <summary>
        /// An "8000" label with several outputs also has b7000, so it skips the version block and
        /// the last block supplies 0x268 and 0x269; the duplicate check makes the overlap harmless.
        /// </summary>
        void Add_Source_dt()
        {

            Add_more_dt(0x240);

            Add_more_dt(0xa3);
            Add_more_dt(0xb6);
            Add_more_dt(0x10f);
            Add_more_dt(0x14f);
            if (b7000 || b8000)
                Add_more_dt(0x143);

            if (version >= 340 & !b7000)
            {
                Add_more_dt(0x243);
                Add_more_dt(0x244);
                Add_more_dt(0x268);
                Add_more_dt(0x269);
            }

            if (b8000)
            {
                Add_more_dt(0x268);
                Add_more_dt(0x269);

            }


        }
        /// <summary>
        /// Appends fixed source types to the per-connector lists; only the tally type is checked
        /// for repeats.
        /// </summary>
        void add_moreSourceDt()
        {
            DVI_Dt.Add(0x240);
            SDI_Dt.Add(0x240);
            RGB_Dt.Add(0x240);
            Video_Dt.Add(0x240);
            TC_Dt.Add(0x240);

            DVI_Dt.Add(0xa3);
            SDI_Dt.Add(0xa3);

            DVI_Dt.Add(0x243);
            TC_Dt.Add(0xdc);
            if (bHasTally)
            {
                if (!SDI_Dt.Contains(0x263))
                    SDI_Dt.Add(0x263);

                if (!DVI_Dt.Contains(0x263))
                    DVI_Dt.Add(0x263);
            }
        }
        /// <summary>
        /// Loads the Adjust types and sorts them into per-connector lists with RowFilter. A list is
        /// replaced only when its filter matches at least one row, otherwise it keeps its old
        /// entries.
        /// </summary>
        private void get_SourceDt()
        {
            string sql = "SELECT ProductValidDT.ProductType, DataTypes.*, DataTypes.dt AS [DataTypes.dt],ProductValidDT.* FROM DataTypes INNER JOIN ProductValidDT " +
                "ON DataTypes.dt = ProductValidDT.dt WHERE (((ProductValidDT.ProductType)=" + pro_type_index.ToString() + ") AND ((DataTypes.Adjust)=True))";

            clsDB db = new clsDB();

            DataSet ds = db.RetreiveData(sql);
            if (ds.Tables.Count > 0)
            {
                // Rows whose connector column is false feed that connector's list; the audio list
                // uses rows where AudioAdjustment is true.
                ds.Tables[0].DefaultView.RowFilter = "RGB=" + false.ToString();
                int val = ds.Tables[0].DefaultView.Count;
                int dt;
                if (val > 0)
                {
                    RGB_Dt.Clear();
                    for (int i = 0; i < val; i++)
                    {
                        dt = ds.Tables[0].DefaultView[i].Row.Field<int>("DataTypes.dt");
                        RGB_Dt.Add(dt);
                    }
                }

                ds.Tables[0].DefaultView.RowFilter = "VIDEO=" + false.ToString();
                val = ds.Tables[0].DefaultView.Count;
                if (val > 0)
                {
                    Video_Dt.Clear();
                    for (int i = 0; i < val; i++)
                    {
                        dt = ds.Tables[0].DefaultView[i].Row.Field<int>("DataTypes.dt");
                        Video_Dt.Add(dt);
                    }
                }
                ds.Tables[0].DefaultView.RowFilter = "SDI=" + false.ToString();
                val = ds.Tables[0].DefaultView.Count;
                if (val > 0)
                {
                    SDI_Dt.Clear();

                    // UNI_Dt gets the same entries as SDI_Dt.
                    UNI_Dt.Clear();

                    for (int i = 0; i < val; i++)
                    {
                        dt = ds.Tables[0].DefaultView[i].Row.Field<int>("DataTypes.dt");
                        SDI_Dt.Add(dt);

                        UNI_Dt.Add(dt);
                    }
                }

                ds.Tables[0].DefaultView.RowFilter = "DVI=" + false.ToString();
                val = ds.Tables[0].DefaultView.Count;
                if (val > 0)
                {
                    DVI_Dt.Clear();

                    for (int i = 0; i < val; i++)
                    {
                        dt = ds.Tables[0].DefaultView[i].Row.Field<int>("DataTypes.dt");
                        DVI_Dt.Add(dt);

                    }
                }


                ds.Tables[0].DefaultView.RowFilter = "TESTCARD=" + false.ToString();
                val = ds.Tables[0].DefaultView.Count;
                if (val > 0)
                {
                    TC_Dt.Clear();
                    for (int i = 0; i < val; i++)
                    {
                        dt = ds.Tables[0].DefaultView[i].Row.Field<int>("DataTypes.dt");
                        TC_Dt.Add(dt);

                    }
                }


                ds.Tables[0].DefaultView.RowFilter = "AudioAdjustment=" + true.ToString();
                val = ds.Tables[0].DefaultView.Count;
                if (val > 0)
                {
                    Audio_Dt.Clear();
                    for (int i = 0; i < val; i++)
                    {
                        dt = ds.Tables[0].DefaultView[i].Row.Field<int>("DataTypes.dt");
                        Audio_Dt.Add(dt);
                    }
                }



            }
        }
        /// <summary>
        /// Linear scan of valid_Dt; the Add helpers use it to keep the list free of repeats.
        /// </summary>
        bool check_there(int item)
        {
            for (int i = 0; i < valid_Dt.Count; i++)
                if (item == valid_Dt[i]) return true;

            return false;
        }



        /// <summary>
        /// Handles a complete binary frame in rxBytes. Under status 0 the state field drives the
        /// resolution table transfer, and the closing sendNextMessage sends the next step.
        /// </summary>
        private void handleOEMMessage()
        {
            string s = "";
            busy = false;
            timer.Enabled = false;

            switch (cur_statue)
            {

                // Each binary reply under this status counts toward progress and raises onEDID.
                case SCALER_STATUE.SENT:
                    progress++;
                    if (onEDID != null) onEDID();

                    break;
                case 0:
                    switch (state)
                    {
                        case ResolutionState.IDLE:
                            break;


                        // Reads the 24-character name from bytes 8 to 31; with three entries,
                        // names 0, 1 and 2 are read, then the state becomes SIZE with the counter
                        // back at 0.
                        case ResolutionState.NAME:
                            if (writing) break;

                            for (int i = 0; i < RES_NAME_LENTH; i++) s += ((char)rxBytes[8 + i]).ToString();
                            Console.WriteLine("Resolution name: " + s);

                            if (resCount >= 0 && resCount < resDetails.Length)
                                resDetails[resCount] = s;

                            if (resolutions > 0) update_res_struct(resCount, rxBytes, s);


                            if (++resCount >= resolutions)
                            {
                                state = ResolutionState.SIZE;
                                resCount = 0;
                            }
                            progress++;
                            if (onResolution != null) onResolution();

                            break;


                        case ResolutionState.SIZE:
                            if (writing) break;
                            if (resCount >= 0 && resCount < width.Length && resCount < height.Length)
                            {
                                // Width and height are little-endian 16-bit values at reply bytes
                                // 16..19. For example, 0x80 0x07
                                // gives 1920.
                                width[resCount] = rxBytes[16] + rxBytes[17] * 256;
                                height[resCount] = rxBytes[18] + rxBytes[19] * 256;
                            }

                            // The full timing is stored only when res_datas already has an element
                            // at this index.
                            update_res_struct_2(resCount, rxBytes);


                            if (++resCount >= resolutions) state = ResolutionState.IDLE;
                            progress++;
                            if (onResolution != null) onResolution();
                            break;


                        // The erase is confirmed by 0x53, 0x02, 0x40. Any other reply leaves ERASE
                        // set, and sendNextMessage then sends entry 0's first frame.
                        case ResolutionState.ERASE:
                            if (rxBytes[0] == 0x53 && rxBytes[1] == 0x02 && rxBytes[2] == 0x40)
                                state = ResolutionState.WRITE_1;
                            break;


                        // With two entries the order is first frames 0 and 1, then second frames 0
                        // and 1, then IDLE; each reply sends the next.
                        case ResolutionState.WRITE_1:
                            if (++resCount >= resolutions)
                            {
                                state = ResolutionState.WRITE_2;
                                resCount = 0;
                            }
                            progress++;
                            if (onResolution != null) onResolution();

                            break;


                        case ResolutionState.WRITE_2:
                            if (++resCount >= resolutions)
                            {
                                state = ResolutionState.IDLE;
                            }
                            progress++;
                            if (onResolution != null) onResolution();
                            break;



                    }
                    break;


            }

            sendNextMessage();
        }



        /// <summary>
        /// Records the frame just sent so RecoverMsg can queue it again; window, output and source
        /// identify where it came from.
        /// </summary>
        public void Save_latest_Msg(bool is_writing, bool is_win, dt_arr msg, int w_index, int op_id, int source)
        {
            this.msg_last.iswrite = is_writing;
            this.msg_last.is_win = is_win;
            this.msg_last.dt_msg = msg;

            this.msg_last.window_id = w_index;
            this.msg_last.output_id = op_id;
            this.msg_last.source = source;

        }

        /// <summary>
        /// Puts the last frame back at the head of its queue, device or window, only when its
        /// command is above zero; any exception is swallowed and the queues are left as they were.
        /// </summary>
        public void RecoverMsg()
        {
            try
            {
                if (msg_last.dt_msg.dt_cmd > 0)
                {
                    if (!msg_last.is_win)
                    {
                        if (msg_last.iswrite)
                            this.MsgWrite.Insert(0, msg_last.dt_msg);
                        else

                            this.MsgRead.Insert(0, msg_last.dt_msg);


                    }

                    else
                    {
                        if (msg_last.iswrite)
                        {
                            s_output[msg_last.output_id].s_win[msg_last.window_id].MsgWrite.Insert(0, msg_last.dt_msg);
                        }
                        else
                            s_output[msg_last.output_id].s_win[msg_last.window_id].MsgRead.Insert(0, msg_last.dt_msg);


                    }
                }
            }
            catch (Exception)
            {


            }




        }


        /// <summary>
        /// Stops the timeout and empties the device queues and every window's queues; busy is left
        /// as it was.
        /// </summary>
        public void Clear_all()
        {

            timer.Enabled = false;
            MsgRead.Clear();
            MsgWrite.Clear();
            progress = 0;
            if (s_output.Count > 0)
            {
                for (int op = 0; op < s_output.Count; op++)
                {
                    if (s_output[op].s_win != null)
                    {
                        for (int i = 0; i < s_output[op].s_win.Count; i++)
                        {
                            s_output[op].s_win[i].MsgRead.Clear();
                            s_output[op].s_win[i].MsgWrite.Clear();
                        }
                    }
                }
            }

            rxMessage = "";
            txMessage = "";

        }


        /// <summary>
        /// Returns true once the last reply carries cmd, or once wait_timer has ticked more than
        /// five times; the first call resets err_count and starts the timer. While waiting, each
        /// tick calls sendNextMessage, which asks again.
        /// </summary>
        public bool send_wait(int cmd)
        {
            if (msg_back == cmd)
            {
                wait_timer.Stop();
                wait_timer.Enabled = false;
                return true;
            }

            if (!wait_timer.Enabled)
            {
                err_count = 0;
                wait_timer.Start();
                wait_timer.Enabled = true;
            }
            else
            {
                if (err_count > 5)
                {
                    wait_timer.Enabled = false;
                    return true;
                }
            }

            return false;

        }



        /// <summary>
        /// Sends at most one frame per call. Order outside the test: device writes, device reads,
        /// each window by output, each source, each audio source, then the current resolution step;
        /// a true result from a window, source or audio source ends the call.
        /// </summary>
        public void sendNextMessage()
        {
            if (busy) return;

            // In demo mode nothing is sent.
            if (!clsGlobal.bDemo)
            {

                rxMessage = "";

                dt_arr rMsg;

                // During the test only the read queue is served, and each read is recorded for
                // RecoverMsg.
                if (cur_statue == 0xff)
                {

                    if (MsgRead.Count > 0)
                    {
                        rMsg = MsgRead[0];
                        sendReadMessage(rMsg.dt_cmd, rMsg.dt_val, rMsg.win_char, rMsg.output_idx);
                        Save_latest_Msg(false, false, rMsg, 0, 0, 0);

                        if (MsgRead.Count > 0)
                        {
                            MsgRead.RemoveAt(0);

                        }

                    }

                }


                else
                {
                    if (MsgWrite.Count > 0)
                    {
                        // In status 0x12 a 0x24B write at the head is dropped; if that empties the
                        // queue, the call ends without sending anything else.
                        if (cur_statue == 0x12)
                        {
                            if (MsgWrite[0].dt_cmd == 0x24B) MsgWrite.RemoveAt(0);
                        }
                        if (MsgWrite.Count == 0)
                        {
                            return;
                        }




                        dt_arr wMsg = MsgWrite[0];

                        // While a preset runs, 0x226 and 0x227 are held until the reply to 0x225
                        // is seen or send_wait gives up; returning leaves the frame at the head
                        // for the next call.
                        if (b_preset_running)
                        {
                            if (wMsg.dt_cmd == 0x226 | wMsg.dt_cmd == 0x227)
                            {
                                if (!send_wait(0x225)) return;



                            }



                        }



                        // Device-level writes always go with address 0.
                        sendWriteMessage(wMsg.dt_cmd, 0, wMsg.win_char, wMsg.output_idx, wMsg.dt_val);




                        if (cur_statue == 6 & !b_preset_running)
                        {
                            Save_latest_Msg(true, false, wMsg, 0, 0, 0);
                        }
                        if (MsgWrite.Count > 0)
                            MsgWrite.RemoveAt(0);
                        else
                            wait_timer.Enabled = false;



                        return;
                    }

                    if (MsgRead.Count > 0)
                    {
                        rMsg = MsgRead[0];
                        sendReadMessage(rMsg.dt_cmd, rMsg.dt_val, rMsg.win_char, rMsg.output_idx);
                        Save_latest_Msg(false, false, rMsg, 0, 0, 0);



                        if (MsgRead.Count > 0)
                        {
                            MsgRead.RemoveAt(0);


                        }
                        return;
                    }



                    if (s_output.Count > 0)
                    {
                        for (int op = 0; op < s_output.Count; op++)
                        {
                            if (s_output[op].s_win != null)
                            {
                                for (int i = 0; i < s_output[op].s_win.Count; i++)
                                {
                                    if (s_output[op].s_win[i].sendNextMsg()) return;
                                }
                            }
                        }
                    }
                    for (int src = 0; src < lst_Src.Count; src++)
                    {
                        if (lst_Src[src].sendNextMsg()) return;
                    }

                    if (bHasAudio)
                    {
                        for (int i = 0; i < lst_AudioSrc.Count; i++)
                        {
                            if (lst_AudioSrc[i].sendNextMsg()) return;
                        }
                    }


                    // Resolution steps run only once every queue is empty, and each call sends one
                    // frame for the current resCount.
                    if (state == ResolutionState.NAME)
                    {
                        requestResolutionName(resCount);
                        return;
                    }
                    if (state == ResolutionState.SIZE)
                    {
                        requestResolutionSize(resCount);
                        return;
                    }

                    if (state == ResolutionState.ERASE)
                    {
                        Program_resolution_1(0);
                        return;
                    }
                    if (state == ResolutionState.WRITE_1)
                    {
                        Program_resolution_1(resCount);
                        return;
                    }
                    if (state == ResolutionState.WRITE_2)
                    {
                        Program_resolution_2(resCount);
                        return;
                    }
                }
            }

        }

        /// <summary>
        /// Sends the label position write for the current source's chip straight away, bypassing
        /// the queues, and records it for RecoverMsg with that chip.
        /// </summary>
        public void Chr_position()
        {
            sendWriteMessage(0x24b, lst_Src[cur_src_index].iChip, 'A', 0, cur_lbl_pos);

            dt_arr msg = new dt_arr();
            msg.dt_cmd = 0x24b;
            msg.dt_val = cur_lbl_pos;
            this.Save_latest_Msg(true, false, msg, 0, 0, lst_Src[cur_src_index].iChip);


        }

        /// <summary>
        /// Moves the tally position on by one up to 8; from 0 the first call sends 1, and at 8 it
        /// sends 8 again.
        /// </summary>
        public void Tally_input()
        {
            if (cur_Tally_pos < 8)
                cur_Tally_pos = cur_Tally_pos + 1;

            sendWriteMessage(0x261, 0x00, 'A', 0, cur_Tally_pos);

        }

        public void Read_Tally_Preset()
        {

            sendReadMessage(0x262, 0x00, 'A', 0);

        }

        /// <summary>
        /// Reads the label character for the current source's chip, then moves cur_lbl_pos on,
        /// stopping at 23.
        /// </summary>
        public void Read_LBL_Chr()
        {

            sendReadMessage(0x24c, lst_Src[cur_src_index].iChip, 'A', 0);

            if (cur_lbl_pos < LBL_LENTH - 1)
            {
                cur_lbl_pos++;
            }
        }

        /// <summary>
        /// Sends the character at cur_lbl_pos, or a space at the last position 23, then moves the
        /// position on. cur_char must hold at least cur_lbl_pos + 1 characters, or indexing it
        /// throws.
        /// </summary>
        public void Write_LBL_Chr()
        {

            char cur_chr;


            if (cur_lbl_pos == LBL_LENTH - 1)
            {
                cur_chr = ' ';
            }
            else
            {
                cur_chr = cur_char[cur_lbl_pos];

            }
            sendWriteMessage(0x24c, lst_Src[cur_src_index].iChip, 'A', 0, cur_chr);


            if (cur_lbl_pos < LBL_LENTH - 1)
            {
                cur_lbl_pos++;

            }

        }

        /// <summary>
        /// Must run before Write_LBL_Chr so cur_char holds the current source's label.
        /// </summary>
        public void Get_char()
        {

            cur_char = lst_Src[cur_src_index].strDisplay_Label.ToCharArray();

        }

        /// <summary>
        /// Sends b as raw bytes, with no hex text, busy flag or timeout.
        /// </summary>
        public void sendBytes(byte[] b, byte[] back, int ms)
        {

            comms.send(b, b.Length);

        }


        /// <summary>
        /// Builds the five-byte read frame: 0x84, address, window character, output flag plus
        /// command high bits, command low byte. Command 0x24C on output 1 gives 0x12 and 0x4C;
        /// commands must stay below 0x1000, or their high bits would run into the output flag.
        /// </summary>
        public void sendReadMessage(int cmd, int src, char ch, int output)
        {
            txBytes[0] = 0x84;


            txBytes[1] = (byte)src;
            txBytes[2] = (byte)ch;
            txBytes[3] = 0;
            if (output > 0)
                txBytes[3] = 0x10;

            txBytes[3] += (byte)(cmd >> 8);
            txBytes[4] = (byte)(cmd & 0xff);
            expected_cmd = cmd;
            sendBytes(5);
        }

        /// <summary>
        /// Sent raw, without busy or a timeout; the acknowledgement is counted by onComms in logo
        /// mode.
        /// </summary>
        public void sendlogo_Header()
        {
            txBytes[0] = (byte)'S';
            txBytes[1] = 5;
            txBytes[2] = 0x22;
            txBytes[3] = 3;
            txBytes[4] = 1;
            txBytes[5] = 0;

            txBytes[6] = 0x3F;
            comms.send(txBytes, 7);

        }

        //write logo
        public void send_logo(byte[] data, int data_len, byte logo_num)
        {
            // The length byte is data_len + 7 and the frame is data_len + 9 bytes, so 32 data
            // bytes give length 0x27 and 41 bytes sent; data_len may be at most 247 to fit
            // txBytes.
            txBytes[0] = 0x53;

            txBytes[1] = (byte)(data_len + 7);



            txBytes[2] = 0x22;
            txBytes[3] = 3;
            txBytes[4] = 1;

            txBytes[5] = 0;



            // The block number goes little-endian into bytes 6 and 7, so block 300 gives 0x2C then
            // 0x01.
            txBytes[6] = (byte)(clsGlobal.iBlockNum & 0xff);

            txBytes[7] = (byte)(clsGlobal.iBlockNum >> 8);

            for (int i = 0; i < data_len; i++)
            {
                txBytes[i + 8] = data[i];

            }
            txBytes[data_len + 8] = 0x3F;

            comms.send(txBytes, (data_len + 9));

        }
        //write test card
        public void send_testcard(byte[] data, int data_len, byte testcard_num)
        {
            // Same layout as send_logo, with the testcard number in byte 4 and iBlockNum_testcard
            // as the block number.
            txBytes[0] = 0x53;



            txBytes[1] = (byte)(data_len + 7);

            txBytes[2] = 0x22;
            txBytes[3] = 0;
            txBytes[4] = testcard_num;
            txBytes[5] = 0;



            txBytes[6] = (byte)(clsGlobal.iBlockNum_testcard & 0xff);

            txBytes[7] = (byte)(clsGlobal.iBlockNum_testcard >> 8);

            for (int i = 0; i < data_len; i++)
            {
                txBytes[i + 8] = data[i];

            }
            txBytes[data_len + 8] = 0x3F;
            comms.send(txBytes, (data_len + 9));





        }

        /// <summary>
        /// The length byte is fixed at 0x27 while the frame sent is the header length + 17 bytes;
        /// the two agree (0x27 + 2 = 41) only for a 24-byte header.
        /// </summary>
        public void sendTC_PCX_Header(byte[] SISHeader, int tc_num)
        {
            txBytes[0] = 0x53;
            txBytes[1] = 0x27;
            txBytes[2] = 0x22;
            txBytes[3] = 0;
            txBytes[4] = (byte)(tc_num & 0xff);
            txBytes[5] = (byte)(tc_num >> 8);

            txBytes[6] = 0;
            txBytes[7] = 0;



            for (int i = 0; i < SISHeader.Length; i++)
            {
                txBytes[i + 8] = SISHeader[i];
            }

            int n = SISHeader.Length + 8;

            txBytes[n] = 0x00;
            n++;
            txBytes[n] = 0x00;
            n++;
            txBytes[n] = 0x40;
            n++;
            txBytes[n] = 0x00;
            n++;
            txBytes[n] = 0x00;
            n++;
            txBytes[n] = 0x08;
            n++;
            txBytes[n] = 0x00;
            n++;
            txBytes[n] = 0x00;
            n++;
            txBytes[n] = 0x3F;







            comms.send(txBytes, (n + 1));




        }

        /// <summary>
        /// Builds packet 1 of the header: width and height little-endian at bytes 16 to 19, len at
        /// 32 to 35, poff at 36 to 39, and 0x3F at 40, 41 bytes in all. Width 1920 gives 0x80 then
        /// 0x07; len and poff need at least four bytes each.
        /// </summary>
        public void sendTC_PCX_Header2(int width, int height, byte[] len, byte[] poff, int tc_num)
        {

            txBytes[0] = 0x53;
            txBytes[1] = 0x27;
            txBytes[2] = 0x22;
            txBytes[3] = 0;
            txBytes[4] = (byte)(tc_num & 0xff);
            txBytes[5] = (byte)(tc_num >> 8);

            txBytes[6] = 1;
            txBytes[7] = 0;

            int n = 8;

            for (int i = 0; i < 8; i++)
            {
                txBytes[i + n] = 0;
            }
            n = 16;

            txBytes[n] = (byte)(width & 0xff);


            n++;
            txBytes[n] = (byte)(width >> 8);
            n++;
            txBytes[n] = (byte)(height & 0xff);
            n++;
            txBytes[n] = (byte)(height >> 8);
            n++;
            txBytes[n] = 0x40;
            n++;
            txBytes[n] = 0x00;
            n++;
            txBytes[n] = 0x0a;
            n++;
            txBytes[n] = 0x00;
            n++;

            for (int i = 0; i < 8; i++)
            {
                txBytes[i + n] = 0;
            }
            n = n + 8;
            for (int i = 0; i < 4; i++)
            {
                txBytes[i + n] = len[i];
            }
            n = n + 4;
            for (int i = 0; i < 4; i++)
            {
                txBytes[i + n] = poff[i];
            }

            n = n + 4;

            txBytes[n] = 0x3F;

            comms.send(txBytes, (n + 1));


        }

        /// <summary>
        /// Same layout as send_testcard; onComms moves iBlockNum_testcard on with each
        /// acknowledgement in PCX mode.
        /// </summary>
        public void send_TC_PCX(byte[] data, int data_len, byte testcard_num)
        {
            txBytes[0] = 0x53;

            txBytes[1] = (byte)(data_len + 7);



            txBytes[2] = 0x22;
            txBytes[3] = 0;
            txBytes[4] = testcard_num;
            txBytes[5] = 0;
            txBytes[6] = (byte)(clsGlobal.iBlockNum_testcard & 0xff);

            txBytes[7] = (byte)(clsGlobal.iBlockNum_testcard >> 8);

            for (int i = 0; i < data_len; i++)
            {
                txBytes[i + 8] = data[i];

            }
            txBytes[data_len + 8] = 0x3F;

            comms.send(txBytes, (data_len + 9));

        }

        /// <summary>
        /// Sends a raw nine-byte read request; the reply arrives in 41-character blocks counted by
        /// onComms while clsGlobal.bReadBlocks is set.
        /// </summary>
        public void CloneReading(int dump_type, int dump_num, int pak_num, int dump_from_block, int dump_blocks)
        {
            txBytes[0] = 0x53;
            txBytes[1] = 0x07;
            txBytes[2] = 0xa2;
            txBytes[3] = (byte)dump_type;
            txBytes[4] = (byte)(dump_num & 0xff);
            txBytes[5] = (byte)(dump_num >> 8);
            txBytes[6] = (byte)(pak_num & 0xff);
            txBytes[7] = (byte)(pak_num >> 8);
            txBytes[8] = 0x3F;
            comms.send(txBytes, 9);


        }

        /// <summary>
        /// Copies exactly 32 data bytes into bytes 8 to 39, so data must hold at least 32 bytes or
        /// Array.Copy throws; 41 bytes are sent.
        /// </summary>
        public void CloneWrite(int dump_type, int dump_num, int dump_from_block, int pak_num, int dump_blocks, byte[] data)
        {

            txBytes[0] = 0x53;
            txBytes[1] = 0x27;
            txBytes[2] = 0x22;
            txBytes[3] = (byte)dump_type;
            txBytes[4] = (byte)(dump_num & 0xff);
            txBytes[5] = (byte)(dump_num >> 8);
            txBytes[6] = (byte)(pak_num & 0xff);
            txBytes[7] = (byte)(pak_num >> 8);

            Array.Copy(data, 0, txBytes, 8, 32);

            txBytes[40] = 0x3F;
            comms.send(txBytes, 41);

        }



        /// <summary>
        /// Same header as sendReadMessage but starting 0x04, with the value as a 24-bit big-endian
        /// number in bytes 5 to 7; 355 goes out as 0x00, 0x01, 0x63, the reverse of the decoding in
        /// handleMessage.
        /// </summary>
        public void sendWriteMessage(int cmd, int src, char ch, int output, int val)
        {
            txBytes[0] = 0x04;
            txBytes[1] = (byte)src;
            txBytes[2] = (byte)ch;
            txBytes[3] = 0;
            if (output > 0)
                txBytes[3] = 0x10;

            txBytes[3] += (byte)(cmd >> 8);
            txBytes[4] = (byte)cmd;
            txBytes[5] = (byte)(val >> 16);
            txBytes[6] = (byte)(val >> 8);
            txBytes[7] = (byte)val;
            expected_cmd = cmd;
            sendBytes(8);
            stored = false;

        }


        /// <summary>
        /// Sends text as given, without framing, busy or a timeout.
        /// </summary>
        public void sendMessage(string msg)
        {
            if (comms != null)
            {
                comms.send(msg);
            }
        }

        /// <summary>
        /// Frames count bytes as 'F', two hex digits per byte, a checksum and '\r'. The checksum is
        /// the byte sum wrapped to 8 bits: 84 00 41 00 D8 sums to 413, which wraps to 0x9D, giving
        /// "F84004100D89D\r". Without a link nothing is sent and busy stays false.
        /// </summary>
        private void sendBytes(int count)
        {
            Byte x;
            x = 0;

            if (this.comms == null) return;

            txMessage = "F";

            for (int i = 0; i < count; i++)
            {
                x += txBytes[i];
                txMessage += txBytes[i].ToString("X2");
            }

            txMessage += x.ToString("X2") + "\r";
            comms.send(txMessage);
            // busy and the 1.2 s timeout make sendNextMessage wait for this frame's reply or for
            // onTimer.
            this.busy = true;
            if (clsGlobal.bProtocalActive)
            {
                SentMsg += txMessage + "  ";

            }
            Console.WriteLine("Sent: " + commsType + " " + strAddress + ":" + txMessage);
            timer.Interval = TIMEOUT_MS;
            timer.Enabled = true;
        }

        /// <summary>
        /// Sends the request for entry 0 directly; the rest follow through the pump. Replies
        /// advance only while cur_statue is 0, and timing fields are kept only when create_res_list
        /// has made room in res_datas.
        /// </summary>
        public void readResolutions()
        {

            state = ResolutionState.NAME;
            resCount = 0;
            progress = 0;
            requestResolutionName(0);

        }
        /// <summary>
        /// resolutions is taken from res_datas after the erase frame is sent, and both write steps
        /// index res_datas by resCount.
        /// </summary>
        public void writeResolution()
        {

            state = ResolutionState.ERASE;
            resCount = 0;
            progress = 0;
            erase_Resolution_number();
            resolutions = res_datas.Count;
        }

        /// <summary>
        /// Nine-byte raw request for entry n; byte 6 is 0 for the name part, while
        /// requestResolutionSize sends 1. n is cast to a byte, so entries above 255 cannot be
        /// addressed.
        /// </summary>
        private void requestResolutionName(int n)
        {
            if (this.comms == null) return;

            this.txBytes[0] = 0x53;
            this.txBytes[1] = 0x07;
            this.txBytes[2] = 0xa2;
            this.txBytes[3] = 0x01;
            this.txBytes[4] = (byte)n;
            this.txBytes[5] = 0;
            this.txBytes[6] = 0;

            this.txBytes[7] = 0;
            this.txBytes[8] = 0x3F;


            this.send_F_Bytes(9);
        }

        /// <summary>
        /// Copies len bytes from data and sends them raw, without busy or a timeout.
        /// </summary>
        public void sendHexMessage(int len, byte[] data)
        {
            if (this.comms == null) return;

            for (int i = 0; i < len; i++)
            {
                txBytes[i] = data[i];
            }
            comms.send(txBytes, len);
        }


        /// <summary>
        /// Writes value 1 to command 200 through the normal native frame.
        /// </summary>
        public void store()
        {
            int cmd = 200;
            sendWriteMessage(cmd, 0, 'A', 0, 1);

        }
        /// <summary>
        /// Sends a fixed eight-byte raw frame without busy or a timeout.
        /// </summary>
        public void Reset()
        {
            if (this.comms == null) return;

            this.txBytes[0] = 0x53;
            this.txBytes[1] = 0x06;
            this.txBytes[2] = 0x04;
            this.txBytes[3] = 0x01;
            this.txBytes[4] = 0x55;
            this.txBytes[5] = 0xAA;
            this.txBytes[6] = 0x55;
            this.txBytes[7] = 0xB2;
            comms.send(txBytes, 8);

        }
        private void requestResolutionSize(int n)
        {
            if (this.comms == null) return;

            this.txBytes[0] = 0x53;
            this.txBytes[1] = 0x07;
            this.txBytes[2] = 0xa2;
            this.txBytes[3] = 0x01;
            this.txBytes[4] = (byte)n;
            this.txBytes[5] = 0;
            this.txBytes[6] = 0x01;

            this.txBytes[7] = 0;
            this.txBytes[8] = 0x3F;

            this.send_F_Bytes(9);


        }
        /// <summary>
        /// The timeout is enabled in finally, so even when send throws, onTimer still clears busy
        /// and moves the queue on.
        /// </summary>
        private void erase_Resolution_number()
        {

            if (this.comms == null) return;

            this.txBytes[0] = 0x53;
            this.txBytes[1] = 0x03;
            this.txBytes[2] = 0x24;
            this.txBytes[3] = 0x04;
            this.txBytes[4] = 0x3F;

            try
            {
                this.comms.send(txBytes, 5);
                this.busy = true;
                timer.Interval = RES_TIMEOUT_MS;
            }
            catch
            {
            }
            finally
            {
                timer.Enabled = true;
            }


        }
        /// <summary>
        /// Only the low bytes of mem_num and doff are sent, in bytes 4 and 6; replies are counted
        /// by handleOEMMessage under the SENT status.
        /// </summary>
        public void ReadEDID(int mem_num, int doff)
        {

            if (this.comms == null) return;

            byte num = (byte)(mem_num & 0xff);

            txBytes[0] = 0x53;
            txBytes[1] = 0x07;
            txBytes[2] = 0xa2;
            txBytes[3] = 0x07;
            txBytes[4] = num;
            txBytes[5] = 0;
            txBytes[6] = (byte)(doff & 0xff);
            txBytes[7] = 0;
            txBytes[8] = 0x3F;


            this.send_F_Bytes(9);





        }

        /// <summary>
        /// Copies 32 bytes from writeData, which must hold at least that many, and sends 41 bytes
        /// with the packet number in byte 6.
        /// </summary>
        public void WriteEDID(int mem_num, int packet_num, byte[] writeData)
        {
            if (this.comms == null) return;

            byte num = (byte)(mem_num & 0xff);

            txBytes[0] = 0x53;
            txBytes[1] = 0x27;
            txBytes[2] = 0x22;
            txBytes[3] = 0x07;
            txBytes[4] = num;
            txBytes[5] = 0;
            txBytes[6] = (byte)packet_num;
            txBytes[7] = 0;

            Array.Copy(writeData, 0, txBytes, 8, 32);

            txBytes[40] = 0x3F;


            this.send_F_Bytes(41);
        }

        /// <summary>
        /// Same nine-byte request shape as the resolution reads, with 0x04 in byte 3 and the low
        /// byte of offset in byte 6.
        /// </summary>
        public void ReadGamma(int offset) {

            if (this.comms == null) return;
            txBytes[0] = 0x53;
            txBytes[1] = 0x07;
            txBytes[2] = 0xa2;
            txBytes[3] = 0x04;
            txBytes[4] = 0x01;
            txBytes[5] = 0;
            txBytes[6] = (byte)(offset & 0xff);
            txBytes[7] = 0;
            txBytes[8] = 0x3F;


            this.send_F_Bytes(9);


        }

        /// <summary>
        /// Sends count raw bytes from txBytes, logging them as hex when the protocol view is
        /// active, and arms the 2 s timeout.
        /// </summary>
        private void send_F_Bytes(int count)
        {
            string sTem = "";
            if (clsGlobal.bProtocalActive)
            {
                for (int i = 0; i < count; i++)
                {
                    sTem += txBytes[i].ToString("X2");
                }
                SentMsg += sTem + "  ";

            }
            try
            {
                this.comms.send(txBytes, count);
                this.busy = true;
                timer.Interval = RES_TIMEOUT_MS;
            }
            catch
            {
            }
            finally
            {
                timer.Enabled = true;
            }




        }



        /// <summary>
        /// Bit values: R=1, Y=2, C=4, I=8, U=16, T=32, L=64, so flags "RI" give 9; get_flag turns 9
        /// back into "RI".
        /// </summary>
        private byte get_res_flag_byte(int n)
        {
            int i = 0;
            if (res_datas[n].Flags.Contains("R")) i += 1;
            if (res_datas[n].Flags.Contains("Y")) i += 2;
            if (res_datas[n].Flags.Contains("C")) i += 4;
            if (res_datas[n].Flags.Contains("I")) i += 8;
            if (res_datas[n].Flags.Contains("U")) i += 16;
            if (res_datas[n].Flags.Contains("T")) i += 32;
            if (res_datas[n].Flags.Contains("L")) i += 64;

            return (byte)i;
        }

        /// <summary>
        /// "PP" to "NN" map to 0 to 3 and any other text maps to 0; a number kept by
        /// update_res_struct, such as "7", therefore goes back as 0.
        /// </summary>
        private byte get_res_hvpol(int n)
        {
            int i = 0;
            switch (res_datas[n].Sync)

            {
                case "PP":
                    i = 0;
                    break;
                case "NP":
                    i = 1;
                    break;
                case "PN":
                    i = 2;
                    break;
                case "NN":
                    i = 3;
                    break;
            }


            return (byte)(i % 256);
        }
        /// <summary>
        /// Builds the first frame for entry n: name padded to 24 bytes at 8 to 31, flags at 32,
        /// HFreq as three little-endian bytes at 33 to 35, VTotal at 36 to 37, polarity at 38, zero
        /// at 39 and 0x3F at 40, 41 bytes in all, the same offsets update_res_struct reads.
        /// </summary>
        private void Program_resolution_1(int n)
        {
            if (this.comms == null) return;


            this.txBytes[0] = 0x53;
            this.txBytes[1] = 0x27;
            this.txBytes[2] = 0x22;
            this.txBytes[3] = 0x01;
            this.txBytes[4] = (byte)n;
            this.txBytes[5] = 0;
            this.txBytes[6] = 0;
            this.txBytes[7] = 0;

            int l = res_datas[n].Name.Length;
            if (l > RES_NAME_LENTH)
                l = RES_NAME_LENTH;


            for (int i = 0; i < l; i++)
            {
                // Each name character is cast to a byte, so only its low 8 bits are sent.
                txBytes[i + 8] = (byte)res_datas[n].Name[i];

            }



            if (l < RES_NAME_LENTH)
            {
                for (int i = l; i < RES_NAME_LENTH; i++)
                {
                    txBytes[i + 8] = (byte)char.Parse(" ");

                }


            }



            int nm = 32;
            this.txBytes[nm] = get_res_flag_byte(n);
            nm++;

            // HFreq 67500 is 0x0107AC and goes out as 0xAC, 0x07, 0x01.
            this.txBytes[nm] = (byte)((res_datas[n].HFreq) % 256);
            nm++;


            this.txBytes[nm] = (byte)((res_datas[n].HFreq / 256) % 256);
            nm++;


            this.txBytes[nm] = (byte)((res_datas[n].HFreq / 65536) % 256);
            nm++;
            this.txBytes[nm] = (byte)(res_datas[n].VTotal % 256);
            nm++;

            this.txBytes[nm] = (byte)((res_datas[n].VTotal / 256) % 256);
            nm++;
            this.txBytes[nm] = get_res_hvpol(n);

            nm++;
            this.txBytes[nm] = 0;


            nm++;
            this.txBytes[nm] = 0x3F;





            try
            {
                this.comms.send(txBytes, (nm + 1));
                this.busy = true;
                timer.Interval = RES_TIMEOUT_MS;
            }
            catch
            {
            }
            finally
            {
                timer.Enabled = true;
            }

        }


        /// <summary>
        /// Builds the second frame for entry n: packet 1 in byte 6, a flag byte of 5 when Flags
        /// contain "C" and 0 otherwise, seven 16-bit little-endian fields at bytes 10 to 23,
        /// sixteen zeros and 0x3F at byte 40, matching the offsets update_res_struct_2 reads.
        /// </summary>
        private void Program_resolution_2(int n)
        {
            if (this.comms == null) return;
            int flg = 0;
            if (res_datas[n].Flags.Contains("C")) flg = 5;



            txBytes[0] = 0x53;
            txBytes[1] = 0x27;
            txBytes[2] = 0x22;
            txBytes[3] = 0x01;
            txBytes[4] = (byte)n;
            txBytes[5] = 0;
            txBytes[6] = 1;
            txBytes[7] = 0;
            txBytes[8] = 0;
            int nm = 9;

            txBytes[nm] = (byte)flg;
            nm++;

            txBytes[nm] = (byte)(res_datas[n].HTotal % 256);
            nm++;
            txBytes[nm] = (byte)(res_datas[n].HTotal / 256);
            nm++;


            txBytes[nm] = (byte)(res_datas[n].HSync % 256);
            nm++;
            txBytes[nm] = (byte)(res_datas[n].HSync / 256);
            nm++;


            txBytes[nm] = (byte)(res_datas[n].VSync % 256);
            nm++;
            txBytes[nm] = (byte)(res_datas[n].VSync / 256);
            nm++;

            txBytes[nm] = (byte)(res_datas[n].HWidth % 256);
            nm++;
            txBytes[nm] = (byte)(res_datas[n].HWidth / 256);
            nm++;
            txBytes[nm] = (byte)(res_datas[n].VHeight % 256);
            nm++;
            txBytes[nm] = (byte)(res_datas[n].VHeight / 256);
            nm++;
            txBytes[nm] = (byte)(res_datas[n].HPos % 256);
            nm++;
            txBytes[nm] = (byte)(res_datas[n].HPos / 256);
            nm++;
            txBytes[nm] = (byte)(res_datas[n].VPos % 256);
            nm++;
            txBytes[nm] = (byte)(res_datas[n].VPos / 256);


            for (int i = 0; i < 16; i++)
            {
                nm++;
                txBytes[nm] = 0;
            }


            nm++;
            txBytes[nm] = 0x3F;



            try
            {
                this.comms.send(txBytes, (nm + 1));
                this.busy = true;
                timer.Interval = RES_TIMEOUT_MS;
            }
            catch
            {
            }
            finally
            {
                timer.Enabled = true;
            }

        }

        /// <summary>
        /// Raises LBL_ChangeEvent with this device's index and the chip whose label changed.
        /// </summary>
        public void DT_Change_Notify(int iChip)
        {

            if (LBL_ChangeEvent != null) LBL_ChangeEvent(this.index, iChip);

        }



        /// <summary>
        /// Blocks the calling thread, checking msg_back every 100 ms; with wait_count 10 it gives
        /// up after 11 sleeps, about 1.1 s. It returns true both on a match and on giving up, so
        /// callers cannot tell the two apart.
        /// </summary>
        public bool wait(int cmd, int wait_count)
        {
            int i = 0;
            while (true)
            {
                if (msg_back == cmd || i > wait_count)
                    return true;
                Thread.Sleep(100);//Sleep 100ms

                i++;
            }


        }

        //Store preset
        public void Store_preset(int preset_idx)
        {
            b_preset_running = true;
            timer.Enabled = false;
            addtoWrite(0x225, preset_idx);

            sendNextMessage();

            addtoWrite(0x227, preset_idx);

            b_preset_running = false;
        }
        //Run Preset
        public void Run_preset(int preset_idx)
        {
            b_preset_running = true;
            timer.Enabled = false;
            addtoWrite(0x225, preset_idx);

            sendNextMessage();

            addtoWrite(0x226, preset_idx);
            b_preset_running = false;
        }

        /// <summary>
        /// Fills the entry only when res_datas already holds it. The sync byte becomes an enum
        /// name, so 2 gives "PN", while an undefined value such as 7 gives "7" from Enum.ToString.
        /// </summary>
        void update_res_struct(int index, byte[] recv_buff, string s)
        {

            if (res_datas.Count > index)
            {

                res_datas[index].Name = s;
                byte flags = recv_buff[32];
                res_datas[index].HFreq = recv_buff[33] + (recv_buff[34]) * 0x100 + (recv_buff[35]) * 0x10000;
                res_datas[index].VTotal = (short)(recv_buff[36] + recv_buff[37] * 0x100);
                int sync = recv_buff[38];
                res_datas[index].Sync = ((sync_resolution)sync).ToString();

                res_datas[index].Flags = get_flag(flags);



            }

        }

        /// <summary>
        /// Letters always come out in the order R, Y, C, I, U, T, L whatever order they had before,
        /// so 0x41 gives "RL".
        /// </summary>
        string get_flag(byte flg)
        {
            string s = "";
            if ((flg & 0x01) != 0) s = "R";
            if ((flg & 0x02) != 0) s += "Y";
            if ((flg & 0x04) != 0) s += "C";
            if ((flg & 0x08) != 0) s += "I";
            if ((flg & 0x10) != 0) s += "U";
            if ((flg & 0x20) != 0) s += "T";
            if ((flg & 0x40) != 0) s += "L";

            return s;
        }
        /// <summary>
        /// Reads seven 16-bit little-endian fields from bytes 10 to 23, the layout
        /// Program_resolution_2 writes.
        /// </summary>
        void update_res_struct_2(int index, byte[] recv_buff)
        {
            if (res_datas.Count > index)
            {
                res_datas[index].HTotal = (short)(recv_buff[10] + (recv_buff[11]) * 0x100);
                res_datas[index].HSync = (short)(recv_buff[12] + recv_buff[13] * 0x100);
                res_datas[index].VSync = (short)(recv_buff[14] + recv_buff[15] * 0x100);
                res_datas[index].HWidth = (short)(recv_buff[16] + recv_buff[17] * 0x100);
                res_datas[index].VHeight = (short)(recv_buff[18] + recv_buff[19] * 0x100);
                res_datas[index].HPos = (short)(recv_buff[20] + recv_buff[21] * 0x100);
                res_datas[index].VPos = (short)(recv_buff[22] + recv_buff[23] * 0x100);
            }
        }
        /// <summary>
        /// Adds blank entries only when the list is empty, so a later, larger resolution count does
        /// not grow it.
        /// </summary>
        public void create_res_list()
        {
            if (res_datas.Count == 0 & resolutions > 0)
            {
                for (int i = 0; i < resolutions; i++)
                {
                    res_datas.Add(new ResolutionData());
                }
            }
        }

    }

}
