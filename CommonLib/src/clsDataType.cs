/*
 * Defines the numeric command codes 128 to 665 as members of UserCommands, along with a static
 * count that spans that range. Most members take their value as one more than the member before.
 * Explicit assignments restart the count to skip codes, so adding or removing a member shifts
 * every implicit value after it, up to the next assignment that jumps ahead. Through the list as
 * shown, values rise strictly, so no two members share a code.
 */
namespace CommonLib
{
    /// <summary>
    /// Holds no instance state; its static field and nested enum are reached through the type name.
    /// </summary>
    public class clsDataType
    {
#pragma warning disable 1591
        /// <summary>
        /// This count is kept by hand and is not derived from UserCommands; it covers codes 128 up
        /// to its highest member, dtWCB_FLAGS_3D_EXTRACTION = 665.
        /// </summary>
        public static int all_dt_numbers = 538;        
        /// <summary>
        /// The lowest code is 128 and the highest 665, so all_dt_numbers = 665 - 128 + 1 = 538
        /// spans the whole range, including the unused codes between explicit assignments; it is
        /// therefore larger than the number of members.
        /// </summary>
        public enum UserCommands
        {
            /// <summary>
            /// Counting starts here at 128, and the 142 members down to dtWINDOW have no gaps, so
            /// they take 128 through 269 in list order.
            /// </summary>
            dtCONTROL_VSHARPNESS = 128,
            dtCONTROL_ADJ_RES,
            dtCONTROL_MAIN_CONN,
            dtCONTROL_OUT_RES,
            dtCONTROL_DAC_LEVEL,
            dtCONTROL_CCIR_SCH_PHASE,
            dtCONTROL_HZOOM,
            dtCONTROL_HSHRINK,
            dtSCALER_IN_ACT_HFREQ,
            dtSCALER_IN_ACT_LINES,
            dtCONTROL_VSTANDARD,
            dtCONTROL_ADJ_HPOS,
            dtCONTROL_ADJ_VPOS,
            dtCONTROL_ADJ_HTOTAL,
            dtCONTROL_ADJ_VTOTAL,
            dtCONTROL_ADJ_HSYNC,
            dtCONTROL_ADJ_VSYNC,
            dtCONTROL_IN_PHASE,
            dtCONTROL_OUT_FLICK_RED,
            dtCONTROL_OUT_GENLOCK_OVERLAY,
            dtCONTROL_ADJ_HVPOL,
            dtCONTROL_OUT_HVFLIP,
            dtCONTROL_ADJ_HWIDTH,
            dtCONTROL_ADJ_VHEIGHT,
            dtCONTROL_OSC_ADJUST,
            dtSCALER_MEM_HWIDTH,
            dtCONTROL_CCIR_CCRS,
            dtSCALER_MEM_VHEIGHT,
            dtCONTROL_IN_FREEZE,
            dtCONTROL_OUT_GENLOCK_OFFSET_PIXELS,
            dtCONTROL_OUT_GENLOCK_OFFSET_LINES,
            dtCONTROL_IN_HPAN,
            dtCONTROL_IN_VPAN,
            dtCONTROL_OUT_ANTIALIAS,
            dtSCALER_IN_ACT_HVPOL,
            dtCONTROL_OUT_DEGLITCH,
            dtCONTROL_GENLOCK_CONN,
            dtCONTROL_PREVIEW_CONN,
            dtCONTROL_DEBUG1,
            dtCONTROL_DEBUG2,
            dtCONTROL_DEBUG3,
            dtPROGRAM_BUTTON_NUMBER,
            dtPROGRAM_BUTTON_OPTION,
            dtBAUD_RATE,
            dtBUTTON_INPUT_SELECT,
            dtCONTROL_OUT_HSHIFT,
            dtCONTROL_OUT_VSHIFT,
            dtCONTROL_KEY_Y_MIN,
            dtCONTROL_KEY_U_MIN,
            dtCONTROL_KEY_V_MIN,
            dtCONTROL_KEY_Y_MAX,
            dtCONTROL_KEY_U_MAX,
            dtCONTROL_KEY_V_MAX,
            dtSCALER_FAULT012,
            dtCONTROL_HSHIFT,
            dtCONTROL_VSHIFT,
            dtCONTROL_DEINTERLACE,
            dtCONTROL_VSATURATION,
            dtCONTROL_VHUE,
            dtCONTROL_VBRIGHTNESS,
            dtCONTROL_VCONTRAST,
            dtCONTROL_VLUMA_DELAY,
            dtCONTROL_ADJ_HFREQ_COARSE,
            dtCONTROL_ADJ_HFREQ_FINE,
            dtDISPLAY_ADJ_PIX_FREQ,
            dtCONTROL_TYPE_IN,
            dtBOARD_TYPE,
            dtDISPLAY_ADJ_VERT_FREQ,
            dtPRODUCT_TYPE,
            dtCONTROL_RCONTRAST,
            dtCONTROL_GCONTRAST,
            dtCONTROL_BCONTRAST,
            dtSTORE,
            dtCONTROL_CIDB_FIELD_SWAP,
            dtCONTROL_ADJ_FLAGS_INTERLACED,
            dtBUZZEREN,
            dtIREN,
            dtBOARD_TEMP,
            dtFAN_SPEED,
            dtCONTROL_AUDIO_VOLUME,
            dtCONTROL_AUDIO_CONN,
            dtCONTROL_AUDIO_BALANCE,
            dtSW_VERSION,
            dtSW_YEAR,
            dtSW_MONTH,
            dtSW_DAY,
            dtSCALER_POWER_CYCLES,
            dtSCALER_POWER_HOURS,
            dtSCALER_RES_DATA_COUNT,
            dtSCALER_TESTCARD_COUNT,
            dtCONTROL_CENTER_H,
            dtCONTROL_CENTER_V,
            dtCONTROL_TESTCARD,
            dtSCALER_FIRMWARE_UPDATES,
            dtCONTROL_HSIZE,
            dtCONTROL_VSIZE,
            dtCONTROL_OUT_ASPECT,
            dtCONTROL_IN_ASPECT,
            dtCONTROL_ADJ_TYPE_OUT,
            dtSCALER_FILMODE_DETECT,
            dtCONTROL_IP_SELECT,
            dtCONTROL_IP_ADDRESS3,
            dtCONTROL_IP_ADDRESS2,
            dtCONTROL_IP_ADDRESS1,
            dtCONTROL_IP_ADDRESS0,
            dtCONTROL_IP_SUBNET_BITS,
            dtCONTROL_IP_GATEWAY3,
            dtCONTROL_IP_GATEWAY2,
            dtCONTROL_IP_GATEWAY1,
            dtCONTROL_IP_GATEWAY0,
            dtCONTROL_IP_UPDATE,
            dtCONTROL_IP_PORT,
            dtCONTROL_SDI_TYPE_IN,
            dtCONTROL_PRESET_RUN,
            dtCONTROL_PRESET_VALUE,
            dtCONTROL_PRESET_DT,
            dtCONTROL_PRESET_LENGTH,
            dtCONTROL_OUT_SWITCH_FADE_TIME,
            dtCONTROL_PREVIEW_LOCK,
            dtCONTROL_DIGITAL_RGB_LOCK,
            dtCONTROL_RES_PROGRAM,
            dtCONTROL_RES_PREVIEW,
            dtCONTROL_RES_LOCK,
            dtCONTROL_SDI_TYPE_GEN,
            dtCONTROL_SYSTEM_LOCK,
            dtCONTROL_PREVIEW_HEADPHONE,
            dtCONTROL_AUTOSET_STATUS,
            dtCONTROL_AUTOSET_SENSE,
            dtCONTROL_FAN_FAULT_CONDITION_ENABLED,
            dtCONTROL_CCIR_OUT_STD,
            dtASPECT_ADJUST,
            dtCONTROL_HZOOM2,
            dtCONTROL_HSHRINK2,
            dtCONTROL_VZOOM,
            dtCONTROL_VSHRINK,
            dtINFO_IN_ASP_RATIO,
            dtINFO_OUT_ASP_RATIO,
            dtDEVICE_MODE,
            dtLOCK_MODE,
            dtWINDOW_CH,
            dtOUTPUT_CH,
            dtWINDOW,

            /// <summary>
            /// Code 270 is left unused because dtWINDOW ends at 269; 272 is skipped next as well.
            /// </summary>
            dtCONTROL_MAX_FADE_LEVEL = 271,
        
            /// <summary>
            /// Resets to 273, so dtCONTROL_TRAN_TYPE is 274 and codes 275 to 277 stay unused.
            /// </summary>
            dtBOARD_TEMP_PLD = 273,
            dtCONTROL_TRAN_TYPE,

            /// <summary>
            /// Restarts at 278; the eight implicit members after it run from 279
            /// (dtCONTROL_DEBUG1FP) to 286 (dtTAKE), and 287 and 288 stay unused.
            /// </summary>
            dtsSETUPSOURCECH = 278, 

            dtCONTROL_DEBUG1FP,

            dtCONTROL_DEBUG2FP,

            dtCONTROL_DEBUG3FP,
            dtSHOWBORDERS,

        
            dtPROGRAM_SHIFT_NUMBER ,

        
            dtPROGRAM_SHIFT_OPTION,
            
            dtADVANCED_MENUS,
            
            dtTAKE,
            
            /// <summary>
            /// The softness and invert pairs take 289 to 294, and dtUCB_KEY_FLAGS_ENABLE takes 295;
            /// codes 296 to 298 are skipped.
            /// </summary>
            dtKEY_Y_SOFTNESS = 289, 
            dtUCB_KEY_FLAGS_Y_INVERT,
            dtKEY_U_SOFTNESS,
            dtUCB_KEY_FLAGS_U_INVERT,
            dtKEY_V_SOFTNESS,  
            dtUCB_KEY_FLAGS_V_INVERT,  
            dtUCB_KEY_FLAGS_ENABLE,  

            /// <summary>
            /// Gives 299, which makes dtPWM_LED 300.
            /// </summary>
            dtUCB_FLAGS_LAYER_ENABLE= 299,  
            dtPWM_LED,
 
            /// <summary>
            /// 305 and 306 are skipped before the next assignment of 307; the three members after
            /// that are 308 to 310.
            /// </summary>
            dtCONTROL_CCIR_ENC_PAL_WSS = 304,  
            dtCONTROL_CCIR_ENC_IRECVYC = 307,  
            dtCONTROL_CCIR_ENC_FILTER_LUMA,
            dtCONTROL_CCIR_ENC_FILTER_CHROMA,
            dtCONTROL_CCIR_ENC_DELAY_LUMA,
            /// <summary>
            /// 313, with 311, 312 and 314 unused around it.
            /// </summary>
            dtCONTROL_CCIR_ENC_HUE = 313,  

            /// <summary>
            /// The three dtCONTROL_BACK_ members take 315 to 317; codes 318 to 322 stay unused
            /// until dtCONTROL_LOGO_SELECT = 323, whose run ends at dtTEST = 332.
            /// </summary>
            dtCONTROL_BACK_Y = 315,  
            dtCONTROL_BACK_U,
            dtCONTROL_BACK_V,
            dtCONTROL_LOGO_SELECT = 323,
            dtCONTROL_LAYER,
            dtCONTROL_TRANS_WIPE_TYPE,
            dtCONTROL_TRANS_WIPE_SIZE,
            dtBOARD_TEMP_REGULATORS,  
            dtBOARD_TEMP_AIR_INLET,
            dtCONTROL_LOCK_SOURCE,
            dtCONTROL_LOCK_HSHIFT,
            dtCONTROL_LOCK_VSHIFT,
            dtTEST,
            /// <summary>
            /// Restarts at 335, after the unused 333 and 334; counting from here reaches
            /// dtOCB_FLAGS_OUTPUT_ENABLE = 368 without a gap.
            /// </summary>
            dtSCALER_LOGO_COUNT= 335,
            dtCONTROL_BORDER_FLAGS_ENABLE,  
            dtCONTROL_BORDER_WIDTH,  
            dtCONTROL_BORDER_HEIGHT,  
            dtCONTROL_BORDER_HOFFSET,  
            dtCONTROL_BORDER_VOFFSET,  
            dtCONTROL_BORDER_Y,  
            dtCONTROL_BORDER_U,  
            dtCONTROL_BORDER_V,  
            dtCONTROL_BORDER_A,  
            dtBORDER,  
            dtSCALER_FAULT_CODE0,  
            dtSCALER_FAULT_CODE1,

            dtSCALER_FAULT_CODE2 ,

            /// <summary>
            /// Counting from 335 puts the six dtSCALER_TAC_NUMBER members at 349 to 354.
            /// </summary>
            dtSCALER_TAC_NUMBER0 ,

            dtSCALER_TAC_NUMBER1,

            dtSCALER_TAC_NUMBER2,

            dtSCALER_TAC_NUMBER3,

            dtSCALER_TAC_NUMBER4,

            dtSCALER_TAC_NUMBER5 ,

            dtCONTROL_SC_SRAM_ADDRESS,
            dtSCALER_SC_SRAM_DATA,

            dtFP_SRAM_ADDRESS,

            dtFP_SRAM_DATA,

            dtCONTROL_TEST_MODE,

            dtFP_E2_ADDRESS ,

            dtFP_E2_DATA ,
 
            dtMIN_STACK_POINTER ,

            dtSCALER_MIN_STACK_POINTER ,

            dtCONTROL_OCB_D_SYNC_TYPE,

            dtCONTROL_FLASH1_PAGE ,

            dtCONTROL_FLASH1_OFFSET,

            dtSCALER_FLASH1_DATA,

            dtOCB_FLAGS_OUTPUT_ENABLE,

            /// <summary>
            /// This equals the counted value (368 + 1), so removing a member above opens a gap at
            /// 368, and adding one gives that member 369 as well; C# enums allow such a duplicate
            /// without an error.
            /// </summary>
            dtCONTROL_T_BAR= 369,
            /// <summary>
            /// dtPRESET1 to dtPRESET5 are 370 to 374, and their _CLEAR members are 375 to 379.
            /// </summary>
            dtPRESET1,

            dtPRESET2 ,

            dtPRESET3 ,

            dtPRESET4 ,

            dtPRESET5 ,
 
            dtPRESET1_CLEAR ,

            dtPRESET2_CLEAR ,

            dtPRESET3_CLEAR,

            dtPRESET4_CLEAR ,

            dtPRESET5_CLEAR ,

            dtPRESET_RESTORE,

            dtBUTTONVALUE ,

            dtBUTTONVALUE_SHIFT,

            dtIDENTIFY ,
 
            dtUCB_KEY_EDGE_BLEND,
            dtUCB_KEY_EDGE_BLEND_SIZE,
            /// <summary>
            /// This is 386, separate from the numbered dtOCB_AUDIO_7300_ROUTING_CH0 to CH7 members
            /// at 523 to 530.
            /// </summary>
            dtOCB_AUDIO_7300_ROUTING_CH  ,
            dtOCB_AUDIO_7300_ROUTING,
            dtCIDB_AUDIO_7300_SOURCE,
            dtCIDB_AUDIO_7300_VOLUME,
            dtCIDB_AUDIO_7300_BALANCE ,
            dtCIDB_AUDIO_7300_DELAY,

            dtUCB_KEY_EDGE_BLEND_HGAMMA ,

            dtOSD_ON_POWER_UP,

            dtBUFFERED_OUT_RES ,

            dtUCB_KEY_EDGE_BLEND_HSIZE,

            dtUCB_KEY_EDGE_BLEND_VSIZE ,

            dtUCB_KEY_EDGE_BLEND_VGAMMA ,

            dtWCB_SHRINK_ENABLE  ,

            dtUCB_KEY_EDGE_BLEND_LINES  ,

            dtOCB_FLAGS_ASP_RATIO ,

            dtCONTROL_CIDB_AUDIO_FS,

            dtCONTROL_CIDB_AUDIO_DELAY,

            dtFADE_DIRECTION ,

            dtCIDB_PHY_CHIP  ,

            dtCIDB_PHY_CONN ,

            dtCIDB_ODD_DELAY ,

            dtOCB_FLAGS_DEJITTER_CCIR ,

            dtOCB_RGB_PEDESTAL ,

            /// <summary>
            /// Ends the run from 369 at 409; codes 410 to 412 are skipped.
            /// </summary>
            dtCONTROL_RGB1_TERMINATION ,


            /// <summary>
            /// 413, followed by the two dtCC300_ members at 414 and 415.
            /// </summary>
            dtOCB_RGB_PEDESTAL_SIDE = 413,

            dtCC300_BUTTON_NUMBER,
            dtCC300_BUTTON_VALUE,

            /// <summary>
            /// Jumps to 512, so 416 to 511 stay unused; counting from here gives the eight routing
            /// channels 523 to 530, the eight connector channels 531 to 538, and dtWCB_IN_HSTART =
            /// 539.
            /// </summary>
            dtCONTROL_LCD_BACKLIGHT = 512,
            dtCONTROL_PROGRAM_VOLUME,
            dtCC300_ENABLE_AB_BUS,
            dtSETUP_AUDIO_SOURCE,
            dtCADB_DELAY,
            dtCADB_VOLUME,
            dtUCB_AUDIO_VOLUME,
            dtUCB_AUDIO_OFFON,
            dtSCALER_MAC_NUMBER,
            dtSCALER_CB10_TEMP_CYPRESS,
            dtSCALER_CB10_TEMP_FPGA,
            dtOCB_AUDIO_7300_ROUTING_CH0,
            dtOCB_AUDIO_7300_ROUTING_CH1,
            dtOCB_AUDIO_7300_ROUTING_CH2,
            dtOCB_AUDIO_7300_ROUTING_CH3,
            dtOCB_AUDIO_7300_ROUTING_CH4,
            dtOCB_AUDIO_7300_ROUTING_CH5,
            dtOCB_AUDIO_7300_ROUTING_CH6,
            dtOCB_AUDIO_7300_ROUTING_CH7,
            dtCIDB_7300_AUDIO_CONN_CH0,
            dtCIDB_7300_AUDIO_CONN_CH1,
            dtCIDB_7300_AUDIO_CONN_CH2,
            dtCIDB_7300_AUDIO_CONN_CH3,
            dtCIDB_7300_AUDIO_CONN_CH4,
            dtCIDB_7300_AUDIO_CONN_CH5,
            dtCIDB_7300_AUDIO_CONN_CH6,
            dtCIDB_7300_AUDIO_CONN_CH7,
            dtWCB_IN_HSTART,

            /// <summary>
            /// 540 matches the counted value, as do 544 and 548 below, so these assignments keep
            /// the codes fixed without leaving gaps.
            /// </summary>
            dtWCB_IN_HSIZE = 540,  

            dtWCB_IN_VSTART,

            dtWCB_IN_VSIZE,  

            dtWCB_OUT_HSTART,

            dtWCB_OUT_HSIZE = 544,  

            dtWCB_OUT_VSTART,

            dtWCB_OUT_VSIZE,  

            dtWCB_HCROP,

            dtWCB_VCROP= 548,  

            /// <summary>
            /// dtCONTROL_PRESET_TO_ADJ is 549, and the four members after it run to
            /// dtWCB_FLAGS_TEMP_INTERP = 553, so 554 below also matches the count.
            /// </summary>
            dtCONTROL_PRESET_TO_ADJ,

            dtCONTROL_PRESET_LOAD,  
            dtCONTROL_PRESET_STORE,
            dtCONTROL_PRESET_ERASE,
            dtWCB_FLAGS_TEMP_INTERP,

            dtCIDB_FLAGS_SOURCE_STABLE = 554,  

            dtCIDB_FLAGS_DIAG_INTERP,


            /// <summary>
            /// The six dtENCRYPTED_FEATURES members take 556 to 561, and counting continues to
            /// dtCIDB_FLAGS_HDCP_ACTIVE = 568.
            /// </summary>
            dtENCRYPTED_FEATURES0 = 556,  

            dtENCRYPTED_FEATURES1,

            dtENCRYPTED_FEATURES2,  

            dtENCRYPTED_FEATURES3,

            dtENCRYPTED_FEATURES4,  

            dtENCRYPTED_FEATURES5,

            dtPRODUCT_VARIANT,  
            dtOCB_FLAGS_ENCRYPT,

            dtSCALER_O0_HDCP_STATUS,  
            dtSTANDALONE_MENUS,

            dtDECRYPTED_FEATURES,  
            dtCIDB_FLAGS_ADVERTISE_HDCP,
            dtCIDB_FLAGS_HDCP_ACTIVE,


            /// <summary>
            /// Skips 569; dtWCB_FLAGS_FORCE_BLANK_WHITE is 571, and 572 and 573 stay unused.
            /// </summary>
            dtWCB_FLAGS_FORCE_BLANK = 570,  
            dtWCB_FLAGS_FORCE_BLANK_WHITE,

            /// <summary>
            /// The three FLAGS2 members take 574 to 576, so the 577 below again matches the count.
            /// </summary>
            dtCIDB_FLAGS2_BLACK_LEVEL = 574,  

            dtCIDB_FLAGS2_NOISE_REDUCTION,

            dtCIDB_FLAGS2_AR_CONTROL,  


            dtCONTROL_UNIV_CONN = 577,

            dtCIDB_INT_AUDIO_CONN,  
            dtCIDB_PHY_CHIP_DVI_EDID_NUM1,

            dtCONTROL_GRAB_EDID_NUM,  
            dtCONTROL_GRAB_EDID_ACTION,

            /// <summary>
            /// dtSLDB_FONT is 582, and counting runs to dtWCB_AUDIO_BARS = 594, which leaves 595 to
            /// 607 unused.
            /// </summary>
            dtSLDB_FONT,  
            dtSLDB_BACK_COL,
            dtSLDB_FORE_COL,
            dtSLDB_HSIZE,
            dtSLDB_VSIZE,
            dtSLDB_CHAR_POS,
            dtSLDB_CHAR_VAL,
            dtSLDB_HPOS,
            dtSLDB_VPOS,
            dtBUTTON_SIMULATE,
            dtWCB_SHOW_SOURCE_LABEL,
            dtSERIAL_TYPE,
            dtWCB_AUDIO_BARS,

            /// <summary>
            /// dtTALLY_MODE through dtOCB_AUDIO_SOURCE take 608 to 617; codes 618 to 623 are
            /// skipped.
            /// </summary>
            dtTALLY_MODE = 608,  
            dtTALLY_INPUT_NUMBER,
            dtTALLY_PRESET_NUMBER,
            dtTALLY_UMD,
            dtSCALER_UNITS_CONNECTED,
            dtBUFFERED_2ND_OUT_RES,
            dtCONTROL_2ND_OUT_RES,
            dtMODULES_PRESENT,
            dtOCB_AUDIO_SOURCE_AFV,
            dtOCB_AUDIO_SOURCE,
   
            /// <summary>
            /// Counting from 624 gives the six fan statuses 625 to 630 and reaches
            /// dtMODULE5_PHASE_DIFF = 646, so the 647 below matches the count.
            /// </summary>
            dtSCALER_LCD_CONTRAST = 624,  
            dtSCALER_FAN1_STATUS,
            dtSCALER_FAN2_STATUS,
            dtSCALER_FAN3_STATUS,
            dtSCALER_FAN4_STATUS,
            dtSCALER_FAN5_STATUS,
            dtSCALER_FAN6_STATUS,
            dtUCB_KEY_EDGE_BLEND_LSIZE,
            dtUCB_KEY_EDGE_BLEND_RSIZE,
            dtUCB_KEY_EDGE_BLEND_TSIZE,
            dtUCB_KEY_EDGE_BLEND_BSIZE,
            dtUCB_KEY_EDGE_BLEND_LGAMMA,
            dtUCB_KEY_EDGE_BLEND_RGAMMA,
            dtUCB_KEY_EDGE_BLEND_TGAMMA,
            dtUCB_KEY_EDGE_BLEND_BGAMMA,
            dtPSU1_STATUS,
            dtPSU2_STATUS,
            dtCONTROL_SYSTEM_SHUTDOWN,
            dtOCB_FLAGS_LEGALIZE,
            dtMODULE2_PHASE_DIFF,
            dtMODULE3_PHASE_DIFF,
            dtMODULE4_PHASE_DIFF,
            dtMODULE5_PHASE_DIFF,

            dtMODULE6_PHASE_DIFF = 647,  

            dtOCB_ALLOW_HDMI,

            dtCONTROL_HEADPHONE_SOURCE,  
            dtCONTROL_HEADPHONE_VOLUME,

            /// <summary>
            /// 651 also matches the count; the dtOBJ_REC_ members run on to dtOBJ_REC_FLAGS1_ENABLE
            /// = 663.
            /// </summary>
            dtOBJ_REC_XSTART = 651,  
            dtOBJ_REC_XSTOP,
            dtOBJ_REC_YSTART,
            dtOBJ_REC_YSTOP,
            dtOBJ_REC_MIN_X_SIZE,
            dtOBJ_REC_MIN_Y_SIZE,
            dtOBJ_REC_THRESH_RV_MIN,
            dtOBJ_REC_THRESH_RV_MAX,
            dtOBJ_REC_THRESH_GY_MIN,
            dtOBJ_REC_THRESH_GY_MAX,
            dtOBJ_REC_THRESH_BU_MIN,
            dtOBJ_REC_THRESH_BU_MAX,
            dtOBJ_REC_FLAGS1_ENABLE,
    
            /// <summary>
            /// 664 matches the count, which makes dtWCB_FLAGS_3D_EXTRACTION 665, the highest code
            /// and the top of the range all_dt_numbers spans; a member added after it would fall
            /// outside that count.
            /// </summary>
            dtOCB_FLAGS_ADDITIVE_KEY = 664,  

            dtWCB_FLAGS_3D_EXTRACTION  
        }
        #pragma warning restore 1591
    }
}
