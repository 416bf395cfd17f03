/*
 * Turns display timing input into resolution entries for cur_scaler.res_datas, using the shared
 * state l_res, s_res and d_res. CVT and GTF derive a full timing from width, height and refresh,
 * then pass it to update_res_data, which fills l_res and calls Conver_linux_to_scaler. The
 * detailed path runs ValidateDetailedResolution: three passes of validate_Detailed,
 * validate_timing and validate_display complete d_res from whatever was entered. V_Check then
 * gates calc_detailed_parameters, which copies d_res into l_res the same way. btnNew_Click and
 * btnUpdate_Click read s_res only after that validation succeeds, to append a new entry or
 * overwrite the selected one.
 */
using System;
using System.Windows.Forms;

using CommonLib;

namespace ResolutionEdit
{
		public partial class frmResolutionEdit : System.Windows.Forms.Form
		{
		/// <summary>
		/// Builds one ResolutionData and appends it to cur_scaler.res_datas, then calls
		/// update_screen. The title comes from l_res, but every other value comes from s_res. The
		/// short casts drop any fraction, so 1023.7 becomes 1023. btnUpdate_Click rounds first
		/// instead.
		/// </summary>
		private void Add_Resolution()
			{
				ResolutionData data = new ResolutionData();

				data.Name = l_res.s_title;
				data.Flags = s_res.s_flags;

				data.HWidth = (short)s_res.l_hactive;
				data.VHeight = (short)s_res.l_vactive;
				// Scales the horizontal frequency by 1000 and rounds to a whole number, so 31.469
				// becomes 31469.
				data.HFreq = System.Math.Round(s_res.l_hfreq * 1000);
				data.HTotal = (short)s_res.l_clkline;
				data.VTotal = (short)s_res.l_linefield;

				data.HSync = (short)s_res.l_hsync;
				data.VSync = (short)s_res.l_vsync;
				data.HPos = (short)s_res.l_hstart;
				data.VPos = (short)s_res.l_vstart;
				data.Sync = get_sync();

				// The new entry goes to the end of the list, so its index is the last row.
				cur_scaler.res_datas.Add(data);

				update_screen();
			}

		/// <summary>
		/// Returns a two-letter polarity code. The first letter is horizontal and the second
		/// vertical, with P for a true flag and N for a false one. For example, b_hpol true and
		/// b_vpol false give "PN".
		/// </summary>
		private string get_sync()
			{
				string Sync = "";
				if (s_res.b_hpol)
				{
					Sync = "P";
				}
				else
				{
					Sync = "N";
				}

				if (s_res.b_vpol)
				{
					Sync += "P";
				}
				else
				{
					Sync += "N";
				}
				return Sync;
			}

		

		// Mono 6.8's JIT aborts compiling CVT and GTF where Math.Round or Math.Floor is emitted
		// inline at these three places; the calls there go through methods of their own.
		static double Round(double d) { return System.Math.Round(d); }
		static double Floor(double d) { return System.Math.Floor(d); }

		/// <summary>
		/// Derives a timing from the requested pixels, lines and refresh, using class-level
		/// constants for the minimum porches, the duty-cycle offset and the clock step. Every
		/// result goes to update_res_data. Sync polarity comes from b_crtmode, not from separate
		/// flags as in GTF.
		/// </summary>
		private void CVT(double d_hpixels, double d_vlines, double d_refresh, bool b_interlaced, bool b_margins, bool b_crtmode)
			{
				const double MARGIN_PERCENT = 1.8;
				const double M_VAL = 300;

				double hpixels = d_hpixels, vlines = d_vlines, refresh = d_refresh;

				double Left_Margin, Right_Margin, full_v_margin, H_Blank;
				double V_Lines_Rnd; 
				double V_Field_Rate; 
                double VTotal;
                double HSync, HFPorch, HBPorch;
                double V_Back_Porch, V_Sync_Bp;
                double Interlace, H_Period_Est;

				// The ratio is rounded to two places before matching. 1920/1080 = 1.777… becomes
				// 1.78, so V_Sync_Rnd is 5. 1680/1050 prints as "1.6" because ToString drops the
				// trailing zero, which gives 6. Any other ratio falls to the default of 10.
				double ratio = System.Math.Round(hpixels / vlines, 2);

				string ratiostr =  ratio.ToString();

				double V_Sync_Rnd = 10;

				// The aspect ratio is matched by its rounded text form, so the match depends on
				// how the current culture formats doubles.
				switch (ratiostr)
						{
						case "1.33":
							V_Sync_Rnd = 4;
							break;
						case "1.78":
							V_Sync_Rnd = 5;
							break;
						case "1.6":
							V_Sync_Rnd = 6;
							break;
						case "1.25":
						case "1.67":
							V_Sync_Rnd = 7;
							break;
						default:							
							V_Sync_Rnd = 10;
							
						break;
						}

				// An interlaced mode draws two fields per frame, so the field rate is twice the
				// requested refresh.
				if (b_interlaced)
				{
					V_Field_Rate = refresh * 2;
				}
				else
				{
					V_Field_Rate = refresh;
				}


				// Rounds the width to a multiple of 8. 1366 gives 170.75, which rounds to 171,
				// times 8 = 1368. Math.Round rounds midpoints to even, so 1364 gives 170.5, which
				// becomes 170, giving 1360.
				double H_Pixels_Rnd
					= System.Math.Round(hpixels / 8, 0) * 8;


				if (b_margins)
				{
					// Each side margin is 1.8 % of the width, snapped to a multiple of 8. For
					// 1920, 1920 * 1.8 / 100 / 8 = 4.32 rounds to 4, giving 32. Left and right use
					// the same formula, so they are always equal.
					Left_Margin
						= System.Math.Round(H_Pixels_Rnd 
						* MARGIN_PERCENT / 100 / 8, 0) * 8;
				}
				else
				{
					Left_Margin = 0;
				}

				if (b_margins)
				{
					Right_Margin
						= System.Math.Round(H_Pixels_Rnd 
						* MARGIN_PERCENT / 100 / 8, 0) * 8;
				}
				else
				{
					Right_Margin = 0;
				}

				double TotalActivePixels
					= H_Pixels_Rnd 
					+ Left_Margin + Right_Margin;

				if (b_interlaced)
				{
					// In interlaced mode each field holds half the lines, so 1080 becomes 540.
					V_Lines_Rnd = System.Math.Round(vlines / 2.0, 0);
				}
				else
				{
					V_Lines_Rnd = System.Math.Round(vlines , 0);
				}

				if (b_margins)
				{
					// The vertical margin is 1.8 % of the field lines, so 540 gives 9.72, rounded
					// to 10. It is counted on both top and bottom.
					full_v_margin = System.Math.Round(MARGIN_PERCENT * 0.01 
						* V_Lines_Rnd, 0);
				}
				else
				{
					full_v_margin = 0;
				}

				if (b_interlaced)
				{
					// The extra half line per field is what offsets the two interlaced fields.
					Interlace = 0.5;
				}
				else
				{
					Interlace = 0;
				}

				// Divides by V_Field_Rate, so a zero refresh rate yields infinity rather than
				// an exception. The resulting NaN or infinity then flows into every timing value.
				H_Period_Est = (1000000 / V_Field_Rate - MIN_VSYNC_PLUS_BP) 
					/ (V_Lines_Rnd 
					+ 2 * full_v_margin + MIN_V_PORCH_RND + Interlace); 

				// Counts the whole lines needed to cover MIN_VSYNC_PLUS_BP at the estimated line
				// period, plus one.
				V_Sync_Bp =
					System.Math.Floor(MIN_VSYNC_PLUS_BP 
					/ H_Period_Est) + 1;

				// Keeps V_Sync_Bp at least V_Sync_Rnd + MIN_V_BPORCH, so V_Back_Porch = V_Sync_Bp - V_Sync_Rnd
				// below is always at least 5.
				if (V_Sync_Bp < V_Sync_Rnd + MIN_V_BPORCH)
				{
					V_Sync_Bp = V_Sync_Rnd + MIN_V_BPORCH;
				}

				V_Back_Porch = V_Sync_Bp - V_Sync_Rnd;

				// The total adds both vertical margins, the sync-plus-back-porch lines, the half
				// line for interlace and the minimum front porch to the field lines.
				VTotal = V_Lines_Rnd 
					+ full_v_margin 
					+ full_v_margin 
					+ V_Sync_Bp + Interlace + MIN_V_PORCH_RND;

				
				// The blanking percentage falls as the line period grows: it is C_PRIME less 300
				// times the period divided by 1000.
				double Ideal_Duty_Cycle = C_PRIME - M_VAL * H_Period_Est / 1000;

				// Clamps the derived percentage to a floor of 20. Blanking is then at least 20/80
				// of the active width, rounded down to a multiple of 16.
				if (Ideal_Duty_Cycle < 20)
				{
					H_Blank = System.Math.Floor(TotalActivePixels * 20 
						/ (100 - 20) / 16) * 16;
				}
				else
				{

					// With 1920 active pixels and a duty cycle of 25, 1920 * 25 / 75 = 640; 640 /
					// 16 = 40, floored and times 16 is 640.
					H_Blank = System.Math.Floor(TotalActivePixels * Ideal_Duty_Cycle 
						/ (100 - Ideal_Duty_Cycle) / 16) * 16;
				}

				double Total_Pixels = TotalActivePixels + H_Blank; 

				// Pixels per line divided by the line period gives the clock, floored to a
				// multiple of CLOCK_STEP. With the refresh in Hz the period is in microseconds, so
				// the clock is in MHz.
				double ori_clkFreq = (CLOCK_STEP * Floor(Total_Pixels / H_Period_Est / CLOCK_STEP));

				// Rounds (8 * Total_Pixels / 800) down to a whole number and multiplies by 8, giving
				// 8 % of the total, snapped down to a multiple of 8. For example, 1056 total
				// pixels gives floor(10.56) = 10, times 8 = 80.
				HSync = System.Math.Floor(8 * Total_Pixels 
					/ 800) * 8;

				//line pixel settings...
				
				HBPorch = H_Blank / 2;
				// The front porch is what remains of the blanking after the back half and HSync.
				// HFPorch can therefore be negative when HSync exceeds half of H_Blank.
				HFPorch = H_Blank - HBPorch - HSync;

				string str_int;

				if (b_interlaced)
				{
					str_int = "interlaced";
				}
				else
				{
					str_int = "";
				}

				string string_vhsync = "";
				// b_crtmode picks negative horizontal and positive vertical sync; otherwise the
				// reverse. update_res_data later reads these words back into the l_res polarity
				// flags.
				if (b_crtmode )
				{
					string_vhsync = "-hsync +vsync ";
				}
				else
				{
					string_vhsync = "+hsync -vsync ";
				}

				string str_title_b;

				// An interlaced title shows half the requested refresh. For 1920, 1080 and 60, it
				// reads "1920 x 1080i 30Hz".
				if (b_interlaced)
				{
					str_title_b = hpixels.ToString() 
						+ " x " 
						+ vlines.ToString()
						+ "i" + " " + (d_refresh / 2).ToString() + "Hz";
				}
				else
				{
					str_title_b = hpixels.ToString() 
						+ " x " + vlines.ToString() + " "
						+ d_refresh.ToString() + "Hz";
				}

				// Pads with underscores, cuts to 23 characters and appends "U", so the title is
				// always 24 characters long. "1920 x 1080 60Hz" has 16 characters, so it gets 7
				// underscores before the U. Longer titles lose everything past character 23.
				str_title_b = (str_title_b + new string('_', 24)).Substring(0, 23) + "U";

				// The underscores become spaces for the stored title. Horizontal sync starts at
				// active plus front porch and ends HSync pixels later. Vertical sync starts
				// MIN_V_PORCH_RND lines after the active lines and lasts V_Sync_Rnd lines.
				update_res_data(str_title_b.Replace("_"," ")
					, System.Math.Round(ori_clkFreq, 2)
					, System.Math.Round(H_Pixels_Rnd)
					, System.Math.Round(H_Pixels_Rnd + HFPorch)
					, System.Math.Round(H_Pixels_Rnd + HFPorch + HSync)
					, System.Math.Round(Total_Pixels)
					, System.Math.Round(V_Lines_Rnd)
					, System.Math.Round(V_Lines_Rnd + MIN_V_PORCH_RND)
					, System.Math.Round(V_Lines_Rnd + MIN_V_PORCH_RND + V_Sync_Rnd)
					, Round(VTotal)
					, b_interlaced
					, string_vhsync);

				// Builds a text line in the order: quoted title, clock, four horizontal values,
				// four vertical values, interlace word and polarity words. Its values mirror those
				// passed to update_res_data.
				string s_modeline = "Modeline " 
					+ Convert.ToChar(34).ToString()
					+ str_title_b + Convert.ToChar(34).ToString()
					+ " " + System.Math.Round(ori_clkFreq, 2)
					+ " " + System.Math.Round(H_Pixels_Rnd)
					+ " " + System.Math.Round(H_Pixels_Rnd + HFPorch)
					+ " " + System.Math.Round(H_Pixels_Rnd + HFPorch + HSync)
					+ " " + System.Math.Round(Total_Pixels)
					+ " " + System.Math.Round(V_Lines_Rnd)
					+ " " + System.Math.Round(V_Lines_Rnd + V_Back_Porch)
					+ " " + System.Math.Round(V_Lines_Rnd + V_Back_Porch + V_Sync_Rnd)
					+ " " + System.Math.Round(VTotal)
					+ " " + str_int
					+ " " + string_vhsync;
				}

			/// <summary>
			/// Writes one timing in sync-start/sync-end/total form into l_res, sets the two
			/// polarity flags from the sync text, then calls Conver_linux_to_scaler with the
			/// interlace flag. CVT and GTF both end here. The l_res fields must be filled before
			/// the conversion call reads them.
			/// </summary>
			private void update_res_data(string i_title, double pix_frq, double h_pix, double h_sync_start, double h_sync_end, double h_total
				, double v_line, double v_sync_start, double v_sync_end, double v_total, bool b_interlaced, string s_sync)
			{
				l_res.s_title = i_title;
				l_res.l_pixelclock = pix_frq;
				l_res.l_scnwidth = h_pix;
				l_res.l_hsyncstart = h_sync_start;
				l_res.l_hsyncend = h_sync_end;
				l_res.l_htotal = h_total;
				l_res.l_scnheight = v_line;
				l_res.l_vsyncstart = v_sync_start;
				l_res.l_vsynend = v_sync_end;
				l_res.l_vtotal = v_total;
				// Only the exact text "+hsync" sets the flag, so "-hsync" or an empty string
				// leaves it false. The vertical test below works the same way.
				if (s_sync.Contains("+hsync"))
				{
					l_res.b_hpol = true;
				}
				else
				{
					l_res.b_hpol = false;
				}
				
				if (s_sync.Contains("+vsync"))
				{
					l_res.b_vpol = true;
				}
				else
					{
					l_res.b_vpol = false;
					}
					
				Conver_linux_to_scaler(b_interlaced);
				}

		/// <summary>
		/// Computes a timing like CVT but with different rounding and margin rules. Polarity comes
		/// from the two separate flags. The porch, sync and total values are rounded instead of
		/// floored. The pixel clock is not snapped to a step.
		/// </summary>
		private void GTF(int H_PIXELS, int V_LINES, int freq,
			bool margins, bool interlaced, bool bhsync, bool bvsync)
			{
				const double MARGIN_PERCENT = 1.8;
				const double MIN_V_BPORCH = 3;
				const double M_PRIME = 300;

				// Snaps the width to a multiple of 8, with midpoints going to even: 1364 gives
				// 1360.
				double HPixels = System.Math.Round(H_PIXELS / 8d) * 8;
				double VLines;
				if (interlaced)
				{
					// Halves after rounding. An odd count therefore keeps a half, so 1081 becomes
					// 540.5.
					VLines = System.Math.Round((double)V_LINES) / 2;
				}
				else
				{
					VLines = System.Math.Round((double)V_LINES);
				}

				double VFieldRate;
				if (interlaced)
				{
					VFieldRate = freq * 2;
				}
				else
				{
					VFieldRate = freq;
				}

				double VFPorch = 0;; 
				double FullVMargin;
				if (margins)
				{
					FullVMargin = System.Math.Round(MARGIN_PERCENT * 0.01 * VLines);
				}
				else
				{
					FullVMargin = 0;
				}
				double Interlace;
				if (interlaced)
				{
					Interlace = 0.5;
				}
				else
				{
					Interlace = 0;
				}

				double HPeriodEst;

				// VFPorch is always 0 here, so the denominator is VLines + MIN_PORCH + Interlace. A VFieldRate
				// of 0 yields infinity, not an exception.
				HPeriodEst = (1000000 / VFieldRate - MIN_VSYNC_PLUS_BP) / (VLines + 2 * VFPorch + MIN_PORCH + Interlace);



				// Rounds to the nearest whole line, where CVT floors and adds one.
				double VSyncPlusBPorch = System.Math.Round(MIN_VSYNC_PLUS_BP / HPeriodEst);
				double VBPorch = VSyncPlusBPorch - MIN_V_BPORCH;
				// The total adds FullVMargin once, plus the porches, the half line for interlace
				// and MIN_PORCH.
				double TotalVLines = VLines + VFPorch + FullVMargin + VSyncPlusBPorch + Interlace + MIN_PORCH;
				
				// Each of the following values depends on the line period HPeriodEst from above. If
				// any step is reordered, the derived values change.
				double VFieldRateEst = 1 / HPeriodEst / TotalVLines * 1000000;

				// Corrects the estimated period by the ratio of the rate the estimate yields to
				// the rate requested. If the estimate gives 61 Hz when 60 was asked for, the
				// period is lengthened by 61/60.
				double HPeriod = HPeriodEst / (VFieldRate / VFieldRateEst);

				double HMargin;
				if (margins)
				{
					// The same 1.8 % margin rule as in CVT: 1920 gives 32 on each side.
					HMargin = System.Math.Round(HPixels * MARGIN_PERCENT / 100 / 8) * 8;
				}
				else
				{
					HMargin = 0;
				}
				double RMargin;
				if (margins)
				{
					RMargin = System.Math.Round(HPixels * MARGIN_PERCENT / 100 / 8) * 8;
				}
				else
				{
					RMargin = 0;
				}
				double ATotalPixels = HPixels + HMargin + RMargin;
				// Uses the corrected period, so the duty cycle reflects the adjusted line time,
				// not the first estimate.
				double IdealDutyCycle = C_PRIME - M_PRIME * HPeriod / 1000;
				// Blanking is rounded to a multiple of 16 from the percentage IdealDutyCycle. No
				// floor is applied here, unlike the clamp to 20 in CVT.
				double HBlank = System.Math.Round(ATotalPixels * IdealDutyCycle / (100 - IdealDutyCycle) / 16) * 16;
				
				double TotalPixels = ATotalPixels + HBlank;
				// The clock is the total pixels per line divided by the corrected period, kept
				// unrounded until it is passed on.
				double PixelFreq = TotalPixels / HPeriod;
				// HSync is 8 % of the total pixels, rounded to a multiple of 8.
				double HSync = System.Math.Round(0.08 * TotalPixels / 8) * 8;
				// The front porch is half the blanking minus the sync width. For HBlank 640 and
				// HSync 80, it is 320 - 80 = 240.
				double HFPorch = HBlank / 2 - HSync;
				double VerticalLines = MIN_PORCH + Interlace;


				string str_int;

				if (interlaced)
				{
					str_int = "interlaced";
				}
				else
				{
					str_int = "";
				}

				string string_vhsync;
				// Builds the polarity words from the two flags. True for horizontal and false for
				// vertical gives "+hsync -vsync ".
				if (bhsync)
				{
					string_vhsync = "+hsync ";
				}
				else
				{
					string_vhsync = "-hsync ";
				}

				if (bvsync)
				{
					string_vhsync = string_vhsync + "+vsync ";
				}
				else
				{
					string_vhsync = string_vhsync + "-vsync ";
				}


				string st_name;

				// freq / 2 is integer division, so an interlaced 59 shows as 29Hz in the title.
				if (interlaced)
				{
					st_name = H_PIXELS.ToString()
						+ " x "
						+ V_LINES.ToString()
					+ "i" + " " + (freq / 2).ToString() + "Hz";
				}
				else
				{
					st_name = H_PIXELS.ToString()
					+ " x " 
					+ V_LINES.ToString() 
					+ " " + freq.ToString() + "Hz";
				}
				
				// The same padding rule as in CVT, giving a title of exactly 24 characters ending
				// in "U".
				st_name = (st_name + new string('_', 24)).Substring(0, 23) + "U";

				// Vertical sync starts MIN_PORCH lines after the active lines and lasts V_SYNC_RQD
				// lines. The total passes through the Round wrapper.
				update_res_data(st_name.Replace("_", " "), 
					System.Math.Round(PixelFreq, 2),
					System.Math.Round(HPixels),
					System.Math.Round(HPixels + HFPorch),
					System.Math.Round(HPixels + HFPorch + HSync),
					System.Math.Round(TotalPixels),
					System.Math.Round(VLines),
					System.Math.Round(VLines + MIN_PORCH),
					System.Math.Round(VLines + MIN_PORCH + V_SYNC_RQD),
					Round(TotalVLines),
					interlaced,
					string_vhsync);
					
				
				// Unlike CVT, every timing value except the clock goes into the text unrounded, so
				// fractional values such as 540.5 appear as they are.
				string s_modeline = "Modeline "
					+ Convert.ToChar(34).ToString()
					+ st_name + Convert.ToChar(34).ToString()
					+ " " + System.Math.Round(PixelFreq, 2) + " " + HPixels
					+ " " + (HPixels + HFPorch) + " " + (HPixels + HFPorch + HSync)
					+ " " + TotalPixels + " " + VLines + " " + (VLines + VerticalLines) + " "
					+ (VLines + VerticalLines + V_SYNC_RQD) + " " + TotalVLines
					+ " " + str_int + " " + string_vhsync;
			}

		/// <summary>
		/// Sets the height from the width and a custom aspect, as width * b / a in integer
		/// arithmetic. 1000 with 16:9 gives 9000 / 16 = 562. A zero or negative a leaves the height
		/// untouched.
		/// </summary>
		private void rad_Custom_CheckedChanged(object sender, System.EventArgs e)
			{
				if (rad_Custom.Checked)
				{
					// The non-short-circuit & evaluates every test, but each one only reads the
					// text boxes. Only whole numbers in all three boxes give a height.
					if (int.TryParse(txtH.Text, out _) & int.TryParse(txt_aspa.Text, out _) & int.TryParse(txt_aspb.Text, out _))
					{
						int aspa = int.Parse(txt_aspa.Text);
						if (aspa > 0)
						{
							txtV.Text = Convert.ToString(int.Parse(txtH.Text) * int.Parse(txt_aspb.Text) / aspa);
						}
					}
				}
			}

		private void rad_4_3_CheckedChanged(object sender, System.EventArgs e)
			{
				// The & evaluates both tests. For 1366, 1366 * 3 / 4 = 4098 / 4, which truncates
				// to 1024. A width of zero or less leaves the height unchanged.
				if (int.TryParse(txtH.Text, out _) & (rad_4_3.Checked == true))
				{

					int width = int.Parse(txtH.Text);
					if (width > 0)
					{
						txtV.Text = Convert.ToString(int.Parse(txtH.Text) * 3 / 4);
					}
				}
			}

		private void rad_16_9_CheckedChanged(object sender, System.EventArgs e)
			{
				// Integer arithmetic truncates: 1366 * 9 / 16 = 12294 / 16 = 768.
				if (int.TryParse(txtH.Text, out _) & (rad_16_9.Checked == true))
				{

					int width = int.Parse(txtH.Text);
					if (width > 0)
					{
						txtV.Text = Convert.ToString(int.Parse(txtH.Text) * 9 / 16);
					}
				}
			}

		private void opt_CVT_Click(object sender, System.EventArgs e)
			{

			}

		/// <summary>
		/// Keeps the two options exclusive: checking CVT unchecks GTF, and unchecking CVT checks
		/// GTF.
		/// </summary>
		private void opt_CVT_CheckedChanged(object sender, System.EventArgs e)
			{
				if (opt_CVT.Checked)
				{
					opt_GTF.Checked = false;
				}
				else
				{
					opt_GTF.Checked = true;
				}
			}

		/// <summary>
		/// Overwrites the first selected row's entry with the current s_res values after validation
		/// succeeds. The grid row index is used directly as the list index. Here each value is
		/// rounded before the short cast, unlike Add_Resolution. The grid is refreshed even when
		/// validation fails or no row is selected.
		/// </summary>
		private void btnUpdate_Click(object sender, System.EventArgs e)
			{
				if (ValidateDetailedResolution())
				{

					if (resView.SelectedRows.Count > 0)
					{

						int nrow = resView.SelectedRows[0].Index;

						
						cur_scaler.res_datas[nrow].Name = s_res.s_title;
						cur_scaler.res_datas[nrow].Flags = s_res.s_flags;

						cur_scaler.res_datas[nrow].HWidth = (short)System.Math.Round(s_res.l_hactive);
						cur_scaler.res_datas[nrow].VHeight = (short)System.Math.Round(s_res.l_vactive);
						cur_scaler.res_datas[nrow].HFreq = System.Math.Round(s_res.l_hfreq * 1000);

						cur_scaler.res_datas[nrow].HTotal = (short)System.Math.Round(s_res.l_clkline);
						cur_scaler.res_datas[nrow].VTotal = (short)System.Math.Round(s_res.l_linefield);

						cur_scaler.res_datas[nrow].HSync = (short)System.Math.Round(s_res.l_hsync);
						cur_scaler.res_datas[nrow].VSync = (short)System.Math.Round(s_res.l_vsync);
						cur_scaler.res_datas[nrow].HPos = (short)System.Math.Round(s_res.l_hstart);
						cur_scaler.res_datas[nrow].VPos = (short)System.Math.Round(s_res.l_vstart);
						cur_scaler.res_datas[nrow].Sync = get_sync();



					}
				}
				resView.Refresh();
			}

		/// <summary>
		/// Flag a is set when both the pixel clock and the horizontal scan rate are zero. Flag b is
		/// set when any of the five horizontal time values is zero. a alone gives the Yellow
		/// message, b alone the Red one, and both the combined one. A warning box appears exactly
		/// when the result is false.
		/// </summary>
		private bool V_Check()
			{
				string s = "";
				bool valid = true;
				bool a = false; // Red area
				bool b = false; // Yellow Area
				if (d_res.d_pixelclk == 0 & d_res.d_hscanrate == 0)
					a = true;
				if (d_res.d_hactiveu == 0 | d_res.d_hfrontu == 0 | d_res.d_hsyncu == 0 | d_res.d_hbacku == 0 | d_res.d_htotalu == 0)
					b = true;
				if (a == false & b == true)
				{

					s = "You must enter 4 of the 5 parameters in the Red area";
					valid = false;
				}
				else if (a == true & b == false)
				{
					s = "You must enter 2 of the 3 parameters in the Yellow area";
					valid = false;
				}

				else if (a == true & b == true)
				{
					s = "You must enter 4 of the 5 Red parameters and 2 of the 3 Yellow parameters";
					valid = false;
				}			

				if (a == true | b == true)
				{
					MessageBox.Show(this, s, "Detailed timing entry", MessageBoxButtons.OK, MessageBoxIcon.Warning);
					
				}

				return valid;
			}
		/// <summary>
		/// Copies d_res into l_res. Each sync start is the total minus back porch minus sync, and
		/// each sync end is the total minus back porch. For a total of 800, back porch 48 and sync
		/// 96, that gives a start of 656 and an end of 752. It then calls Conver_linux_to_scaler
		/// with false for interlace and refreshes the s_res display.
		/// </summary>
		private void calc_detailed_parameters()
			{
				l_res.s_title = d_res.s_title;
				l_res.l_pixelclock = d_res.d_pixelclk;
				l_res.l_scnwidth = d_res.d_hactivep;
				l_res.l_hsyncstart = (d_res.d_htotalp - d_res.d_hbackp - d_res.d_hsyncp);
				l_res.l_hsyncend = (d_res.d_htotalp - d_res.d_hbackp);
				l_res.l_htotal = d_res.d_htotalp;
				l_res.l_scnheight = d_res.d_vactivel;
				l_res.l_vsyncstart = (d_res.d_vtotall - d_res.d_vbackl - d_res.d_vsyncl);
				l_res.l_vsynend = (d_res.d_vtotall - d_res.d_vbackl);
				l_res.l_vtotal = d_res.d_vtotall;
				Conver_linux_to_scaler(false);
				s_res_display();

				
			}
		/// <summary>
		/// Runs three passes because each step can fill values the others need on the next pass.
		/// For example, a scan rate derived in validate_Detailed lets validate_timing turn line
		/// counts into times. Only when V_Check passes does it copy the result into l_res and
		/// return true. Both button handlers rely on that copy before they read s_res.
		/// </summary>
		private bool ValidateDetailedResolution()
			{
				
				for (int i = 0; i < 3; i++)
				{
					validate_Detailed();
					validate_timing();
					validate_display();

				} 

                if (V_Check())
                {
                    calc_detailed_parameters();
                    return true;
                }
                else
                    return false;
			}


		/// <summary>
		/// Appends a resolution only when the detailed values validate.
		/// </summary>
		private void btnNew_Click(object sender, System.EventArgs e)
			{
				if (ValidateDetailedResolution())
				{
					Add_Resolution();
				}
			}

		/// <summary>
		/// Writes every d_res value back to its text box. Times and rates get three decimals, so
		/// 0.5 shows as "0.500". Counts are rounded to whole numbers. Because each validation pass
		/// calls this, the boxes show the latest derived values.
		/// </summary>
		private void Format_detailed_paramaeters()
			{
				txtPixelclock.Text = d_res.d_pixelclk.ToString("##0.000");

				txt_hscanrate.Text = d_res.d_hscanrate.ToString("##0.000");

				txt_hactivep.Text = System.Math.Round(d_res.d_hactivep).ToString();
				txt_hactiveu.Text = d_res.d_hactiveu.ToString("##0.000");
				txt_hfrontp.Text = System.Math.Round(d_res.d_hfrontp).ToString();
				txt_hfrontu.Text = d_res.d_hfrontu.ToString("##0.000");
				txt_hsyncp.Text = System.Math.Round(d_res.d_hsyncp).ToString();
				txt_hsyncu.Text = d_res.d_hsyncu.ToString("##0.000");
				txt_hbackp.Text = System.Math.Round(d_res.d_hbackp).ToString();
				txt_hbacku.Text = d_res.d_hbacku.ToString("##0.000");
				txt_htotalp.Text = System.Math.Round(d_res.d_htotalp).ToString();
				txt_htotalu.Text = d_res.d_htotalu.ToString("##0.000");

				txt_vrefresh.Text = d_res.d_vrefresh.ToString("##0.000");

				txt_vactivel.Text = System.Math.Round(d_res.d_vactivel).ToString();
				txt_vactivem.Text = d_res.d_vactivem.ToString("##0.000");
				txt_vfrontl.Text = System.Math.Round(d_res.d_vfrontl).ToString();
				txt_vfrontm.Text = d_res.d_vfrontm.ToString("##0.000");
				txt_vsyncl.Text = System.Math.Round(d_res.d_vsyncl).ToString();
				txt_vsyncm.Text = d_res.d_vsyncm.ToString("##0.000");
				txt_vbackl.Text = System.Math.Round(d_res.d_vbackl).ToString();
				txt_vbackm.Text = d_res.d_vbackm.ToString("##0.000");
				txt_vtotall.Text = System.Math.Round(d_res.d_vtotall).ToString();
				txt_vtotalm.Text = d_res.d_vtotalm.ToString("##0.000");

			}
		private void validate_display()
			{
				Format_detailed_paramaeters();
				// A title is generated only while the box is empty. After the first pass fills it,
				// later passes take the text as it stands.
				if (txt_title_2.Text == "")
				{
					string title;
					
					if (chk_Interlaced.Checked)
					{
						title = txt_hactivep.Text + " x " + txt_vactivel.Text + "i"
								+ " " + txt_vrefresh.Text + "Hz";
					}
					else
					{
						title = txt_hactivep.Text + " x " + txt_vactivel.Text + " " 
							+ txt_vrefresh.Text + "Hz";
					}

					// The same 24-character rule, but the underscores are kept here. "640 x 480
					// 59.940Hz" has 18 characters, so it gets five underscores before the U.
					title = (title + new string('_', 24)).Substring(0, 23) + "U";


					
					d_res.s_title = title;
					txt_title_2.Text = d_res.s_title;
				}
				else
				{
					d_res.s_title = txt_title_2.Text;
				}

				if ((chk_flags_ccir.Checked))
				{
					s_res.s_flags = "C";
				}
				else
				{
					s_res.s_flags = "";
				}


				if ((chk_flags_rgb.Checked))
				{
					s_res.s_flags = s_res.s_flags + "R";
				}
				// R is always set.
				if (s_res.s_flags == "")
				{
					// Forces R when no other flag is set, and ticks its box, so the flags always
					// begin with C or R.
					s_res.s_flags = "R";
					chk_flags_rgb.Checked = true;
				}

				if (chk_Interlaced.Checked)
				{
					s_res.s_flags = s_res.s_flags + "I";
				}

				
				}
		/// <summary>
		/// When a clock is known, each horizontal pixel count is divided by the pixel clock to give
		/// a time, then each time is multiplied back into a count. A value given in either form
		/// therefore ends up filled in both. The vertical block does the same with line counts and
		/// the horizontal scan rate. Zero or negative values count as not entered and are skipped.
		/// For example, 640 pixels at 25.175 gives about 25.42.
		/// </summary>
		private void validate_timing()
			{

				if (d_res.d_pixelclk != 0)
				{
					if (d_res.d_hactivep > 0)
					{
						d_res.d_hactiveu = d_res.d_hactivep * (1d / d_res.d_pixelclk);
					}
					if (d_res.d_hfrontp > 0)
					{
						d_res.d_hfrontu = d_res.d_hfrontp * (1d / d_res.d_pixelclk);
					}
					if (d_res.d_hsyncp > 0)
					{
						d_res.d_hsyncu = d_res.d_hsyncp * (1d / d_res.d_pixelclk);
					}
					if (d_res.d_hbackp > 0)
					{
						d_res.d_hbacku = d_res.d_hbackp * (1d / d_res.d_pixelclk);
					}
					if (d_res.d_htotalp > 0)
					{
						d_res.d_htotalu = d_res.d_htotalp * (1d / d_res.d_pixelclk);
					}



					// This runs after the forward step, so a count just turned into a time comes
					// back as the same count. A time entered alone gains its count here.
					if (d_res.d_hactiveu > 0)
					{
						d_res.d_hactivep = d_res.d_hactiveu / (1d / d_res.d_pixelclk);
					}
					if (d_res.d_hfrontu > 0)
					{
						d_res.d_hfrontp = d_res.d_hfrontu / (1d / d_res.d_pixelclk);
					}
					if (d_res.d_hsyncu > 0)
					{
						d_res.d_hsyncp = d_res.d_hsyncu / (1d / d_res.d_pixelclk);
					}
					if (d_res.d_hbacku > 0)
					{
						d_res.d_hbackp = d_res.d_hbacku / (1d / d_res.d_pixelclk);
					}
					if (d_res.d_htotalu > 0)
					{
						d_res.d_htotalp = d_res.d_htotalu / (1d / d_res.d_pixelclk);
					}
				}
				if (d_res.d_hscanrate != 0)
				{
					if (d_res.d_vactivel > 0)
					{
						d_res.d_vactivem = d_res.d_vactivel * (1d / d_res.d_hscanrate);
					}
					if (d_res.d_vfrontl > 0)
					{
						d_res.d_vfrontm = d_res.d_vfrontl * (1 / d_res.d_hscanrate);
					}
					if (d_res.d_vsyncl > 0)
					{
						d_res.d_vsyncm = d_res.d_vsyncl * (1 / d_res.d_hscanrate);
					}
					if (d_res.d_vbackl > 0)
					{
						d_res.d_vbackm = d_res.d_vbackl * (1 / d_res.d_hscanrate);
					}
					if (d_res.d_vtotall > 0)
					{
						d_res.d_vtotalm = d_res.d_vtotall * (1 / d_res.d_hscanrate);
					}


					if (d_res.d_vactivem > 0)
					{
						d_res.d_vactivel = d_res.d_vactivem / (1 / d_res.d_hscanrate);
					}
					if (d_res.d_vfrontm > 0)
					{
						d_res.d_vfrontl = d_res.d_vfrontm / (1 / d_res.d_hscanrate);
					}
					if (d_res.d_vsyncm > 0)
					{
						d_res.d_vsyncl = d_res.d_vsyncm / (1 / d_res.d_hscanrate);
					}
					if (d_res.d_vbackm > 0)
					{
						d_res.d_vbackl = d_res.d_vbackm / (1 / d_res.d_hscanrate);
					}
					if (d_res.d_vtotalm > 0)
					{
						d_res.d_vtotall = d_res.d_vtotalm / (1 / d_res.d_hscanrate);
					}
				}
			}
		/// <summary>
		/// Completes each group of active, front porch, sync, back porch and total, first in
		/// pixels, then in horizontal times, vertical lines and vertical times. Each branch needs
		/// exactly the listed fields to be zero or positive. If two parts are missing, nothing in
		/// that group is derived.
		/// </summary>
		private void validate_Detailed()
			{

				if (d_res.d_htotalu != 0)
				{
					// The scan rate is 1000 divided by the total line time, so 31.778 gives about
					// 31.47.
					d_res.d_hscanrate = 1000 / d_res.d_htotalu;
				}

				if ((d_res.d_hactivep > 0) & (d_res.d_hfrontp > 0) & (d_res.d_hsyncp > 0) & (d_res.d_hbackp > 0))
				{
					// The total is the sum of the four parts: 640 + 16 + 96 + 48 = 800. At a clock
					// of 25.175, the line time is 31.78 and the scan rate 31.47. The total box is
					// updated at once.
					d_res.d_htotalp = d_res.d_hactivep + d_res.d_hfrontp + d_res.d_hsyncp + d_res.d_hbackp;
					txt_htotalp.Text = System.Math.Round(d_res.d_htotalp).ToString();
					if (d_res.d_pixelclk != 0)
					{
						d_res.d_htotalu = d_res.d_htotalp / d_res.d_pixelclk;
					}
					if (d_res.d_htotalu != 0)
					{
						d_res.d_hscanrate = 1d / d_res.d_htotalu * 1000;
					}
				}
				else if ((d_res.d_hactivep == 0) & (d_res.d_hfrontp > 0) & (d_res.d_hsyncp > 0) & (d_res.d_hbackp > 0) & (d_res.d_htotalp > 0))
				{
					// The active count is the total minus the other three parts: 800 - 48 - 96 -
					// 16 = 640.
					d_res.d_hactivep = d_res.d_htotalp - d_res.d_hbackp - d_res.d_hsyncp - d_res.d_hfrontp;
					d_res.d_hactiveu = 1000 / d_res.d_hactivep;
				}
				else if ((d_res.d_hactivep > 0) & (d_res.d_hfrontp == 0) & (d_res.d_hsyncp > 0) & (d_res.d_hbackp > 0) & (d_res.d_htotalp > 0))
				{
					d_res.d_hfrontp = d_res.d_htotalp - d_res.d_hbackp - d_res.d_hsyncp - d_res.d_hactivep;
					d_res.d_hfrontu = 1000 / d_res.d_hfrontp;
				}
				else if ((d_res.d_hactivep > 0) & (d_res.d_hfrontp > 0) & (d_res.d_hsyncp == 0) & (d_res.d_hbackp > 0) & (d_res.d_htotalp > 0))
				{
					d_res.d_hsyncp = d_res.d_htotalp - d_res.d_hbackp - d_res.d_hfrontp - d_res.d_hactivep;
					d_res.d_hsyncu = 1000 / d_res.d_hsyncp;
				}
				else if ((d_res.d_hactivep > 0) & (d_res.d_hfrontp > 0) & (d_res.d_hsyncp > 0) & (d_res.d_hbackp == 0) & (d_res.d_htotalp > 0))
				{
					d_res.d_hbackp = d_res.d_htotalp - d_res.d_hfrontp - d_res.d_hsyncp - d_res.d_hactivep;
					d_res.d_hbacku = 1000 / d_res.d_hbackp;
				}
				else if ((d_res.d_hactivep > 0) & (d_res.d_hfrontp > 0) & (d_res.d_hsyncp > 0) & (d_res.d_hbackp > 0) & (d_res.d_htotalp == 0))
				{
					d_res.d_htotalp = d_res.d_hactivep - d_res.d_hfrontp - d_res.d_hsyncp - d_res.d_hbackp;
					d_res.d_hbacku = 1000 / d_res.d_htotalp;
				}




				if ((d_res.d_hactiveu > 0) & (d_res.d_hfrontu > 0) & (d_res.d_hsyncu > 0) & (d_res.d_hbacku > 0))
				{
					// Sums the four horizontal times, then converts the sum to pixels by
					// multiplying by the clock.
					d_res.d_htotalu = d_res.d_hactiveu + d_res.d_hfrontu + d_res.d_hsyncu + d_res.d_hbacku;
					if (d_res.d_pixelclk != 0)
					{
						d_res.d_htotalp = d_res.d_htotalu / (1 / d_res.d_pixelclk);
					}
					if (d_res.d_htotalu != 0)
					{
						d_res.d_hscanrate = 1000 / d_res.d_htotalu;
					}
				}
				else if ((d_res.d_hactiveu > 0) & (d_res.d_hfrontu == 0) & (d_res.d_hsyncu > 0) & (d_res.d_hbacku > 0) & (d_res.d_htotalu > 0))
				{
					d_res.d_hfrontu = d_res.d_htotalu - d_res.d_hbacku - d_res.d_hsyncu - d_res.d_hactiveu;
					if (d_res.d_pixelclk != 0)
					{
						d_res.d_hfrontp = d_res.d_hfrontu / (1 / d_res.d_pixelclk);
					}
				}
				else if ((d_res.d_hactiveu > 0) & (d_res.d_hfrontu > 0) & (d_res.d_hsyncu == 0) & (d_res.d_hbacku > 0) & (d_res.d_htotalu > 0))
				{
					d_res.d_hsyncu = d_res.d_htotalu - d_res.d_hbacku - d_res.d_hfrontu - d_res.d_hactiveu;
					if (d_res.d_pixelclk != 0)
					{
						d_res.d_hsyncp = d_res.d_hsyncu / (1 / d_res.d_pixelclk);
					}
				}
				else if ((d_res.d_hactiveu > 0) & (d_res.d_hfrontu > 0) & (d_res.d_hsyncu > 0) & (d_res.d_hbacku == 0) & (d_res.d_htotalu > 0))
				{
					d_res.d_hbacku = d_res.d_htotalu - d_res.d_hfrontu - d_res.d_hsyncu - d_res.d_hactiveu;
					if (d_res.d_pixelclk != 0)
					{
						d_res.d_hbackp = d_res.d_hbacku / (1 / d_res.d_pixelclk);
					}
				}
				else if ((d_res.d_hactiveu > 0) & (d_res.d_hfrontu > 0) & (d_res.d_hsyncu > 0) & (d_res.d_hbacku > 0) & (d_res.d_htotalu == 0))
				{
					d_res.d_htotalu = d_res.d_hactiveu - d_res.d_hfrontu - d_res.d_hsyncu - d_res.d_hbacku;
					if (d_res.d_pixelclk != 0)
					{
						d_res.d_htotalp = d_res.d_htotalu / (1 / d_res.d_pixelclk);
					}
				}

				if (d_res.d_vtotalm != 0)
				{
					// The refresh is 1000 divided by the total field time, so 16.683 gives about
					// 59.94.
					d_res.d_vrefresh = 1000 / d_res.d_vtotalm;
				}


				if ((d_res.d_vactivel > 0) & (d_res.d_vfrontl > 0) & (d_res.d_vsyncl > 0) & (d_res.d_vbackl > 0))
				{
					// 480 + 10 + 2 + 33 = 525 lines. At a scan rate of 31.469, that gives 16.683
					// for the field time and 59.94 for the refresh.
					d_res.d_vtotall = d_res.d_vactivel + d_res.d_vfrontl + d_res.d_vsyncl + d_res.d_vbackl;
					txt_vtotall.Text = System.Math.Round(d_res.d_vtotall).ToString();
					if (d_res.d_hscanrate != 0)
					{
						d_res.d_vtotalm = d_res.d_vtotall * (1 / d_res.d_hscanrate);
					}
					if (d_res.d_vtotalm != 0)
					{
						d_res.d_vrefresh = 1000 / d_res.d_vtotalm;
					}
				}
				else if ((d_res.d_vactivel == 0) & (d_res.d_vfrontl > 0) & (d_res.d_vsyncl > 0) & (d_res.d_vbackl > 0) & (d_res.d_vtotall > 0))
				{
					d_res.d_vactivel = d_res.d_vtotall - d_res.d_vbackl - d_res.d_vsyncl - d_res.d_vfrontl;
					d_res.d_vactivem = 1000 / d_res.d_vactivel;
				}
				else if ((d_res.d_vactivel > 0) & (d_res.d_vfrontl == 0) & (d_res.d_vsyncl > 0) & (d_res.d_vbackl > 0) & (d_res.d_vtotall > 0))
				{
					d_res.d_vfrontl = d_res.d_vtotall - d_res.d_vbackl - d_res.d_vsyncl - d_res.d_vactivel;
					d_res.d_vfrontm = 1000 / d_res.d_vfrontl;
				}
				else if ((d_res.d_vactivel > 0) & (d_res.d_vfrontl > 0) & (d_res.d_vsyncl == 0) & (d_res.d_vbackl > 0) & (d_res.d_vtotall > 0))
				{
					d_res.d_vsyncl = d_res.d_vtotall - d_res.d_vbackl - d_res.d_vfrontl - d_res.d_vactivel;
					d_res.d_vsyncm = 1000 / d_res.d_vsyncl;
				}
				else if ((d_res.d_vactivel > 0) & (d_res.d_vfrontl > 0) & (d_res.d_vsyncl > 0) & (d_res.d_vbackl == 0) & (d_res.d_vtotall > 0))
				{
					d_res.d_vbackl = d_res.d_vtotall - d_res.d_vfrontl - d_res.d_vsyncl - d_res.d_vactivel;
					d_res.d_vbackm = 1000 / d_res.d_vbackl;
				}
				else if ((d_res.d_vactivel > 0) & (d_res.d_vfrontl > 0) & (d_res.d_vsyncl > 0) & (d_res.d_vbackl > 0) & (d_res.d_vtotall == 0))
				{
					d_res.d_vtotall = d_res.d_vactivel - d_res.d_vfrontl - d_res.d_vsyncl - d_res.d_vbackl;
					d_res.d_vbackm = 1000 / d_res.d_vtotall;
				}


				if ((d_res.d_vactivem > 0) & (d_res.d_vfrontm > 0) & (d_res.d_vsyncm > 0) & (d_res.d_vbackm > 0))
				{
					// Sums the four vertical times and converts the sum to lines by multiplying by
					// the scan rate.
					d_res.d_vtotalm = d_res.d_vactivem + d_res.d_vfrontm + d_res.d_vsyncm + d_res.d_vbackm;
					if (d_res.d_hscanrate != 0)
					{
						d_res.d_vtotall = d_res.d_vtotalm / (1 / d_res.d_hscanrate);
					}
					if (d_res.d_vtotalm != 0)
					{
						d_res.d_vrefresh = 1000 / d_res.d_vtotalm;
					}
				}
				else if ((d_res.d_vactivem > 0) & (d_res.d_vfrontm == 0) & (d_res.d_vsyncm > 0) & (d_res.d_vbackm > 0) & (d_res.d_vtotalm > 0))
				{
					d_res.d_vfrontm = d_res.d_vtotalm - d_res.d_vbackm - d_res.d_vsyncm - d_res.d_vactivem;
					if (d_res.d_hscanrate != 0)
					{
						d_res.d_vfrontl = d_res.d_vfrontm / (1 / d_res.d_hscanrate);
					}
				}
				else if ((d_res.d_vactivem > 0) & (d_res.d_vfrontm > 0) & (d_res.d_vsyncm == 0) & (d_res.d_vbackm > 0) & (d_res.d_vtotalm > 0))
				{
					d_res.d_vsyncm = d_res.d_vtotalm - d_res.d_vbackm - d_res.d_vfrontm - d_res.d_vactivem;
					if (d_res.d_hscanrate != 0)
					{
						d_res.d_vsyncl = d_res.d_vsyncm / (1 / d_res.d_hscanrate);
					}
				}
				else if ((d_res.d_vactivem > 0) & (d_res.d_vfrontm > 0) & (d_res.d_vsyncm > 0) & (d_res.d_vbackm == 0) & (d_res.d_vtotalm > 0))
				{
					d_res.d_vbackm = d_res.d_vtotalm - d_res.d_vfrontm - d_res.d_vsyncm - d_res.d_vactivem;
					if (d_res.d_hscanrate != 0)
					{
						d_res.d_vbackl = d_res.d_vbackm / (1 / d_res.d_hscanrate);
					}
				}
				else if ((d_res.d_vactivem > 0) & (d_res.d_vfrontm > 0) & (d_res.d_vsyncm > 0) & (d_res.d_vbackm > 0) & (d_res.d_vtotalm == 0))
				{
					d_res.d_vtotalm = d_res.d_vactivem - d_res.d_vfrontm - d_res.d_vsyncm - d_res.d_vbackm;
					if (d_res.d_hscanrate != 0)
					{
						d_res.d_vtotall = d_res.d_vtotalm / (1 / d_res.d_hscanrate);
					}
				}
			} // end of Validate

		private void txtPixelclock_KeyUp(object sender, System.Windows.Forms.KeyEventArgs e)
		{
			// Recalculates on every key release while the box holds a number. The value itself is
			// read in pixelclockcalc.
			if (double.TryParse(txtPixelclock.Text, out _)) pixelclockcalc();
		}

		}
}
