/*
 * Gives window settings their own names for command codes defined in clsDataType.UserCommands.
 * Each member holds the same numeric value as its table entry, so casting a member to the table's
 * type or to an integer yields the code for that setting.
 */
using Cmd = CommonLib.clsDataType.UserCommands;

namespace CommonLib
{
    /// <summary>
    /// Window command numbers used by clsS_Window, taken from clsDataType.UserCommands.
    /// </summary>
    public enum dtCommand
    {
        win1_connsrc = Cmd.dtCONTROL_MAIN_CONN,
        win1_resolution = Cmd.dtCONTROL_OUT_RES,
        win1_dispmode = Cmd.dtASPECT_ADJUST,
        win1_hdshrink_ratio = Cmd.dtCONTROL_HSHRINK2,
        win1_vdshrink_ratio = Cmd.dtCONTROL_VSHRINK,
        CENTER_H = Cmd.dtCONTROL_CENTER_H,
        CENTER_V = Cmd.dtCONTROL_CENTER_V,
        /// <summary>
        /// The two "sizeSource" members carry the input start commands, while win1_hsize and
        /// win1_vsize carry the input size ones.
        /// </summary>
        win1_hsizeSource = Cmd.dtWCB_IN_HSTART,
        win1_hsize = Cmd.dtWCB_IN_HSIZE,
        win1_vsizeSource = Cmd.dtWCB_IN_VSTART,
        win1_vsize = Cmd.dtWCB_IN_VSIZE,
        /// <summary>
        /// The output window's start and size map to the WCB_OUT commands.
        /// </summary>
        win1_hstarthard = Cmd.dtWCB_OUT_HSTART,
        win1_htotlen = Cmd.dtWCB_OUT_HSIZE,
        win1_vstarthard = Cmd.dtWCB_OUT_VSTART,
        win1_vtotlen = Cmd.dtWCB_OUT_VSIZE,
        win1_edgeblend_enable = Cmd.dtUCB_KEY_EDGE_BLEND,
        win1_eb_hbgamma = Cmd.dtUCB_KEY_EDGE_BLEND_HGAMMA,
        win1_eb_hbardist = Cmd.dtUCB_KEY_EDGE_BLEND_HSIZE,
        win1_eb_vbardist = Cmd.dtUCB_KEY_EDGE_BLEND_VSIZE,
        win1_eb_vbgamma = Cmd.dtUCB_KEY_EDGE_BLEND_VGAMMA,
        win1_edgeblend_info_enable = Cmd.dtUCB_KEY_EDGE_BLEND_LINES,
        /// <summary>
        /// Edge-blend compensation uses the RGB pedestal commands, one for corners and one for
        /// sides.
        /// </summary>
        win1_eb_comp_corner = Cmd.dtOCB_RGB_PEDESTAL,
        win1_eb_comp_side = Cmd.dtOCB_RGB_PEDESTAL_SIDE,
        /// <summary>
        /// Suffix 1 maps to the left or top edge, and suffix 2 to the right or bottom edge.
        /// </summary>
        win1_eb_hbardist1 = Cmd.dtUCB_KEY_EDGE_BLEND_LSIZE,
        win1_eb_hbardist2 = Cmd.dtUCB_KEY_EDGE_BLEND_RSIZE,
        win1_eb_vbardist1 = Cmd.dtUCB_KEY_EDGE_BLEND_TSIZE,
        win1_eb_vbardist2 = Cmd.dtUCB_KEY_EDGE_BLEND_BSIZE,
        win1_eb_hbgamma1 = Cmd.dtUCB_KEY_EDGE_BLEND_LGAMMA,
        win1_eb_hbgamma2 = Cmd.dtUCB_KEY_EDGE_BLEND_RGAMMA,
        win1_eb_vbgamma1 = Cmd.dtUCB_KEY_EDGE_BLEND_TGAMMA,
        win1_eb_vbgamma2 = Cmd.dtUCB_KEY_EDGE_BLEND_BGAMMA,
        output_type = Cmd.dtCONTROL_ADJ_TYPE_OUT,
        win_oscan_current_resolution = Cmd.dtCONTROL_RES_PROGRAM,
        macro_replay = Cmd.dtCONTROL_PRESET_RUN,
        // The next five have no command of the same name in the table; the nearest by meaning is
        // taken. Only the preset filter and members that nothing calls use them.
        macro_record = Cmd.dtCONTROL_PRESET_VALUE,
        win1_restoadjust = Cmd.dtPRESET_RESTORE,
        win1_bkgdcl_red = Cmd.dtCONTROL_BACK_Y,
        win1_bkgdcl_yel = Cmd.dtCONTROL_BACK_U,
        output_TiledOSD = Cmd.dtOSD_ON_POWER_UP,
    }
}
