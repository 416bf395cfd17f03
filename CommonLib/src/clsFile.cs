/*
 * Turns the scalers held in clsGlobal.Tested_S_List into one clsAll_in_file snapshot and writes it
 * as XML, and rebuilds that list and the program settings in clsGlobal from such a file or from a
 * .dmc edge blender settings file. Saving takes three steps in order: save_file_setting, then
 * save_optional for each program section, then save_to_file. Loading goes through load_from_file,
 * which either deserializes the snapshot and runs update_struct before update_detail, or parses
 * the .dmc file and converts it with Convert_DMC. The all_in_file field is the state these calls
 * share, and every loader appends scalers to Tested_S_List rather than replacing the list.
 * clsOutput lays out a scaler's windows in the same order the saved window values use, and
 * clsInputSrc names an input from its connector number.
 */
using System;
using System.IO;
using System.IO.Ports;
using System.Windows.Forms;
using System.Collections.Generic;
using Communication;
using System.Xml;
using System.Xml.Serialization;
using System.Drawing.Imaging;
using System.Data.OleDb;
using System.Runtime.InteropServices;

namespace CommonLib
{
    public class clsFile
    {
        /// <summary>
        /// Width that fill_io pads each loaded display label to with trailing spaces; labels
        /// already this long or longer are left as they are.
        /// </summary>
        private const int LBL_LENTH = 24;

        /// <summary>
        /// Snapshot that is serialized on save and deserialized on load. save_file_setting replaces
        /// its Program_info, s_assigned and s_detail but leaves the program sections set through
        /// save_optional, so those can be stored before or after it; load_from_file replaces the
        /// whole object.
        /// </summary>
        public clsAll_in_file all_in_file = new clsAll_in_file();

        #region Save_data
        /// <summary>
        /// Returns false only when Tested_S_List holds no scaler; any count above zero passes,
        /// whatever those scalers contain.
        /// </summary>
        public bool savefile_cheking()
        {
            bool Check_Result = true;
            if (clsGlobal.Tested_S_List.Count == 0)
            {
                // IF DATAS IS EXIST BUT NO SCALER WAS SETTED, ERROR OCCURED.
                Check_Result = false;
            }
            return Check_Result;
        }

        /// <summary>
        /// Copies every scaler into two arrays of the same length: s_assigned for identity and
        /// connection, and s_detail for sources, resolutions, window values and presets. Entry i of
        /// each array describes Tested_S_List[i]. The detail steps for one scaler run in a fixed
        /// order, because save_src_dt writes into SourceList by the same position as lst_Src and so
        /// needs the source list built first.
        /// </summary>
        public void save_file_setting()
        {
            all_in_file.Program_info = new clsAll_in_file.Basic_info();
            all_in_file.Program_info.SW_version = clsGlobal.version_number;
            // Save Basic Scaler Information.

            all_in_file.Program_info.assigned_scaler_number = clsGlobal.Tested_S_List.Count;
            // Sized from the list count, so an empty Tested_S_List gives empty arrays rather than
            // null ones, and update_struct then reads a length of 0.
            all_in_file.s_assigned = new clsAll_in_file.assigned_scalers[all_in_file.Program_info.assigned_scaler_number];

            for (int i = 0; i < all_in_file.Program_info.assigned_scaler_number; i++)
            {
                all_in_file.s_assigned[i] = new clsAll_in_file.assigned_scalers();
                all_in_file.s_assigned[i].scaler_index = clsGlobal.Tested_S_List[i].index;
                all_in_file.s_assigned[i].scaler_Name = clsGlobal.Tested_S_List[i].scalerName;
                all_in_file.s_assigned[i].scaler_ProductType = clsGlobal.Tested_S_List[i].productLabel;
                all_in_file.s_assigned[i].firmware_version = clsGlobal.Tested_S_List[i].version.ToString();
                all_in_file.s_assigned[i].comm_type = clsGlobal.Tested_S_List[i].commsType.ToString();
                all_in_file.s_assigned[i].comm_addr = clsGlobal.Tested_S_List[i].strAddress;
            }

            all_in_file.s_detail = new clsAll_in_file.assigned_scalers_detail[all_in_file.Program_info.assigned_scaler_number];
            for (int i = 0; i < all_in_file.Program_info.assigned_scaler_number; i++)
            {
                all_in_file.s_detail[i] = new clsAll_in_file.assigned_scalers_detail();
                all_in_file.s_detail[i].scaler_index = clsGlobal.Tested_S_List[i].index;

                // One IO_info is added per source in lst_Src order, so SourceList[h] pairs with
                // lst_Src[h]; save_src_dt and, on load, fill_io both rely on that pairing.
                if (clsGlobal.Tested_S_List[i].lst_Src.Count != 0)
                {
                    for (int h = 0; h < clsGlobal.Tested_S_List[i].lst_Src.Count; h++)
                    {
                        clsAll_in_file.assigned_scalers_detail.IO_info I_O = new clsAll_in_file.assigned_scalers_detail.IO_info();
                        I_O.iSource = clsGlobal.Tested_S_List[i].lst_Src[h].iAddr;
                        I_O.iChip = clsGlobal.Tested_S_List[i].lst_Src[h].iChip;
                        I_O.iConn = clsGlobal.Tested_S_List[i].lst_Src[h].iConn;
                        // SIS and 8000 scalers use their own connector name tables, so the same
                        // iConn can map to a different name.
                        I_O.IOName = clsGlobal.Get_CONN_text(clsGlobal.Tested_S_List[i].bSIS, clsGlobal.Tested_S_List[i].b8000, I_O.iConn);
                        I_O.Label = clsGlobal.Tested_S_List[i].lst_Src[h].strDisplay_Label;
                        all_in_file.s_detail[i].SourceList.Add(I_O);
                    }
                }
                // The command/value pairs of each source are copied only after every IO_info for
                // this scaler exists, since save_src_dt indexes SourceList by position.
                if (clsGlobal.Tested_S_List[i].lst_Src.Count > 0)
                    save_src_dt(i);
            
               // Resolutions are stored only when the scaler has some and the s_detail list
               // already exists. In that case the field is pointed at the scaler's res_datas
               // rather than filled entry by entry.
               if (clsGlobal.Tested_S_List[i].res_datas.Count > 0)
                 {
                    if (all_in_file.s_detail[i].lstResolution != null)
                    {
                        all_in_file.s_detail[i].lstResolution = clsGlobal.Tested_S_List[i].res_datas;
                    }

                }
                // Window values are written only for a scaler flagged dt_sync, which fill_op_dt
                // sets after a load that had outputs. Presets likewise need preset_detail, which
                // load_preset sets.
                if (clsGlobal.Tested_S_List[i].dt_sync)
                    save_dt(i);

                if (clsGlobal.Tested_S_List[i].preset_detail)
                {
                    SavePreset(i);
                }
            }

        }
        /// <summary>
        /// For scaler s_index, copies each source's lst_src_dt pairs into the IO_info at the same
        /// position, keeping their order; a source with no pairs leaves its src list as it was
        /// created.
        /// </summary>
        private void save_src_dt(int s_index)
        {
            
            for (int i = 0; i < clsGlobal.Tested_S_List[s_index].lst_Src.Count; i++)
            {
                for (int k = 0; k < clsGlobal.Tested_S_List[s_index].lst_Src[i].lst_src_dt.Count; k++)
                {
                    clsAll_in_file.assigned_scalers_detail.IO_info.Src_dt temp_src;
                    temp_src = new clsAll_in_file.assigned_scalers_detail.IO_info.Src_dt();
                    temp_src.dt_cmd = clsGlobal.Tested_S_List[s_index].lst_Src[i].lst_src_dt[k].dt_cmd;
                    temp_src.dt_val = clsGlobal.Tested_S_List[s_index].lst_Src[i].lst_src_dt[k].dt_val;
                    all_in_file.s_detail[s_index].SourceList[i].src.Add(temp_src);
                }
                
            }
            
        }

        /// <summary>
        /// Stores each output's window values as a table by command: for output i, one dt_info_win
        /// per valid command, each holding that command's value from every window of the output in
        /// s_win order. Example: with dt_num 2, valid_Dt holding 130 and 131, and an output with
        /// five windows, output i gets two entries of five values each, read from dt_win[2] and
        /// dt_win[3].
        /// </summary>
        private void save_dt(int s_index)
        {
            for (int i = 0; i < clsGlobal.Tested_S_List[s_index].output_numbers; i++)
            {
                #region Abb save to output
                // An empty s_output skips every output, so dt_output_val stays empty and
                // fill_op_dt is not run for this scaler on load. When s_output has entries, it
                // must hold at least output_numbers of them for s_output[i] to exist.
                if (clsGlobal.Tested_S_List[s_index].s_output.Count > 0)
                {
                    clsAll_in_file.assigned_scalers_detail.dt_info n_dt = new clsAll_in_file.assigned_scalers_detail.dt_info();
                    all_in_file.s_detail[s_index].dt_output_val.Add(n_dt);
                    for (int j = 0; j < clsGlobal.Tested_S_List[s_index].dt_num; j++)
                    {
                        clsAll_in_file.assigned_scalers_detail.dt_info.dt_info_win n_dt_win = new clsAll_in_file.assigned_scalers_detail.dt_info.dt_info_win();
                        // Commands are stored as they are, and their window slot is found by
                        // subtracting 128, so each valid command is expected to be 128 or above;
                        // command 128 maps to slot 0.
                        n_dt_win.dt_cmd = clsGlobal.Tested_S_List[s_index].valid_Dt[j];

                        for (int k = 0; k < clsGlobal.Tested_S_List[s_index].s_output[i].s_win.Count; k++)
                        {
                            // Values go in s_win order, which clsOutput builds as lettered
                            // windows, then the Z window, then logos; fill_op_dt reads them back
                            // by that same position.
                            n_dt_win.dt_win_val.Add(clsGlobal.Tested_S_List[s_index].s_output[i].s_win[k].dt_win[n_dt_win.dt_cmd - 128]);
                        }
                        all_in_file.s_detail[s_index].dt_output_val[i].dt_value.Add(n_dt_win);

                    }
                    n_dt.dt_value = all_in_file.s_detail[s_index].dt_output_val[i].dt_value;
                }
        #endregion

            }
        }


        /// <summary>
        /// Stores the scaler's preset entries for saving. When the count to keep equals the array
        /// length, the scaler's own array is referenced; otherwise only the first
        /// preset_detail_numbers entries go into a new array of that size.
        /// </summary>
        public void SavePreset(int s_idx)
        {
            if (clsGlobal.Tested_S_List[s_idx].preset_detail_numbers == clsGlobal.Tested_S_List[s_idx].Preset_data.preset.Length)
            {
                all_in_file.s_detail[s_idx].preset_dt = clsGlobal.Tested_S_List[s_idx].Preset_data.preset;
            }
            else
            {
                all_in_file.s_detail[s_idx].preset_dt = new clsAll_in_file.assigned_scalers_detail.preset_info[clsGlobal.Tested_S_List[s_idx].preset_detail_numbers];
                try
                {
                    // Example: keeping 10 from an array of 12 copies entries 0 to 9. If
                    // preset_detail_numbers is larger than the source array, Array.Copy throws,
                    // and the catch keeps the new array with its entries left at their default
                    // values.
                    Array.Copy(clsGlobal.Tested_S_List[s_idx].Preset_data.preset, all_in_file.s_detail[s_idx].preset_dt, clsGlobal.Tested_S_List[s_idx].preset_detail_numbers);
                }
                catch (Exception e)
                {

                }
            }
        }
        /// <summary>
        /// Writes all_in_file as XML to filename, replacing any file already there, and returns
        /// true. Any exception while opening the file or serializing gives false instead of
        /// propagating.
        /// </summary>
        public bool save_to_file(string filename)
        {
            try
            {
                StreamWriter writer = new StreamWriter(filename);
                XmlSerializer xs = new XmlSerializer(typeof(clsAll_in_file));
                xs.Serialize(writer, all_in_file);
                writer.Close();
                return true;

            }
            catch (Exception e)
            {
                return false;
            }
        }
        #endregion

        #region optional_siree
        /// <summary>
        /// Stores one program section in all_in_file, chosen by index as a Control_Menu value, with
        /// f_extra cast to the matching section type. A cast that does not match throws
        /// InvalidCastException, which is not caught here; Calibration and any unlisted index store
        /// nothing.
        /// </summary>
        public void save_optional(Object f_extra, int index)
        {
            switch (index)
            {
                
                case (int)clsGlobal.Control_Menu.preset_control:
                    all_in_file.preset_setting = new clsAll_in_file.preset_prog();
                    all_in_file.preset_setting = (clsAll_in_file.preset_prog)f_extra;
                    break;
                case (int)clsGlobal.Control_Menu.macro_control:
                    all_in_file.macro_setting = new clsAll_in_file.macro_prog();
                    all_in_file.macro_setting = (clsAll_in_file.macro_prog)f_extra;
                    break;
                case (int)clsGlobal.Control_Menu.source_control:
                    all_in_file.source_setting = new clsAll_in_file.source_prog();
                    all_in_file.source_setting = (clsAll_in_file.source_prog)f_extra;
                    break;
                case (int)clsGlobal.Control_Menu.resolution_management:
                    all_in_file.res_setting = new clsAll_in_file.res_prog();
                    all_in_file.res_setting = (clsAll_in_file.res_prog)f_extra;
                    break;
                case (int)clsGlobal.Control_Menu.basic_controls:
                    all_in_file.basic_setting = new clsAll_in_file.basic_prog();
                    all_in_file.basic_setting = (clsAll_in_file.basic_prog)f_extra;
                    break;
                case (int)clsGlobal.Control_Menu.Calibration:
                    break;
                case (int)clsGlobal.Control_Menu.EdgeBlender:
                    all_in_file.EdgeBlender_setting = new clsAll_in_file.EdgeBlender_prog();
                    all_in_file.EdgeBlender_setting = (clsAll_in_file.EdgeBlender_prog)f_extra;
                    break;
                case (int)clsGlobal.Control_Menu.Multiviewer:
                    all_in_file.Multiviewer_setting = new clsAll_in_file.Multiviewer_prog();
                    all_in_file.Multiviewer_setting = (clsAll_in_file.Multiviewer_prog)f_extra;
                    break;
                default:
                    break;
            }
        }

        #endregion

        #region DMC_Load
        /// <summary>
        /// Reads a .dmc settings file into a new clsGlobal.DMC_file, element by element in a fixed
        /// order. ReadElementString throws if the next element has another name, so the file must
        /// list every field in exactly this order. A missing element, a wrong name or a value
        /// Convert cannot parse makes the method return false, leaving DMC_file partly filled.
        /// </summary>
        public bool Open_EdgeBlender_Settings(string fileName)
        {
            XmlReaderSettings settings = new XmlReaderSettings();
            // Fragment conformance lets the reader accept input that is not one well-formed
            // document. Ignoring whitespace and comments keeps the next node an element for each
            // ReadElementString.
            settings.ConformanceLevel = ConformanceLevel.Fragment;
            settings.IgnoreWhitespace = true;
            settings.IgnoreComments = true;
            XmlReader reader = XmlReader.Create(fileName, settings);
            // Replaced before parsing, so the display, channel and scaler lists start empty and an
            // earlier file's entries never mix with this one.
            clsGlobal.DMC_file = new EdgeBlender_DMC_file();
            //Load settings
            reader.Read();
            try
            {
                reader.ReadStartElement("EdgeBlenderSettings");
                clsGlobal.DMC_file.stage = Convert.ToInt32(reader.ReadElementString("stage"));
                clsGlobal.DMC_file.wall = Convert.ToBoolean(reader.ReadElementString("wall"));
                clsGlobal.DMC_file.x = Convert.ToInt32(reader.ReadElementString("x"));
                clsGlobal.DMC_file.y = Convert.ToInt32(reader.ReadElementString("y"));
                clsGlobal.DMC_file.bMediawallsource = Convert.ToBoolean(reader.ReadElementString("Mediawallsource"));
                clsGlobal.DMC_file.dualScalers = Convert.ToInt32(reader.ReadElementString("dualScalers"));
                clsGlobal.DMC_file.singleScalers = Convert.ToInt32(reader.ReadElementString("singleScalers"));
                clsGlobal.DMC_file.channelCount = Convert.ToInt32(reader.ReadElementString("channelCount"));
                clsGlobal.DMC_file.displayCount = Convert.ToInt32(reader.ReadElementString("displayCount"));
                clsGlobal.DMC_file.inputResolution = Convert.ToInt32(reader.ReadElementString("inputResolution"));
                clsGlobal.DMC_file.outputResolution = Convert.ToInt32(reader.ReadElementString("outputResolution"));
                clsGlobal.DMC_file.changed = Convert.ToBoolean(reader.ReadElementString("changed"));
                clsGlobal.DMC_file.inputX = Convert.ToInt32(reader.ReadElementString("inputX"));
                clsGlobal.DMC_file.inputY = Convert.ToInt32(reader.ReadElementString("inputY"));
                clsGlobal.DMC_file.outputX = Convert.ToInt32(reader.ReadElementString("outputX"));
                clsGlobal.DMC_file.outputY = Convert.ToInt32(reader.ReadElementString("outputY"));
                clsGlobal.DMC_file.bezelX = Convert.ToInt32(reader.ReadElementString("bezelX"));
                clsGlobal.DMC_file.bezelY = Convert.ToInt32(reader.ReadElementString("bezelY"));
                clsGlobal.DMC_file.blendX = Convert.ToInt32(reader.ReadElementString("blendX"));
                clsGlobal.DMC_file.blendY = Convert.ToInt32(reader.ReadElementString("blendY"));
                clsGlobal.DMC_file.scaleX = Convert.ToDouble(reader.ReadElementString("scaleX"));
                clsGlobal.DMC_file.scaleY = Convert.ToDouble(reader.ReadElementString("scaleY"));
                clsGlobal.DMC_file.marginX = Convert.ToInt32(reader.ReadElementString("marginX"));
                clsGlobal.DMC_file.marginY = Convert.ToInt32(reader.ReadElementString("marginY"));
                clsGlobal.DMC_file.sizeX = Convert.ToInt32(reader.ReadElementString("sizeX"));
                clsGlobal.DMC_file.sizeY = Convert.ToInt32(reader.ReadElementString("sizeY"));
                clsGlobal.DMC_file.outputType = Convert.ToInt32(reader.ReadElementString("outputType"));
                clsGlobal.DMC_file.VideoSource = reader.ReadElementString("source");
                clsGlobal.DMC_file.cropTop = Convert.ToInt32(reader.ReadElementString("cropTop"));
                clsGlobal.DMC_file.cropLeft = Convert.ToInt32(reader.ReadElementString("cropLeft"));
                clsGlobal.DMC_file.cropWidth = Convert.ToInt32(reader.ReadElementString("cropWidth"));
                clsGlobal.DMC_file.cropHeight = Convert.ToInt32(reader.ReadElementString("cropHeight"));
                clsGlobal.DMC_file.Hozcount = reader.ReadElementString("Hozcount");
                clsGlobal.DMC_file.Vercount = reader.ReadElementString("Vercount");
                clsGlobal.DMC_file.Radbblend = Convert.ToBoolean(reader.ReadElementString("Radbblend"));
                clsGlobal.DMC_file.Radbwall = Convert.ToBoolean(reader.ReadElementString("Radbwall"));
                //Load display mappings if stage is greater than 0
                if (clsGlobal.DMC_file.stage > 0)
                {
                    // Only files with stage above zero carry Mappings, Channels and Scalers. With
                    // stage 0 these lists stay empty, so Convert_DMC then finds no scalers and
                    // changes nothing.
                    reader.ReadStartElement("Mappings");
                    for (int i = 0; i < clsGlobal.DMC_file.displayCount; i++)
                    {
                        Display d = new Display();
                        // Displays, channels and scalers are appended to the lists of the
                        // DMC_file made afresh above, so the [i] index points at this file's.
                        clsGlobal.DMC_file.displays.Add(d);
                        // Each child element is named after its position (display0, display1 and
                        // so on), so displayCount must match how many the file holds; a count
                        // larger than the file makes the next ReadStartElement throw.
                        reader.ReadStartElement("display" + i.ToString());
                        clsGlobal.DMC_file.displays[i].assigned = Convert.ToBoolean(reader.ReadElementString("assigned"));
                        clsGlobal.DMC_file.displays[i].channel = Convert.ToInt32(reader.ReadElementString("channel"));
                        reader.ReadEndElement();
                    }
                    reader.ReadEndElement();

                    //Load channel settings
                    reader.ReadStartElement("Channels");
                    for (int i = 0; i < clsGlobal.DMC_file.channelCount; i++)
                    {
                        Channel c = new Channel();
                        clsGlobal.DMC_file.channels.Add(c);
                        reader.ReadStartElement("channel" + i.ToString());
                        clsGlobal.DMC_file.channels[i].outputResolution = Convert.ToInt32(reader.ReadElementString("outputResolution"));
                        clsGlobal.DMC_file.channels[i].source = Convert.ToInt32(reader.ReadElementString("source"));
                        clsGlobal.DMC_file.channels[i].inHStart = Convert.ToInt32(reader.ReadElementString("inHStart"));
                        clsGlobal.DMC_file.channels[i].inVStart = Convert.ToInt32(reader.ReadElementString("inVStart"));
                        clsGlobal.DMC_file.channels[i].inHSize = Convert.ToInt32(reader.ReadElementString("inHSize"));
                        clsGlobal.DMC_file.channels[i].inVSize = Convert.ToInt32(reader.ReadElementString("inVSize"));
                        clsGlobal.DMC_file.channels[i].outHStart = Convert.ToInt32(reader.ReadElementString("outHStart"));
                        clsGlobal.DMC_file.channels[i].outVStart = Convert.ToInt32(reader.ReadElementString("outVStart"));
                        clsGlobal.DMC_file.channels[i].outHSize = Convert.ToInt32(reader.ReadElementString("outHSize"));
                        clsGlobal.DMC_file.channels[i].outVSize = Convert.ToInt32(reader.ReadElementString("outVSize"));
                        clsGlobal.DMC_file.channels[i].aspect = Convert.ToInt32(reader.ReadElementString("aspect"));
                        clsGlobal.DMC_file.channels[i].edgeBlend = Convert.ToInt32(reader.ReadElementString("edgeBlend"));
                        clsGlobal.DMC_file.channels[i].guides = Convert.ToInt32(reader.ReadElementString("guides"));
                        clsGlobal.DMC_file.channels[i].ebHSize = Convert.ToInt32(reader.ReadElementString("ebHSize"));
                        clsGlobal.DMC_file.channels[i].ebVSize = Convert.ToInt32(reader.ReadElementString("ebVSize"));
                        clsGlobal.DMC_file.channels[i].ebHGamma = Convert.ToInt32(reader.ReadElementString("ebHGamma"));
                        clsGlobal.DMC_file.channels[i].ebVGamma = Convert.ToInt32(reader.ReadElementString("ebVGamma"));
                        clsGlobal.DMC_file.channels[i].ebCompCorner = Convert.ToInt32(reader.ReadElementString("ebCompCorner"));
                        clsGlobal.DMC_file.channels[i].ebCompSide = Convert.ToInt32(reader.ReadElementString("ebCompSide"));
                        reader.ReadEndElement();
                    }
                    reader.ReadEndElement();

                    //Load output scaler cards
                    int total_scalers = clsGlobal.DMC_file.dualScalers + clsGlobal.DMC_file.singleScalers;
                    // Scaler cards are counted as dualScalers plus singleScalers; for example, 2
                    // dual and 1 single read scaler0 to scaler2.
                    reader.ReadStartElement("Scalers");
                    for (int i = 0; i < total_scalers; i++)
                    {
                        scaler_info sc = new scaler_info();
                        clsGlobal.DMC_file.scalers.Add(sc);
                        reader.ReadStartElement("scaler" + i.ToString());
                        clsGlobal.DMC_file.scalers[i].commtype = Convert.ToInt32(reader.ReadElementString("commsType"));
                        clsGlobal.DMC_file.scalers[i].port = reader.ReadElementString("port");
                        clsGlobal.DMC_file.scalers[i].ip0 = reader.ReadElementString("ip0");
                        clsGlobal.DMC_file.scalers[i].ip1 = reader.ReadElementString("ip1");
                        clsGlobal.DMC_file.scalers[i].ip2 = reader.ReadElementString("ip2");
                        clsGlobal.DMC_file.scalers[i].ip3 = reader.ReadElementString("ip3");
                        clsGlobal.DMC_file.scalers[i].version = Convert.ToInt32(reader.ReadElementString("version"));
                        clsGlobal.DMC_file.scalers[i].resolution_number = Convert.ToInt32(reader.ReadElementString("resolutions"));
                        clsGlobal.DMC_file.scalers[i].dual = Convert.ToBoolean(reader.ReadElementString("dual"));
                        reader.ReadEndElement();
                    }
                    reader.ReadEndElement();
                    // This second end element closes EdgeBlenderSettings. With stage 0 it is never
                    // read, which makes no difference because nothing further is parsed.
                    reader.ReadEndElement();
                }                    
            }
            catch
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Turns a parsed DMC_file into an EdgeBlender_prog in clsGlobal and adds one Scaler per
        /// card to Tested_S_List, with a matching as_scaler_info entry in AssignedScalers. Nothing
        /// happens when the file listed no scalers. True is returned in both cases, so
        /// load_from_file's result for a .dmc file depends only on parsing.
        /// </summary>
        public bool Convert_DMC()
        {
            if (clsGlobal.DMC_file.scalers.Count > 0)
            {
                // Marks the session as loaded from a .dmc file; load_from_file clears this flag
                // when it takes the XML route instead.
                clsGlobal.bEMC_file_load = true;
                clsGlobal.prog_EdgeBlender = new clsAll_in_file.EdgeBlender_prog();
                clsGlobal.prog_EdgeBlender.assigned_scalers = clsGlobal.DMC_file.scalers.Count;
                clsGlobal.prog_EdgeBlender.size_H = 548;
                clsGlobal.prog_EdgeBlender.size_W = 686;
                
                clsGlobal.prog_EdgeBlender.Mediawallsource = clsGlobal.DMC_file.bMediawallsource;
                clsGlobal.prog_EdgeBlender.VideoWall = clsGlobal.DMC_file.wall;
                clsGlobal.prog_EdgeBlender.X = clsGlobal.DMC_file.x;
                clsGlobal.prog_EdgeBlender.Y = clsGlobal.DMC_file.y;
                clsGlobal.prog_EdgeBlender.Channel_Numbers = clsGlobal.DMC_file.channelCount;
                clsGlobal.prog_EdgeBlender.inputX = clsGlobal.DMC_file.inputX;
                clsGlobal.prog_EdgeBlender.inputY = clsGlobal.DMC_file.inputY;
                clsGlobal.prog_EdgeBlender.outputX = clsGlobal.DMC_file.outputX;
                clsGlobal.prog_EdgeBlender.outputY = clsGlobal.DMC_file.outputY;
                clsGlobal.prog_EdgeBlender.bezelX = clsGlobal.DMC_file.bezelX;
                clsGlobal.prog_EdgeBlender.bezelY = clsGlobal.DMC_file.bezelY;
                clsGlobal.prog_EdgeBlender.blendX = clsGlobal.DMC_file.blendX;
                clsGlobal.prog_EdgeBlender.blendY = clsGlobal.DMC_file.blendY;
                clsGlobal.prog_EdgeBlender.scaleX = clsGlobal.DMC_file.scaleX;
                clsGlobal.prog_EdgeBlender.scaleY = clsGlobal.DMC_file.scaleY;
                clsGlobal.prog_EdgeBlender.marginX = clsGlobal.DMC_file.marginX;
                clsGlobal.prog_EdgeBlender.marginY = clsGlobal.DMC_file.marginY;
                clsGlobal.prog_EdgeBlender.sizeX = clsGlobal.DMC_file.sizeX;
                clsGlobal.prog_EdgeBlender.sizeY = clsGlobal.DMC_file.sizeY;
                clsGlobal.prog_EdgeBlender.outputType = clsGlobal.DMC_file.outputType;
                clsGlobal.prog_EdgeBlender.cropTop = clsGlobal.DMC_file.cropTop;
                clsGlobal.prog_EdgeBlender.cropLeft = clsGlobal.DMC_file.cropLeft;
                clsGlobal.prog_EdgeBlender.cropWidth = clsGlobal.DMC_file.cropWidth;
                clsGlobal.prog_EdgeBlender.cropHeight = clsGlobal.DMC_file.cropHeight;
                
                // Every displays entry up to displayCount exists here: scalers are parsed only
                // when stage is above zero, and in that branch exactly displayCount displays were
                // added.
                for (int i = 0; i < clsGlobal.DMC_file.displayCount; i++)
                {
                    clsGlobal.prog_EdgeBlender.display.Add(clsGlobal.DMC_file.displays[i]);
                }

                for (int i = 0; i < clsGlobal.DMC_file.scalers.Count; i++)
                {
                    Scaler S_scaler = new Scaler();
                    S_scaler.scalerName = "scaler" + i.ToString();
                    // Indexes start at 1 here, so card 0 becomes scaler index 1 while its name
                    // stays scaler0; update_struct_DMC numbers the same cards from 0.
                    S_scaler.index = i+1;
                    // Comms type 1 takes the port string. Any other value builds the address from
                    // the four ip parts joined by three dots, even when the parts are empty, which
                    // gives "...".
                    if (clsGlobal.DMC_file.scalers[i].commtype == 1) // serial
                    {
                        S_scaler.strAddress = clsGlobal.DMC_file.scalers[i].port;
                    }
                    else // tcp
                    {
                        S_scaler.strAddress = clsGlobal.DMC_file.scalers[i].ip0 + "." + clsGlobal.DMC_file.scalers[i].ip1 + "." + clsGlobal.DMC_file.scalers[i].ip2 + "." + clsGlobal.DMC_file.scalers[i].ip3;
                    }
                    // The comms type is worked out from the address text: any "COM" means serial;
                    // otherwise any dot means Ethernet, with the parts split into ipAddress. An
                    // address with neither keeps the Scaler's default commsType.
                    if (S_scaler.strAddress.Contains("COM"))
                    {
                        S_scaler.commsType = CommsType.SERIAL;
                    }
                    else if (S_scaler.strAddress.Contains("."))
                    {
                        S_scaler.commsType = CommsType.ETHERNET;
                        S_scaler.ipAddress = S_scaler.strAddress.Split('.');
                    }


                    clsGlobal.Tested_S_List.Add(S_scaler);

                    // AssignedScalers gets the same index and name as the Scaler added to
                    // Tested_S_List, which ties each edge blender assignment to a tested scaler.
                    clsAll_in_file.EdgeBlender_prog.as_scaler_info temp_as_sc = new clsAll_in_file.EdgeBlender_prog.as_scaler_info();
                    temp_as_sc.scaler_index = S_scaler.index;
                    temp_as_sc.scaler_name = S_scaler.scalerName;
                    clsGlobal.prog_EdgeBlender.AssignedScalers.Add(temp_as_sc);                      
                }

                return true;
            }
            return true;
        }

        /// <summary>
        /// Adds one Scaler per parsed .dmc card to Tested_S_List, using the same address and comms
        /// type rules as Convert_DMC but without building an EdgeBlender_prog. Returns false only
        /// when the file listed no cards.
        /// </summary>
        public bool update_struct_DMC()
        {

            int scaler_cnts = clsGlobal.DMC_file.scalers.Count;

            if (scaler_cnts > 0)
            {
                for (int i = 0; i < scaler_cnts; i++)
                {
                    Scaler S_scaler = new Scaler();
                    S_scaler.scalerName = "scaler" + i.ToString();
                    S_scaler.index = i;
                    if (clsGlobal.DMC_file.scalers[i].commtype == 1) // serial
                    {
                        S_scaler.strAddress = clsGlobal.DMC_file.scalers[i].port;
                    }
                    else // tcp
                    {
                        S_scaler.strAddress = clsGlobal.DMC_file.scalers[i].ip0 + "." + clsGlobal.DMC_file.scalers[i].ip1 + "." + clsGlobal.DMC_file.scalers[i].ip2 + "." + clsGlobal.DMC_file.scalers[i].ip3;
                    }
                    if (S_scaler.strAddress.Contains("COM"))
                    {
                        S_scaler.commsType = CommsType.SERIAL;
                    }
                    else if (S_scaler.strAddress.Contains("."))
                    {
                        S_scaler.commsType = CommsType.ETHERNET;
                        S_scaler.ipAddress = S_scaler.strAddress.Split('.');
                    }


                    clsGlobal.Tested_S_List.Add(S_scaler);                    
                }

               
                return true;
            }
            return false; // if scaler count == 0;

        }

        #endregion

        #region Load_data
        // Read Functions
        public bool load_from_file(string filename)
        {
            // Any filename containing ".dmc" anywhere is parsed as edge blender settings and
            // converted; every other file is read as the serialized snapshot.
            if (filename.Contains(".dmc"))
            {
                if (Open_EdgeBlender_Settings(filename))
                {
                    return Convert_DMC();
                }
                else
                    return false;
            }
            
                clsGlobal.bEMC_file_load = false;
            bool lbl_return = false;

            FileStream mpefilestream = new FileStream(filename, FileMode.Open, FileAccess.Read);
            // The root name given here must match the file's root element; a different root makes
            // Deserialize throw, which the catch turns into false.
            XmlSerializer xs = new XmlSerializer(typeof(clsAll_in_file), new XmlRootAttribute("CORIOtools_Suite_All_in_File"));

            try
            {
                all_in_file = (clsAll_in_file)xs.Deserialize(mpefilestream);
                // update_struct must run first, because update_detail indexes Tested_S_List by the
                // position of each s_detail entry. That only lines up when Tested_S_List held no
                // scalers before this load, since update_struct appends to it. update_detail runs
                // even when update_struct returns false for a file with no scalers.
                lbl_return = update_struct();

                update_detail();


                // Each program section replaces the clsGlobal one only when the file has it, so a
                // section absent from the file leaves the current setting in place.
                if (all_in_file.preset_setting !=null)
                {
                    clsGlobal.prog_preset = all_in_file.preset_setting;
                }
                if (all_in_file.macro_setting != null)
                {
                    clsGlobal.prog_macro = all_in_file.macro_setting;
                }
                if (all_in_file.source_setting != null)
                {
                    clsGlobal.prog_source = all_in_file.source_setting;
                }
                if (all_in_file.res_setting != null)
                {
                    clsGlobal.prog_Resolution = all_in_file.res_setting;
                }
                if (all_in_file.basic_setting != null)
                {
                    clsGlobal.prog_basic = all_in_file.basic_setting;
                }
                if (all_in_file.EdgeBlender_setting != null)
                {
                    clsGlobal.prog_EdgeBlender = all_in_file.EdgeBlender_setting;
                }
                if (all_in_file.Multiviewer_setting != null)
                {
                    clsGlobal.prog_MultiViewer = all_in_file.Multiviewer_setting;
                }
                return lbl_return;
            }
            catch (Exception ex)
            {
                // Any failure while deserializing or rebuilding gives false, and scalers already
                // added to Tested_S_List stay there.
                return false;
            }
            finally
            {
                // Closed in finally, so the file is released on success and failure alike. The
                // FileStream itself is opened before the try, so a missing file throws out of this
                // method rather than returning false.
                mpefilestream.Close();
            }

        }

        /// <summary>
        /// Rebuilds the per-scaler details from s_detail: sources through fill_io, resolutions
        /// directly, window values through fill_op_dt and presets through load_preset. Entry i is
        /// applied to Tested_S_List[i], so the list must already hold the scalers update_struct
        /// made from s_assigned, in the same order.
        /// </summary>
        public void update_detail()
        {
            int tmp_numbers = all_in_file.s_detail.Length;
            if (tmp_numbers > 0)
            {
                for (int i = 0; i < tmp_numbers; i++)
                {
                    #region fill scalers(Source)

                    for (int j = 0; j < all_in_file.s_detail[i].SourceList.Count; j++)
                    {
                        fill_io(i, j, all_in_file.s_detail[i].SourceList[j]);
                    }
                    #endregion

                    #region fill resolution datas. input and output data for prog_resolution

                    // lstResolution is read without a null check, so each s_detail entry is
                    // expected to carry a list, empty when there were no resolutions.
                    if (all_in_file.s_detail[i].lstResolution.Count > 0)
                    {
                        // Resolutions are appended to res_datas, not swapped in, so a scaler that
                        // already had entries ends with more than resCount of them.
                        clsGlobal.Tested_S_List[i].resCount = all_in_file.s_detail[i].lstResolution.Count;
                        for (int j = 0; j < all_in_file.s_detail[i].lstResolution.Count; j++)
                        {
                            clsGlobal.Tested_S_List[i].res_datas.Add(all_in_file.s_detail[i].lstResolution[j]);
                        }
                    }
                    #endregion

                    #region fill source. save dt in source(channel)
                    // A unit saved before its window values were read has no outputs in the file;
                    // it keeps the outputs set_product made for its product.
                    if (all_in_file.s_detail[i].dt_output_val.Count > 0)
                    {
                        clsGlobal.Tested_S_List[i].output_numbers = all_in_file.s_detail[i].dt_output_val.Count;

                        fill_op_dt(i);
                    }
                    #endregion

                    #region fill preset
                    // Only a scaler whose entry carries a preset array gets its Preset_data
                    // replaced; the others keep whatever they had.
                    if (all_in_file.s_detail[i].preset_dt != null)
                    {
                        load_preset(i);
                    }
                    #endregion
                }
            }
        }

        /// <summary>
        /// Points the scaler's Preset_data at the loaded array, creating a clsPreset first if it
        /// has none. It also records the count and the preset_detail flag, so a later save writes
        /// these presets back.
        /// </summary>
        public void load_preset(int s_idx)
        {
            Scaler t = clsGlobal.Tested_S_List[s_idx];
            if (t.Preset_data == null)
                t.Preset_data = new clsPreset(t);
            t.Preset_data.preset = all_in_file.s_detail[s_idx].preset_dt;
            clsGlobal.Tested_S_List[s_idx].preset_detail_numbers = all_in_file.s_detail[s_idx].preset_dt.Length;
            clsGlobal.Tested_S_List[s_idx].preset_detail = true;
        }

        /// <summary>
        /// Rebuilds every output of a scaler and fills each window's dt_win slots from the saved
        /// table. The saved values for one command follow s_win's layout: lettered windows first,
        /// then the Z window, then logos. Example: win_numbers 4, b_winZ true and logo_numbers 2
        /// give window_all_numbers 5, so Z is value 4 and the logos are values 5 and 6.
        /// </summary>
        public void fill_op_dt(int scaler_index)
        {
            Scaler t_s = clsGlobal.Tested_S_List[scaler_index];
            int window_all_numbers = t_s.win_numbers;
            if (t_s.b_winZ)
            {
                window_all_numbers++;
            }

            // Old outputs are dropped, so the list ends with exactly output_numbers entries, in
            // the order stored in the file.
            t_s.s_output.Clear(); // if data is already existed, clear it at least one..
            for (int i = 0; i < t_s.output_numbers; i++)
            {
                #region Abb save to channel(source)
                // The window list is built from the scaler's current counts, so every saved row
                // must hold at least as many values as this output has windows, or reading
                // dt_win_val throws.
                clsOutput t_output = new clsOutput(t_s, scaler_index, i); // load only save data..

                clsAll_in_file.assigned_scalers_detail.dt_info load_dt = all_in_file.s_detail[scaler_index].dt_output_val[i];
                for (int dt_h = 0, dt_h_max = load_dt.dt_value.Count; dt_h < dt_h_max; dt_h++)
                {

                    for (int j = 0; j < t_s.win_numbers; j++)
                    {
                        // The slot is the command minus 128; for example, command 133 writes
                        // dt_win[5] of window j.
                        t_output.s_win[j].dt_win[load_dt.dt_value[dt_h].dt_cmd - 128] = load_dt.dt_value[dt_h].dt_win_val[j];
                    }
                    if (t_s.b_winZ) // last_data_of_window_;
                    {
                        t_output.s_win[t_s.win_numbers].dt_win[load_dt.dt_value[dt_h].dt_cmd - 128] = load_dt.dt_value[dt_h].dt_win_val[t_s.win_numbers];
                    }

                    // Filling Log Wih dt; 
                    if (t_s.logo_numbers > 0)
                    {
                        for (int j = 0; j < t_s.logo_numbers; j++)
                        {
                            // Logos start right after the lettered windows and the Z window;
                            // window_all_numbers already includes Z when b_winZ is set.
                            t_output.s_win[window_all_numbers + j].dt_win[load_dt.dt_value[dt_h].dt_cmd - 128] = load_dt.dt_value[dt_h].dt_win_val[window_all_numbers + j];
                        }
                    }

                }
                #endregion

                t_s.s_output.Add(t_output);
            }

            // Setting dt_sync makes save_file_setting write these values back on the next save.
            // With output_numbers 0 the list stays empty and the flag is left as it was.
            if (clsGlobal.Tested_S_List[scaler_index].s_output.Count > 0)
            {
                clsGlobal.Tested_S_List[scaler_index].dt_sync = true;
            }
        }


        /// <summary>
        /// Decides whether a label is padded: false for a locked source or for a name containing
        /// "SIS" or "TC" anywhere, true otherwise. The single | evaluates all three tests.
        /// </summary>
        public bool lblCheck(clsSource src)
        {
            if (src.b_lock_src | src.src.Contains("SIS") | src.src.Contains("TC"))
            {
                return false;
            }
            return true;
        }


        /// <summary>
        /// Rebuilds one source from its saved IO_info and appends it to the scaler's lst_Src, so
        /// sources must be filled in their saved order to keep lst_Src positions matching
        /// SourceList.
        /// </summary>
        public void fill_io(int scaler_index, int src_index, clsAll_in_file.assigned_scalers_detail.IO_info io)
        {
            Scaler t_s = clsGlobal.Tested_S_List[scaler_index];
            clsSource l_src = new clsSource(t_s, io.iSource, io.iChip, io.iConn);
            l_src.src = io.IOName;
            l_src.strDisplay_Label = io.Label;
            // Labels shorter than LBL_LENTH are padded with spaces to exactly that width when
            // lblCheck allows it; an empty label first takes the connector name. Example: an empty
            // label for IOName "IN1" becomes "IN1" plus 21 spaces, 24 characters in all. Locked
            // sources and SIS or TC sources keep their label unchanged.
            if (l_src.strDisplay_Label.Length < LBL_LENTH)
            {
                if (lblCheck(l_src)) 
                {
                    if (io.Label.Length == 0)
                    {
                        l_src.strDisplay_Label = io.IOName;
                    }
                    for (int i = l_src.strDisplay_Label.Length; i < LBL_LENTH; i++)
                    {
                        l_src.strDisplay_Label += " ";
                    }
                }
            }

            // Each saved pair is copied into lst_src_dt, and its command alone into lstDt, so both
            // lists keep the same order.
            if (io.src.Count > 0)
            {
                for (int i = 0; i < io.src.Count; i++)
                {
                    dt_arr t_dt_arr = new dt_arr();
                    t_dt_arr.dt_cmd = io.src[i].dt_cmd;
                    t_dt_arr.dt_val = io.src[i].dt_val;      // value of src;

                    l_src.lst_src_dt.Add(t_dt_arr);
                    l_src.lstDt.Add(io.src[i].dt_cmd);
                }
            }
            t_s.lst_Src.Add(l_src);
        }

        /// <summary>
        /// Creates one Scaler per s_assigned entry with its saved name, index and product, and
        /// appends it to Tested_S_List; returns false only for a file with no scalers. The saved
        /// firmware_version and comm_type are not read here; the comms type is worked out again
        /// from the address text.
        /// </summary>
        public bool update_struct()
        {
            int scaler_cnts = all_in_file.s_assigned.Length;
            if (scaler_cnts > 0)
            {
                for (int i = 0; i < scaler_cnts; i++)
                {
                    Scaler S_scaler = new Scaler();
                    S_scaler.scalerName = all_in_file.s_assigned[i].scaler_Name;
                    S_scaler.index = all_in_file.s_assigned[i].scaler_index;
                    S_scaler.productLabel = all_in_file.s_assigned[i].scaler_ProductType;
                    // set_product runs on the saved product label before any detail is loaded.
                    // fill_op_dt later reads win_numbers, b_winZ and logo_numbers, which this
                    // method does not set.
                    S_scaler.set_product(S_scaler.productLabel);
                    S_scaler.strAddress = all_in_file.s_assigned[i].comm_addr;
                    if (S_scaler.strAddress.Contains("COM"))
                    {
                        S_scaler.commsType = CommsType.SERIAL;
                    }
                    else if (S_scaler.strAddress.Contains("."))
                    {
                        S_scaler.commsType = CommsType.ETHERNET;
                        S_scaler.ipAddress = S_scaler.strAddress.Split('.');
                    }
                    clsGlobal.Tested_S_List.Add(S_scaler);                        
                }                     

                return true;
            }

            return false;
        }
        #endregion
    }

    #region Base Class In order to change damper daughter..

    #region TOOLBOX
    /// <summary>
    /// Names an input connector by taking the entry at position iconn from one of three connector
    /// tables, chosen by the flags.
    /// </summary>
    public class clsInputSrc
    {
        public string src;
        int i_chip;
        int i_conn;
        public string strLabel = "";
        bool b_lock_src;
        bool b_Source_set_run;
        public bool b_SIS;
        public clsInputSrc(int ichip, int iconn, bool bSIS, bool b8000)
        {
            this.i_chip =ichip;
            this.i_conn = iconn;
            this.b_SIS = bSIS;

            // The 8000 flag takes precedence over the SIS flag, so a unit with both set uses
            // CONN_text_8000; an iconn past the end of the chosen table throws.
            if (b8000)
            {
                this.src = clsGlobal.CONN_text_8000[iconn];
            }
            else
            {
                if (bSIS)
                {
                    this.src = clsGlobal.CONN_text_6000[iconn];
                }
                else
                {
                    this.src = clsGlobal.CONN_text[iconn];
                }                
            }
        }

        public int iChip
        {
            get { return this.i_chip; }
            set { this.i_chip = value; }
        }
        public int iConn
        {
            get { return this.i_conn; }
            set { this.i_conn = value; }
        }
        public bool lockSrc
        {
            get { return this.b_lock_src; }
            set { this.b_lock_src = value; }
        }
        public bool bSourceRun
        {
            get { return this.b_Source_set_run; }
            set { this.b_Source_set_run = value; }
        }
    }
    #endregion
    #region 신호 출력 관련
    /// <summary>
    /// Holds one output's windows as clsS_Window objects in a fixed order: lettered windows, then
    /// the Z window if present, then logos. Each window's index equals its position in s_win, and
    /// the saved window-value table uses the same order.
    /// </summary>
    public class clsOutput
    {
        public int outputID;
        /// <summary>
        /// The letter tables allow at most 16 lettered windows and 14 logos; a larger win_numbers
        /// or logo_numbers makes the constructor throw IndexOutOfRangeException.
        /// </summary>
        public char[] window = new char[] { 'A', 'B', 'C', 'D', 'E', 'F', 'G', 'H', 'I', 'J', 'K', 'L', 'M', 'N', 'O', 'P' };
        public char[] logo = new char[] {'a','b','c','d','e','f','g','h','i','j','k','l','m','n'};
        public char winZ = 'Z';

        public List<clsS_Window> s_win = new List<clsS_Window>();
        /// <summary>
        /// Makes an output with no windows; only the other constructor fills s_win.
        /// </summary>
        public clsOutput(int output_id)
        {
            this.outputID = output_id;
        }
        public clsOutput(Scaler sc, int scid, int output_id)
        {
            this.outputID = output_id;
            if (sc.win_numbers > 0)
            {
                for (int i = 0; i < sc.win_numbers; i++)
                {
                    clsS_Window temp_s_w = new clsS_Window(sc, scid, window[i], output_id);
                    temp_s_w.index = i;
                    s_win.Add(temp_s_w);
                }
            }
            if (sc.b_winZ)
            {
                clsS_Window temp_s_w = new clsS_Window(sc, scid, winZ, output_id);
                // Example: with 4 lettered windows, Z gets index 4 and the first logo then gets
                // index 5.
                temp_s_w.index = s_win.Count; //This will same with win count.
                s_win.Add(temp_s_w);
            }
            if (sc.logo_numbers > 0)
            {
                for (int i = 0; i < sc.logo_numbers; i++)
                {
                    clsS_Window temp_s_w = new clsS_Window(sc, scid, logo[i], output_id);
                    temp_s_w.index = s_win.Count;
                    s_win.Add(temp_s_w);
                }
            }

        }

        /// <summary>
        /// Finds the position of a window by its letter. A letter that is not present also returns
        /// 0, the same as the first window.
        /// </summary>
        public int GetIndex_winID(char win)
        {
            for (int j = 0; j < this.s_win.Count; j++)
            {
                if (this.s_win[j].winID == win)
                {
                    return j;
                }
            }
            return 0;
        }
    }
    #endregion

    #endregion
}
