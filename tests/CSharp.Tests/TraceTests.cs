/*
 * Tests AdiTraceData and BmsTraceData: recording, the summed output capacity, save and load round
 * trips, version and unreadable-file errors, CSV export, and the two CSV imports (the program's
 * own export and the device files). Errors are collected into lists through the ShowError
 * callbacks and checked afterwards. The imports and the BMS export finish in the background, so
 * those tests wait for a done event or for the file to appear before reading results.
 */
using AdiTrace;
using BmsTrace;
using Shared.Helper;
using Shared.Model;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.Serialization.Formatters.Binary;
using System.Threading;
using Xunit;

namespace CSharp.Tests
{
    public class AdiTraceTests
    {
        /// <summary>
        /// A fixed start makes the timestamps, and the dates written by DeviceCsv, predictable.
        /// </summary>
        private static readonly DateTime Start = new DateTime(2026, 1, 2, 10, 0, 0);

        /// <summary>
        /// Samples are 100 ms apart, and rpm 1000 + i and torque 500 + i tell them apart: Sample(4)
        /// has rpm 1004 and torque 504.
        /// </summary>
        private static AdiData Sample(int i) => new AdiData
        {
            Timestamp = Start.AddMilliseconds(100 * i),
            P07_McLinkVoltage = 48.5,
            P09_MotorRpm = (ushort)(1000 + i),
            P19_ErrorByte = 3,
            P22_TorqueSensor = (ushort)(500 + i),
            ErrorwordMC300 = 11,
            WarnwordMC300 = 12,
            ErrorwordBms08 = 18,
            TempSteller2 = 41,
            FrgDelay = 7
        };

        /// <summary>
        /// Each sample is added with 1 as the first argument and control data whose setpoint is 100
        /// + i, so sample 3 carries setpoint 103.
        /// </summary>
        private static AdiTraceData Recorded(int count, List<Exception> errors)
        {
            var trace = new AdiTraceData(errors.Add);
            for (int i = 0; i < count; i++)
                trace.AddData(1, Sample(i), new ControlData { McSetpoint = (ushort)(100 + i), McTorque = 50, McValue4 = 4 });
            return trace;
        }

        [Fact]
        public void Recording_CountsEverySample()
        {
            var trace = Recorded(5, new List<Exception>());
            Assert.Equal(5, trace.Count);
            // GetData(4)[0] is Sample(4), so its rpm is 1000 + 4.
            Assert.Equal(1004, trace.GetData(4)[0].AdiData.P09_MotorRpm);
            // A sample added without control data still counts as one more.
            trace.AddData(1, Sample(5));
            Assert.Equal(6, trace.Count);
        }

        [Fact]
        public void Recording_SumsTheOutputCapacityOverEachInterval()
        {
            var trace = new AdiTraceData(_ => { });
            // 48 V and 10 A for 1.5 s twice: 480 W * 3 s.
            foreach (int ms in new[] { 0, 1500, 3000 })
                trace.AddData(1, new AdiData { Timestamp = Start.AddMilliseconds(ms), P07_McLinkVoltage = 48, P08_BatteryCurrent = 10 });

            // Worked case: 48 V × 10 A = 480 W over the intervals 0–1.5 s and 1.5–3 s, giving 480
            // × 3 = 1440 W·s, and 1440 / 3600 = 0.4. The sum at the third sample is compared to 6
            // decimals.
            Assert.Equal(480 * 3 / 3600.0, trace.GetData(2)[0].AddData.OutputCapacity, 6);
        }

        [Fact]
        public void Save_ReportsAPathThatCannotBeWritten()
        {
            var errors = new List<Exception>();
            var trace = Recorded(2, errors);

            // The folder under a fresh GUID does not exist. Writing there throws
            // DirectoryNotFoundException, an IOException, so Save returns false with a single
            // error.
            Assert.False(trace.Save(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString(), "trace.mct")));
            Assert.IsAssignableFrom<IOException>(Assert.Single(errors));
        }

        [Fact]
        public void SaveAndLoad_RoundTripsTheSamples()
        {
            var errors = new List<Exception>();
            string file = Path.GetTempFileName();
            var trace = Recorded(4, errors);
            // Added with 2. The last assert finds this sample at index 1 of the last entry.
            trace.AddData(2, Sample(4));
            // Set after recording, to show that the GPS object nested in an entry is saved and
            // loaded too.
            trace.GetData(0)[0].GpsData = new AdiGpsData { GpsLat = "48.1" };
            Assert.True(trace.Save(file));

            var loaded = new AdiTraceData(errors.Add);
            loaded.Load(file);

            Assert.Empty(errors);
            Assert.Equal(trace.Count, loaded.Count);
            Assert.Equal(1003, loaded.GetData(3)[0].AdiData.P09_MotorRpm);
            Assert.Equal(103, loaded.GetData(3)[0].CData.McSetpoint);
            Assert.Equal("48.1", loaded.GetData(0)[0].GpsData.GpsLat);
            Assert.Equal(1004, loaded.GetData(loaded.Count - 1)[1].AdiData.P09_MotorRpm);
        }

        [Fact]
        public void Load_ReportsUnsupportedVersionAndUnreadableFile()
        {
            var errors = new List<Exception>();
            string file = Path.GetTempFileName();
            // A file holding only the serialized byte 9 fails on the version check, before
            // anything else is read.
            using (var stream = File.Open(file, FileMode.Create))
                new BinaryFormatter().Serialize(stream, (byte)9);
            new AdiTraceData(errors.Add).Load(file);

            File.WriteAllText(file, "no trace");
            // Plain text fails to deserialize, which is reported as unreadable, with the path as
            // the message.
            new AdiTraceData(errors.Add).Load(file);

            Assert.IsType<TraceVersionUnsupportedException>(errors[0]);
            Assert.IsType<TracefileNotReadableException>(errors[1]);
            Assert.Equal(file, errors[1].Message);
        }

        [Fact]
        public void ExportToCsv_FieldsMatchTheHeader()
        {
            string file = Path.GetTempFileName();
            var trace = Recorded(2, new List<Exception>());
            trace.AddData(2, Sample(2));
            trace.ExportToCsv(file);

            // The file is read straight after ExportToCsv, so this export has finished writing by
            // the time the call returns. Two recorded samples plus one added with 2 give a header
            // and 3 rows.
            var lines = File.ReadAllLines(file);
            var header = lines[0].Split(';');
            Assert.Equal(4, lines.Length);
            foreach (var line in lines.Skip(1))
                Assert.Equal(header.Length, line.TrimEnd(';').Split(';').Length);
            var row = lines[1].Split(';');
            // Fields are looked up by header name, so column order does not matter. Row 1 is
            // Sample(0), with torque 500 and control setpoint 100.
            Assert.Equal("500", row[Array.IndexOf(header, "P22_TorqueSensor")]);
            Assert.Equal("18", row[Array.IndexOf(header, "ErrorwordBms08")]);
            Assert.Equal("100", row[Array.IndexOf(header, "MC-Setpoint")]);
            Assert.Equal("7", row[Array.IndexOf(header, "FrgDelay")]);
            // The sample without control data leaves the MC columns empty.
            Assert.Equal("", lines[3].Split(';')[Array.IndexOf(header, "MC-Setpoint")]);
        }

        /// <summary>
        /// The done handler is attached before the import starts, so a fast import cannot finish
        /// unheard. After 10 s the assert fails.
        /// </summary>
        private static void WaitFor(Action<Action> start)
        {
            var done = new ManualResetEventSlim();
            start(done.Set);
            Assert.True(done.Wait(10000));
        }

        [Fact]
        public void ImportTraceCsv_ReadsWhatExportWrote()
        {
            string file = Path.GetTempFileName();
            // The export and import run back to back, with three rows. The last row must come back
            // as Sample(2), with torque 502 and setpoint 102.
            Recorded(3, new List<Exception>()).ExportToCsv(file);

            var errors = new List<Exception>();
            var imported = new AdiTraceData(errors.Add);
            WaitFor(done => { imported.TraceCsvImportDone += () => done(); imported.ImportTraceCsv(file); });

            Assert.Empty(errors);
            Assert.Equal(3, imported.Count);
            var last = imported.GetData(2)[0];
            Assert.Equal(3, last.AdiData.P19_ErrorByte);
            Assert.Equal(502, last.AdiData.P22_TorqueSensor);
            Assert.Equal(11u, last.AdiData.ErrorwordMC300);
            Assert.Equal(12u, last.AdiData.WarnwordMC300);
            Assert.Equal(18u, last.AdiData.ErrorwordBms08);
            Assert.Equal(41, last.AdiData.TempSteller2);
            Assert.Equal(102, last.CData.McSetpoint);
        }

        private static string DeviceCsv(int rows, int rpmBase, int secondOffsetMs)
        {
            // Builds a device file: a header line, then one row of 27 semicolon-separated fields
            // per second starting at Start. It has a running number, date, time, rpm at rpmBase +
            // i in the tenth field, and fixed values elsewhere. There is no newline after the last
            // row.
            var lines = new List<string> { ";Speicherintervall;Datum;Zeit" };
            for (int i = 0; i < rows; i++)
            {
                var time = Start.AddMilliseconds(1000 * i + secondOffsetMs);
                var fields = new List<string> { (i + 1).ToString(), "1000", time.ToString("yyyy-MM-dd"), time.ToString("HH:mm:ss"), "2", "1500", "48", "10", "480", (rpmBase + i).ToString(),
                    "20", "30", "40", "0", "5", "3", "60", "1", "0", "50", "0", "0", "0", "0", "0", "0", "0" };
                lines.Add(string.Join(";", fields));
            }
            string file = Path.GetTempFileName();
            File.WriteAllText(file, string.Join(Environment.NewLine, lines));
            return file;
        }

        [Fact]
        public void ImportCsv_OneDriveKeepsTheLastLine()
        {
            var imported = new AdiTraceData(_ => { });
            string file = DeviceCsv(4, 1000, 0);
            // The empty second name means only one file is read. Its last row, which has no line
            // end, must still be imported: 4 rows, the last with rpm 1003.
            WaitFor(done => { imported.CsvImportDone += () => done(); imported.ImportCsv(new[] { file, "" }); });

            Assert.Equal(4, imported.Count);
            Assert.Equal(1003, imported.GetData(3)[0].AdiData.P09_MotorRpm);
        }

        [Fact]
        public void ImportCsv_TwoDrivesShareRows()
        {
            var imported = new AdiTraceData(_ => { });
            string file1 = DeviceCsv(4, 1000, 0);
            string file2 = DeviceCsv(4, 2000, 0);
            // Both files have the same timestamps, so their rows pair up into 4 entries, not 8.
            // Index 0 holds the first file's sample (1003) and index 1 the second file's (2003).
            WaitFor(done => { imported.CsvImportDone += () => done(); imported.ImportCsv(new[] { file1, file2 }); });

            Assert.Equal(4, imported.Count);
            var last = imported.GetData(3);
            Assert.Equal(1003, last[0].AdiData.P09_MotorRpm);
            Assert.Equal(2003, last[1].AdiData.P09_MotorRpm);
        }

        [Fact]
        public void ImportCsv_ReportsAFileThatIsNoTrace()
        {
            var errors = new List<Exception>();
            var imported = new AdiTraceData(errors.Add);
            string file = Path.GetTempFileName();
            // A header that is no trace header gives exactly one TracefileNotReadableException.
            File.WriteAllText(file, "something else entirely" + Environment.NewLine + "1;2");
            WaitFor(done => { imported.CsvImportDone += () => done(); imported.ImportCsv(new[] { file, "" }); });

            Assert.IsType<TracefileNotReadableException>(Assert.Single(errors));
        }
    }

    public class BmsTraceTests
    {
        /// <summary>
        /// Cell 15 (9999) must be left out of an export with NrOfCells 14. The words set known
        /// bits: 0x2001 sets bits 0 and 13, 0x80000004 sets bits 31 and 2, and 0x4000 sets bit 14.
        /// </summary>
        private static BmsData Sample(int i) => new BmsData
        {
            Timestamp = new DateTime(2026, 1, 2, 10, 0, 0).AddMilliseconds(500 * i),
            U_AccuPack = 50000,
            U_Cell_14 = (uint)(3700 + i),
            U_Cell_15 = 9999,
            Balancer = 0x2001,
            ErrorDword = unchecked((int)0x80000004),
            Statusword = 0x4000,
            Firmwareversion = "V1.2",
            slow_soh = 95
        };

        [Fact]
        public void SaveAndLoad_RoundTripsEveryValueAndTheBits()
        {
            var errors = new List<Exception>();
            string file = Path.GetTempFileName();
            var trace = new BmsTraceData(errors.Add) { NrOfCells = 14 };
            trace.AddData(Sample(0));
            trace.AddData(Sample(1));
            trace.Save(file);

            var loaded = new BmsTraceData(errors.Add);
            loaded.Load(file);

            Assert.Empty(errors);
            // The cell count must come back from the file.
            Assert.Equal(14, loaded.NrOfCells);
            Assert.Equal(2, loaded.bmsData.Count);
            var data = loaded.bmsData[1];
            Assert.Equal(3701u, data.U_Cell_14);
            Assert.Equal("V1.2", data.Firmwareversion);
            // The bits come out of the loaded words: 0x2001 sets balancer bits 0 and 13 but not
            // bit 1.
            Assert.True(data.BalancerBit[13] && data.BalancerBit[0] && !data.BalancerBit[1]);
            Assert.True(data.ErrorBits[31] && data.ErrorBits[2]);
            Assert.True(data.StatusBits[14]);
        }

        [Fact]
        public void Save_ReportsAPathThatCannotBeWritten()
        {
            var errors = new List<Exception>();
            var trace = new BmsTraceData(errors.Add);
            trace.AddData(Sample(0));

            // The same missing-folder path as the ADI test, so one IOException and a false return
            // are expected.
            Assert.False(trace.Save(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString(), "trace.bmt")));
            Assert.IsAssignableFrom<IOException>(Assert.Single(errors));
        }

        [Fact]
        public void Load_ReportsUnsupportedVersionAndUnreadableFile()
        {
            var errors = new List<Exception>();
            string file = Path.GetTempFileName();
            // 7 is not the version Save writes, so the first load reports an unsupported version;
            // the text file then reports unreadable.
            using (var stream = File.Open(file, FileMode.Create))
                new BinaryFormatter().Serialize(stream, (byte)7);
            new BmsTraceData(errors.Add).Load(file);
            File.WriteAllText(file, "no trace");
            new BmsTraceData(errors.Add).Load(file);

            Assert.IsType<TraceVersionUnsupportedException>(errors[0]);
            Assert.IsType<TracefileNotReadableException>(errors[1]);
        }

        [Fact]
        public void ExportToCsv_HoldsTheCellsUpToNrOfCells()
        {
            string file = Path.GetTempFileName();
            // The temp file is deleted, so its reappearance shows the export has started writing.
            // The test polls up to 100 × 50 ms, then waits 200 ms more, because the file can exist
            // before its text is written.
            File.Delete(file);
            var trace = new BmsTraceData(_ => { }) { NrOfCells = 14 };
            trace.AddData(Sample(0));
            trace.ExportToCsv(file);
            for (int i = 0; i < 100 && !File.Exists(file); i++) Thread.Sleep(50);
            Thread.Sleep(200);

            var lines = File.ReadAllLines(file);
            var header = lines[0].Split(';');
            Assert.Contains("U_Cell_14", header);
            Assert.DoesNotContain("U_Cell_15", header);
            Assert.Equal("3700", lines[1].Split(';')[Array.IndexOf(header, "U_Cell_14")]);
            // Sample(0) is 10 o'clock exactly, written as time only, to the millisecond.
            Assert.Equal("10:00:00.000", lines[1].Split(';')[Array.IndexOf(header, "Timestamp")]);
        }
    }
}
