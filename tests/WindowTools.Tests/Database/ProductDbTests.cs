using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Reflection;
using CommonLib;
using WindowTools.Tests.Support;
using Xunit;

namespace WindowTools.Tests.Database
{
    // The product lookups of Scaler on the WTSDB.mdb the build creates beside the test assembly.
    public class ProductDbTests : IDisposable
    {
        private Units units = new Units();

        public void Dispose()
        {
            units.Dispose();
        }

        // Hands Scaler the unit's reply to the product type read (command 196 = 0xC4), one
        // character at a time as the link's reader does.
        static Scaler AnswerProductType(int index)
        {
            Scaler s = new Scaler();
            s.version = 360;
            MethodInfo onComms = typeof(Scaler).GetMethod("onComms", BindingFlags.NonPublic | BindingFlags.Instance);
            foreach (char c in "F04004100C40000" + index.ToString("X2") + "00\r")
                onComms.Invoke(s, new object[] { c });
            return s;
        }

        [Fact]
        public void ProductIndexFillsCountsFlagsAndOutputs()
        {
            Scaler s = AnswerProductType(126);

            Assert.Equal("C2-8000-UNKNOWN", s.productLabel);
            Assert.Equal(new[] { 2, 4, 16, 16, 4, 8 },
                new[] { s.output_numbers, s.win_numbers, s.preset_numbers, s.macro_numbers, s.logo_numbers, s.TC_numbers });
            Assert.True(s.bHasLabels && s.bHasLockBG && s.bHasKeyer && s.bHasBorders && s.bHasHDCP && s.bHasTrans
                && s.bHasABBusMode && s.bHasEdgeBlend && s.bHasAudioEmb && s.b_winZ && !s.bGL);
            Assert.True(s.b8000 && s.b7000 && s.bSIS && s.b3D);
            Assert.Empty(s.lst_lockInput);
            Assert.Empty(s.lst_Group_LockSrc);
            // Two outputs, each with windows A-D, Z and four logo windows.
            Assert.Equal(2, s.s_output.Count);
            Assert.Equal(9, s.s_output[1].s_win.Count);
        }

        [Fact]
        public void ProductLabelFillsCountsAndDerivedFlags()
        {
            Scaler sis = new Scaler();
            sis.set_product("2375A");
            Assert.Equal(2, sis.s_output.Count);
            Assert.True(sis.bSIS && !sis.b7000);

            Scaler audio = new Scaler();
            audio.set_product("7310");
            Assert.Equal(2, audio.s_output.Count);
            Assert.True(audio.b7000 && audio.bHasAudio && !audio.bSIS && audio.bHasKeyer && audio.bHasTrans);
            Assert.Equal(clsGlobal.str_Audio.Length - 1, audio.lst_AudioSrc.Count);
        }

        [Fact]
        public void ValidDataTypesHoldTheWindowCommandsOfTheProduct()
        {
            Scaler s8000 = AnswerProductType(126);
            Scaler s6204 = AnswerProductType(114);

            // Shared window commands, keyer, transition, HDCP and 3D ones, but no source command.
            Assert.Subset(new HashSet<int>(s8000.valid_Dt), new HashSet<int> { 131, 543, 295, 274, 563, 665 });
            Assert.DoesNotContain(193, s8000.valid_Dt);
            Assert.DoesNotContain(594, s8000.valid_Dt);
            Assert.Subset(new HashSet<int>(s6204.valid_Dt), new HashSet<int> { 131, 594, 665 });
            Assert.DoesNotContain(274, s6204.valid_Dt);
            Assert.Equal(665, s8000.LAST_DT);
            Assert.Equal(s8000.valid_Dt.Count, s8000.dt_num);
        }

        [Fact]
        public void SourceDataTypesFollowTheInputTypeColumns()
        {
            Scaler s = AnswerProductType(109);

            Assert.Subset(new HashSet<int>(s.RGB_Dt), new HashSet<int> { 163, 182, 254, 531, 576 });
            Assert.Subset(new HashSet<int>(s.Video_Dt), new HashSet<int> { 138, 163, 193, 576 });
            Assert.Subset(new HashSet<int>(s.DVI_Dt), new HashSet<int> { 163, 193, 567, 579 });
            Assert.DoesNotContain(567, s.RGB_Dt);
            Assert.DoesNotContain(254, s.SDI_Dt);
            Assert.Equal(s.SDI_Dt.Where(d => d != 576 && d != 163), s.UNI_Dt);
            Assert.Equal(new[] { 576, 220 }, s.TC_Dt);
            Assert.Equal(new[] { 516, 517 }, s.Audio_Dt.OrderBy(d => d));
            // sync_input_settings pairs each command with one stored value, so no list may hold a
            // command twice.
            foreach (List<int> l in new[] { s.RGB_Dt, s.Video_Dt, s.SDI_Dt, s.DVI_Dt, s.TC_Dt })
                Assert.Equal(l.Distinct().Count(), l.Count);
        }

        [Fact]
        public void AFailedQueryReleasesItsConnection()
        {
            // A file with no tables: each product query fails once its connection is open.
            string name = Guid.NewGuid() + ".mdb";
            clsGlobal.dbSource = Path.Combine(Path.GetTempPath(), name);
            File.WriteAllBytes(clsGlobal.dbSource, new byte[0]);
            Assert.True(new clsDB().setDB());
            AnswerProductType(126);

            var find = Process.Start(new ProcessStartInfo("find", "/proc/" + Process.GetCurrentProcess().Id + "/fd -lname *" + name)
                { RedirectStandardOutput = true, UseShellExecute = false });
            string open = find.StandardOutput.ReadToEnd();
            File.Delete(clsGlobal.dbSource);
            clsGlobal.dbSource = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WTSDB.mdb");
            new clsDB().setDB();
            Assert.Equal("", open);
        }

        [Fact]
        public void MissingDatabaseLeavesTheProductEmpty()
        {
            // setDB has not succeeded yet, as when the program starts without the file.
            typeof(clsDB).GetField("conString", BindingFlags.NonPublic | BindingFlags.Static).SetValue(null, null);
            clsGlobal.bFile = false;
            clsGlobal.dbSource = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "missing", "WTSDB.mdb");
            Assert.False(new clsDB().setDB());

            Scaler s = AnswerProductType(126);
            s.set_product("7310");

            Assert.Equal(0, s.output_numbers);
            Assert.Empty(s.s_output);
            Assert.DoesNotContain(131, s.valid_Dt);
            Assert.Empty(s.RGB_Dt.Except(new[] { 576 }));
            Assert.Empty(s.Audio_Dt);
            // The dropped database objects must not kill the process when they are finalised.
            GC.Collect();
            GC.WaitForPendingFinalizers();
            Assert.False(File.Exists(clsGlobal.dbSource));
        }
    }
}
