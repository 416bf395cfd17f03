namespace CommonLib
{
    /// <summary>
    /// One entry of a unit's resolution table. Properties, in grid column order, because the
    /// resolution editor binds a DataGridView to the list.
    /// </summary>
    public class ResolutionData
    {
        public string Name { get; set; } = "";
        public string Flags { get; set; } = "";
        public short HWidth { get; set; }
        public short VHeight { get; set; }
        public double HFreq { get; set; }
        public short HTotal { get; set; }
        public short VTotal { get; set; }
        public short HSync { get; set; }
        public short VSync { get; set; }
        public short HPos { get; set; }
        public short VPos { get; set; }
        public string Sync { get; set; } = "";
    }
}
