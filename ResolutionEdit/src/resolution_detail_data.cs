namespace ResolutionEdit
{
    /// <summary>
    /// The Detailed tab's working values. Public fields, because the handlers pass them by ref and
    /// out. A double of 0 means "not entered".
    /// </summary>
    public class resolution_detail_data
    {
        public string s_title;
        /// <summary>
        /// Pixel clock in MHz, line rate in kHz, refresh in Hz.
        /// </summary>
        public double d_pixelclk;
        public double d_hscanrate;
        public double d_vrefresh;
        /// <summary>
        /// Horizontal parts in pixels (p) and in microseconds (u = p / MHz).
        /// </summary>
        public double d_hactivep;
        public double d_hactiveu;
        public double d_hfrontp;
        public double d_hfrontu;
        public double d_hsyncp;
        public double d_hsyncu;
        public double d_hbackp;
        public double d_hbacku;
        public double d_htotalp;
        public double d_htotalu;
        /// <summary>
        /// Vertical parts in lines (l) and in milliseconds (m = l / kHz).
        /// </summary>
        public double d_vactivel;
        public double d_vactivem;
        public double d_vfrontl;
        public double d_vfrontm;
        public double d_vsyncl;
        public double d_vsyncm;
        public double d_vbackl;
        public double d_vbackm;
        public double d_vtotall;
        public double d_vtotalm;
        /// <summary>
        /// True is a positive sync.
        /// </summary>
        public bool d_hpol;
        public bool d_vpol;
    }
}
