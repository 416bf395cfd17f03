/*
 * Defines named integer constants, with no methods or instance state.
 */
using Communication;
using System.Windows.Forms;

namespace CommonLib
{
	public class Video
	{
		/// <summary>
		/// RGB and YUV are written in hex; they equal decimal 16 and 17.
		/// </summary>
		public const int RGB = 0x10;
		public const int YUV = 0x11;
		public const int DVI = 18;
		public const int CV = 48;
		public const int YC = 64;
		public const int SDI = 80;
		public const int OUT = 208;
		public const int TC = 240;
	}
}
