namespace CommonLib
{
    public delegate void userEvent();
    public delegate void DTChangedDelegate();
    public delegate void LBL_ChangedDelegate(int scalerIndex, int chip);
    public delegate void MsgReceivedDelegate(char c);

    /// <summary>
    /// Scaler.cur_statue value in which an EDID or gamma block reply raises onEDID.
    /// </summary>
    public static class SCALER_STATUE
    {
        public const int SENT = 16;
    }

    /// <summary>
    /// Scaler.cur_statue value in which the SIS acknowledgement 'S' 02 40 95 is latched.
    /// </summary>
    public static class UART_STATE
    {
        public const int TESTCARD = 7;
    }
}
