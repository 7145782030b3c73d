/*
 * Tests DataAccess and SendParameterSet. DataAccess is checked against the ParameterSets.xlsx
 * fixture: which sheets and rows become parameter sets, whether loading an edited file again
 * replaces its set, and whether failures reach the error callback as strings naming the path.
 * SendParameterSet is driven through a recording ISerialSend, so the commands it forms, its
 * progress reports and its abort flag can be seen without a serial port.
 */
using MotorController;
using Shared;
using Shared.Model;
using System;
using System.Collections.Generic;
using System.IO;
using System.IO.Compression;
using System.Threading;
using Xunit;

namespace CSharp.Tests
{
    public class DataAccessTests
    {
        /// <summary>
        /// Fixtures are found relative to the test binary's folder, not the working directory.
        /// </summary>
        private static string DataFile(string name) => Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data", name);

        [Fact]
        public void LoadXls_ReadsSetSheetsIntoParameterSets()
        {
            var errors = new List<string>();
            var access = new DataAccess(errors.Add);

            access.LoadXls(DataFile("ParameterSets.xlsx"));

            Assert.Empty(errors);
            // Set_Single holds one parameter and is dropped; Info is no set.
            Assert.Equal(new[] { "Set_Motor" }, access.ParameterDict.Keys);
            var list = access.ParameterDict["Set_Motor"].ParameterList;
            // The row with an empty index and the row that is no parameter are skipped.
            Assert.Equal(2, list.Count);
            Assert.Equal("07", list[0].Index);
            Assert.Equal(",", list[0].Separator);
            Assert.Equal("1500", list[0].Value);
            Assert.Equal("\r", list[0].EndChar);
            Assert.Equal(10, list[0].WaitTime);
            Assert.Equal("12", list[1].Index);
        }

        [Fact]
        public void LoadXls_FileLoadedAgainAfterEditingReplacesItsSet()
        {
            var errors = new List<string>();
            var access = new DataAccess(errors.Add);
            // A copy under a fresh GUID name is edited, so the shared fixture stays unchanged.
            string file = Path.Combine(Path.GetTempPath(), Guid.NewGuid() + ".xlsx");
            File.Copy(DataFile("ParameterSets.xlsx"), file);
            access.LoadXls(file);

            // The file is edited: the first value of Set_Motor becomes 1600.
            using (var zip = new ZipArchive(File.Open(file, FileMode.Open), ZipArchiveMode.Update))
            {
                // An .xlsx file is a zip archive. The entry is read whole, deleted and created
                // again with the edited text. This only changes the value if the fixture stores
                // 1500 as inline text in this sheet part.
                ZipArchiveEntry sheet = zip.GetEntry("xl/worksheets/sheet1.xml");
                string xml;
                using (var reader = new StreamReader(sheet.Open()))
                    xml = reader.ReadToEnd();
                sheet.Delete();
                using (var writer = new StreamWriter(zip.CreateEntry("xl/worksheets/sheet1.xml").Open()))
                    writer.Write(xml.Replace("<t>1500</t>", "<t>1600</t>"));
            }
            // Loading the same path a second time must replace the Set_Motor set. If it kept or
            // merged the old one, the value would still read 1500.
            access.LoadXls(file);
            File.Delete(file);

            Assert.Empty(errors);
            Assert.Equal("1600", access.ParameterDict["Set_Motor"].ParameterList[0].Value);
        }

        [Fact]
        public void LoadXls_MissingFileReportsError()
        {
            var errors = new List<string>();
            // A missing file gives exactly one error string containing the path, not an exception.
            new DataAccess(errors.Add).LoadXls(DataFile("missing.xlsx"));

            Assert.Single(errors);
            Assert.Contains("missing.xlsx", errors[0]);
        }

        [Fact]
        public void SaveAsCsv_EndsEachLineWithSeparator()
        {
            string file = Path.GetTempFileName();
            var errors = new List<string>();
            var access = new DataAccess(errors.Add);
            // Worked case: "a\r\n\r\nb" is written as two lines, "a;" and "b;". The empty line is
            // dropped and each kept line gets a trailing ";".
            access.SaveAsCsv("a\r\n\r\nb", file);

            Assert.Equal(new[] { "a;", "b;" }, File.ReadAllLines(file));
            File.Delete(file);
            // A file that cannot be written is reported.
            string missingFolder = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString(), "out.csv");
            access.SaveAsCsv("a", missingFolder);
            Assert.Contains(missingFolder, Assert.Single(errors));
        }
    }

    public class SendParameterSetTests
    {
        /// <summary>
        /// Records each command in order, then runs OnSend on the sending thread, so a test can act
        /// between two commands.
        /// </summary>
        private class RecordingSend : ISerialSend
        {
            public List<string> Commands = new List<string>();
            public Action OnSend = () => { };
            public void SendCommand(string Command)
            {
                Commands.Add(Command);
                OnSend();
            }
        }

        /// <summary>
        /// Builds count parameters with indices "00", "01" and so on. The expected commands below
        /// show that a command is Index, Separator, Value and EndChar joined together, for example
        /// "00,v0\r".
        /// </summary>
        private static ParameterSet MakeSet(int count)
        {
            var set = new ParameterSet();
            for (int i = 0; i < count; i++)
                set.ParameterList.Add(new ParameterItem { Index = "0" + i, Separator = ",", Value = "v" + i, EndChar = "\r", WaitTime = 1 });
            return set;
        }

        [Fact]
        public void SendData_SendsEachCommandAndReachesHundred()
        {
            var reports = new List<int>();
            var done = new ManualResetEventSlim();
            // Progress<T> posts each report instead of running it inline, so the 100 can arrive
            // after SendData has returned. The test waits on done for it, and the lock guards the
            // list against reports running at the same time.
            var progress = new Progress<int>(v => { lock (reports) { reports.Add(v); if (v == 100) done.Set(); } });
            var send = new RecordingSend();
            var sender = new SendParameterSet(progress) { ISerialSend = send };

            sender.SendData(MakeSet(4));

            // The commands are checked right after SendData, so all of them have been sent by the
            // time it returns.
            Assert.Equal(new[] { "00,v0\r", "01,v1\r", "02,v2\r", "03,v3\r" }, send.Commands);
            Assert.True(done.Wait(2000));
            Assert.False(sender.SendInProgress);
        }

        [Fact]
        public void SendData_AbortStopsAfterCurrentCommand()
        {
            var send = new RecordingSend();
            var sender = new SendParameterSet(new Progress<int>()) { ISerialSend = send };
            // Abort is set during the second send. The test expects no third command, and expects
            // Abort to be false again once SendData returns.
            send.OnSend = () => { if (send.Commands.Count == 2) sender.Abort = true; };

            sender.SendData(MakeSet(5));

            Assert.Equal(2, send.Commands.Count);
            Assert.False(sender.Abort);
            Assert.False(sender.SendInProgress);
        }
    }
}
