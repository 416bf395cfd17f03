/*
 * Fixes the integer command each window, crop, label and background control sends by casting a
 * UserCommands member through the Cmd alias. As consts, the values are copied into calling code
 * when it compiles, so callers must be rebuilt after UserCommands changes.
 */
using Cmd = CommonLib.clsDataType.UserCommands;

namespace BasicControl
{
    /// <summary>
    /// Command numbers for the window size, crop, label and background controls, taken from
    /// clsDataType.UserCommands; DT_OUT_RES and DT_OUT_TYP are dt_win slots (command - 128).
    /// </summary>
    public static class Constants
    {
        public const int SHRINKMODE = (int)Cmd.dtASPECT_ADJUST;
        public const int INPUTHZOOM = (int)Cmd.dtCONTROL_HZOOM2;
        public const int INPUTHSHRINK = (int)Cmd.dtCONTROL_HSHRINK2;
        public const int INPUTVZOOM = (int)Cmd.dtCONTROL_VZOOM;
        public const int INPUTVSHRINK = (int)Cmd.dtCONTROL_VSHRINK;
        public const int SHRINK_ON_OFF = (int)Cmd.dtWCB_SHRINK_ENABLE;
        public const int INPUT_WINSIZE_H = (int)Cmd.dtCONTROL_IN_HPAN;
        public const int INPUT_WINSIZE_V = (int)Cmd.dtCONTROL_IN_VPAN;
        public const int OUT_WIN_H = (int)Cmd.dtCONTROL_CENTER_H;
        public const int OUT_WIN_V = (int)Cmd.dtCONTROL_CENTER_V;
        public const int CROP_HSTART = (int)Cmd.dtWCB_IN_HSTART;
        /// <summary>
        /// Each CROP_*END constant takes the matching *_HSIZE or *_VSIZE member, so the command it
        /// carries is the one that enum member names, whatever END suggests.
        /// </summary>
        public const int CROP_HEND = (int)Cmd.dtWCB_IN_HSIZE;
        public const int CROP_VSTART = (int)Cmd.dtWCB_IN_VSTART;
        public const int CROP_VEND = (int)Cmd.dtWCB_IN_VSIZE;
        public const int CROP_OUTHSTART = (int)Cmd.dtWCB_OUT_HSTART;
        public const int CROP_OUTHEND = (int)Cmd.dtWCB_OUT_HSIZE;
        public const int CROP_OUTVSTART = (int)Cmd.dtWCB_OUT_VSTART;
        public const int CROP_OUTVEND = (int)Cmd.dtWCB_OUT_VSIZE;
        public const int CROP_AMT_H = (int)Cmd.dtWCB_HCROP;
        public const int CROP_AMT_V = (int)Cmd.dtWCB_VCROP;
        /// <summary>
        /// Same command as Screen_B_Y in clsUpdateApp.ROM.Main, so both names give the same number.
        /// </summary>
        public const int FB_Y_COLOR = (int)Cmd.dtCONTROL_BACK_Y;
        public const int FONTSEL = (int)Cmd.dtSLDB_FONT;
        public const int LBL_BGATTR = (int)Cmd.dtSLDB_BACK_COL;
        public const int LBL_FGATTR = (int)Cmd.dtSLDB_FORE_COL;
        public const int CHR_SIZE_H = (int)Cmd.dtSLDB_HSIZE;
        public const int CHR_SIZE_V = (int)Cmd.dtSLDB_VSIZE;
        public const int LBLCHRPTR = (int)Cmd.dtSLDB_CHAR_POS;
        public const int LBLCHRDT = (int)Cmd.dtSLDB_CHAR_VAL;
        public const int LBLHPOS = (int)Cmd.dtSLDB_HPOS;
        public const int LBLVPOS = (int)Cmd.dtSLDB_VPOS;
        /// <summary>
        /// The 128 taken off matches DT_ADDR_ADJ, the offset Scaler subtracts before indexing
        /// dt_win, so a command numbered 200 lands in slot 72, and a command below 128 would give a
        /// negative slot.
        /// </summary>
        public const int DT_OUT_RES = (int)Cmd.dtCONTROL_OUT_RES - 128;
        public const int DT_OUT_TYP = (int)Cmd.dtCONTROL_ADJ_TYPE_OUT - 128;
    }
}
