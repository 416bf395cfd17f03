/*
 * Tests check clsFile saving and loading, plus clsErrLog. They share the static
 * clsGlobal.Tested_S_List, which save_file_setting reads and load_from_file fills. Dispose
 * therefore closes and clears every scaler in the list and deletes this instance's temp file.
 * Saving takes two steps: save_file_setting builds all_in_file from the list, and save_to_file
 * writes it to a path.
 */
using System;
using System.IO;
using CommonLib;
using Communication;
using Xunit;

namespace WindowTools.Tests.CommonLibTests
{
    /// <summary>
    /// Rules of the suite file (clsFile) that saving and loading rest on.
    /// </summary>
    public class FileTests : IDisposable
    {
        /// <summary>
        /// A new GUID per test instance keeps the temp files of different tests apart.
        /// </summary>
        private string path = Path.Combine(Path.GetTempPath(), Guid.NewGuid() + ".xml");

        public void Dispose()
        {
            foreach (Scaler s in clsGlobal.Tested_S_List) s.close();
            clsGlobal.Tested_S_List.Clear();
            File.Delete(path);
        }

        [Fact]
        public void An8000UnitsConnectorsAreSavedWithTheir8000Names()
        {
            Scaler s = new Scaler { bSIS = true, b8000 = true };
            s.lst_Src.Add(new clsSource(s, 96, 96, 96));
            clsGlobal.Tested_S_List.Add(s);
            clsFile file = new clsFile();
            file.save_file_setting();
            // Only save_file_setting runs here, so the name is read from all_in_file in memory and
            // nothing is written to disk.
            Assert.Equal("DVI-U 1", file.all_in_file.s_detail[0].SourceList[0].IOName);
        }

        [Fact]
        public void ASerialUnitLoadedFromAFileOpensItsPort()
        {
            // /dev/null is a path that exists on Unix-like systems.
            Scaler s = new Scaler { commsType = CommsType.SERIAL, port = "/dev/null", strAddress = "/dev/null", scalerName = "serial" };
            clsGlobal.Tested_S_List.Add(s);
            clsFile file = new clsFile();
            file.save_file_setting();
            Assert.True(file.save_to_file(path));
            // Clearing the list makes the loaded scaler the only entry, at index 0.
            clsGlobal.Tested_S_List.Clear();

            Assert.True(new clsFile().load_from_file(path));
            Scaler loaded = clsGlobal.Tested_S_List[0];
            loaded.open();
            Assert.Equal(CommsType.SERIAL, loaded.commsType);
            Assert.Equal("/dev/null", loaded.port);
            // A failed open shows as a testResult starting with "Can't access", the same text
            // CommunicationTests expects for an Ethernet address that cannot be opened.
            Assert.DoesNotContain("Can't access", loaded.testResult);
        }

        [Fact]
        public void TheErrorLogMakesItsFolderOnFirstUse()
        {
            string config = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString());
            // The old value, or null if unset, is put back in finally; setting null removes the
            // variable.
            string before = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME");
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", config);
            try
            {
                new clsErrLog().SaveExceptionToLog("FileTests", "log", new InvalidOperationException("x"));
                // The config folder does not exist beforehand, so a single match in any subfolder
                // shows the log created its own folder.
                Assert.Single(Directory.GetFiles(config, "error_log.xml", SearchOption.AllDirectories));
            }
            finally
            {
                Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", before);
                if (Directory.Exists(config)) Directory.Delete(config, true);
            }
        }

        [Fact]
        public void ASecondDmcLoadGivesTheSameUnits()
        {
            // The data file is read from the Data folder beside the test assembly.
            string dmc = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data", "wall2x1.dmc");
            Assert.True(new clsFile().load_from_file(dmc));
            // Only the unit list is cleared between loads, so anything the first load left in
            // clsGlobal.DMC_file would raise the channel count below.
            clsGlobal.Tested_S_List.Clear();
            Assert.True(new clsFile().load_from_file(dmc));
            Assert.Equal(2, clsGlobal.Tested_S_List.Count);
            Assert.Equal(2, clsGlobal.DMC_file.channels.Count);
            Assert.Equal("127.0.0.3", clsGlobal.Tested_S_List[1].strAddress);
        }
    }
}
