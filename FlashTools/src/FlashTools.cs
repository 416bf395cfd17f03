/*
 * Lets the user pick which tested scalers take part, then copy a 256-byte EDID image or gamma
 * table between a chosen scaler and a file. The Assignment tab shows clsGlobal.Tested_S_List as
 * check boxes and keeps Flash_assigned in step with them, and entering the EDID or Gamma tab fills
 * that tab's combo boxes from this list. Each transfer starts with RW_Init, which closes earlier
 * files, picks cur_scaler and resets its progress, then subscribes to the scaler's onEDID event
 * and sends block 0. scaler_onEDID moves each reply onto the form's thread, and onEDID stores or
 * sends the next 32-byte block until eight are done, then unsubscribes and finishes the file or
 * reports success. The file name decides between raw bytes and a hex text table.
 */
using System;
using System.Windows.Forms;
using CommonLib;
using System.Collections.Generic;
using System.IO;


namespace FlashTools
{
    public partial class FlashTools : Form
    {
        /// <summary>
        /// Target for Invoke in scaler_onEDID, so onEDID runs on the form's thread.
        /// </summary>
        private delegate void SetEDIDCallback();
        /// <summary>
        /// The full 256-byte image to write, eight blocks of BLOCKLENGTH. btnWrite_Click fills it
        /// from the file, and it is then cut into writeBytes one block at a time.
        /// </summary>
        private byte[] DataBytes = new byte[MAX_EDID_LEN];
        /// <summary>
        /// Holds the single block sent by each WriteEDID call and is overwritten before every call.
        /// </summary>
        private byte[] writeBytes = new byte[BLOCKLENGTH];

        private int assigned_scaler_number = 0;
        /// <summary>
        /// One check box per tested scaler, so box i stands for clsGlobal.Tested_S_List[i].
        /// initAssign replaces this starting array of 20.
        /// </summary>
        private CheckBox[] chk_scaler = new CheckBox[20];

        /// <summary>
        /// Scalers ticked on the Assignment tab, with newly ticked ones appended at the end. The
        /// EDID and Gamma combo boxes list exactly these.
        /// </summary>
        private List<Scaler> Flash_assigned = new List<Scaler>();
        private Scaler cur_scaler;
        /// <summary>
        /// Collects the blocks of a read. Block k lands at offset k × 32, so after eight replies it
        /// holds all 256 bytes that are then saved.
        /// </summary>
        private byte[] receive_buff = new byte[MAX_EDID_LEN];
        /// <summary>
        /// Memory slot 0 to 7, taken from the Tag of the checked radio button and passed to
        /// ReadEDID and WriteEDID.
        /// </summary>
        private int cur_Mem_num = 0;
        /// <summary>
        /// When a read completes, decides whether receive_buff goes to BWriter as raw bytes or to
        /// TWriter as a hex table.
        /// </summary>
        private bool bBinary = true;
        /// <summary>
        /// Tells onEDID whether replies answer writes or carry read data, and tells
        /// Get_Current_Scaler whether to use the read or the write combo box.
        /// </summary>
        private bool bWriting = false;
        /// <summary>
        /// Makes onEDID request later blocks with ReadGamma instead of ReadEDID, and makes
        /// Get_Current_Scaler use the Gamma tab's combo boxes.
        /// </summary>
        private bool bGamma = false;

        /// <summary>
        /// Output for a read. These are opened in the click handler, written and closed when the
        /// eighth block arrives, and closed again by CloseAllFiles at the start of the next
        /// transfer.
        /// </summary>
        private BinaryWriter BWriter;
        private StreamWriter TWriter;
        private Stream OpenedFile;

        /// <summary>
        /// 256 = BLOCKLENGTH × PACKET_LEN, that is 32 × 8.
        /// </summary>
        private const int MAX_EDID_LEN = 256;
        private const int BLOCKLENGTH = 32;
        /// <summary>
        /// Number of blocks per transfer, and also the index in rxBytes where a reply's 32 data
        /// bytes begin.
        /// </summary>
        private const int PACKET_LEN = 8;
        /// <summary>
        /// Bytes per row in the hex text format, so 256 bytes give 25 full rows plus a last row of
        /// 6.
        /// </summary>
        private const int EDID_LINE_LEN = 10;
        private const string EDID_File = "EDID File(*.edid) | *.edid|Binary File(*.bin) | *.bin";
        private const string Gamma_File = "Gamma Binary File(*.raw) | *.raw";


        public FlashTools()
        {
            InitializeComponent();
        }

        /// <summary>
        /// In normal mode this builds one auto-sized check box inside pnl_assign for each entry of
        /// clsGlobal.Tested_S_List and wires it to keep Flash_assigned current. In demo mode it
        /// adds two unwired boxes named Scaler1 and Scaler2 and marks the title. Flash_assigned
        /// then stays empty, and the other tabs list fixed names instead.
        /// </summary>
        private void initAssign()
        {
            if (!clsGlobal.bDemo)
            {
                assigned_scaler_number = clsGlobal.Tested_S_List.Count;
                if (assigned_scaler_number > 0)
                {
                    chk_scaler = new CheckBox[assigned_scaler_number];
                    for (int i = 0; i < assigned_scaler_number; i++)
                    {
                        chk_scaler[i] = new CheckBox();
                        chk_scaler[i].AutoSize = true;
                        chk_scaler[i].Text = clsGlobal.Tested_S_List[i].scaler_display;
                        chk_scaler[i].CheckedChanged += new EventHandler(AssignScaler_CheckedChanged);
                        pnl_assign.Controls.Add(chk_scaler[i]);
                    }
                    // Ticking the first box raises AssignScaler_CheckedChanged, so the first
                    // scaler is assigned by default.
                    chk_scaler[0].Checked = true;
                }
            }
            else
            {
                assigned_scaler_number = 2;
                chk_scaler = new CheckBox[assigned_scaler_number];
                for (int i = 0; i < assigned_scaler_number; i++)
                {
                    chk_scaler[i] = new CheckBox();
                    // The box ends up in pnl_assign, because a control has only one parent and the
                    // later Add moves it there.
                    tabAssign.Controls.Add(chk_scaler[i]);
                    chk_scaler[i].Text = "Scaler" + (i + 1).ToString();
                    pnl_assign.Controls.Add(chk_scaler[i]);
                }
                this.Text += " in demo mode";
            }
        }

        /// <summary>
        /// Rebuilds membership from every box rather than only the one that changed. A checked box
        /// i adds Tested_S_List[i] if it is absent and an unchecked one removes it, so no scaler is
        /// ever listed twice. Example: box 0 is ticked at load, so unticking it, then ticking box 2
        /// and then box 0, gives [S2, S0].
        /// </summary>
        private void update_assigned_list()
        {
            for (int i = 0; i < assigned_scaler_number; i++)
            {
                if (chk_scaler[i].Checked)
                {
                    if (!Flash_assigned.Contains(clsGlobal.Tested_S_List[i]))
                    {
                        Flash_assigned.Add(clsGlobal.Tested_S_List[i]);
                    }
                }
                else
                {
                    if (Flash_assigned.Contains(clsGlobal.Tested_S_List[i]))
                    {
                        Flash_assigned.Remove(clsGlobal.Tested_S_List[i]);
                    }

                }
            }
        }

        private void AssignScaler_CheckedChanged(object sender, EventArgs e)
        {
            update_assigned_list();
        }

        /// <summary>
        /// Refills both EDID combo boxes from Flash_assigned each time the tab is entered, so they
        /// follow the latest assignment. In demo mode two fixed names are listed.
        /// </summary>
        private void UpdateTabEDID()
        {
            comb_Read_Scaler.Items.Clear();
            comb_Write_Scaler.Items.Clear();
            if (!clsGlobal.bDemo)
            {
                for (int i = 0; i < Flash_assigned.Count; i++)
                {
                    comb_Read_Scaler.Items.Add(Flash_assigned[i].scaler_display);
                    comb_Write_Scaler.Items.Add(Flash_assigned[i].scaler_display);
                }
            }
            else
            {
                comb_Read_Scaler.Items.Add("scaler1");
                comb_Read_Scaler.Items.Add("scaler2");
                comb_Write_Scaler.Items.Add("scaler1");
                comb_Write_Scaler.Items.Add("scaler2");

            }

        }

        /// <summary>
        /// Works as UpdateTabEDID does, for the Gamma tab's two combo boxes.
        /// </summary>
        private void UpdateTabGamma()
        {
            comb_Read_S_Gamma.Items.Clear();
            comb_Write_S_Gamma.Items.Clear();
            if (!clsGlobal.bDemo)
            {
                for (int i = 0; i < Flash_assigned.Count; i++)
                {
                    comb_Read_S_Gamma.Items.Add(Flash_assigned[i].scaler_display);
                    comb_Write_S_Gamma.Items.Add(Flash_assigned[i].scaler_display);
                }
            }
            else
            {
                comb_Read_S_Gamma.Items.Add("scaler1");
                comb_Read_S_Gamma.Items.Add("scaler2");
                comb_Write_S_Gamma.Items.Add("scaler1");
                comb_Write_S_Gamma.Items.Add("scaler2");

            }

        }

        /// <summary>
        /// The check boxes are built before the Assignment tab is shown, so the user starts there.
        /// </summary>
        private void FlashTools_Load(object sender, EventArgs e)
        {
            initAssign();
            ctlFlash.SelectedTab = tabAssign;
        }


        /// <summary>
        /// Closes writers left from an earlier read. Closing one that onEDID already closed does no
        /// harm, since Dispose may be called more than once.
        /// </summary>
        private void CloseAllFiles()
        {
            if (BWriter != null)
            {
                BWriter.Close();
            }

            if (TWriter != null)
            {
                TWriter.Close();
            }
        }

        /// <summary>
        /// Starts an EDID read of the memory slot chosen by the radio buttons. A file name
        /// containing .bin gets raw bytes, and any other name gets the hex table from
        /// Convert_b_Hex. Only block 0 is requested here, and onEDID asks for blocks 1 to 7 as
        /// replies come in. In demo mode nothing is sent after the dialog.
        /// </summary>
        private void btnRead_Click(object sender, EventArgs e)
        {
            bWriting = false;
            bGamma = false;
            EDID_Progress.Visible = true;
            // Must run after both flags are set, because Get_Current_Scaler uses them to pick
            // which combo box names the scaler.
            RW_Init();
            if (saveFileDialog1.ShowDialog() == DialogResult.OK)
            {
                string fn = saveFileDialog1.FileName;
                if (!clsGlobal.bDemo)
                {
                    lblStatus.Text = "Read from " + cur_scaler.scaler_display + "and save to " + fn;

                    if (fn.Contains(".bin"))
                    {
                        bBinary = true;
                        BWriter = new BinaryWriter(File.Open(fn, FileMode.Create));
                    }
                    else
                    {
                        bBinary = false;
                        TWriter = new StreamWriter(fn);
                    }

                    // Subscribed before the request goes out, so a quick reply is not missed.
                    EDID_Progress.Maximum = PACKET_LEN;
                    cur_scaler.onEDID += new userEvent(scaler_onEDID);
                    cur_scaler.ReadEDID(cur_Mem_num, 0);

                }

            }
        }


        /// <summary>
        /// Handler for the scaler's onEDID event. It runs onEDID synchronously on the form's thread
        /// through Invoke, and any exception is swallowed so it never reaches the code that raised
        /// the event.
        /// </summary>
        private void scaler_onEDID()
        {
            try
            {
                SetEDIDCallback d = new SetEDIDCallback(onEDID);
                Invoke(d);
            }
            catch (Exception)
            {


            }

        }

        /// <summary>
        /// Drives one step of a transfer per reply, reading cur_scaler.progress as the count of
        /// blocks done. On a read it stores the reply's block at (progress − 1) × 32 and asks for
        /// block progress. On a write it sends block progress from DataBytes. When progress reaches
        /// 8 the transfer ends. Example: a read's third reply has progress 3, fills bytes 64–95,
        /// and block 3 is requested next.
        /// </summary>
        private void onEDID()
        {
            try
            {
                // The progress bar's Maximum is PACKET_LEN, so its value steps from 1 to 8 with
                // the blocks.
                int progress = EDID_Progress.Value = cur_scaler.progress;
                string strHex = " ";
                if (!bWriting)
                {
                    Array.Copy(cur_scaler.rxBytes, PACKET_LEN, receive_buff, (progress - 1) * BLOCKLENGTH, BLOCKLENGTH);
                    if (progress < PACKET_LEN)
                    {
                        if (bGamma)
                            cur_scaler.ReadGamma(progress);
                        else
                            cur_scaler.ReadEDID(cur_Mem_num, progress);
                    }
                }
                else
                {
                    if (progress < PACKET_LEN)
                    {
                        Array.Copy(DataBytes, progress * BLOCKLENGTH, writeBytes, 0, BLOCKLENGTH);
                        cur_scaler.WriteEDID(cur_Mem_num, progress, writeBytes);
                    }

                }


                // Reached only when the scaler reports all eight blocks, and this is the only
                // place the file is written or the message is shown.
                if (progress == PACKET_LEN)
                {
                    // A new delegate for the same method and target compares equal, so this
                    // removes the handler added when the transfer began. Without it the next
                    // transfer would run onEDID twice per reply.
                    cur_scaler.onEDID -= new userEvent(scaler_onEDID);
                    cur_scaler.progress = 0;
                    EDID_Progress.Value = 0;
                    EDID_Progress.Visible = false;
                    if (!bWriting)
                    {
                        if (bBinary)
                        {

                            // Writes the 256 gathered bytes unchanged.
                            BWriter.Write(receive_buff);
                            BWriter.Close();
                        }
                        else
                        {
                            strHex = Convert_b_Hex();
                            TWriter.Write(strHex);
                            TWriter.Close();
                        }



                        MessageBox.Show(this, "File saved", "Read complete", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);


                    }
                    else
                    {
                        MessageBox.Show(this, "Write to scaler complete", "Write complete", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                    }



                }
            }
            catch (Exception)
            {

            }
        }

        /// <summary>
        /// Renders receive_buff as text: a title line, a column header 0 to 9, an underline, then
        /// 26 rows of up to ten two-digit hex bytes. Each row starts with its offset right-aligned
        /// in 3 characters, two spaces and a bar, and every byte is preceded by two spaces, so the
        /// first byte's digits sit at column 8. btnWrite_Click and Convert_Hex_Bytes read this
        /// exact layout back.
        /// </summary>
        private string Convert_b_Hex()
        {
            string strHex = "256 BYTES OF EDID CODE:" + Environment.NewLine + "         0   1   2   3   4   5   6   7   8   9" + Environment.NewLine + "      ________________________________________" + Environment.NewLine;
            int len = EDID_LINE_LEN;
 
            for (int i = 0; i < MAX_EDID_LEN;i+= EDID_LINE_LEN)
            {
                // The last row starts at 250 and only 6 bytes remain (250 to 255), so reading ten
                // would run past the buffer.
                if (i == 250)
                    len = 6;
                strHex += String.Format("{0,3}",i) + "  |";
                for (int j = 0; j < len ; j++)
                {
                    strHex += "  " + receive_buff[i + j].ToString("X2");
                }
                strHex += Environment.NewLine;
            }
            return strHex;
        }

        /// <summary>
        /// This parses one row written by Convert_b_Hex. The first byte's digits start at column 8
        /// (a 6-character prefix plus 2 spaces), and each following byte is 4 columns further on. A
        /// pair that fails to parse, or is missing because the row is short or the file ended,
        /// leaves 0 in that position. The result is always EDID_LINE_LEN long, and only the first
        /// last_len entries are filled.
        /// </summary>
        private byte[] Convert_Hex_Bytes(string strHex, int last_len)
        {
            byte[] bytes = new byte[EDID_LINE_LEN];
            for (int i = 0; i < last_len; i++)
            {
                try
                {
                    string oneByte = strHex.Substring(8 + i * 4, 2);
                    bytes[i] = byte.Parse(oneByte, System.Globalization.NumberStyles.HexNumber);
                }
                catch
                {
 
                }
            }
            return bytes;
        }

        /// <summary>
        /// Loads a 256-byte image from a file and writes it to the memory slot chosen by the radio
        /// buttons. A name containing .bin is read as raw bytes, and any other file must begin with
        /// the Convert_b_Hex title line or it is rejected. Only block 0 is sent here, and onEDID
        /// sends blocks 1 to 7 as replies arrive. In demo mode, or when the file cannot be read,
        /// nothing is sent.
        /// </summary>
        private void btnWrite_Click(object sender, EventArgs e)
        {
            bool bFileRead = false;
            bWriting = true;
            bGamma = false;
            EDID_Progress.Visible = true;
            RW_Init();
            if (openFileDialog1.ShowDialog() == DialogResult.OK)
            {
                byte[] lineBytes;
                string fn = openFileDialog1.FileName;

                if (!clsGlobal.bDemo)
                {
                    lblStatus.Text = "Read from " + fn + " and write to " + cur_scaler.scaler_display;
                    OpenedFile = File.Open(fn, FileMode.Open, FileAccess.Read);

                    if (fn.Contains(".bin"))
                    {

                        bBinary = true;
                        
                        try
                        {
                            BinaryReader binReader = new BinaryReader(OpenedFile);
                            DataBytes = binReader.ReadBytes(MAX_EDID_LEN);
                            // A file shorter than 256 bytes is padded with zeros, so all eight
                            // blocks can be sent.
                            Array.Resize(ref DataBytes, MAX_EDID_LEN);
                            OpenedFile.Close();
                            binReader.Close();
                            bFileRead = true;
                        }
                        catch
                        {
                            bFileRead = false;
                        }
                    }
                    else
                    {
                        bBinary = false;
                        int len = EDID_LINE_LEN;
                        StreamReader strReader = new StreamReader(OpenedFile);
                        string strLine = strReader.ReadLine();
                        // The title line is the only check on the text format, and the rows after
                        // it are parsed by column position alone.
                        if (strLine != null && strLine.Contains("256 BYTES OF EDID CODE:"))
                        {
                            bFileRead = true;
                            
                            // Skips the column-number line and the underline.
                            strLine = strReader.ReadLine();
                            strLine = strReader.ReadLine();
                            // Reads 26 rows, 25 of ten bytes and a last one of 6, which make 256.
                            // Row i fills DataBytes from i × 10, so the last row lands at 250–255.
                            for (int i = 0; i < 26; i++)
                            {
                                if (i == 25)
                                    len = 6;
                                strLine = strReader.ReadLine();

                                lineBytes = Convert_Hex_Bytes(strLine, len);
                                Array.Copy(lineBytes, 0, DataBytes, i * EDID_LINE_LEN, len);

                            }
                            strReader.Close();
                        }
                        else
                        {
                            bFileRead = false;
                            MessageBox.Show("Not Right EDID File");
                            strReader.Close();
                        }

                    }


                }

                // Sends block 0 (bytes 0–31), and each later reply makes onEDID send the next
                // block.
                if (bFileRead)
                {
                    Array.Copy(DataBytes, 0, writeBytes, 0, BLOCKLENGTH);
                    EDID_Progress.Maximum = PACKET_LEN;
                    cur_scaler.onEDID += new userEvent(scaler_onEDID);
                    cur_scaler.WriteEDID(cur_Mem_num, 0, writeBytes);
                }

            }
        }

        private void btnNext_Click(object sender, EventArgs e)
        {
            ctlFlash.SelectedTab = tabEDID;
        }

        /// <summary>
        /// Sets the file filters for this tab, because the dialogs are shared with the Gamma tab.
        /// If no scaler is assigned, the user is sent back to the Assignment tab.
        /// </summary>
        private void tabEDID_Enter(object sender, EventArgs e)
        {
            saveFileDialog1.Filter = EDID_File;
            openFileDialog1.Filter = EDID_File;

            UpdateTabEDID();

            if (comb_Read_Scaler.Items.Count > 0)
            {
                comb_Read_Scaler.SelectedIndex = 0;
                comb_Write_Scaler.SelectedIndex = 0;
            }
            else
            {
                ErrDisplay(0);
            }
        }

        /// <summary>
        /// A value of 0 clears the EDID tab's combo boxes and 1 clears the Gamma tab's. Any value
        /// still shows the message and returns to the Assignment tab.
        /// </summary>
        private void ErrDisplay(int tabIndex)
        {
            switch (tabIndex)
            {
                case 0:
                    comb_Read_Scaler.Text = "";
                    comb_Write_Scaler.Text = "";
                    break;
                case 1:
                    comb_Read_S_Gamma.Text = "";
                    comb_Write_S_Gamma.Text = "";
                    break;
            
            }

            
            MessageBox.Show("Please Assign at least one scaler", "None scaler been assigned", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
            ctlFlash.SelectedTab = tabAssign;
        }

        /// <summary>
        /// The unit is matched by its display text against the read or write combo box of the EDID
        /// or gamma tab, depending on bWriting and bGamma. If no name matches, the previous
        /// cur_scaler is kept. It becomes null only when nothing is assigned.
        /// </summary>
        private void Get_Current_Scaler()
        {
            if (Flash_assigned.Count > 0)
            {
                foreach (Scaler s in Flash_assigned)
                {
                    if (bWriting)
                    {
                        if (s.scaler_display == (bGamma ? comb_Write_S_Gamma : comb_Write_Scaler).Text)
                        {
                            cur_scaler = s;
                        }
                    }
                    else
                    {
                        if (s.scaler_display == (bGamma ? comb_Read_S_Gamma : comb_Read_Scaler).Text)
                        {
                            cur_scaler = s;
                        }
                    }
                }
                
            }
            else
            {
                cur_scaler = null;
            }
        }

        /// <summary>
        /// First step of every transfer: it drops open writers, finds cur_scaler from the combo box
        /// that bWriting and bGamma select, and restarts its block count at 0. If nothing is
        /// assigned it stops early and cur_scaler stays null.
        /// </summary>
        private void RW_Init()
        {
            CloseAllFiles();
            Get_Current_Scaler();
            if (cur_scaler == null)
                return;
            cur_scaler.progress = 0;
            cur_scaler.cur_statue = SCALER_STATUE.SENT;

        }

        /// <summary>
        /// Shared by all eight memory radio buttons. Unchecking also raises CheckedChanged, so only
        /// the newly checked button sets the slot. Its Tag holds 0 to 7, so for example Monitor
        /// gives 7.
        /// </summary>
        private void rad_Mem1_CheckedChanged(object sender, EventArgs e)
        {
            RadioButton ThisRB = (RadioButton)sender;
            if (ThisRB.Checked)
            {
                cur_Mem_num = int.Parse(ThisRB.Tag.ToString());
            }
        }

        /// <summary>
        /// Works as tabEDID_Enter does, but uses the raw gamma filter and error case 1.
        /// </summary>
        private void tabGamma_Enter(object sender, EventArgs e)
        {
            saveFileDialog1.Filter = Gamma_File;
            openFileDialog1.Filter = Gamma_File;

            UpdateTabGamma();
            
            if (comb_Read_S_Gamma.Items.Count > 0)
            {
                comb_Read_S_Gamma.SelectedIndex = 0;
                comb_Write_S_Gamma.SelectedIndex = 0;
            }
            else
            {
                ErrDisplay(1);
            }
        }

        /// <summary>
        /// Follows the same read flow as btnRead_Click, but bGamma is set, so Get_Current_Scaler
        /// uses the Gamma tab and onEDID asks for later blocks with ReadGamma. A name containing
        /// .raw gets raw bytes, and any other name gets the hex table, which still carries the
        /// 256-byte EDID title.
        /// </summary>
        private void btnRead_Gamma_Click(object sender, EventArgs e)
        {
            bWriting = false;
            bGamma = true;
            EDID_Progress.Visible = true;
            RW_Init();
            
            if (saveFileDialog1.ShowDialog() == DialogResult.OK)
            {
                string fn = saveFileDialog1.FileName;
                if (!clsGlobal.bDemo)
                {
                    lblStatus.Text = "Read from " + cur_scaler.scaler_display + "and save to " + fn;

                    if (fn.Contains(".raw"))
                    {
                        bBinary = true;
                        BWriter = new BinaryWriter(File.Open(fn, FileMode.Create));
                    }
                    else
                    {
                        bBinary = false;
                        TWriter = new StreamWriter(fn);
                    }

                    EDID_Progress.Maximum = PACKET_LEN;
                    cur_scaler.onEDID += new userEvent(scaler_onEDID);
                    // Requests gamma block 0, and onEDID requests blocks 1 to 7 as replies arrive.
                    cur_scaler.ReadGamma(0);

                }

            }

        }


    }
}
