using System.Drawing;
using Cmd = CommonLib.clsDataType.UserCommands;

namespace MultiView
{
    public delegate void ActiveChanged();
    public delegate void WindowLocationChanged(int X, int Y);
    public delegate void WindowSizeChanged(Size size1, bool bAspect);

    /// <summary>
    /// Command numbers the canvas writes (ADDR_BASIC_*, ADDR_*_MODE ...) and the dt_win indexes it
    /// reads (ADDR_SW_*, ADDR_ENABLE ...), which are the command less 128.
    /// </summary>
    public static class SubAddress
    {
        const int DT_ADJ = 128;

        public const int ADDR_BASIC_OUTHSTART = (int)Cmd.dtWCB_OUT_HSTART;
        public const int ADDR_BASIC_OUTHSIZE = (int)Cmd.dtWCB_OUT_HSIZE;
        public const int ADDR_BASIC_OUTVSTART = (int)Cmd.dtWCB_OUT_VSTART;
        public const int ADDR_BASIC_OUTVSIZE = (int)Cmd.dtWCB_OUT_VSIZE;
        public const int ADDR_LAYERS = (int)Cmd.dtCONTROL_LAYER;
        public const int ADDR_WIN_FORE_COLOR = (int)Cmd.dtSLDB_FORE_COL;
        public const int ADDR_WIN_BACK_COLOR = (int)Cmd.dtSLDB_BACK_COL;
        public const int ADDR_VIEWER_MIX_MODE = (int)Cmd.dtLOCK_MODE;
        public const int ADDR_SRC_INPUT_SELECT = (int)Cmd.dtCONTROL_LOCK_SOURCE;
        // 2 is the pixel mode of the window's aspect adjust (0 simple, 1 advanced).
        public const int ADDR_LOCK_ASPECT_MODE = (int)Cmd.dtASPECT_ADJUST;
        // 0 is "Fill" of the aspect control of the window's source.
        public const int ADDR_ASPECT_MODE = (int)Cmd.dtCIDB_FLAGS2_AR_CONTROL;

        public const int ADDR_SW_INHSTART = (int)Cmd.dtWCB_IN_HSTART - DT_ADJ;
        public const int ADDR_SW_INHSIZE = (int)Cmd.dtWCB_IN_HSIZE - DT_ADJ;
        public const int ADDR_SW_INVSTART = (int)Cmd.dtWCB_IN_VSTART - DT_ADJ;
        public const int ADDR_SW_INVSIZE = (int)Cmd.dtWCB_IN_VSIZE - DT_ADJ;
        public const int ADDR_SW_OUTHSTART = ADDR_BASIC_OUTHSTART - DT_ADJ;
        public const int ADDR_SW_OUTHSIZE = ADDR_BASIC_OUTHSIZE - DT_ADJ;
        public const int ADDR_SW_OUTVSTART = ADDR_BASIC_OUTVSTART - DT_ADJ;
        public const int ADDR_SW_OUTVSIZE = ADDR_BASIC_OUTVSIZE - DT_ADJ;
        public const int ADDR_ENABLE = (int)Cmd.dtUCB_FLAGS_LAYER_ENABLE - DT_ADJ;
        public const int ADDR_IN_SELECTED_RESOLUTION = (int)Cmd.dtCONTROL_RES_PROGRAM - DT_ADJ;
        public const int ADDR_BASIC_OUTPUT_RES = (int)Cmd.dtCONTROL_OUT_RES - DT_ADJ;
        public const int ADDR_VIEWER_SOURCE = ADDR_SRC_INPUT_SELECT - DT_ADJ;
    }

    public partial class MultiView
    {
        // Window indexes A, B, C; D is the last of the four.
        const int SUBSCREEN_A = 0;
        const int SUBSCREEN_B = 1;
        const int SUBSCREEN_C = 2;
        const int SUBSCREEN_MAX = 3;
        const char SCRNCHAR = 'A';
        // Source address of DVI1, the first background source of a 750 cascade.
        const int DVI1 = 16;
    }
}
