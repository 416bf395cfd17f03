using System.Collections.Generic;
using System.Windows.Forms;


namespace CommonLib
{
    /// <summary>
    /// for edgeblender 
    /// </summary>
    public class EdgeBlender_DMC_file
    {
        /// <summary>
        /// 1 is wall setting 
        /// </summary>
        public int stage;
        /// <summary>
        /// whether it is true for standalone display mode
        /// </summary>
        public bool wall;
        /// <summary>
        /// wall clos
        /// </summary>
        public int x;
        /// <summary>
        /// wall rows
        /// </summary>
        public int y;
        /// <summary>
        /// if this is mediawall or not
        /// </summary>
        public bool bMediawallsource;
        /// <summary>
        /// how many scaler are 
        /// </summary>
        public int dualScalers;
        /// <summary>
        /// how many channel are 
        /// </summary>
        public int singleScalers;
        /// <summary>
        /// total scaler channels
        /// </summary>
        public int channelCount;
        /// <summary>
        /// how many displays
        /// </summary>
        public int displayCount;
        /// <summary>
        /// input resolution , for edgeblend it is fixed 
        /// </summary>
        public int inputResolution;
        /// <summary>
        /// total width , for background in edge blend modef
        /// </summary>
        public int outputResolution;
        /// <summary>
        /// sync with all 
        /// </summary>
        public bool changed;
        /// <summary>
        /// Input size, output size, bezel and blend widths, each as an X and Y pair.
        /// </summary>
        public int inputX;
        public int inputY;
        public int outputX;
        public int outputY;
        public int bezelX;
        public int bezelY;
        public int blendX;
        public int blendY;
        /// <summary>
        /// not sure what is this one for , still need to use or not
        /// </summary>
        public double scaleX;
        /// <summary>
        /// not sure what is this one for , still need to use or not
        /// </summary>
        public double scaleY;
        /// <summary>
        /// Margin values stored with the wall layout.
        /// </summary>
        public int marginX;
        public int marginY;
        /// <summary>
        /// not sure what is this one for , still need to use or not
        /// </summary>
        public int sizeX;
        /// <summary>
        /// not sure what is this one for , still need to use or not
        /// </summary>
        public int sizeY;
        /// <summary>
        /// aspect
        /// </summary>
        public int outputType;
        /// <summary>
        /// record input source connector 
        /// </summary>
        public string VideoSource;
        /// <summary>
        /// Crop rectangle: top and left edges, then width and height.
        /// </summary>
        public int cropTop;
        public int cropLeft;
        public int cropWidth;
        public int cropHeight;

        /// <summary>
        /// make so many rows for saving data 
        /// </summary>
        public string Hozcount;
        /// <summary>
        /// make so many cols for saving data
        /// </summary>
        public string Vercount;
        /// <summary>
        /// true for blend mode
        /// </summary>
        public bool Radbblend;
        /// <summary>
        /// true for wall setting 
        /// </summary>
        public bool Radbwall;
        /// <summary>
        /// for store display struct
        /// </summary>
        public List<Display> displays = new List<Display>();
        /// <summary>
        /// for store channel struct
        /// </summary>
        public List<Channel> channels = new List<Channel>();
        /// <summary>
        /// store scaler information
        /// </summary>
        public List<scaler_info> scalers = new List<scaler_info>();
    }

#region Edgeblend

  


    /// <summary>
    /// One scaler channel's window and edge-blend settings, mirroring the clsS_Window properties
    /// with the same names.
    /// </summary>
    public class Channel
    {
        public int outputResolution;
        public int source;
        public int inHStart;
        public int inVStart;
        public int inHSize;
        public int inVSize;
        public int outHStart;
        public int outVStart;
        public int outHSize;
        public int outVSize;

        /// <summary>
        /// Stored apart from source mode, although on clsS_Window both map to one command.
        /// </summary>
        public int aspect;
        public int edgeBlend; 
        public int guides;
        public int ebHSize;
        public int ebVSize;
        public int ebHGamma;
        public int ebVGamma;
        public int ebCompCorner;
        public int ebCompSide; 
    }

    /// <summary>
    /// A class separate from the scaler_info structs nested in clsAll_in_file; here the name
    /// resolves to this type.
    /// </summary>
    public class scaler_info
    {
        /// <summary>
        /// Which ports and address fields matter depends on the commtype value.
        /// </summary>
        public int commtype;    //0:none, 1:RS232C, 2:Telnet, 3:HTTP    
        public string port;
        /// <summary>
        /// The address is held as four separate strings, one per part.
        /// </summary>
        public string ip0;
        public string ip1;
        public string ip2;
        public string ip3;
        public int version;     //4 : 4.0 scaler, 6: 6.0 scaler
        public int resolution_number;
        /// <summary>
        /// True for a scaler with two outputs.
        /// </summary>
        public bool dual;
    }

#endregion
}
