/*
 * Collects timestamped telemetry records from up to two channels into one list, and turns them
 * into a two-column table in which each row pairs a channel 1 record with a channel 2 record close
 * to it in time. Records come from live AddData calls, from a binary trace file written by Save,
 * from one or two device CSV logs, or from a CSV made by ExportToCsv. The two CSV imports run on
 * BackgroundWorker threads and end by raising their done event. Every path fills deviceDataList
 * first; GetTimeSpan then derives the typical sample spacing into timespan, and
 * GetChannelDataArray uses that spacing to build newArray. Setting newArray to null marks the
 * table stale, and Count and GetData rebuild it through BuildArray on their next read.
 */
using Newtonsoft.Json;
using Shared.Helper;
using Shared.Model;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Runtime.Serialization.Formatters.Binary;
using System.Text;

namespace AdiTrace
{


    /// <summary>
    /// Holds one trace. deviceDataList is the source of truth, in arrival or merge order, and
    /// newArray is a derived cache: every change to the list must reset newArray to null so that
    /// BuildArray builds the table again.
    /// </summary>
    public class AdiTraceData
    {
        /// <summary>
        /// Gives the number of paired rows, not of records. When two channels interleave closely
        /// each row usually holds one record of each, so Count can be about half the list length.
        /// Reading it may build the table, which also recomputes timespan.
        /// </summary>
        public int Count
        {
            get
            {
                BuildArray();
                // An empty list leaves newArray null, so an empty trace reports 0 rows instead of
                // throwing.
                if (newArray == null) return 0;
                return newArray.GetLength(0);
            }
        }


        /// <summary>
        /// Holds the typical spacing between samples as last computed by GetTimeSpan. It stays 0
        /// until a load, an import or a table build has run.
        /// </summary>
        public int TimeSpan
        {
            get => timespan;

        }

        /// <summary>
        /// Raised from importWorker_RunWorkerCompleted after ImportCsv, whether or not the import
        /// succeeded. BackgroundWorker raises completion on the synchronization context that called
        /// RunWorkerAsync, which is the UI thread when the import was started from one.
        /// </summary>
        public event CsvImportDoneHandler CsvImportDone;
        /// <summary>
        /// Raised from importWorkerTraceCsv_RunWorkerCompleted after ImportTraceCsv, with the same
        /// success-or-failure behaviour as CsvImportDone.
        /// </summary>
        public event CsvImportDoneHandler TraceCsvImportDone;


        /// <summary>
        /// Written as the first object of every file Save makes. Load rejects a file whose first
        /// object differs, so changing this value makes Load refuse every file written before.
        /// </summary>
        private const byte traceVersion = 2;
        /// <summary>
        /// Holds all records in the order they were added or merged. A two-file CSV import replaces
        /// this list, while a single-file import and a trace CSV import append to it.
        /// </summary>
        private List<AdiChannelData> deviceDataList;
        /// <summary>
        /// Buffer shared by ExportCsvHeader and ExportCsvData. The header call creates a new one,
        /// so the two calls must run in that order.
        /// </summary>
        private StringBuilder sbCsv;
        /// <summary>
        /// Running state carried from one record to the next by AddData and LoadCsv: the operation
        /// time of the first record, the running capacity total and, for AddData, the previous
        /// timestamp. The first record of a list or file resets these fields, and both methods
        /// write the same fields.
        /// </summary>
        private ushort operationTimeAtStart;
        private double lastOutputCapacity;
        private DateTime lastTimeStamp;
        private int intervall;        //Speicherintervall
        private int timespan;         //Zeit für einen Messwert in ms
        /// <summary>
        /// Running height sum for LoadCsv, reset at the start of each file.
        /// </summary>
        private double lastAboveGroundLevelA3;

        /// <summary>
        /// Every load, save and import error is reported through this callback. The import workers
        /// call it from their worker thread.
        /// </summary>
        public Action<Exception> ShowError;
        /// <summary>
        /// A 1000 ms limit used in two places. CalcAdiChannelDataWithoutGap1000 fills a gap only
        /// when its neighbours lie at most this far apart, and CalcTimeStamp shifts a group back
        /// once its intervals add up to at least this much.
        /// </summary>
        private const int toleranceTime = 1000;

        /// <summary>
        /// One worker for each import kind. Starting a worker again while it is still busy makes
        /// RunWorkerAsync throw InvalidOperationException.
        /// </summary>
        private BackgroundWorker importWorker;
        private BackgroundWorker importWorkerTraceCsv;
        /// <summary>
        /// Rebuilt by each GetTimeSpan call, one per channel, from that channel's timestamps.
        /// </summary>
        private TimeSpanFrequency timeSpanFrequency1;
        private TimeSpanFrequency timeSpanFrequency2;
        /// <summary>
        /// Rows of [channel 1 record, channel 2 record], in which either cell may be null. A null
        /// array means the table is stale or was never built.
        /// </summary>
        private AdiChannelData[,] newArray;

        private bool adiChannelDataWithoutGap1000corrected;


        /// <summary>
        /// Wires the workers before any import can start. The list starts empty and newArray null,
        /// so Count is 0 until data arrives.
        /// </summary>
        public AdiTraceData(Action<Exception> showError)
        {
            InitializeBackgroundWorker();
            deviceDataList = new List<AdiChannelData>();
            ShowError = showError;
        }

        /// <summary>
        /// Each worker has its own DoWork and completion handler, so the two imports report through
        /// different events.
        /// </summary>
        private void InitializeBackgroundWorker()
        {
            importWorker = new BackgroundWorker();
            importWorker.DoWork +=
                new DoWorkEventHandler(importWorker_DoWork);
            importWorker.RunWorkerCompleted +=
                new RunWorkerCompletedEventHandler(importWorker_RunWorkerCompleted);
            importWorkerTraceCsv = new BackgroundWorker();
            importWorkerTraceCsv.DoWork +=
                new DoWorkEventHandler(importWorkerTraceCsv_DoWork);
            importWorkerTraceCsv.RunWorkerCompleted +=
                new RunWorkerCompletedEventHandler(importWorkerTraceCsv_RunWorkerCompleted);
        }


        /// <summary>
        /// Appends one live record for channel deviceNr and derives its running values from the
        /// previous record of either channel. The first record of the list sets the starting
        /// operation time and resets the capacity sum, and later records are compared with it.
        /// Example: voltage 48, current 10 and 500 ms since the previous record add 48 × 10 × 0.5 /
        /// 3600 ≈ 0.0667 to OutputCapacity.
        /// </summary>
        public void AddData(byte deviceNr, AdiData adidata)
        {
            AdiChannelData adiChannelData = new AdiChannelData();
            adiChannelData.ChannelNr = deviceNr;
            adiChannelData.AdiData = adidata;
            adiChannelData.AddData = new AdditionalData();

            if (deviceDataList.Count == 0)
            {
                operationTimeAtStart = adidata.P16_OperationTime;
                adiChannelData.AddData.MotorRuntime = 0;
                lastTimeStamp = adidata.Timestamp;
                lastOutputCapacity = 0;

            }
            else
            {
                // Runtime counts from the first record. Example: operation time 120 at the start
                // and 125 now gives 5.
                adiChannelData.AddData.MotorRuntime = (ushort)(adidata.P16_OperationTime - operationTimeAtStart);
                // The interval comes from the timestamps, not from a logged value. lastTimeStamp
                // is shared by both channels, so records of alternating channels are measured
                // against each other.
                intervall = (int)adidata.Timestamp.Subtract(lastTimeStamp).TotalMilliseconds;
                // Converts milliseconds to hours before multiplying, then adds the previous total,
                // which makes OutputCapacity a running sum over the whole list.
                adiChannelData.AddData.OutputCapacity = adidata.P07_McLinkVoltage* adidata.P08_BatteryCurrent* (intervall / 1000.0 /3600.0) + lastOutputCapacity;
                lastOutputCapacity = adiChannelData.AddData.OutputCapacity;
                lastTimeStamp = adidata.Timestamp;
            }

            deviceDataList.Add(adiChannelData);
            // Any new record makes the paired table stale; it is built again on the next Count or
            // GetData call.
            newArray = null;
        }

        /// <summary>
        /// Works like the two-argument overload and also stores the control data that ExportCsvData
        /// writes into the MC columns. It shares the running fields with the other overload, so the
        /// two may be mixed in one list.
        /// </summary>
        public void AddData(byte deviceNr, AdiData adidata, ControlData cdata)
        {
            AdiChannelData adiChannelData = new AdiChannelData();
            adiChannelData.ChannelNr = deviceNr;
            adiChannelData.AdiData = adidata;
            adiChannelData.AddData = new AdditionalData();
            adiChannelData.CData = cdata;

            if (deviceDataList.Count == 0)
            {
                operationTimeAtStart = adidata.P16_OperationTime;
                adiChannelData.AddData.MotorRuntime = 0;
                lastTimeStamp = adidata.Timestamp;
                lastOutputCapacity = 0;

            }
            else
            {
                adiChannelData.AddData.MotorRuntime = (ushort)(adidata.P16_OperationTime - operationTimeAtStart);
                intervall = (int)adidata.Timestamp.Subtract(lastTimeStamp).TotalMilliseconds;
                adiChannelData.AddData.OutputCapacity = adidata.P07_McLinkVoltage * adidata.P08_BatteryCurrent * (intervall / 1000.0 / 3600.0) + lastOutputCapacity;
                lastOutputCapacity = adiChannelData.AddData.OutputCapacity;
                lastTimeStamp = adidata.Timestamp;
            }

            deviceDataList.Add(adiChannelData);
            newArray = null;
        }

        /// <summary>
        /// Returns [channel 1, channel 2] for one row. A cell is null where that channel has no
        /// record in the row, and an index past the last row, or an empty trace, gives two nulls.
        /// </summary>
        public AdiChannelData[] GetData(int index)
        {
            // A new array on each call, so callers may keep or change it without touching the
            // table, though the records inside are the table's own objects.
            AdiChannelData[] channelData = new AdiChannelData[2];
            BuildArray();
            if (newArray == null || index > newArray.GetUpperBound(0)) return channelData;

            channelData[0] = newArray[index, 0];
            channelData[1] = newArray[index, 1];

            return channelData;
        }

        /// <summary>
        /// Recording and Load fill only the list; the rows are built from it when first read.
        /// </summary>
        private void BuildArray()
        {
            // GetTimeSpan must run before GetChannelDataArray, because the pairing rule compares
            // gaps against timespan.
            if (newArray == null && deviceDataList.Count > 0)
            {
                GetTimeSpan();
                newArray = GetChannelDataArray(deviceDataList);
            }
        }

        /// <summary>
        /// Returns false when the file cannot be written; the error goes to ShowError.
        /// </summary>
        public bool Save(string filename)
        {
            try
            {
                // FileMode.Create replaces any existing file of that name.
                using (Stream stream = File.Open(filename, FileMode.Create))
                {
                    BinaryFormatter bformatter = new BinaryFormatter();

                    // The version byte goes first so that Load can check it before reading the
                    // list. The order of these two writes is the file format.
                    bformatter.Serialize(stream, traceVersion);
                    bformatter.Serialize(stream, deviceDataList);

                }
            }
            catch (Exception ex)
            {
                ShowError(ex);
                return false;
            }
            return true;
        }



        /// <summary>
        /// Replaces the trace with the list stored by Save. A missing file changes nothing and
        /// reports nothing. Any other failure, a version mismatch included, leaves an empty list,
        /// because the list is cleared before the first read.
        /// </summary>
        public void Load(string filename)
        {
            if (File.Exists(filename))

            {
                try
                {
                    using (Stream stream = File.Open(filename, FileMode.Open))
                    {
                        BinaryFormatter bformatter = new BinaryFormatter();
                        // Deserialization goes through TraceBinder, which is given the types a
                        // saved trace is made of.
                        bformatter.Binder = new TraceBinder(typeof(List<AdiChannelData>), typeof(AdiChannelData), typeof(AdiData), typeof(AdiErrorByte),
                            typeof(AdiStatusWord), typeof(AdditionalData), typeof(ControlData), typeof(AdiGpsData));

                        deviceDataList.Clear();
                        newArray = null;

                        // The first object must be the byte that Save wrote. A file whose first
                        // object is not a byte fails the cast and ends in the catch below.
                        byte fileVersion = (byte)bformatter.Deserialize(stream);
                        if (fileVersion == traceVersion)
                        {
                            // newArray stays null here and is built lazily, but timespan is set at
                            // once so TimeSpan is valid right after loading.
                            deviceDataList = (List<AdiChannelData>)bformatter.Deserialize(stream);
                            GetTimeSpan();
                        }
                        else
                        {
                            ShowError(new TraceVersionUnsupportedException(filename));
                        }
                    }
                }
                catch (Exception)
                {
                    // Every exception, including one from the binder or from the cast, is reported
                    // as TracefileNotReadableException for this file. The original exception is
                    // not passed on.
                    ShowError(new TracefileNotReadableException(filename));
                }
            }
        }

        /// <summary>
        /// Writes every record of deviceDataList, not the paired table, as one semicolon-separated
        /// line, in UTF-8, replacing the file. Copies made by the gap filling of an import are
        /// therefore not written. The result is the 50-column format that LoadTraceExportCsv reads
        /// back.
        /// </summary>
        public void ExportToCsv(string filename)
        {
            ExportCsvHeader();
            ExportCsvData();

            try
            {
                // The whole text is built in memory first, so a write error only loses the file,
                // and the error is reported, not thrown.
                using (StreamWriter writer = new StreamWriter(filename, false, Encoding.UTF8))
                {
                    writer.Write(sbCsv.ToString());
                }
            }
            catch (Exception ex)
            {
                ShowError(ex);
            }

        }

        /// <summary>
        /// Column order here must match ExportCsvData and the fixed indexes in LoadTraceExportCsv:
        /// DeviceNr is column 0, TimeStamp 1, the MC block 33 to 38 and FrgDelay 49.
        /// </summary>
        private void ExportCsvHeader()
        {
            // A new builder on each export, so repeated exports do not pile up in it.
            sbCsv = new StringBuilder();
            sbCsv.Append("DeviceNr");
            sbCsv.Append(";");
            sbCsv.Append("TimeStamp");
            sbCsv.Append(";");
            sbCsv.Append("P01_SourceAdress");
            sbCsv.Append(";");
            sbCsv.Append("P02_TargetAdress");
            sbCsv.Append(";");
            sbCsv.Append("P03_TelegramLength");
            sbCsv.Append(";");
            sbCsv.Append("P04_TelegramID");
            sbCsv.Append(";");
            sbCsv.Append("P05_Reserved");
            sbCsv.Append(";");
            sbCsv.Append("P06_PwmValue");
            sbCsv.Append(";");
            sbCsv.Append("P07_McLinkVoltage");
            sbCsv.Append(";");
            sbCsv.Append("P08_BatteryCurrent");
            sbCsv.Append(";");
            sbCsv.Append("P09_MotorRpm");
            sbCsv.Append(";");
            sbCsv.Append("P10_TempBattery");
            sbCsv.Append(";");
            sbCsv.Append("P11_TempMotor");
            sbCsv.Append(";");
            sbCsv.Append("P12_TempController");
            sbCsv.Append(";");
            sbCsv.Append("P13_BmsStatusword");
            sbCsv.Append(";");
            sbCsv.Append("P14_MotorCurrent");
            sbCsv.Append(";");
            sbCsv.Append("P15_BatteryCapacity");
            sbCsv.Append(";");
            sbCsv.Append("P16_OperationTime");
            sbCsv.Append(";");
            sbCsv.Append("StatusWord");
            sbCsv.Append(";");
            sbCsv.Append("P19_Errorbyte");
            sbCsv.Append(";");
            sbCsv.Append("P20_Reserved");
            sbCsv.Append(";");
            sbCsv.Append("P21_Throttle");
            sbCsv.Append(";");
            sbCsv.Append("P22_TorqueSensor");
            sbCsv.Append(";");
            sbCsv.Append("ErrorwordMC300");
            sbCsv.Append(";");
            sbCsv.Append("WarnwordMC300");
            sbCsv.Append(";");
            sbCsv.Append("ErrorwordBms01");
            sbCsv.Append(";");
            sbCsv.Append("ErrorwordBms02");
            sbCsv.Append(";");
            sbCsv.Append("ErrorwordBms03");
            sbCsv.Append(";");
            sbCsv.Append("ErrorwordBms04");
            sbCsv.Append(";");
            sbCsv.Append("ErrorwordBms05");
            sbCsv.Append(";");
            sbCsv.Append("ErrorwordBms06");
            sbCsv.Append(";");
            sbCsv.Append("ErrorwordBms07");
            sbCsv.Append(";");
            sbCsv.Append("ErrorwordBms08");
            sbCsv.Append(";");
            sbCsv.Append("MC-Setpoint");
            sbCsv.Append(";");
            sbCsv.Append("MC-Torque");
            sbCsv.Append(";");
            sbCsv.Append("MC_Value1");
            sbCsv.Append(";");
            sbCsv.Append("MC_Value2");
            sbCsv.Append(";");
            sbCsv.Append("MC_Value3");
            sbCsv.Append(";");
            sbCsv.Append("MC_Value4");
            sbCsv.Append(";");
            sbCsv.Append("AdiTxCnt");
            sbCsv.Append(";");
            sbCsv.Append("AdiRxCnt");
            sbCsv.Append(";");
            sbCsv.Append("BmsTxCnt");
            sbCsv.Append(";");
            sbCsv.Append("BmsRxCnt");
            sbCsv.Append(";");
            sbCsv.Append("TempMotorCalc");
            sbCsv.Append(";");
            sbCsv.Append("Temp1Motor");
            sbCsv.Append(";");
            sbCsv.Append("Temp2Motor");
            sbCsv.Append(";");
            sbCsv.Append("TempSteller1");
            sbCsv.Append(";");
            sbCsv.Append("TempSteller2");
            sbCsv.Append(";");
            sbCsv.Append("TeachReq");
            sbCsv.Append(";");
            sbCsv.Append("FrgDelay");
            // The header line ends without a trailing separator, unlike the data lines.
            sbCsv.Append(Environment.NewLine);
        }

        /// <summary>
        /// Appends one line per record, in list order. Numbers go through StringBuilder.Append, so
        /// decimal separators follow the current culture, which is also the culture
        /// LoadTraceExportCsv parses with.
        /// </summary>
        private void ExportCsvData()
        {
            foreach (var item in deviceDataList)
            {
                // The null-conditional chains write empty fields for a null list entry instead of
                // throwing.
                sbCsv.Append(item?.ChannelNr);
                sbCsv.Append(";");
                // Only the time of day is written, to the millisecond; the date is not exported.
                sbCsv.Append(item?.AdiData.Timestamp.ToString("HH:mm:ss.fff"));
                sbCsv.Append(";");
                sbCsv.Append(item?.AdiData.P01_SourceAdress);
                sbCsv.Append(";");
                sbCsv.Append(item?.AdiData.P02_TargetAdress);
                sbCsv.Append(";");
                sbCsv.Append(item?.AdiData.P03_TelegramLength);
                sbCsv.Append(";");
                sbCsv.Append(item?.AdiData.P04_TelegramId);
                sbCsv.Append(";");
                sbCsv.Append(item?.AdiData.P05_Reserved);
                sbCsv.Append(";");
                sbCsv.Append(item?.AdiData.P06_PwmValue);
                sbCsv.Append(";");
                sbCsv.Append(item?.AdiData.P07_McLinkVoltage);
                sbCsv.Append(";");
                sbCsv.Append(item?.AdiData.P08_BatteryCurrent);
                sbCsv.Append(";");
                sbCsv.Append(item?.AdiData.P09_MotorRpm);
                sbCsv.Append(";");
                sbCsv.Append(item?.AdiData.P10_TempBattery);
                sbCsv.Append(";");
                sbCsv.Append(item?.AdiData.P11_TempMotor);
                sbCsv.Append(";");
                sbCsv.Append(item?.AdiData.P12_TempController);
                sbCsv.Append(";");
                sbCsv.Append(item?.AdiData.P13_BmsStatusword);
                sbCsv.Append(";");
                sbCsv.Append(item?.AdiData.P14_MotorCurrent);
                sbCsv.Append(";");
                sbCsv.Append(item?.AdiData.P15_BatteryCapacity);
                sbCsv.Append(";");
                sbCsv.Append(item?.AdiData.P16_OperationTime);
                sbCsv.Append(";");
                sbCsv.Append(item?.AdiData.StatusWord);
                sbCsv.Append(";");
                sbCsv.Append(item?.AdiData.P19_ErrorByte);
                sbCsv.Append(";");
                sbCsv.Append(item?.AdiData.P20_Reserved);
                sbCsv.Append(";");
                sbCsv.Append(item?.AdiData.P21_Throttle);
                sbCsv.Append(";");
                sbCsv.Append(item?.AdiData.P22_TorqueSensor);
                sbCsv.Append(";");
                sbCsv.Append(item?.AdiData.ErrorwordMC300);
                sbCsv.Append(";");
                sbCsv.Append(item?.AdiData.WarnwordMC300);
                sbCsv.Append(";");
                sbCsv.Append(item?.AdiData.ErrorwordBms01);
                sbCsv.Append(";");
                sbCsv.Append(item?.AdiData.ErrorwordBms02);
                sbCsv.Append(";");
                sbCsv.Append(item?.AdiData.ErrorwordBms03);
                sbCsv.Append(";");
                sbCsv.Append(item?.AdiData.ErrorwordBms04);
                sbCsv.Append(";");
                sbCsv.Append(item?.AdiData.ErrorwordBms05);
                sbCsv.Append(";");
                sbCsv.Append(item?.AdiData.ErrorwordBms06);
                sbCsv.Append(";");
                sbCsv.Append(item?.AdiData.ErrorwordBms07);
                sbCsv.Append(";");
                sbCsv.Append(item?.AdiData.ErrorwordBms08);
                sbCsv.Append(";");
                // Without control data the six MC columns are written empty, which keeps the later
                // columns at their indexes. LoadTraceExportCsv then fails to parse column 33 and
                // restores CData as null.
                if (item?.CData != null)
                {
                    sbCsv.Append(item?.CData.McSetpoint);
                    sbCsv.Append(";");
                    sbCsv.Append(item?.CData.McTorque);
                    sbCsv.Append(";");
                    sbCsv.Append(item?.CData.McValue1);
                    sbCsv.Append(";");
                    sbCsv.Append(item?.CData.McValue2);
                    sbCsv.Append(";");
                    sbCsv.Append(item?.CData.McValue3);
                    sbCsv.Append(";");
                    sbCsv.Append(item?.CData.McValue4);
                    sbCsv.Append(";");
                }
                else
                {
                    sbCsv.Append(";;;;;;");
                }
                sbCsv.Append(item?.AdiData.AdiTxCnt);
                sbCsv.Append(";");
                sbCsv.Append(item?.AdiData.AdiRxCnt);
                sbCsv.Append(";");
                sbCsv.Append(item?.AdiData.BmsTxCnt);
                sbCsv.Append(";");
                sbCsv.Append(item?.AdiData.BmsRxCnt);
                sbCsv.Append(";");
                sbCsv.Append(item?.AdiData.TempMotorCalc);
                sbCsv.Append(";");
                sbCsv.Append(item?.AdiData.Temp1Motor);
                sbCsv.Append(";");
                sbCsv.Append(item?.AdiData.Temp2Motor);
                sbCsv.Append(";");
                sbCsv.Append(item?.AdiData.TempSteller1);
                sbCsv.Append(";");
                sbCsv.Append(item?.AdiData.TempSteller2);
                sbCsv.Append(";");
                sbCsv.Append(item?.AdiData.TeachReq);
                sbCsv.Append(";");
                sbCsv.Append(item?.AdiData.FrgDelay);
                // Each data line ends with a separator before the line break, so splitting it
                // yields one empty field after FrgDelay.
                sbCsv.Append(";");
                sbCsv.Append(Environment.NewLine);

            }
        }




        /// <summary>
        /// Starts the device CSV import on importWorker and returns at once; CsvImportDone signals
        /// the end. The array needs at least two elements, because DoWork reads index 1: element 0
        /// is the channel 1 log, and element 1 is the channel 2 log or is null or empty.
        /// </summary>
        public void ImportCsv(string[] filename)
        {
            importWorker.RunWorkerAsync(filename);
        }

        /// <summary>
        /// Two non-empty names import a pair. Each log is parsed and retimed, the two are merged
        /// into a new deviceDataList that replaces the old one, and short gaps in the table are
        /// filled. A first name alone imports one log as channel 1 and appends it to the list. A
        /// second name with an empty first name does nothing.
        /// </summary>
        private void importWorker_DoWork(object sender, DoWorkEventArgs e)
        {
            List<AdiCsvRawData> adiRawDataList1;
            List<AdiCsvRawData> adiRawDataList2;
            string[] files = (string[])e.Argument;

            // The & operator evaluates both tests; both names must be non-empty for the pair path.
            if (!String.IsNullOrEmpty(files[0]) & !String.IsNullOrEmpty(files[1]))
            {
                adiRawDataList1 = LoadCsv(files[0]);

                if (adiRawDataList1 != null)
                {
                    adiRawDataList2 = LoadCsv(files[1]);

                    if (adiRawDataList2 != null)
                    {
                        // Retiming must happen before merging, because MergeData orders records by
                        // these adjusted timestamps.
                        var adiRawDataListTS = CalcTimeStamp(adiRawDataList1);
                        var adiRawDataList2TS = CalcTimeStamp(adiRawDataList2);
                        deviceDataList = MergeData(adiRawDataListTS, adiRawDataList2TS);
                        GetTimeSpan();
                        // Built here rather than lazily so that the gap filling below can work on
                        // it. A later rebuild by BuildArray, after new records, does not fill gaps
                        // again.
                        newArray = GetChannelDataArray(deviceDataList);
                        CalcAdiChannelDataWithoutGap1000(newArray);
                    }
                    else
                    {
                        // A second file that fails its header check leaves the list unchanged,
                        // even though the first file parsed.
                        ShowError(new TracefileNotReadableException(files[1]));
                    }
                }
                else
                {
                    ShowError(new TracefileNotReadableException(files[0]));
                }
            }

            else if (!String.IsNullOrEmpty(files[0]))
            {
                adiRawDataList1 = LoadCsv(files[0]);
                if (adiRawDataList1 != null)
                {
                    var rd1TS = CalcTimeStamp(adiRawDataList1);

                    // Each record keeps its GPS data. CData stays null, because the device log has
                    // no control data.
                    foreach (var item in rd1TS)
                    {
                        AdiChannelData adiChannelData = new AdiChannelData();
                        adiChannelData.ChannelNr = 1;
                        adiChannelData.AdiData = item.AdiData;
                        adiChannelData.AddData = item.AddData;
                        adiChannelData.GpsData = item.GpsData;

                        // Records are appended, not replaced, so importing two single logs one
                        // after the other puts both under channel 1 in one list.
                        deviceDataList.Add(adiChannelData);
                    }
                    GetTimeSpan();
                    newArray = GetChannelDataArray(deviceDataList);
                }
                else
                {
                    ShowError(new TracefileNotReadableException(files[0]));
                }
            }
        }


        /// <summary>
        /// Pairs records into rows in one pass over a time-ordered list. A record of the same
        /// channel as the one before it always starts a new row. A record of the other channel
        /// joins the current row when it follows the previous record by at most timespan ms and its
        /// cell there is still empty; otherwise it starts a new row. The list must not be empty,
        /// and every ChannelNr must be 1 or 2, because the column is ChannelNr - 1.
        /// </summary>
        private AdiChannelData[,] GetChannelDataArray(List<AdiChannelData> adiChannelDataList)
        {
            // Sized for the worst case of one row per record. The used rows are copied into an
            // array of exact size at the end.
            AdiChannelData[,] adiChannelDataArray = new AdiChannelData[adiChannelDataList.Count, 2];
            int previousChannelNr = 0;
            int currentChannelNr = 0;
            int arrayRowIndex = 0;
            int i = 1;

            // The first record sets the starting column and previousChannelNr.
            if (adiChannelDataList[0].ChannelNr == 1)
            {
                adiChannelDataArray[0, 0] = adiChannelDataList[0];
                previousChannelNr = 1;
            }

            if (adiChannelDataList[0].ChannelNr == 2)
            {
                adiChannelDataArray[0, 1] = adiChannelDataList[0];
                previousChannelNr = 2;
            }


            // Example with timespan 100: ch1 at 0 ms fills row 0. ch2 at 30 ms comes 30 ms later
            // and row 0 has no ch2, so it joins row 0. ch1 at 100 ms finds the ch1 cell of row 0
            // taken and opens row 1. ch1 at 200 ms is the same channel and opens row 2. ch2 at 350
            // ms comes 150 ms after the record before it and opens row 3.
            while (i < adiChannelDataList.Count)
            {
                currentChannelNr = adiChannelDataList[i].ChannelNr;
                if (currentChannelNr == previousChannelNr)
                {
                    arrayRowIndex++;
                    adiChannelDataArray[arrayRowIndex, currentChannelNr - 1] = adiChannelDataList[i];
                }
                else
                {
                    // The gap is measured to the entry just before this one in the list, which on
                    // this branch is always a record of the other channel.
                    int duration = GetDuration(i - 1, i, adiChannelDataList);
                    if (duration > timespan || adiChannelDataArray[arrayRowIndex, currentChannelNr - 1] != null)
                    {
                        arrayRowIndex++;
                        adiChannelDataArray[arrayRowIndex, currentChannelNr - 1] = adiChannelDataList[i];
                    }
                    else
                    {
                        adiChannelDataArray[arrayRowIndex, currentChannelNr - 1] = adiChannelDataList[i];
                    }

                }
                previousChannelNr = currentChannelNr;
                i++;
            }

            // arrayRowIndex is the last row used, so the result has arrayRowIndex + 1 rows.
            AdiChannelData[,] adiChannelDataArrayNew = new AdiChannelData[arrayRowIndex + 1, 2];

            for (int j = 0; j <= arrayRowIndex; j++)
            {
                adiChannelDataArrayNew[j, 0] = adiChannelDataArray[j, 0];
                adiChannelDataArrayNew[j, 1] = adiChannelDataArray[j, 1];
            }

            return adiChannelDataArrayNew;
        }




        /// <summary>
        /// Fills empty cells of each column with a copy of the nearest earlier record of that
        /// column. It does so only when the nearest filled cells above and below lie at most
        /// toleranceTime ms apart. The first and last rows are never filled, and a gap with no
        /// filled cell on one side stays empty. Only newArray changes; deviceDataList, ExportToCsv
        /// and any later rebuild do not see the copies.
        /// </summary>
        private void CalcAdiChannelDataWithoutGap1000(AdiChannelData[,] array)
        {
            var arrayIndexUpperBound = array.GetUpperBound(0);
            TimeSpan timeSpan;
            int indexPrevItem;
            int indexNextItem;

            int i = 1;
            while (i <= arrayIndexUpperBound - 1)
            {
                if (array[i, 0] == null)
                {
                    indexPrevItem = GetIndexPrevItem(array, 0, i - 1);
                    indexNextItem = GetIndexNextItem(array, 0, i + 1);

                    if (indexPrevItem == -1 || indexNextItem == -1)
                    {
                        i++;
                        continue;
                    }

                    // A filled cell is found by the next search, so a run of empty rows is filled
                    // forward one row at a time. Each copy keeps the earlier timestamp, so the
                    // span test still measures the original gap. Example: records at .200 in row 3
                    // and .900 in row 6 are 700 ms apart, so rows 4 and 5 get copies stamped .200.
                    // With 1.5 s between them, rows 4 and 5 stay null.
                    timeSpan = (array[indexNextItem, 0].AdiData.Timestamp.Subtract(array[indexPrevItem, 0].AdiData.Timestamp));
                    if (timeSpan.TotalMilliseconds <= toleranceTime)
                    {
                        // The JSON round trip makes an independent copy, so later changes to the
                        // filled cell leave the original record alone. Only what Json.NET
                        // serializes is carried over.
                        string json = JsonConvert.SerializeObject(array[indexPrevItem, 0]);
                        array[i, 0] = JsonConvert.DeserializeObject<AdiChannelData>(json);
                    }

                }

                i++;

            }

            // The second column is handled the same way, separately from the first.
            int k = 1;
            while (k <= arrayIndexUpperBound - 1)
            {
                if (array[k, 1] == null)
                {
                    indexPrevItem = GetIndexPrevItem(array, 1, k - 1);
                    indexNextItem = GetIndexNextItem(array, 1, k + 1);

                    if (indexPrevItem == -1 || indexNextItem == -1)
                    {
                        k++;
                        continue;
                    }

                    timeSpan = (array[indexNextItem, 1].AdiData.Timestamp.Subtract(array[indexPrevItem, 1].AdiData.Timestamp));
                    if (timeSpan.TotalMilliseconds <= toleranceTime)
                    {
                        string json = JsonConvert.SerializeObject(array[indexPrevItem, 1]);
                        array[k, 1] = JsonConvert.DeserializeObject<AdiChannelData>(json);
                    }

                }

                k++;

            }


        }

        /// <summary>
        /// Scans upward from startIndex, inclusive, in one column and returns the first row that
        /// holds a record, or -1 when it passes row 0 without finding one.
        /// </summary>
        private int GetIndexPrevItem(AdiChannelData[,] array, int channelIndex, int startIndex)
        {
            int index = startIndex;

            while (index >= 0)
            {
                if (array[index, channelIndex] != null)
                {
                    return index;
                }
                index -= 1;
            }

            return -1;
        }


        /// <summary>
        /// Scans downward from startIndex, inclusive, and returns the first row that holds a
        /// record, or -1 when it passes the last row without finding one.
        /// </summary>
        private int GetIndexNextItem(AdiChannelData[,] array, int channelIndex, int startIndex)
        {
            int index = startIndex;

            while (index <= array.GetUpperBound(0))
            {
                if (array[index, channelIndex] != null)
                {
                    return index;
                }
                index += 1;
            }

            return -1;
        }

        /// <summary>
        /// Milliseconds from the first entry to the second, truncated toward zero by the int cast.
        /// The value is negative when the second entry is earlier.
        /// </summary>
        private int GetDuration(int index1, int index2, List<AdiChannelData> adiChannelDataList)
        {
            if (index1 <= adiChannelDataList.Count && index2 <= adiChannelDataList.Count)
            {
                return (int)(adiChannelDataList[index2].AdiData.Timestamp - adiChannelDataList[index1].AdiData.Timestamp).TotalMilliseconds;
            }
            return 0;

        }

        /// <summary>
        /// Runs after DoWork ends, also after an exception in it. The innermost exception is
        /// reported, then CsvImportDone fires in every case, so subscribers tell success from
        /// failure by looking at the trace.
        /// </summary>
        private void importWorker_RunWorkerCompleted(object sender, RunWorkerCompletedEventArgs e)
        {
            if (e.Error != null)
            {
                ShowError(e.Error.GetBaseException());
            }

            CsvImportDone();

        }

        /// <summary>
        /// Parses one device log into raw records, or returns null when the first line starts with
        /// neither accepted header. A later line is used only when CheckDataRowItems returns at
        /// least 21; other lines are skipped without a report. A field that fails to parse becomes
        /// 0, or DateTime.MinValue for the timestamp, because TryParse sets its out value to the
        /// default on failure. Running values come from the file's own interval column.
        /// </summary>
        private List<AdiCsvRawData> LoadCsv(string filename)
        {
            StreamReader streamReader = new StreamReader(filename);
            string content = streamReader.ReadToEnd();
            streamReader.Close();
            // Lines are split on Environment.NewLine with empty lines dropped, so lines[0] is the
            // first non-empty line.
            string[] lines = content.Split(new[] { Environment.NewLine }, StringSplitOptions.RemoveEmptyEntries);

            // Either of the two header starts is accepted; any other first line rejects the whole
            // file.
            if (!(lines[0].Substring(0, 18) == ";Speicherintervall") & !(lines[0].Substring(0, 17) == ";storage interval"))
            {
                return null;
            }
            else
            {
                List<AdiCsvRawData> adiCsvRawDataList = new List<AdiCsvRawData>();

                // Reset for each file, so the height sum of a second file starts at 0.
                lastAboveGroundLevelA3 = 0;

                byte valueByte;
                int valueInt;
                uint valueUint;
                ushort valueUshort;
                DateTime valueDateTime;
                double valueDouble;


                for (int i = 1; i <= lines.GetUpperBound(0); i++)
                {
                    string[] values = lines[i].Split(';');
                    int dataRowItemChecked = CheckDataRowItems(lines[i]);

                    if (!(dataRowItemChecked < 21))
                    {
                        AdiData adiData = new AdiData();
                        AdditionalData additionalData = new AdditionalData();
                        AdiGpsData adiGpsData = new AdiGpsData();

                        // Column 1 is the logged interval in ms. It drives OutputCapacity and the
                        // height sum below, and CalcTimeStamp later spreads it over the
                        // timestamps.
                        int.TryParse(values[1], out valueInt);
                        additionalData.Intervall = valueInt;

                        // Date and time sit in two columns and are joined with a space for
                        // parsing.
                        DateTime.TryParse(values[2] + " " + values[3], out valueDateTime);
                        adiData.Timestamp = valueDateTime;

                        byte.TryParse(values[4], out valueByte);
                        adiData.P02_TargetAdress = valueByte;
                        int.TryParse(values[5], out valueInt);
                        adiData.P06_PwmValue = (ushort)valueInt;

                        double.TryParse(values[6], out valueDouble);
                        adiData.P07_McLinkVoltage = valueDouble;

                        double.TryParse(values[7], out valueDouble);
                        adiData.P08_BatteryCurrent = valueDouble;
                        double.TryParse(values[8], out valueDouble);
                        additionalData.ApparentPower = valueDouble;

                        int.TryParse(values[9], out valueInt);
                        adiData.P09_MotorRpm = (ushort)valueInt;

                        byte.TryParse(values[10], out valueByte);
                        adiData.P10_TempBattery = valueByte;

                        byte.TryParse(values[11], out valueByte);
                        adiData.P11_TempMotor = valueByte;

                        byte.TryParse(values[12], out valueByte);
                        adiData.P12_TempController = valueByte;

                        // When CheckDataRowItems returned 84 or 85, column 13 is not read and P13
                        // keeps its default. Otherwise a 16-character value that
                        // OwnConvert.IsValidBitString accepts goes through
                        // OwnConvert.BitsToDecimal, and any other value is read as a number and
                        // cast to ushort.
                        if (!(dataRowItemChecked == 84) & !(dataRowItemChecked == 85))
                        {
                            if (OwnConvert.IsValidBitString(values[13]) & values[13].Length == 16)
                            {
                                adiData.P13_BmsStatusword = (ushort)OwnConvert.BitsToDecimal(values[13]);
                            }
                            else
                            {
                                if (double.TryParse(values[13], out valueDouble))
                                {
                                    adiData.P13_BmsStatusword = (ushort)valueDouble;
                                }
                                else
                                {
                                    if (int.TryParse(values[13], out valueInt))
                                    {
                                        adiData.P13_BmsStatusword = (ushort)valueInt;
                                    }
                                }

                            }
                        }



                        double.TryParse(values[14], out valueDouble);
                        // Parsed as a double and cast to short, which drops the fraction toward
                        // zero: -12.7 becomes -12.
                        adiData.P14_MotorCurrent = (short)valueDouble;

                        double.TryParse(values[15], out valueDouble);
                        adiData.P15_BatteryCapacity = (ushort)valueDouble;

                        int.TryParse(values[16], out valueInt);
                        adiData.P16_OperationTime = (ushort)valueInt;

                        ushort.TryParse(values[17], out valueUshort);
                        adiData.StatusWord = valueUshort;

                        byte.TryParse(values[18], out valueByte);
                        adiData.P19_ErrorByte = valueByte;

                        byte.TryParse(values[19], out valueByte);
                        adiData.P21_Throttle = valueByte;


                        double.TryParse(values[20], out valueDouble);
                        additionalData.AboveGroundLevelA1 = valueDouble;

                        double.TryParse(values[21], out valueDouble);
                        additionalData.VerticalVelocityIndicator = valueDouble;






                        // Columns from 22 on are optional. Each is read only when the line is long
                        // enough, so shorter logs keep the defaults for the rest.
                        if (values.Length > 22)
                        {
                            double.TryParse(values[22], out valueDouble);
                            additionalData.AltitudeStart = valueDouble;
                        }

                        if (values.Length > 23)
                        {
                            double.TryParse(values[23], out valueDouble);
                            additionalData.Groundspeed = valueDouble;
                        }

                        if (values.Length > 24)
                        {
                            double.TryParse(values[24], out valueDouble);
                            additionalData.Gx = valueDouble;
                        }

                        if (values.Length > 25)
                        {
                            double.TryParse(values[25], out valueDouble);
                            additionalData.Gy = valueDouble;
                        }

                        if (values.Length > 26)
                        {
                            double.TryParse(values[26], out valueDouble);
                            additionalData.Gz = valueDouble;
                        }

                        if (values.Length > 27)
                        {
                            uint.TryParse(values[27], out valueUint);
                            adiData.ErrorwordMC300 = valueUint;
                        }

                        if (values.Length > 28)
                        {
                            uint.TryParse(values[28], out valueUint);
                            adiData.WarnwordMC300 = valueUint;
                        }

                        if (values.Length > 29)
                        {
                            uint.TryParse(values[29], out valueUint);
                            adiData.ErrorwordBms01 = valueUint;
                        }

                        if (values.Length > 30)
                        {
                            uint.TryParse(values[30], out valueUint);
                            adiData.ErrorwordBms02 = valueUint;
                        }

                        if (values.Length > 31)
                        {
                            uint.TryParse(values[31], out valueUint);
                            adiData.ErrorwordBms03 = valueUint;
                        }

                        if (values.Length > 32)
                        {
                            uint.TryParse(values[32], out valueUint);
                            adiData.ErrorwordBms04 = valueUint;
                        }

                        if (values.Length > 33)
                        {
                            uint.TryParse(values[33], out valueUint);
                            adiData.ErrorwordBms05 = valueUint;
                        }

                        if (values.Length > 34)
                        {
                            uint.TryParse(values[34], out valueUint);
                            adiData.ErrorwordBms06 = valueUint;
                        }

                        if (values.Length > 35)
                        {
                            uint.TryParse(values[35], out valueUint);
                            adiData.ErrorwordBms07 = valueUint;
                        }

                        if (values.Length > 36)
                        {
                            uint.TryParse(values[36], out valueUint);
                            adiData.ErrorwordBms08 = valueUint;
                        }

                        if (values.Length > 37)
                        {
                            // A latitude field that starts with # is stored as an empty string.
                            // Longitude, height and GPS time are kept as raw text.
                            if (values[37].StartsWith("#"))
                            {
                                adiGpsData.GpsLat = "";
                            }
                            else
                            {
                                adiGpsData.GpsLat = values[37];
                            }
                        }

                        if (values.Length > 38)
                        {
                            adiGpsData.GpsLon = values[38];
                        }

                        if (values.Length > 39)
                        {
                            adiGpsData.GpsHmsl = values[39];
                        }

                        if (values.Length > 40)
                        {
                            adiGpsData.GpsTimestamp = values[40];
                        }



                        // The first accepted row of the file sets the starting operation time and
                        // resets the capacity sum; these fields are shared with AddData.
                        if (adiCsvRawDataList.Count == 0)
                        {
                            operationTimeAtStart = adiData.P16_OperationTime;
                            additionalData.MotorRuntime = 0;
                            lastOutputCapacity = 0;
                        }
                        else
                        {
                            additionalData.MotorRuntime = (ushort)(adiData.P16_OperationTime - operationTimeAtStart);
                            // Example: voltage 50, current 20 and interval 1000 add 50 × 20 × 1 /
                            // 3600 ≈ 0.278 to the total.
                            additionalData.OutputCapacity = adiData.P07_McLinkVoltage * adiData.P08_BatteryCurrent * (additionalData.Intervall / 1000.0 / 3600.0) + lastOutputCapacity;
                            lastOutputCapacity = additionalData.OutputCapacity;
                        }

                        // Height is integrated only while vertical velocity is positive and
                        // apparent power exceeds 500; otherwise the last sum carries on. Example:
                        // velocity 2.5 with interval 200 adds 2.5 × 200 / 1000 = 0.5.
                        if (additionalData.VerticalVelocityIndicator > 0 & additionalData.ApparentPower > 500)
                        {
                            lastAboveGroundLevelA3 += additionalData.VerticalVelocityIndicator * additionalData.Intervall / 1000;
                            additionalData.AboveGroundLevelA3 = lastAboveGroundLevelA3;
                        }

                        else
                        {
                            additionalData.AboveGroundLevelA3 = lastAboveGroundLevelA3;
                        }


                        AdiCsvRawData adiCsvRawData = new AdiCsvRawData();
                        adiCsvRawData.AdiData = adiData;
                        adiCsvRawData.AddData = additionalData;
                        adiCsvRawData.GpsData = adiGpsData;
                        adiCsvRawDataList.Add(adiCsvRawData);
                    }
                }
                return adiCsvRawDataList;
            }
        }


        /// <summary>
        /// Starts importing a file written by ExportToCsv on importWorkerTraceCsv and returns at
        /// once; TraceCsvImportDone signals the end.
        /// </summary>
        public void ImportTraceCsv(string filename)
        {
            importWorkerTraceCsv.RunWorkerAsync(filename);
        }

        /// <summary>
        /// Records are appended to the current list, not replacing it, with no retiming and no gap
        /// filling. The table is then built at once, on the worker thread.
        /// </summary>
        private void importWorkerTraceCsv_DoWork(object sender, DoWorkEventArgs e)
        {
            List<AdiChannelData> adiChannelDataList;
            string file = (string)e.Argument;

            if (!String.IsNullOrEmpty(file))
            {
                adiChannelDataList = LoadTraceExportCsv(file);

                if (adiChannelDataList != null)
                {
                    deviceDataList.AddRange(adiChannelDataList);
                    GetTimeSpan();
                    newArray = GetChannelDataArray(deviceDataList);
                }
                else
                {
                    // Reached when the header check fails. An exception during parsing goes to the
                    // completed handler instead.
                    ShowError(new TracefileNotReadableException(file));
                }
            }
        }

        /// <summary>
        /// Reports the innermost exception, if any, then raises TraceCsvImportDone in every case.
        /// </summary>
        private void importWorkerTraceCsv_RunWorkerCompleted(object sender, RunWorkerCompletedEventArgs e)
        {
            if (e.Error != null)
            {
                ShowError(e.Error.GetBaseException());
            }

            TraceCsvImportDone();

        }


        /// <summary>
        /// Reads the ExportToCsv format back into channel records, or returns null when the first
        /// line does not start with DeviceNr. Columns are read by fixed index 0 to 49, so each data
        /// line needs at least 50 fields; a shorter one throws and ends the import through the
        /// worker's error path. Values that fail to parse become 0. Interval and running values are
        /// not exported, so AddData keeps defaults with Intervall 0, and GpsData stays null.
        /// </summary>
        private List<AdiChannelData> LoadTraceExportCsv(string filename)
        {
            StreamReader streamReader = new StreamReader(filename);
            string content = streamReader.ReadToEnd();
            streamReader.Close();
            string[] lines = content.Split(new[] { Environment.NewLine }, StringSplitOptions.RemoveEmptyEntries);

            if (!(lines[0].Substring(0, 8) == "DeviceNr")) return null;

            List<AdiChannelData> adiChannelDataList = new List<AdiChannelData>();

            byte valueByte;
            int valueInt;
            uint valueUint;
            ushort valueUshort;
            DateTime valueDateTime;
            double valueDouble;


            for (int i = 1; i <= lines.GetUpperBound(0); i++)
            {
                string[] values = lines[i].Split(';');


                AdiData adiData = new AdiData();
                AdditionalData additionalData = new AdditionalData();
                additionalData.Intervall = 0;

                // TimeStamp holds only a time of day, so the parsed value falls on the date that
                // DateTime.TryParse supplies for such text, which is the current date.
                DateTime.TryParse(values[1], out valueDateTime);
                adiData.Timestamp = valueDateTime;

                byte.TryParse(values[2], out valueByte);
                adiData.P01_SourceAdress = valueByte;

                byte.TryParse(values[3], out valueByte);
                adiData.P02_TargetAdress = valueByte;

                byte.TryParse(values[4], out valueByte);
                adiData.P03_TelegramLength = valueByte;

                byte.TryParse(values[5], out valueByte);
                adiData.P04_TelegramId = valueByte;

                byte.TryParse(values[6], out valueByte);
                adiData.P05_Reserved = valueByte;

                int.TryParse(values[7], out valueInt);
                adiData.P06_PwmValue = (ushort)valueInt;

                double.TryParse(values[8], out valueDouble);
                adiData.P07_McLinkVoltage = valueDouble;

                double.TryParse(values[9], out valueDouble);
                adiData.P08_BatteryCurrent = valueDouble;

                int.TryParse(values[10], out valueInt);
                adiData.P09_MotorRpm = (ushort)valueInt;

                byte.TryParse(values[11], out valueByte);
                adiData.P10_TempBattery = valueByte;

                byte.TryParse(values[12], out valueByte);
                adiData.P11_TempMotor = valueByte;

                byte.TryParse(values[13], out valueByte);
                adiData.P12_TempController = valueByte;


                int.TryParse(values[14], out valueInt);
                adiData.P13_BmsStatusword = (ushort)valueInt;


                double.TryParse(values[15], out valueDouble);
                adiData.P14_MotorCurrent = valueDouble;

                double.TryParse(values[16], out valueDouble);
                adiData.P15_BatteryCapacity = valueDouble;


                int.TryParse(values[17], out valueInt);
                adiData.P16_OperationTime = (ushort)valueInt;

                ushort.TryParse(values[18], out valueUshort);
                adiData.StatusWord = valueUshort;

                byte.TryParse(values[19], out valueByte);
                adiData.P19_ErrorByte = valueByte;

                byte.TryParse(values[20], out valueByte);
                adiData.P20_Reserved = valueByte;

                byte.TryParse(values[21], out valueByte);
                adiData.P21_Throttle = valueByte;


                int.TryParse(values[22], out valueInt);
                adiData.P22_TorqueSensor = (ushort)valueInt;

                uint.TryParse(values[23], out valueUint);
                adiData.ErrorwordMC300 = valueUint;

                uint.TryParse(values[24], out valueUint);
                adiData.WarnwordMC300 = valueUint;

                uint.TryParse(values[25], out valueUint);
                adiData.ErrorwordBms01 = valueUint;

                uint.TryParse(values[26], out valueUint);
                adiData.ErrorwordBms02 = valueUint;

                uint.TryParse(values[27], out valueUint);
                adiData.ErrorwordBms03 = valueUint;

                uint.TryParse(values[28], out valueUint);
                adiData.ErrorwordBms04 = valueUint;

                uint.TryParse(values[29], out valueUint);
                adiData.ErrorwordBms05 = valueUint;

                uint.TryParse(values[30], out valueUint);
                adiData.ErrorwordBms06 = valueUint;

                uint.TryParse(values[31], out valueUint);
                adiData.ErrorwordBms07 = valueUint;

                uint.TryParse(values[32], out valueUint);
                adiData.ErrorwordBms08 = valueUint;

                // The MC columns are empty where the trace was recorded without control data.
                ControlData controlData = null;
                if (ushort.TryParse(values[33], out valueUshort))
                {
                    controlData = new ControlData();
                    controlData.McSetpoint = valueUshort;
                    byte.TryParse(values[34], out valueByte);
                    controlData.McTorque = valueByte;
                    byte.TryParse(values[35], out valueByte);
                    controlData.McValue1 = valueByte;
                    byte.TryParse(values[36], out valueByte);
                    controlData.McValue2 = valueByte;
                    byte.TryParse(values[37], out valueByte);
                    controlData.McValue3 = valueByte;
                    byte.TryParse(values[38], out valueByte);
                    controlData.McValue4 = valueByte;
                }

                ushort.TryParse(values[39], out valueUshort);
                adiData.AdiTxCnt = valueUshort;
                ushort.TryParse(values[40], out valueUshort);
                adiData.AdiRxCnt = valueUshort;
                ushort.TryParse(values[41], out valueUshort);
                adiData.BmsTxCnt = valueUshort;
                ushort.TryParse(values[42], out valueUshort);
                adiData.BmsRxCnt = valueUshort;

                byte.TryParse(values[43], out valueByte);
                adiData.TempMotorCalc = valueByte;
                byte.TryParse(values[44], out valueByte);
                adiData.Temp1Motor = valueByte;
                byte.TryParse(values[45], out valueByte);
                adiData.Temp2Motor = valueByte;
                byte.TryParse(values[46], out valueByte);
                adiData.TempSteller1 = valueByte;
                byte.TryParse(values[47], out valueByte);
                adiData.TempSteller2 = valueByte;
                byte.TryParse(values[48], out valueByte);
                adiData.TeachReq = valueByte;
                byte.TryParse(values[49], out valueByte);
                adiData.FrgDelay = valueByte;

                AdiChannelData adiChannelData = new AdiChannelData();
                // ChannelNr is parsed last, straight into the field through out, and an unparsable
                // value gives 0. ChannelNr must stay a field for this out argument to compile.
                byte.TryParse(values[0], out adiChannelData.ChannelNr);
                adiChannelData.AdiData = adiData;
                adiChannelData.AddData = additionalData;
                adiChannelData.CData = controlData;
                adiChannelDataList.Add(adiChannelData);
            }
            return adiChannelDataList;
        }





        /// <summary>
        /// Spreads rows that share one logged timestamp over the following second, using their
        /// interval column. Consecutive rows with equal timestamps form a group, and each row gets
        /// the running sum of the group's intervals added. When the intervals total 1000 ms or
        /// more, the excess over 999 is subtracted, so the group ends 999 ms after its logged
        /// timestamp. Timestamps change in place and the same list is returned; the list must not
        /// be empty.
        /// </summary>
        private List<AdiCsvRawData> CalcTimeStamp(List<AdiCsvRawData> rawData)
        {
            DateTime previousTimer = rawData[0].AdiData.Timestamp;

            DateTime currentTimer;
            int intervallSum = rawData[0].AddData.Intervall;
            int totalTimeSpan;
            int indexSetItem = 0;
            int tolerance;
            int totalTimeSpanMinusOffset;

            // One step past the last row closes the last group like a change of second.
            for (int i = 1; i <= rawData.Count; i++)
            {
                currentTimer = i < rawData.Count ? rawData[i].AdiData.Timestamp : DateTime.MaxValue;

                // The comparison uses the unchanged timestamp of row i, because only rows before i
                // have been shifted so far.
                if (currentTimer == previousTimer)
                {
                    intervallSum += rawData[i].AddData.Intervall;
                    continue;
                }

                previousTimer = currentTimer;

                totalTimeSpan = intervallSum;
                // Example: three rows logged at 10:00:05 with intervals of 400 each sum to 1200,
                // so tolerance is 201 and they become 10:00:05.199, .599 and .999. Two rows with
                // 300 each sum to 600, so tolerance is 0 and they become .300 and .600.
                if (totalTimeSpan >= toleranceTime)
                {
                    tolerance = (totalTimeSpan - 999);
                }
                else
                {
                    tolerance = 0;
                }

                int totalTimeSpanMinusOffsetcumm = 0;

                for (int j = indexSetItem; j < i; j++)
                {
                    totalTimeSpanMinusOffsetcumm += rawData[j].AddData.Intervall;
                    totalTimeSpanMinusOffset = totalTimeSpanMinusOffsetcumm - tolerance;
                    rawData[j].AdiData.Timestamp = rawData[j].AdiData.Timestamp.AddMilliseconds(totalTimeSpanMinusOffset);
                }

                // Row i opens the next group with its own interval; at the sentinel step no row is
                // left.
                intervallSum = i < rawData.Count ? rawData[i].AddData.Intervall : 0;
                indexSetItem = i;
            }

            return rawData;
        }

        /// <summary>
        /// Merges two time-ordered lists into one list ordered by timestamp, tagging records from
        /// data1 as channel 1 and records from data2 as channel 2. On equal timestamps channel 1
        /// goes first. When one list runs out, its index stays on its last row and the rest of the
        /// other list is copied to the end. Both lists must hold at least one row.
        /// </summary>
        private List<AdiChannelData> MergeData(List<AdiCsvRawData> data1, List<AdiCsvRawData> data2)
        {
            int index1 = 0;
            int index2 = 0;
            long timeStamp1;
            long timeStamp2;
            bool writeCompleted1 = false;
            bool writeCompleted2 = false;

            List<AdiChannelData> adiChannelDataListComplete = new List<AdiChannelData>();


            do
            {
                timeStamp1 = data1[index1].AdiData.Timestamp.Ticks;
                timeStamp2 = data2[index2].AdiData.Timestamp.Ticks;


                // Because & binds tighter than |, this takes channel 1 when its timestamp is not
                // later and it is not finished, or whenever channel 2 is finished. Example:
                // channel 1 at 0 and 100 with channel 2 at 50 and 100 gives 1@0, 2@50, 1@100,
                // 2@100.
                if (((timeStamp1 < timeStamp2) | (timeStamp1 == timeStamp2)) & writeCompleted1 == false | writeCompleted2 == true)
                {
                    AdiChannelData adiChannelData = new AdiChannelData();
                    adiChannelData.ChannelNr = 1;
                    adiChannelData.AdiData = data1[index1].AdiData;
                    adiChannelData.AddData = data1[index1].AddData;
                    adiChannelData.GpsData = data1[index1].GpsData;
                    adiChannelDataListComplete.Add(adiChannelData);

                    if (index1 < data1.Count - 1)
                    {
                        index1++;
                    }
                    else
                    {
                        writeCompleted1 = true;
                    }
                }

                else if (((timeStamp1 > timeStamp2) | (timeStamp1 == timeStamp2) & writeCompleted1 == true) & writeCompleted2 == false | writeCompleted1 == true)
                {
                    AdiChannelData adiChannelData = new AdiChannelData();
                    adiChannelData.ChannelNr = 2;
                    adiChannelData.AdiData = data2[index2].AdiData;
                    adiChannelData.AddData = data2[index2].AddData;
                    adiChannelData.GpsData = data2[index2].GpsData;
                    adiChannelDataListComplete.Add(adiChannelData);

                    if (index2 < data2.Count - 1)
                    {
                        index2++;
                    }
                    else
                    {
                        writeCompleted2 = true;
                    }
                }


            }
            while (!(writeCompleted1 == true & writeCompleted2 == true));
            return adiChannelDataListComplete;
        }

        /// <summary>
        /// Checks a raw log line for LoadCsv and returns a number that the caller compares with 21,
        /// 84 and 85. A trailing semicolon is dropped, then the line is split, and fewer than 22
        /// fields give 0. Otherwise it scans from field 0 to the third-last field and returns the
        /// index of the first field that is empty or that CheckValidChar rejects; if there is none,
        /// it returns the index of the last field. Example: 86 clean fields return 85, while an
        /// empty field 5 returns 5 and the line is skipped.
        /// </summary>
        private int CheckDataRowItems(string rowdata)
        {

            string rowstr;

            if (rowdata.EndsWith(";"))
            {
                rowstr = rowdata.Substring(0, rowdata.Length - 1);
            }
            else
            {
                rowstr = rowdata;
            }

            var fields = rowstr.Split(';');

            if (!(fields.GetUpperBound(0) == 84) & (fields.GetUpperBound(0) < 21))
            {
                return 0;
            }

            for (int i = 0; i < fields.GetUpperBound(0) - 1; i++)
            {

                if (String.IsNullOrEmpty(fields[i]) | !(CheckValidChar(fields[i])))
                {
                    if (i < 21)
                    {
                        return i;
                    }
                    if (i >= 21 & i <= 83)
                    {
                        return i;
                    }
                    if (i == 84)
                    {
                        return i;
                    }

                }

            }
            return fields.GetUpperBound(0);
        }

        /// <summary>
        /// Accepts digits, letters and the characters ; , - . : space and +. It checks every
        /// character except the last, so an empty or one-character text always passes. Example:
        /// "12.5" passes, and "1#5" fails on the #.
        /// </summary>
        private bool CheckValidChar(string checkstring)
        {
            char semicolon = ';';
            char komma = ',';
            char minus = '-';
            char punkt = '.';
            char colon = ':';
            char whitespace = ' ';
            char plus = '+';
            char exp = 'E';

            for (int i = 0; i < checkstring.Length - 1; i++)
            {
                if (!char.IsDigit(checkstring[i]) & !char.IsLetter(checkstring[i]) &
                    (checkstring[i] != semicolon) & (checkstring[i] != komma) &
                    (checkstring[i] != minus) & (checkstring[i] != punkt) &
                    (checkstring[i] != colon) & (checkstring[i] != whitespace) &
                    (checkstring[i] != plus) & (checkstring[i] != exp))

                {
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Sets timespan from the current list. Each channel's timestamps go to its own
        /// TimeSpanFrequency. When both report a positive Time, the result is their mean, rounded
        /// by the half-to-even default of Math.Round; otherwise channel 1's value is used alone,
        /// even when only channel 2 has records. Example: 100 and 101 give 100.5, which rounds to
        /// 100; 200 and 250 give 225.
        /// </summary>
        private void GetTimeSpan()
        {
            timeSpanFrequency1 = new TimeSpanFrequency();
            timeSpanFrequency2 = new TimeSpanFrequency();


            foreach (var item in deviceDataList)
            {
                // Null entries and records with other channel numbers are left out.
                if (item?.ChannelNr == 1)
                {
                    timeSpanFrequency1.AddTime(item.AdiData.Timestamp);
                }

                if (item?.ChannelNr == 2)
                {
                    timeSpanFrequency2.AddTime(item.AdiData.Timestamp);
                }

            }

            var time1 = timeSpanFrequency1.Time;
            var time2 = timeSpanFrequency2.Time;

            if (time1 > 0 & time2 > 0)
            {
                timespan = (int)Math.Round(((time1 + time2) / 2.0));
            }
            else
            {
                timespan = time1;
            }


        }

        private int GetTimeSpan(List<AdiCsvRawData> rawDataList)
        {
            TimeSpanFrequency timeSpanFrequency = new TimeSpanFrequency();

            foreach (var item in rawDataList)
            {
                timeSpanFrequency.AddTime(item.AdiData.Timestamp);
            }
            return timeSpanFrequency.Time;
        }


        private void SaveAdiChanelDataGK(AdiChannelData[,] data, string filename)
        {
            sbCsv = new StringBuilder();
            sbCsv.Append("Channel 1");
            sbCsv.Append(";");
            sbCsv.Append("Channel 2");
            sbCsv.Append(";");

            sbCsv.Append(Environment.NewLine);

            for (int i = 0; i < data.GetUpperBound(0); i++)
            {
                if (data[i, 0] != null)
                {
                    sbCsv.Append(data[i, 0].AdiData.Timestamp.ToString("hh:mm:ss.fff"));
                }
                else
                {
                    sbCsv.Append("0");
                }
                sbCsv.Append(";");
                if (data[i, 1] != null)
                {
                    sbCsv.Append(data[i, 1].AdiData.Timestamp.ToString("hh:mm:ss.fff"));
                }
                else
                {
                    sbCsv.Append("0");
                }
                sbCsv.Append(";");

                sbCsv.Append(Environment.NewLine);

            }

            try
            {

                StreamWriter writer = new StreamWriter(filename, false, Encoding.UTF8);

                writer.Write(sbCsv.ToString());

            }

            catch (Exception)
            {

            }


        }

        private void SaveAdiChanelDataGK1(List<AdiChannelData> data)
        {
            sbCsv = new StringBuilder();
            sbCsv.Append("TimeStamp");
            sbCsv.Append(";");
            sbCsv.Append("Channel");
            sbCsv.Append(";");
            sbCsv.Append(Environment.NewLine);

            for (int i = 0; i < data.Count(); i++)
            {
                sbCsv.Append(data[i].AdiData.Timestamp.ToString("hh:mm:ss.fff"));
                sbCsv.Append(";");
                sbCsv.Append(data[i].ChannelNr);
                sbCsv.Append(";");

                sbCsv.Append(Environment.NewLine);
            }

            try
            {
                string filename = @"C:/_Data/AdiDataGK1.csv";
                StreamWriter writer = new StreamWriter(filename, false, Encoding.UTF8);

                writer.Write(sbCsv.ToString());

            }

            catch (Exception)
            {

            }


        }

        public delegate void ShowErrorMessage(Exception ex);
    }


}
