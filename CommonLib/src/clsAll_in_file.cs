using System.Collections.Generic;
using System.Linq;
using System.Xml.Serialization;

namespace CommonLib
{
    /// <summary>
    /// for Video wall setting file
    /// </summary>
    [XmlRoot("CORIOtools_Suite_All_in_File")]
    public class clsAll_in_file
    {
        /// <summary>
        /// basic information about this file. assigned scaler number and software version
        /// </summary>
        [XmlElement("Program_info", typeof(clsAll_in_file.Basic_info))]
        public clsAll_in_file.Basic_info Program_info;
        /// <summary>
        /// assigned scaler information 
        /// </summary>
        [XmlElement("Assigned_Scaler", typeof(clsAll_in_file.assigned_scalers))]
        public clsAll_in_file.assigned_scalers[] s_assigned;
       /// <summary>
        /// assigned scaler detail settings. preset value and input resolution settings
       /// </summary>
        [XmlElement("Assigned_Scaler_Detail_info", typeof(clsAll_in_file.assigned_scalers_detail))]
        public clsAll_in_file.assigned_scalers_detail[] s_detail;

        /// <summary>
        /// preset setting for preset plug in
        /// </summary>
        [XmlElement("Preset_Plugin", typeof(clsAll_in_file.preset_prog))]
        public clsAll_in_file.preset_prog preset_setting;

        /// <summary>
        /// macro setting for macro plug in
        /// </summary>
        [XmlElement("Macro_Plugin", typeof(clsAll_in_file.macro_prog))]
        public clsAll_in_file.macro_prog macro_setting;

        /// <summary>
        /// source setting for source plug in
        /// </summary>
        [XmlElement("Source_Selector_Plugin", typeof(clsAll_in_file.source_prog))]
        public clsAll_in_file.source_prog source_setting;

        /// <summary>
        /// edgeblender setting for edgeblend plug in
        /// </summary>
        [XmlElement("EdgeBlender_Plugin", typeof(clsAll_in_file.EdgeBlender_prog))]
        public clsAll_in_file.EdgeBlender_prog EdgeBlender_setting;

        /// <summary>
        /// multiviewer setting for multiviewer plug in
        /// </summary>
        [XmlElement("Multiviewer_Plugin", typeof(clsAll_in_file.Multiviewer_prog))]
        public clsAll_in_file.Multiviewer_prog Multiviewer_setting;


        /// <summary>
        /// resolution editor setting for multiviewer plug in
        /// </summary>
        [XmlElement("Resolution_Edit_Plugin", typeof(clsAll_in_file.res_prog))]
        public clsAll_in_file.res_prog res_setting;

        /// <summary>
        /// basic function setting for basic function plug in
        /// </summary>
        [XmlElement("Basic_Control_Plugin", typeof(clsAll_in_file.basic_prog))]
        public clsAll_in_file.basic_prog basic_setting;



        /// <summary>
        /// XmlSerializer needs a public parameterless constructor on every serialized type.
        /// </summary>
        public clsAll_in_file()
        { }
        /// <summary>
        /// basic information data from assigned file
        /// </summary>
        public class Basic_info
        {
            /// <summary>
            /// software version
            /// </summary>
            public string SW_version;
            /// <summary>
            /// assigned scaler numbers
            /// </summary>
            public int assigned_scaler_number;
            public Basic_info()
            { }
        }
        /// <summary>
        /// basic information data from assigned file
        /// </summary>
        public class assigned_scalers
        {
            /// <summary>
            /// assigned scaler ID
            /// </summary>
            public int scaler_index;
            /// <summary>
            /// assigned scaler name
            /// </summary>
            public string scaler_Name;
            /// <summary>
            /// assigned scaler product type
            /// </summary>
            public string scaler_ProductType;
            /// <summary>
            /// assigned scaler firmware version
            /// </summary>
            public string firmware_version;
            /// <summary>
            /// assigned scaler communication type to recognize by int
            /// </summary>
            public string comm_type;
            /// <summary>
            /// assigned scaler communication ip address ,port name , COM port name
            /// </summary>
            public string comm_addr;
            public assigned_scalers()
            { }

        }

        /// <summary>
        /// data from assigned file for each scaler detail settings
        /// </summary>
        public class assigned_scalers_detail
        {
            /// <summary>
            /// assigned scaler ID
            /// </summary>
            public int scaler_index;
            /// <summary>
            /// preset value for each scaler and total 100 presets
            /// </summary>
            public preset_info[] preset_dt;
            /// <summary>
            /// the input source name and information such as command id and value , and how many inputsource are exist for a scaler 
            /// </summary>
            [XmlElement("Source_or_IO_info", typeof(clsAll_in_file.assigned_scalers_detail.IO_info))]
            public List<clsAll_in_file.assigned_scalers_detail.IO_info> SourceList = new List<IO_info>();
            /// <summary>
            /// input resoltuon data for extend mode, it means all input resolution infomation for this scaler
            /// </summary>
            [XmlElement("Resolution_info", typeof(ResolutionData))]
            public List<ResolutionData> lstResolution = new List<ResolutionData>();
            /// <summary>
            /// all command's value ( for all outputs ) 
            /// </summary>
            [XmlElement("dt_value_info", typeof(dt_info))]
            public List<clsAll_in_file.assigned_scalers_detail.dt_info> dt_output_val = new List< dt_info>();

            /// <summary>
            /// Lists are created by their field initialisers, so a freshly deserialized object has
            /// empty lists, not null.
            /// </summary>
            public assigned_scalers_detail() { }
            /// <summary>
            /// for source selector , the input source detail information. it records source name and the cmd,values of each input source.
            /// </summary>
            public class IO_info
            {
                /// <summary>
                /// source name 
                /// </summary>
                public string IOName;
                /// <summary>
                ///  if there are inputsource name , show inputsource name , else show lable
                /// </summary>
                public string Label;
                /// <summary>
                /// the input source number. example input1 input2.....
                /// </summary>
                public int iSource;
                /// <summary>
                /// which chip the signal comming , for 4.0 chip always return 0
                /// </summary>
                public int iChip;
                /// <summary>
                /// WHich connector , for 6.0 format each chip only have 2 input connectors 
                /// </summary>
                public int iConn;
                /// <summary>
                        /// source name information , it includes command id and value.
                        /// </summary>
                public List<IO_info.Src_dt> src = new List<Src_dt>();
                /// <summary>
                /// Parameterless constructor needed by XmlSerializer.
                /// </summary>
                public IO_info() {
                }
                
             
                /// <summary>
                /// command id and value struct for source selector
                /// </summary>
                public struct Src_dt
                {
                    /// <summary>
                    /// cmd id
                    /// </summary>
                    public int dt_cmd;
                    /// <summary>
                    /// command id value
                    /// </summary>
                    public int dt_val;
                }
            }
            /// <summary>
            /// this is a preset value for all command ( 0~255 , except those can not save in preset mode . like all 1b&1c comand)
            /// </summary>
            public class dt_info
            {
                /// <summary>
                /// store cmd value in aarray and differrent outputs and windows for b(?)
                /// </summary>
                [XmlElement("dt_value",typeof(dt_info.dt_info_win))]
                public List<dt_info.dt_info_win> dt_value = new List<dt_info_win>();
                /// <summary>
                /// Parameterless constructor needed by XmlSerializer.
                /// </summary>
                public dt_info() { }
                /// <summary>
                /// command id and command id value in preset
                /// </summary>
                public class dt_info_win
                {
                    /// <summary>
                    /// command id , 0x0 ~ 0xff
                    /// </summary>
                   public int dt_cmd;
                   /// <summary>
                   /// record windows how many for dt_cmd , values for each windows
                   /// </summary>
                   public List<int> dt_win_val = new List<int>();
                   /// <summary>
                   /// Values are kept in window index order; clsPreset.save writes to them by the
                   /// index found with Get_win_index.
                   /// </summary>
                   public dt_info_win() { }
                    
                }
            }

            /// <summary>
            /// preset value for each preset setting 
            /// </summary>
            public class preset_info
            {
                /// <summary>
                /// index for each preset , from 0~99
                /// </summary>
                public int preset_index;
                /// <summary>
                /// the preset value content , can handle multiple output like b200,m520
                /// </summary>
                public List<clsAll_in_file.assigned_scalers_detail.dt_info> dt_preset_val = new List<dt_info>();

                /// <summary>
                /// Parameterless constructor needed by XmlSerializer.
                /// </summary>
                public preset_info()
                { }
            }
        }

        /// <summary>
        /// for preset plugin
        /// </summary>
        public class preset_prog
        {
            /// <summary>
            /// software version
            /// </summary>
            [XmlElement("SW_version")]
            public string sw_version;
            /// <summary>
            /// window X origin
            /// </summary>
            [XmlElement("location_X")]
            public int location_X;
            /// <summary>
            /// window Y origin
            /// </summary>
            [XmlElement("location_Y")]
            public int location_Y;
            /// <summary>
            /// window width
            /// </summary>
            [XmlElement("Size_H")]
            public int size_H;
            /// <summary>
            /// window height
            /// </summary>
            [XmlElement("Size_W")]
            public int size_W;
            /// <summary>
            /// preset plug in with Normal or Minimum , if minimum we will save cur_scaler_index to all in file, it for quick show 
            /// </summary>
            [XmlElement("WindowState")]
            public string WindowState;
            /// <summary>
            /// how many scalers are assigned to preset ( user can set whether preset at Preset plug in form)
            /// </summary>
            [XmlElement("Assigned_to_Preset_Scalers")]
            public int assigned_to_preset_scalers;
            /// <summary>
            /// all presets setting 
            /// </summary>
            [XmlElement("Assigned_Preset", typeof(clsAll_in_file.preset_prog.preset_set))]
            public clsAll_in_file.preset_prog.preset_set[] presets;
            /// <summary>
            /// which scalers are set preset ( slect in plugin form ), 
            /// </summary>
            public List<scaler_info> preset_scalers = new List<scaler_info>();

            /// <summary>
            /// Parameterless constructor needed by XmlSerializer.
            /// </summary>
            public preset_prog()
            { }
            /// <summary>
            /// One named preset and the scalers it runs on.
            /// </summary>
            public class preset_set
            {
                /// <summary>
                /// which preset preset_index=1 is preset 1
                /// </summary>
                public int preset_index;
                /// <summary>
                /// preset name , change it in plugin form or clsconstant
                /// </summary>
                public string presetName;
                /// <summary>
                /// which scaler is running in preset mode
                /// </summary>
                public List<scaler_info> run_scaler_info = new List<scaler_info>();
                /// <summary>
                /// Parameterless constructor needed by XmlSerializer.
                /// </summary>
                public preset_set() { }
            }

            /// <summary>
            /// A struct, so copies taken from the list are separate values; edit the list entry
            /// itself.
            /// </summary>
            public struct scaler_info
            {
                /// <summary>
                /// scaler index of assigned scaler
                /// </summary>
                public int scaler_index;
                /// <summary>
                /// scaler name of assigned scaler
                /// </summary>
                public string scaler_name;
            }


        }
        /// <summary>
        /// for macro plugin same as preset plugin setting 
        /// </summary>
        public class macro_prog
        {
            /// <summary>
            /// software version
            /// </summary>
            [XmlElement("SW_version")]
            public string sw_version;
            /// <summary>
            /// Plugin form X
            /// </summary>
            [XmlElement("location_X")]
            public int location_X;
            /// <summary>
            /// plugin form Y
            /// </summary>
            [XmlElement("location_Y")]
            public int location_Y;
            /// <summary>
            /// plugin form width
            /// </summary>
            [XmlElement("Size_H")]
            public int size_H;
            /// <summary>
            /// plugin form height
            /// </summary>
            [XmlElement("Size_W")]
            public int size_W;
            /// <summary>
            /// noraml or minimum
            /// </summary>
            [XmlElement("WindowState")]
            public string WindowState;
            /// <summary>
            /// how many scalers are setted macro 
            /// </summary>
            [XmlElement("Assigned_to_Macro_Scalers")]
            public int assigned_to_macro_scalers;
            /// <summary>
            /// macro content
            /// </summary>
            [XmlElement("Assigned_Preset", typeof(clsAll_in_file.macro_prog.macro_set))]
            public clsAll_in_file.macro_prog.macro_set[] macros;
            /// <summary>
            /// which scalers are setted macro
            /// </summary>
            public List<macro_scaler_info> macro_scalers = new List<macro_scaler_info>();

            /// <summary>
            /// Parameterless constructor needed by XmlSerializer.
            /// </summary>
            public macro_prog()
            { }
            /// <summary>
            /// Serialized under the element name Assigned_Preset, the same name the preset plug-in
            /// uses; renaming it breaks reading existing files.
            /// </summary>
            public class macro_set
            {
                /// <summary>
                /// which macro setting , 0 for macro 1 
                /// </summary>
                public int macro_index;
                /// <summary>
                /// macro name, can by change in plugin form or clsmacro
                /// </summary>
                public string macroName;
                /// <summary>
                /// which scalers are setted for macro
                /// </summary>
                public List<macro_scaler_info> scaler_info = new List<macro_scaler_info>();
                /// <summary>
                /// Parameterless constructor needed by XmlSerializer.
                /// </summary>
                public macro_set() { }
            }

            /// <summary>
            /// A struct, so entries read from the list are copies.
            /// </summary>
            public struct macro_scaler_info
            {
                /// <summary>
                /// scaler index of assigned scaler
                /// </summary>
                public int scaler_index;
                /// <summary>
                /// scaler name of assigned scaler
                /// </summary>
                public string scaler_name;

            }


        }
        /// <summary>
        /// for source selector
        /// </summary>
        public class source_prog
        {
            /// <summary>
            /// software version 
            /// </summary>
            [XmlElement("SW_version")]
            public string sw_version;
            /// <summary>
            /// plugin form X
            /// </summary>
            [XmlElement("location_X")]
            public int location_X;
            /// <summary>
            /// plugin form Y
            /// </summary>
            [XmlElement("location_Y")]
            public int location_Y;
            /// <summary>
            /// plugin form Weight
            /// </summary>
            [XmlElement("Size_H")]
            public int size_H;
            /// <summary>
            /// plugin form Height
            /// </summary>
            [XmlElement("Size_W")]
            public int size_W;
            /// <summary>
            /// normal or minimum
            /// </summary>
            [XmlElement("WindowState")]
            public string WindowState;
            /// <summary>
            /// how many scalers are set input sources
            /// </summary>
            [XmlElement("Assigned_to_Source_Scalers")]
            public int assigned_to_source_scalers;
            /// <summary>
            /// which scalers are set for source plug in
            /// </summary>
            public List<input_scaler_info> source_scalers = new List<input_scaler_info>();
            /// <summary>
            /// source settings 
            /// </summary>
            [XmlElement("Assigned_Source", typeof(clsAll_in_file.source_prog.source_set))]
            public List<clsAll_in_file.source_prog.source_set> sources = new List<clsAll_in_file.source_prog.source_set>();
            /// <summary>
            /// Parameterless constructor needed by XmlSerializer.
            /// </summary>
            public source_prog()
            { }
            /// <summary>
            /// One named source and the scalers it is applied to.
            /// </summary>
            public class source_set
            {
                /// <summary>
                /// source index , start by 0 , default 1 is source 1
                /// </summary>
                public int source_index;
                /// <summary>
                /// source name
                /// </summary>
                public string sourceName;
                /// <summary>
                /// scalers are running for this source
                /// </summary>
                public List<input_scaler_info> run_scaler_info = new List<input_scaler_info>();
                /// <summary>
                /// Parameterless constructor needed by XmlSerializer.
                /// </summary>
                public source_set() { }
            }
            /// <summary>
            /// for source plug
            /// </summary>
            public struct input_scaler_info
            {
                /// <summary>
                /// scaler id
                /// </summary>
                public int scaler_index;
                /// <summary>
                /// scaler name
                /// </summary>
                public string scaler_name;

            }
        }

        /// <summary>
        /// for edgeblend setting 
        /// </summary>
        public class EdgeBlender_prog
        {
            /// <summary>
            /// software version
            /// </summary>
            [XmlElement("SW_version")]
            public string sw_version;
            /// <summary>
            /// plugin form x
            /// </summary>
            [XmlElement("location_X")]
            public int location_X;
            /// <summary>
            /// plugin form Y
            /// </summary>
            [XmlElement("location_Y")]
            public int location_Y;
            /// <summary>
            /// plugin form width
            /// </summary>
            [XmlElement("Size_H")]
            public int size_H;
            /// <summary>
            /// plugin form height
            /// </summary>
            [XmlElement("Size_W")]
            public int size_W;
            /// <summary>
            /// normal or minimum
            /// </summary>
            [XmlElement("WindowState")]
            public string WindowState;
            /// <summary>
            /// do this ex wall
            /// </summary>
            [XmlElement("VideoWall")]
            public bool VideoWall;
            /// <summary>
            /// wall horizontal length
            /// </summary>
            [XmlElement("Display_Horizontal")]
            public int X;
            /// <summary>
            /// wall vertical length
            /// </summary>
            [XmlElement("Display_Vertical")]
            public int Y;
            /// <summary>
            /// whether this is with mediawall or not
            /// </summary>
            [XmlElement("Mediawallsource")]
            public bool Mediawallsource;
            /// <summary>
            /// how many scalers have the edgeblend function
            /// </summary>
            [XmlElement("Assigned_to_EdgeBlender_Scalers")]
            public int assigned_scalers;
            /// <summary>
            /// how many channels are all setup
            /// </summary>
            [XmlElement("Channel_Numbers")]
            public int Channel_Numbers;
            /// <summary>
            /// input width
            /// </summary>
            public int inputX;
            /// <summary>
            /// input height
            /// </summary>
            public int inputY;
            /// <summary>
            /// ex output width
            /// </summary>
            public int outputX;
            /// <summary>
            /// ex output height
            /// </summary>
            public int outputY;
            /// <summary>
            /// bezel width
            /// </summary>
            public int bezelX;
            /// <summary>
            /// bezel height
            /// </summary>
            public int bezelY;
            /// <summary>
            /// blend width
            /// </summary>
            public int blendX;
            /// <summary>
            /// blend height
            /// </summary>
            public int blendY;
            /// <summary>
            /// if use canvas mode, ignore it 
            /// </summary>
            public double scaleX;
            /// <summary>
            /// if use canvas mode , ignore it
            /// </summary>
            public double scaleY;
            /// <summary>
            /// Margins are saved with the wall settings under their field names.
            /// </summary>
            public int marginX;
            public int marginY;
            /// <summary>
            /// not sure what is it for
            /// </summary>
            public int sizeX;
            /// <summary>
            /// not sure what is it for
            /// </summary>
            public int sizeY;
            /// <summary>
            /// fill or canvas
            /// </summary>
            public int outputType;
            /// <summary>
            /// crop top
            /// </summary>
            public int cropTop;
            /// <summary>
            /// crop left 
            /// </summary>
            public int cropLeft;
            /// <summary>
            /// crop width
            /// </summary>
            public int cropWidth;
            /// <summary>
            /// crop height
            /// </summary>
            public int cropHeight;
            /// <summary>
            /// Scalers taking part in the edge blend, by index and name.
            /// </summary>
            public List<as_scaler_info> AssignedScalers = new List<as_scaler_info>();
            /// <summary>
            /// information for all displays
            /// </summary>
            public List<Display> display = new List<Display>();
            /// <summary>
            /// Parameterless constructor needed by XmlSerializer.
            /// </summary>
            public EdgeBlender_prog()
            { }
            /// <summary>
            /// scaler id and scaler name
            /// </summary>
            public struct as_scaler_info
            {
                /// <summary>
                /// Index of the assigned scaler.
                /// </summary>
                public int scaler_index;
                /// <summary>
                /// Name of the assigned scaler.
                /// </summary>
                public string scaler_name;
            }
        }

        /// <summary>
        /// for Multiviewer setting
        /// </summary>
        public class Multiviewer_prog
        {
            /// <summary>
            /// software version
            /// </summary>
            [XmlElement("SW_version")]
            public string sw_version;
            /// <summary>
            /// plugin form x
            /// </summary>
            [XmlElement("location_X")]
            public int location_X;
            /// <summary>
            /// plugin form y
            /// </summary>
            [XmlElement("location_Y")]
            public int location_Y;
            /// <summary>
            /// plugin form width
            /// </summary>
            [XmlElement("Size_H")]
            public int size_H;
            /// <summary>
            /// plugin form height
            /// </summary>
            [XmlElement("Size_W")]
            public int size_W;
            /// <summary>
            /// normal or minimum
            /// </summary>
            [XmlElement("WindowState")]
            public string WindowState;
            /// <summary>
            /// how many scalers that are setted Multiviewer function
            /// </summary>
            [XmlElement("Assigned_to_MultiViewer_Scalers")]
            public int assigned_scalers;
            /// <summary>
            /// scaler information, id , name , mapping position
            /// </summary>
            public List<MV_scaler_info> AssignedScalers = new List<MV_scaler_info>();
            /// <summary>
            /// Parameterless constructor needed by XmlSerializer.
            /// </summary>
            public Multiviewer_prog()
            { }
            /// <summary>
            /// multiviewer scaler information
            /// </summary>
            public struct MV_scaler_info
            {
                /// <summary>
                /// asssigned scaler id
                /// </summary>
                public int scaler_index;
                /// <summary>
                /// scaler name
                /// </summary>
                public string scaler_name;
                /// <summary>
                /// mapping id by  user 
                /// </summary>
                public int order_idx;
            }
        }

        /// <summary>
        /// for resolution editor 
        /// </summary>
        public class res_prog
        {
            /// <summary>
            /// software version
            /// </summary>
            [XmlElement("SW_version")]
            public string sw_version;
            /// <summary>
            /// plugin form x
            /// </summary>
            [XmlElement("location_X")]
            public int location_X;
            /// <summary>
            /// plugin form y
            /// </summary>
            [XmlElement("location_Y")]
            public int location_Y;
            /// <summary>
            /// plugin form width
            /// </summary>
            [XmlElement("Size_H")]
            public int size_H;
            /// <summary>
            /// plugin form height
            /// </summary>
            [XmlElement("Size_W")]
            public int size_W;
            /// <summary>
            /// normal or minimum
            /// </summary>
            [XmlElement("WindowState")]
            public string WindowState;
            /// <summary>
            /// Parameterless constructor needed by XmlSerializer.
            /// </summary>
            public res_prog()
            { }
        }
        /// <summary>
        /// for basic ctrl 
        /// </summary>
        public class basic_prog
        {
            /// <summary>
            /// software version
            /// </summary>
            [XmlElement("SW_version")]
            public string sw_version;
            /// <summary>
            /// plugin form x
            /// </summary>
            [XmlElement("location_X")]
            public int location_X;
            /// <summary>
            /// plugin form y
            /// </summary>
            [XmlElement("location_Y")]
            public int location_Y;
            /// <summary>
            /// plugin form width
            /// </summary>
            [XmlElement("Size_H")]
            public int size_H;
            /// <summary>
            /// plugin form height
            /// </summary>
            [XmlElement("Size_W")]
            public int size_W;
            /// <summary>
            /// normal or minimum
            /// </summary>
            [XmlElement("WindowState")]
            public string WindowState;
            /// <summary>
            /// Parameterless constructor needed by XmlSerializer.
            /// </summary>
            public basic_prog()
            { }
        }
    }
}
