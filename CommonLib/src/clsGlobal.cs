/*
 * Holds shared state and lookup tables for the whole program, all as static members of clsGlobal,
 * and defines EdgeBlenderSettings, a set of short-valued layout fields mapped to XML element names
 * for the XmlSerializer. The tables hold connector labels for three model variants and audio
 * source labels. Get_CONN_text picks a connector table from two model flags and indexes it;
 * Get_Msg_val reads a 16-bit value from a received message; Get_S_Name finds a tested scaler's
 * display name by its index; set_pro_table marks a tool form as active or not. The flags,
 * counters, tool-form program objects and lists here are plain mutable statics with no locking,
 * shared by every caller, and each keeps its last value until some code changes it.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;


namespace CommonLib
{
 	/// <summary>
 	/// Every member is static, so state is reached through the class name; the class is not
 	/// declared static, so it can still be instantiated, but an instance holds nothing of its own.
 	/// </summary>
 	public class clsGlobal
	{
		/// <summary>
		/// A string field, so it is null until some caller assigns it, and every reader sees the
		/// last value written.
		/// </summary>
		public static string WriteFileName;
		/// <summary>
		/// Constants are copied into the calling code at compile time, so a changed value reaches
		/// code in other assemblies only after that code is rebuilt.
		/// </summary>
		public const int MSG_WIN_BIT = 2;
		public const int MAX_S_NUM = 20;
		/// <summary>
		/// 编程标志，读取/解析/写入/同屏
		/// </summary>
		public static int single_num_writing = 0;
		/// <summary> 由读取CPU工作段C20-塔接工作段E10之前最后一个A00工作段读取完毕时触发，同步刷新预置、macro、微调、分辨率编辑 </summary>
		public static bool bReadBlocks = false;
		/// <summary> 由写入时刷新写入的工作段数量置标识值，用于控制CONFIG扇区的写入和字符缓存文件的更新 </summary>
		public static bool bWriteBlocks = false;
		/// <summary> Logo传输字段标志 </summary>
		public static bool bTransmit_logo = false;
		/// <summary> 用户testcard传输字段标志文件 </summary>
		public static bool bTransmit_testcard = false;
		/// <summary> 预置testcard传输字段标志文件 </summary>
		public static bool bTransmit_PCXtestcard = false;
		/// <summary> 预置testcard名称传输字段标志文件 </summary>
		public static bool bTransmit_PCXHeader = false;
		/// <summary> Logo传输字块计数  </summary>
		public static int iBlockNum = 0;
		/// <summary> 用户testcard传输字块计数 </summary>
		public static int iBlockNum_testcard = 0;
		/// <summary> 预置testcard头标信息传输字块计数 </summary>
		public static int iBlockNumPCX_Header = 0;


		/// <summary>
		/// Connector labels in sixteen groups of sixteen, 256 entries in all, so a label's index is
		/// group * 16 + (number - 1); for example, index 35 is group 2 at offset 3, "DVI-D 4".
		/// Group 12 (indexes 192 to 207) is TC here, and the last group is sixteen "None" entries.
		/// Any index below 0 or above 255 throws IndexOutOfRangeException.
		/// </summary>
		public static string[] CONN_text = new string[]{
		      "RGB 1" ,
		      "RGB 2" ,
		      "RGB 3" ,
		      "RGB 4" ,
		      "RGB 5" ,
		      "RGB 6" ,
		      "RGB 7" ,
		      "RGB 8" ,
		      "RGB 9" ,
		      "RGB 10" ,
		      "RGB 11" ,
		      "RGB 12" ,
		      "RGB 13" ,
			  "RGB 14" ,
			  "RGB 15" ,
			  "RGB 16" ,

			  "YUV 1" ,
		      "YUV 2" ,
		      "YUV 3" ,
		      "YUV 4" ,
		      "YUV 5" ,
		      "YUV 6" ,
		      "YUV 7" ,
		      "YUV 8" ,
		      "YUV 9" ,
		      "YUV 10" ,
		      "YUV 11" ,
		      "YUV 12" ,
		      "YUV 13" ,
		      "YUV 14" ,
			  "YUV 15" ,
			  "YUV 16" ,

			  "DVI-D 1" ,
		      "DVI-D 2" ,
		      "DVI-D 3" ,
		      "DVI-D 4" ,
		      "DVI-D 5" ,
		      "DVI-D 6" ,
		      "DVI-D 7" ,
		      "DVI-D 8" ,
		      "DVI-D 9" ,
		      "DVI-D 10" ,
		      "DVI-D 11" ,
		      "DVI-D 12" ,
		      "DVI-D 13" ,
		      "DVI-D 14" ,
			  "DVI-D 15" ,
			  "DVI-D 16" ,

			  "CV 1" ,
		      "CV 2" ,
		      "CV 3" ,
		      "CV 4" ,
		      "CV 5" ,
		      "CV 6" ,
		      "CV 7" ,
		      "CV 8" ,
		      "CV 9" ,
		      "CV 10" ,
		      "CV 11" ,
		      "CV 12" ,
		      "CV 13" ,
		      "CV 14" ,
			  "CV 15" ,
			  "CV 16" ,

			  "YC 1" ,
		      "YC 2" ,
		      "YC 3" ,
		      "YC 4" ,
		      "YC 5" ,
		      "YC 6" ,
		      "YC 7" ,
		      "YC 8" ,
		      "YC 9" ,
		      "YC 10" ,
		      "YC 11" ,
		      "YC 12" ,
		      "YC 13" ,
		      "YC 14" ,
			  "YC 15" ,
			  "YC 16" ,

			  "SDI 1" ,
		      "SDI 2" ,
		      "SDI 3" ,
		      "SDI 4" ,
		      "SDI 5" ,
		      "SDI 6" ,
		      "SDI 7" ,
		      "SDI 8" ,
		      "SDI 9" ,
		      "SDI 10" ,
		      "SDI 11" ,
		      "SDI 12" ,
		      "SDI 13" ,
		      "SDI 14" ,
			  "SDI 15" ,
			  "SDI 16" ,

			   "DVI-I 1" ,
		      "DVI-I 2" ,
		      "DVI-I 3" ,
		      "DVI-I 4" ,
		      "DVI-I 5" ,
		      "DVI-I 6" ,
		      "DVI-I 7" ,
		      "DVI-I 8" ,
		      "DVI-I 9" ,
		      "DVI-I 10" ,
		      "DVI-I 11" ,
		      "DVI-I 12" ,
		      "DVI-I 13" ,
		      "DVI-I 14" ,
			  "DVI-I 15" ,
			  "DVI-I 16" ,

			  "S2-PC 1" ,
		      "S2-PC 2" ,
		      "S2-PC 3" ,
		      "S2-PC 4" ,
		      "S2-PC 5" ,
		      "S2-PC 6" ,
		      "S2-PC 7" ,
		      "S2-PC 8" ,
		      "S2-PC 9" ,
		      "S2-PC 10" ,
		      "S2-PC 11" ,
		      "S2-PC 12" ,
		      "S2-PC 13" ,
		      "S2-PC 14" ,
			  "S2-PC 15" ,
			  "S2-PC 16" ,

			  "S2-DVI 1" ,
		      "S2-DVI 2" ,
		      "S2-DVI 3" ,
		      "S2-DVI 4" ,
		      "S2-DVI 5" ,
		      "S2-DVI 6" ,
		      "S2-DVI 7" ,
		      "S2-DVI 8" ,
		      "S2-DVI 9" ,
		      "S2-DVI 10" ,
		      "S2-DVI 11" ,
		      "S2-DVI 12" ,
		      "S2-DVI 13" ,
		      "S2-DVI 14" ,
			  "S2-DVI 15" ,
			  "S2-DVI 16" ,

			  "S2-CV 1" ,
		      "S2-CV 2" ,
		      "S2-CV 3" ,
		      "S2-CV 4" ,
		      "S2-CV 5" ,
		      "S2-CV 6" ,
		      "S2-CV 7" ,
		      "S2-CV 8" ,
		      "S2-CV 9" ,
		      "S2-CV 10" ,
		      "S2-CV 11" ,
		      "S2-CV 12" ,
		      "S2-CV 13" ,
		      "S2-CV 14" ,
			  "S2-CV 15" ,
			  "S2-CV 16" ,

			  "S2-YC 1" ,
		      "S2-YC 2" ,
		      "S2-YC 3" ,
		      "S2-YC 4" ,
		      "S2-YC 5" ,
		      "S2-YC 6" ,
		      "S2-YC 7" ,
		      "S2-YC 8" ,
		      "S2-YC 9" ,
		      "S2-YC 10" ,
		      "S2-YC 11" ,
		      "S2-YC 12" ,
		      "S2-YC 13" ,
		      "S2-YC 14" ,
			  "S2-YC 15" ,
			  "S2-YC 16" ,

			  "S2-SDI 1" ,
		      "S2-SDI 2" ,
		      "S2-SDI 3" ,
		      "S2-SDI 4" ,
		      "S2-SDI 5" ,
		      "S2-SDI 6" ,
		      "S2-SDI 7" ,
		      "S2-SDI 8" ,
		      "S2-SDI 9" ,
		      "S2-SDI 10" ,
		      "S2-SDI 11" ,
		      "S2-SDI 12" ,
		      "S2-SDI 13" ,
		      "S2-SDI 14" ,
			  "S2-SDI 15" ,
			  "S2-SDI 16" ,

			  "TC 1" ,
		      "TC 2" ,
		      "TC 3" ,
		      "TC 4" ,
		      "TC 5" ,
		      "TC 6" ,
		      "TC 7" ,
		      "TC 8" ,
		      "TC 9" ,
		      "TC 10" ,
		      "TC 11" ,
		      "TC 12" ,
		      "TC 13" ,
		      "TC 14" ,
			  "TC 15" ,
			  "TC 16" ,

			  "OUT 1" ,
		      "OUT 2" ,
		      "OUT 3" ,
		      "OUT 4" ,
		      "OUT 5" ,
		      "OUT 6" ,
		      "OUT 7" ,
		      "OUT 8" ,
		      "OUT 9" ,
		      "OUT 10" ,
		      "OUT 11" ,
		      "OUT 12" ,
		      "OUT 13" ,
		      "OUT 14" ,
			  "OUT 15" ,
			  "OUT 16" ,

			  "UNI 1" ,
		      "UNI 2" ,
		      "UNI 3" ,
		      "UNI 4" ,
		      "UNI 5" ,
		      "UNI 6" ,
		      "UNI 7" ,
		      "UNI 8" ,
		      "UNI 9" ,
		      "UNI 10" ,
		      "UNI 11" ,
		      "UNI 12" ,
		      "UNI 13" ,
		      "UNI 14" ,
			  "UNI 15" ,
			  "UNI 16" ,

			  "None" ,
		      "None" ,
		      "None" ,
		      "None" ,
		      "None" ,
		      "None" ,
		      "None" ,
		      "None" ,
		      "None" ,
		      "None" ,
		      "None" ,
		      "None" ,
		      "None" ,
		      "None" ,
			  "None" ,
			  "None" 
		};
		//6K
		public static string[] CONN_text_6000 = new string[]{
		      "RGB 1" ,
		      "RGB 2" ,
		      "RGB 3" ,
		      "RGB 4" ,
		      "RGB 5" ,
		      "RGB 6" ,
		      "RGB 7" ,
		      "RGB 8" ,
		      "RGB 9" ,
		      "RGB 10" ,
		      "RGB 11" ,
		      "RGB 12" ,
		      "RGB 13" ,
			  "RGB 14" ,
			  "RGB 15" ,
			  "RGB 16" ,

			  "YUV 1" ,
		      "YUV 2" ,
		      "YUV 3" ,
		      "YUV 4" ,
		      "YUV 5" ,
		      "YUV 6" ,
		      "YUV 7" ,
		      "YUV 8" ,
		      "YUV 9" ,
		      "YUV 10" ,
		      "YUV 11" ,
		      "YUV 12" ,
		      "YUV 13" ,
		      "YUV 14" ,
			  "YUV 15" ,
			  "YUV 16" ,

			  "DVI-D 1" ,
		      "DVI-D 2" ,
		      "DVI-D 3" ,
		      "DVI-D 4" ,
		      "DVI-D 5" ,
		      "DVI-D 6" ,
		      "DVI-D 7" ,
		      "DVI-D 8" ,
		      "DVI-D 9" ,
		      "DVI-D 10" ,
		      "DVI-D 11" ,
		      "DVI-D 12" ,
		      "DVI-D 13" ,
		      "DVI-D 14" ,
			  "DVI-D 15" ,
			  "DVI-D 16" ,

			  "CV 1" ,
		      "CV 2" ,
		      "CV 3" ,
		      "CV 4" ,
		      "CV 5" ,
		      "CV 6" ,
		      "CV 7" ,
		      "CV 8" ,
		      "CV 9" ,
		      "CV 10" ,
		      "CV 11" ,
		      "CV 12" ,
		      "CV 13" ,
		      "CV 14" ,
			  "CV 15" ,
			  "CV 16" ,

			  "YC 1" ,
		      "YC 2" ,
		      "YC 3" ,
		      "YC 4" ,
		      "YC 5" ,
		      "YC 6" ,
		      "YC 7" ,
		      "YC 8" ,
		      "YC 9" ,
		      "YC 10" ,
		      "YC 11" ,
		      "YC 12" ,
		      "YC 13" ,
		      "YC 14" ,
			  "YC 15" ,
			  "YC 16" ,

			  "SDI 1" ,
		      "SDI 2" ,
		      "SDI 3" ,
		      "SDI 4" ,
		      "SDI 5" ,
		      "SDI 6" ,
		      "SDI 7" ,
		      "SDI 8" ,
		      "SDI 9" ,
		      "SDI 10" ,
		      "SDI 11" ,
		      "SDI 12" ,
		      "SDI 13" ,
		      "SDI 14" ,
			  "SDI 15" ,
			  "SDI 16" ,

			   "DVI-I 1" ,
		      "DVI-I 2" ,
		      "DVI-I 3" ,
		      "DVI-I 4" ,
		      "DVI-I 5" ,
		      "DVI-I 6" ,
		      "DVI-I 7" ,
		      "DVI-I 8" ,
		      "DVI-I 9" ,
		      "DVI-I 10" ,
		      "DVI-I 11" ,
		      "DVI-I 12" ,
		      "DVI-I 13" ,
		      "DVI-I 14" ,
			  "DVI-I 15" ,
			  "DVI-I 16" ,

			  "S2-PC 1" ,
		      "S2-PC 2" ,
		      "S2-PC 3" ,
		      "S2-PC 4" ,
		      "S2-PC 5" ,
		      "S2-PC 6" ,
		      "S2-PC 7" ,
		      "S2-PC 8" ,
		      "S2-PC 9" ,
		      "S2-PC 10" ,
		      "S2-PC 11" ,
		      "S2-PC 12" ,
		      "S2-PC 13" ,
		      "S2-PC 14" ,
			  "S2-PC 15" ,
			  "S2-PC 16" ,

			  "S2-DVI 1" ,
		      "S2-DVI 2" ,
		      "S2-DVI 3" ,
		      "S2-DVI 4" ,
		      "S2-DVI 5" ,
		      "S2-DVI 6" ,
		      "S2-DVI 7" ,
		      "S2-DVI 8" ,
		      "S2-DVI 9" ,
		      "S2-DVI 10" ,
		      "S2-DVI 11" ,
		      "S2-DVI 12" ,
		      "S2-DVI 13" ,
		      "S2-DVI 14" ,
			  "S2-DVI 15" ,
			  "S2-DVI 16" ,

			  "S2-CV 1" ,
		      "S2-CV 2" ,
		      "S2-CV 3" ,
		      "S2-CV 4" ,
		      "S2-CV 5" ,
		      "S2-CV 6" ,
		      "S2-CV 7" ,
		      "S2-CV 8" ,
		      "S2-CV 9" ,
		      "S2-CV 10" ,
		      "S2-CV 11" ,
		      "S2-CV 12" ,
		      "S2-CV 13" ,
		      "S2-CV 14" ,
			  "S2-CV 15" ,
			  "S2-CV 16" ,

			  "S2-YC 1" ,
		      "S2-YC 2" ,
		      "S2-YC 3" ,
		      "S2-YC 4" ,
		      "S2-YC 5" ,
		      "S2-YC 6" ,
		      "S2-YC 7" ,
		      "S2-YC 8" ,
		      "S2-YC 9" ,
		      "S2-YC 10" ,
		      "S2-YC 11" ,
		      "S2-YC 12" ,
		      "S2-YC 13" ,
		      "S2-YC 14" ,
			  "S2-YC 15" ,
			  "S2-YC 16" ,

			  "S2-SDI 1" ,
		      "S2-SDI 2" ,
		      "S2-SDI 3" ,
		      "S2-SDI 4" ,
		      "S2-SDI 5" ,
		      "S2-SDI 6" ,
		      "S2-SDI 7" ,
		      "S2-SDI 8" ,
		      "S2-SDI 9" ,
		      "S2-SDI 10" ,
		      "S2-SDI 11" ,
		      "S2-SDI 12" ,
		      "S2-SDI 13" ,
		      "S2-SDI 14" ,
			  "S2-SDI 15" ,
			  "S2-SDI 16" ,

			  "SIS 1" ,
		      "SIS 2" ,
		      "SIS 3" ,
		      "SIS 4" ,
		      "SIS 5" ,
		      "SIS 6" ,
		      "SIS 7" ,
		      "SIS 8" ,
		      "SIS 9" ,
		      "SIS 10" ,
		      "SIS 11" ,
		      "SIS 12" ,
		      "SIS 13" ,
		      "SIS 14" ,
			  "SIS 15" ,
			  "SIS 16" ,

			  "OUT 1" ,
		      "OUT 2" ,
		      "OUT 3" ,
		      "OUT 4" ,
		      "OUT 5" ,
		      "OUT 6" ,
		      "OUT 7" ,
		      "OUT 8" ,
		      "OUT 9" ,
		      "OUT 10" ,
		      "OUT 11" ,
		      "OUT 12" ,
		      "OUT 13" ,
		      "OUT 14" ,
			  "OUT 15" ,
			  "OUT 16" ,

			  "UNI 1" ,
		      "UNI 2" ,
		      "UNI 3" ,
		      "UNI 4" ,
		      "UNI 5" ,
		      "UNI 6" ,
		      "UNI 7" ,
		      "UNI 8" ,
		      "UNI 9" ,
		      "UNI 10" ,
		      "UNI 11" ,
		      "UNI 12" ,
		      "UNI 13" ,
		      "UNI 14" ,
			  "UNI 15" ,
			  "UNI 16" ,

			  "None" ,
		      "None" ,
		      "None" ,
		      "None" ,
		      "None" ,
		      "None" ,
		      "None" ,
		      "None" ,
		      "None" ,
		      "None" ,
		      "None" ,
		      "None" ,
		      "None" ,
		      "None" ,
			  "None" ,
			  "None" 
		};

		//8K
		public static string[] CONN_text_8000 = new string[]{
		      "RGB 1" ,
		      "RGB 2" ,
		      "RGB 3" ,
		      "RGB 4" ,
		      "RGB 5" ,
		      "RGB 6" ,
		      "RGB 7" ,
		      "RGB 8" ,
		      "RGB 9" ,
		      "RGB 10" ,
		      "RGB 11" ,
		      "RGB 12" ,
		      "RGB 13" ,
			  "RGB 14" ,
			  "RGB 15" ,
			  "RGB 16" ,

			  "YUV 1" ,
		      "YUV 2" ,
		      "YUV 3" ,
		      "YUV 4" ,
		      "YUV 5" ,
		      "YUV 6" ,
		      "YUV 7" ,
		      "YUV 8" ,
		      "YUV 9" ,
		      "YUV 10" ,
		      "YUV 11" ,
		      "YUV 12" ,
		      "YUV 13" ,
		      "YUV 14" ,
			  "YUV 15" ,
			  "YUV 16" ,

			  "DVI-D 1" ,
		      "DVI-D 2" ,
		      "DVI-D 3" ,
		      "DVI-D 4" ,
		      "DVI-D 5" ,
		      "DVI-D 6" ,
		      "DVI-D 7" ,
		      "DVI-D 8" ,
		      "DVI-D 9" ,
		      "DVI-D 10" ,
		      "DVI-D 11" ,
		      "DVI-D 12" ,
		      "DVI-D 13" ,
		      "DVI-D 14" ,
			  "DVI-D 15" ,
			  "DVI-D 16" ,

			  "CV 1" ,
		      "CV 2" ,
		      "CV 3" ,
		      "CV 4" ,
		      "CV 5" ,
		      "CV 6" ,
		      "CV 7" ,
		      "CV 8" ,
		      "CV 9" ,
		      "CV 10" ,
		      "CV 11" ,
		      "CV 12" ,
		      "CV 13" ,
		      "CV 14" ,
			  "CV 15" ,
			  "CV 16" ,

			  "YC 1" ,
		      "YC 2" ,
		      "YC 3" ,
		      "YC 4" ,
		      "YC 5" ,
		      "YC 6" ,
		      "YC 7" ,
		      "YC 8" ,
		      "YC 9" ,
		      "YC 10" ,
		      "YC 11" ,
		      "YC 12" ,
		      "YC 13" ,
		      "YC 14" ,
			  "YC 15" ,
			  "YC 16" ,

			  "SDI 1" ,
		      "SDI 2" ,
		      "SDI 3" ,
		      "SDI 4" ,
		      "SDI 5" ,
		      "SDI 6" ,
		      "SDI 7" ,
		      "SDI 8" ,
		      "SDI 9" ,
		      "SDI 10" ,
		      "SDI 11" ,
		      "SDI 12" ,
		      "SDI 13" ,
		      "SDI 14" ,
			  "SDI 15" ,
			  "SDI 16" ,

			   "DVI-U 1" ,
		      "DVI-U 2" ,
		      "DVI-U 3" ,
		      "DVI-U 4" ,
		      "DVI-U 5" ,
		      "DVI-U 6" ,
		      "DVI-U 7" ,
		      "DVI-U 8" ,
		      "DVI-U 9" ,
		      "DVI-U 10" ,
		      "DVI-U 11" ,
		      "DVI-U 12" ,
		      "DVI-U 13" ,
		      "DVI-U 14" ,
			  "DVI-U 15" ,
			  "DVI-U 16" ,

			  "S2-PC 1" ,
		      "S2-PC 2" ,
		      "S2-PC 3" ,
		      "S2-PC 4" ,
		      "S2-PC 5" ,
		      "S2-PC 6" ,
		      "S2-PC 7" ,
		      "S2-PC 8" ,
		      "S2-PC 9" ,
		      "S2-PC 10" ,
		      "S2-PC 11" ,
		      "S2-PC 12" ,
		      "S2-PC 13" ,
		      "S2-PC 14" ,
			  "S2-PC 15" ,
			  "S2-PC 16" ,

			  "S2-DVI 1" ,
		      "S2-DVI 2" ,
		      "S2-DVI 3" ,
		      "S2-DVI 4" ,
		      "S2-DVI 5" ,
		      "S2-DVI 6" ,
		      "S2-DVI 7" ,
		      "S2-DVI 8" ,
		      "S2-DVI 9" ,
		      "S2-DVI 10" ,
		      "S2-DVI 11" ,
		      "S2-DVI 12" ,
		      "S2-DVI 13" ,
		      "S2-DVI 14" ,
			  "S2-DVI 15" ,
			  "S2-DVI 16" ,

			  "S2-CV 1" ,
		      "S2-CV 2" ,
		      "S2-CV 3" ,
		      "S2-CV 4" ,
		      "S2-CV 5" ,
		      "S2-CV 6" ,
		      "S2-CV 7" ,
		      "S2-CV 8" ,
		      "S2-CV 9" ,
		      "S2-CV 10" ,
		      "S2-CV 11" ,
		      "S2-CV 12" ,
		      "S2-CV 13" ,
		      "S2-CV 14" ,
			  "S2-CV 15" ,
			  "S2-CV 16" ,

			  "S2-YC 1" ,
		      "S2-YC 2" ,
		      "S2-YC 3" ,
		      "S2-YC 4" ,
		      "S2-YC 5" ,
		      "S2-YC 6" ,
		      "S2-YC 7" ,
		      "S2-YC 8" ,
		      "S2-YC 9" ,
		      "S2-YC 10" ,
		      "S2-YC 11" ,
		      "S2-YC 12" ,
		      "S2-YC 13" ,
		      "S2-YC 14" ,
			  "S2-YC 15" ,
			  "S2-YC 16" ,

			  "S2-SDI 1" ,
		      "S2-SDI 2" ,
		      "S2-SDI 3" ,
		      "S2-SDI 4" ,
		      "S2-SDI 5" ,
		      "S2-SDI 6" ,
		      "S2-SDI 7" ,
		      "S2-SDI 8" ,
		      "S2-SDI 9" ,
		      "S2-SDI 10" ,
		      "S2-SDI 11" ,
		      "S2-SDI 12" ,
		      "S2-SDI 13" ,
		      "S2-SDI 14" ,
			  "S2-SDI 15" ,
			  "S2-SDI 16" ,

			  "SIS 1" ,
		      "SIS 2" ,
		      "SIS 3" ,
		      "SIS 4" ,
		      "SIS 5" ,
		      "SIS 6" ,
		      "SIS 7" ,
		      "SIS 8" ,
		      "SIS 9" ,
		      "SIS 10" ,
		      "SIS 11" ,
		      "SIS 12" ,
		      "SIS 13" ,
		      "SIS 14" ,
			  "SIS 15" ,
			  "SIS 16" ,

			  "OUT 1" ,
		      "OUT 2" ,
		      "OUT 3" ,
		      "OUT 4" ,
		      "OUT 5" ,
		      "OUT 6" ,
		      "OUT 7" ,
		      "OUT 8" ,
		      "OUT 9" ,
		      "OUT 10" ,
		      "OUT 11" ,
		      "OUT 12" ,
		      "OUT 13" ,
		      "OUT 14" ,
			  "OUT 15" ,
			  "OUT 16" ,

			  "UNI 1" ,
		      "UNI 2" ,
		      "UNI 3" ,
		      "UNI 4" ,
		      "UNI 5" ,
		      "UNI 6" ,
		      "UNI 7" ,
		      "UNI 8" ,
		      "UNI 9" ,
		      "UNI 10" ,
		      "UNI 11" ,
		      "UNI 12" ,
		      "UNI 13" ,
		      "UNI 14" ,
			  "UNI 15" ,
			  "UNI 16" ,

			  "None" ,
		      "None" ,
		      "None" ,
		      "None" ,
		      "None" ,
		      "None" ,
		      "None" ,
		      "None" ,
		      "None" ,
		      "None" ,
		      "None" ,
		      "None" ,
		      "None" ,
		      "None" ,
			  "None" ,
			  "None" 
		};
		/// <summary>
		/// 33 labels: indexes 0 to 7 are SDI1-1 to SDI1-8, 8 to 15 are SDI2-1 to SDI2-8, 16 to 31
		/// are AES1 to AES16, and 32 is AFV.
		/// </summary>
		public static string[] str_Audio = new string[] {
															"SDI1-1",
															"SDI1-2",
															"SDI1-3",
															"SDI1-4",
															"SDI1-5",
															"SDI1-6",
															"SDI1-7",
															"SDI1-8",
															"SDI2-1",
															"SDI2-2",
															"SDI2-3",
															"SDI2-4",
															"SDI2-5",
															"SDI2-6",
															"SDI2-7",
															"SDI2-8",
															"AES1",
															"AES2",
															"AES3",
															"AES4",
															"AES5",
															"AES6",
															"AES7",
															"AES8",
															"AES9",
															"AES10",
															"AES11",
															"AES12" , 
															"AES13" ,
															"AES14" ,
															"AES15" ,
															"AES16",
															"AFV"
														};

		/// <summary>
		/// Numbers for the tool pages, used as slots in program_state through set_pro_table; the
		/// backing type is int.
		/// </summary>
		public enum progIndex: int
		{
			/// <summary>
			/// Starting at 1 makes each later member one higher, so MACRO is 2 up to EDGEBLEND at
			/// 8; slot 0 of program_state has no member here.
			/// </summary>
			PRESET = 1,
            MACRO,
            SOURCE,
            RESEDIT,
			BASIC,
			SIS,
			MULTIVIEW,
			EDGEBLEND,
		}
		/// <summary>
		/// Twenty slots, so valid indexes run 0 to 19; every slot starts false, and only slots 1 to
		/// 8 have a progIndex name.
		/// </summary>
		public static bool[] program_state = new bool[20]; //1: preset page active

		/// <summary>
		/// Section numbers of the tool forms in a saved suite file; the same numbers as progIndex.
		/// </summary>
		public enum Control_Menu : int
		{
			preset_control = 1,
			macro_control = 2,
			source_control = 3,
			resolution_management = 4,
			basic_controls = 5,
			/// <summary>
			/// Calibration takes 6, the number progIndex gives to SIS, and Multiviewer and
			/// EdgeBlender take 7 and 8 like MULTIVIEW and EDGEBLEND, so converting between the two
			/// enums by number pairs these members.
			/// </summary>
			Calibration = 6,
			Multiviewer = 7,
			EdgeBlender = 8,
		}
		 

		/// <summary>
		/// One program object per tool form, each a nested type of clsAll_in_file, held here so
		/// every form and the suite file code work on the same shared instance.
		/// </summary>
		public static clsAll_in_file.preset_prog prog_preset;
		public static clsAll_in_file.macro_prog prog_macro;
		public static clsAll_in_file.source_prog prog_source;
		public static clsAll_in_file.res_prog prog_Resolution;
		public static clsAll_in_file.basic_prog prog_basic;
        public static clsAll_in_file.EdgeBlender_prog prog_EdgeBlender;
		public static clsAll_in_file.Multiviewer_prog prog_MultiViewer;

		/// <summary>
		/// Scalers found so far; Get_S_Name searches it in list order by each entry's index field.
		/// </summary>
		public static List<Scaler> Tested_S_List = new List<Scaler>();
        /// <summary>
        /// Created during type initialization, so it holds an instance from first use of clsGlobal
        /// unless some caller replaces it.
        /// </summary>
        public static EdgeBlender_DMC_file DMC_file = new EdgeBlender_DMC_file();

		/// <summary>
		/// A string field, so it is null until assigned.
		/// </summary>
		public static string version_number;

		public static clsErrLog ErrorLog; 

        /// <summary>
        /// This flag and the next four start false except bHelpTips, which starts true; each keeps
        /// whatever value the last writer set.
        /// </summary>
        public static bool bProtocolRealTime = false; 
		  
        public static bool bProtocalActive = false;
        public static bool bDemo = false;
        public static bool bEMC_file_load = false;
		public static bool bHelpTips = true;
  
        /// <summary>
        /// bFile starts false and dbSource starts as an empty string rather than null, so callers
        /// can read dbSource without a null check.
        /// </summary>
        public static bool bFile = false;
        	public static string dbSource = "";

        public static bool bAspect_ratio = false;
 
 

		/// <summary>
		/// A 64-byte buffer allocated once; writes at an index outside 0 to 63 throw
		/// IndexOutOfRangeException. The two counters below both start at 0.
		/// </summary>
		public static byte[] CloningBlockData = new byte[64];
        public static int Cloning_index = 0;
        public static int Cloning_pak_num = 0;

		/// <summary>
		/// Starts at 0, the default for an int field; LstPreset_index starts as an empty list.
		/// </summary>
		public static int cur_preset_index;
		public static List<int> LstPreset_index = new List<int>();  
 
		/// <summary>
		/// Returns a connector label for iIndex from one of three 256-entry tables chosen by the
		/// model flags. The 6000 table differs from the default only in group 12, SIS instead of
		/// TC; the 8000 table also replaces group 6, DVI-I, with DVI-U. For example, iIndex 100 is
		/// group 6 at offset 4, so it gives "DVI-U 5" when b8000 is true and "DVI-I 5" otherwise.
		/// </summary>
		public static string Get_CONN_text(bool b6000, bool b8000, int iIndex)
		{
			// b8000 is checked first, so when both flags are true the 8000 table wins and b6000 is
			// ignored.
			if (b8000)
			{
                return CONN_text_8000[iIndex];
			}
			else
			{
				if (b6000)
				{
                    // Reached only when b8000 is false and b6000 is true.
                    return CONN_text_6000[iIndex]; 
				}
				else
				{
                    // Neither flag set, so the default table, with TC in group 12, is used.
                    return CONN_text[iIndex];
				}
			} 
		} /* clsGlobal::Get_CONN_text() */

		/// <summary> 更新缓存表中各窗口的状态 </summary>
		public static void set_pro_table(int index, bool active)
		{
            // Overwrites the slot with no range check of its own, so an index outside 0 to 19
            // throws IndexOutOfRangeException; the progIndex values 1 to 8 all fit.
            program_state[index] = active; 
		}
 

		/// <summary> 获取发自控制盒消息值 </summary>
		public static short Get_Msg_val(byte[] b)
		{
			// Byte 6 is the high byte and byte 7 the low byte; for example 0x01 and 0x2C give
			// 0x012C, which is 300. The cast to short wraps values from 0x8000 up, so 0xFF and
			// 0xFE give -2. An array shorter than 8 bytes throws IndexOutOfRangeException.
			return (short)((b[6] << 8) + b[7]);
		}

		/// <summary>
		/// Linear search of Tested_S_List by the scaler's index field, so its cost grows with the
		/// list length.
		/// </summary>
		public static string Get_S_Name(int s_index)
		{
			foreach (Scaler m_scaler in Tested_S_List)
			{
				// Returns on the first match, so if two scalers share an index, the one earlier in
				// the list wins.
				if (m_scaler.index == s_index)
					return m_scaler.scaler_display;
			}
			// Reached when no scaler matches, and also when the list is empty, so callers get an
			// empty string instead of null.
			return "";
		}

    } /* class clsGlobal */

    /// <summary> 
    /// DMC配置文件接受
    /// </summary>
    internal class EdgeBlenderSettings 
    {

        /// <summary>
        /// 双芯片小
        /// </summary>
        [System.Xml.Serialization.XmlElement(ElementName = "dualScalers", Type = typeof(short))]
        public short dualScalers { get; set; }

        /// <summary>
        /// 单芯片小
        /// </summary>
        [System.Xml.Serialization.XmlElement(ElementName = "singleScalers", Type = typeof(short))]
        public short singleScalers { get; set; }

        /// <summary>
        /// 通道数量
        /// </summary>
        [System.Xml.Serialization.XmlElement(ElementName = "channelCount", Type = typeof(short))]
        public short channleCount { get; set; }


        /// <summary>
        /// 数量
        /// </summary>
        [System.Xml.Serialization.XmlElement(ElementName = "displayCount", Type = typeof(short))]
        public short displayCount { get; set; }
         
        /// <summary>
        /// 输入分辨率
        /// </summary>
        [System.Xml.Serialization.XmlElement(ElementName = "inputResolution", Type = typeof(short))]
        public short inputResolution { get; set; }

        /// <summary>
        /// 输出分辨率
        /// </summary>
        [System.Xml.Serialization.XmlElement(ElementName = "outputResolution", Type = typeof(short))]
        public short outputResolution { get; set; }

        /// <summary>
        /// 输入分辨率 x
        /// </summary>
        [System.Xml.Serialization.XmlElement(ElementName = "inputX", Type = typeof(short))]
        public short inputX { get; set; }

        /// <summary>
        /// 输入分辨率 y
        /// </summary>
        [System.Xml.Serialization.XmlElement(ElementName = "inputY", Type = typeof(short))]
        public short inputY { get; set; }

        /// <summary>
        /// 输出分辨率 x
        /// </summary>
        [System.Xml.Serialization.XmlElement(ElementName = "outputX", Type = typeof(short))]
        public short outputX { get; set; }


        /// <summary>
        /// 输出分辨率 y
        /// </summary>
        [System.Xml.Serialization.XmlElement(ElementName = "outputY", Type = typeof(short))]
        public short outputY { get; set; }

        /// <summary>
        /// 边框 x
        /// </summary>
        [System.Xml.Serialization.XmlElement(ElementName = "bezelX", Type = typeof(short))]
        public short bezelX { get; set; }

        /// <summary>
        /// 边框 y
        /// </summary>
        [System.Xml.Serialization.XmlElement(ElementName = "bezelY", Type = typeof(short))]
        public short bezelY { get; set; }

        /// <summary>
        /// blend x
        /// </summary>
        [System.Xml.Serialization.XmlElement(ElementName = "blendX", Type = typeof(short))]
        public short blendX { get; set; }


        /// <summary>
        /// blend y
        /// </summary>
        [System.Xml.Serialization.XmlElement(ElementName = "blendY", Type = typeof(short))]
        public short blendY { get; set; }

        /// <summary>
        /// scale x
        /// </summary>
        [System.Xml.Serialization.XmlElement(ElementName = "scaleX", Type = typeof(short))]
        public short scaleX { get; set; }

        /// <summary>
        /// scale y
        /// </summary>
        [System.Xml.Serialization.XmlElement(ElementName = "scaleY", Type = typeof(short))]
        public short scaleY { get; set; }

        /// <summary>
        /// margin x
        /// </summary>
        [System.Xml.Serialization.XmlElement(ElementName = "marginX", Type = typeof(short))]
        public short marginX { get; set; }

        /// <summary>
        /// margin y
        /// </summary>
        [System.Xml.Serialization.XmlElement(ElementName = "marginY", Type = typeof(short))]
        public short marginY { get; set; }

        /// <summary>
        /// size X
        /// </summary>
        [System.Xml.Serialization.XmlElement(ElementName = "sizeX", Type = typeof(short))]
        public short sizeX { get; set; }

        /// <summary>
        /// size y
        /// </summary>
        [System.Xml.Serialization.XmlElement(ElementName = "sizeY", Type = typeof(short))]
        public short sizeY { get; set; }

        /// <summary>
        /// 输出类型
        /// </summary>
        [System.Xml.Serialization.XmlElement(ElementName = "outputType", Type = typeof(short))]
        public short outputType { get; set; }

        /// <summary>
        /// 来源
        /// </summary>
        [System.Xml.Serialization.XmlElement(ElementName = "source", Type = typeof(short))]
        public short source { get; set; }

        /// <summary>
        /// 剪影效果 top
        /// </summary>
        [System.Xml.Serialization.XmlElement(ElementName = "cropTop", Type = typeof(short))]
        public short cropTop { get; set; }

        /// <summary>
        /// 剪影效果 left
        /// </summary>
        [System.Xml.Serialization.XmlElement(ElementName = "cropLeft", Type = typeof(short))]
        public short cropLeft { get; set; }

        /// <summary>
        /// 剪影效果 width
        /// </summary>
        [System.Xml.Serialization.XmlElement(ElementName = "cropWidth", Type = typeof(short))]
        public short cropWidth { get; set; }

        /// <summary>
        /// 剪影效果 height
        /// </summary>
        [System.Xml.Serialization.XmlElement(ElementName = "cropHeight", Type = typeof(short))]
        public short cropHeight { get; set; }

        /// <summary>
        /// 水平数量
        /// </summary>
        [System.Xml.Serialization.XmlElement(ElementName = "Hozcount", Type = typeof(short))]
        public short Hozcount { get; set; }

        /// <summary>
        /// 垂直数量
        /// </summary>
        [System.Xml.Serialization.XmlElement(ElementName = "Vercount", Type = typeof(short))]
        public short Vercount { get; set; }

        /// <summary>
        /// 半径
        /// </summary>
        [System.Xml.Serialization.XmlElement(ElementName = "Radbblend", Type = typeof(short))]
        public short Radbblend { get; set; }

        /// <summary>
        /// 半径bailiang
        /// </summary>
        [System.Xml.Serialization.XmlElement(ElementName = "Radbwall", Type = typeof(short))]
        public short Radbwall { get; set; }

    }
}
