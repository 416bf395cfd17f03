/*
 * Gives the keyer, background and border commands a second set of names as members of an int-based
 * enum. Each member's value is the UserCommands number, so casting a member to int yields the
 * command to send.
 */
using Cmd = CommonLib.clsDataType.UserCommands;

namespace BasicControl
{
    /// <summary>
    /// Keyer, background and border command numbers by the names Basic.ColourKeyerBorderTrans.cs
    /// uses, taken from clsDataType.UserCommands.
    /// </summary>
    public static class clsUpdateApp
    {
        public static class ROM
        {
            /// <summary>
            /// Every member has an explicit value, so reordering or inserting members does not
            /// change any command number.
            /// </summary>
            public enum Main
            {
                Screen_K1_Y_Min = Cmd.dtCONTROL_KEY_Y_MIN,
                Screen_K1_U_Min = Cmd.dtCONTROL_KEY_U_MIN,
                Screen_K1_V_Min = Cmd.dtCONTROL_KEY_V_MIN,
                Screen_K1_Y_Max = Cmd.dtCONTROL_KEY_Y_MAX,
                Screen_K1_U_Max = Cmd.dtCONTROL_KEY_U_MAX,
                Screen_K1_V_Max = Cmd.dtCONTROL_KEY_V_MAX,
                Screen_K1_Y_Soft = Cmd.dtKEY_Y_SOFTNESS,
                /// <summary>
                /// The invert and on/off members take the key flag commands, while the soft members
                /// take the softness commands.
                /// </summary>
                Screen_K1_Y_Invert = Cmd.dtUCB_KEY_FLAGS_Y_INVERT,
                Screen_K1_U_Soft = Cmd.dtKEY_U_SOFTNESS,
                Screen_K1_U_Invert = Cmd.dtUCB_KEY_FLAGS_U_INVERT,
                Screen_K1_V_Soft = Cmd.dtKEY_V_SOFTNESS,
                Screen_K1_V_Invert = Cmd.dtUCB_KEY_FLAGS_V_INVERT,
                Screen_K1_ONOFF = Cmd.dtUCB_KEY_FLAGS_ENABLE,
                /// <summary>
                /// Shares its command with Constants.FB_Y_COLOR, so both names give the same
                /// number.
                /// </summary>
                Screen_B_Y = Cmd.dtCONTROL_BACK_Y,
                Screen_B_U1 = Cmd.dtCONTROL_BACK_U,
                Screen_B_V1 = Cmd.dtCONTROL_BACK_V,
                Border_ONOFF = Cmd.dtCONTROL_BORDER_FLAGS_ENABLE,
                Border_H_Size = Cmd.dtCONTROL_BORDER_WIDTH,
                Border_V_Size = Cmd.dtCONTROL_BORDER_HEIGHT,
                Border_H_Offset = Cmd.dtCONTROL_BORDER_HOFFSET,
                Border_V_Offset = Cmd.dtCONTROL_BORDER_VOFFSET,
                Border_Opacity = Cmd.dtCONTROL_BORDER_A,
            }
        }
    }
}
