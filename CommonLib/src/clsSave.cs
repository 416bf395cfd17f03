namespace CommonLib
{
    /// <summary>
    /// The name the suite's main window uses for clsFile.
    /// </summary>
    public class clsSave : clsFile
    {
    }
}
