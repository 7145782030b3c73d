/*
 * Keeps a list of BmsData samples and writes it out in two ways. Save writes a version byte, the
 * cell count and the list, in that order, with BinaryFormatter, and Load reads them back in the
 * same order. ExportToCsv gives the file name to a BackgroundWorker, which builds a
 * semicolon-separated table by reflection. AddData, Save and the export lock the list, so samples
 * can still be added from another thread while a file is written. Save and Load report read and
 * write failures to the ShowError callback instead of throwing; export failures reach ShowError
 * through RunWorkerCompleted.
 */
using Shared.Helper;
using Shared.Model;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.Serialization.Formatters.Binary;
using System.Text;

namespace BmsTrace
{
    /// <summary>
    /// Recorded BMS samples: saved and loaded as .bmt with a version marker, exported to CSV.
    /// </summary>
    public class BmsTraceData
    {
        /// <summary>
        /// Save writes this first in every .bmt file, and Load refuses a file whose first value
        /// differs. Changing what Save writes after it therefore calls for a new value here.
        /// </summary>
        private const byte traceVersion = 1;

        /// <summary>
        /// Load assigns a new list to this field. AddData, Save and the export lock whichever list
        /// object the field holds at that moment.
        /// </summary>
        public List<BmsData> bmsData;

        /// <summary>
        /// Number of cells the BMS reports (parameter 21); the CSV export holds the cells up to it.
        /// </summary>
        public int NrOfCells { get; set; }

        public Action<Exception> ShowError;

        private BackgroundWorker exportWorker;

        public BmsTraceData(Action<Exception> showError)
        {
            bmsData = new List<BmsData>();
            ShowError = showError;
            // There is one worker per instance. Calling RunWorkerAsync again while an earlier
            // export is still running throws InvalidOperationException.
            exportWorker = new BackgroundWorker();
            exportWorker.DoWork += new DoWorkEventHandler(exportWorker_DoWork);
            exportWorker.RunWorkerCompleted += new RunWorkerCompletedEventHandler(exportWorker_RunWorkerCompleted);
        }

        public void AddData(BmsData data)
        {
            lock (bmsData)
            {
                bmsData.Add(data);
            }
        }

        /// <summary>
        /// Returns false when the file cannot be written; the error goes to ShowError.
        /// </summary>
        public bool Save(string filename)
        {
            try
            {
                using (Stream stream = File.Open(filename, FileMode.Create))
                {
                    BinaryFormatter bformatter = new BinaryFormatter();

                    // Load casts each value back in this same order (byte, int, list), so these
                    // three calls must not be reordered.
                    bformatter.Serialize(stream, traceVersion);
                    bformatter.Serialize(stream, NrOfCells);
                    lock (bmsData)
                    {
                        bformatter.Serialize(stream, bmsData);
                    }
                }
            }
            catch (Exception ex)
            {
                ShowError(ex);
                return false;
            }
            return true;
        }

        public void Load(string filename)
        {
            try
            {
                using (Stream stream = File.Open(filename, FileMode.Open))
                {
                    BinaryFormatter bformatter = new BinaryFormatter();
                    bformatter.Binder = new AdiTrace.TraceBinder(typeof(List<BmsData>), typeof(BmsData));

                    byte fileVersion = (byte)bformatter.Deserialize(stream);
                    // A version mismatch is reported, and Load returns before NrOfCells or bmsData
                    // change, so the data held before the call stays as it was.
                    if (fileVersion != traceVersion)
                    {
                        ShowError(new TraceVersionUnsupportedException(filename));
                        return;
                    }
                    NrOfCells = (int)bformatter.Deserialize(stream);
                    bmsData = (List<BmsData>)bformatter.Deserialize(stream);
                }
            }
            catch (Exception)
            {
                // Every failure lands here, including an I/O error or a failed cast. It is
                // reported as a not-readable file named after the path, and the original exception
                // is not passed on.
                ShowError(new TracefileNotReadableException(filename));
            }
        }

        public void ExportToCsv(string filename)
        {
            // Returns at once and the file is written later on a pool thread. A caller that reads
            // the file must wait for it, as the BMS export test does by polling.
            exportWorker.RunWorkerAsync(filename);
        }

        private void exportWorker_DoWork(object sender, DoWorkEventArgs e)
        {
            // Every value property of BmsData in declaration order, the cells above NrOfCells and
            // the bit arrays (their words are exported) left out.
            var columns = typeof(BmsData).GetProperties(BindingFlags.Public | BindingFlags.Instance)
                .Where(p => !p.PropertyType.IsArray)
                .Where(p => !p.Name.StartsWith("U_Cell_") || int.Parse(p.Name.Substring(7)) <= NrOfCells)
                .ToList();

            StringBuilder sbCsv = new StringBuilder();
            sbCsv.Append(string.Join(";", columns.Select(p => p.Name)));
            sbCsv.Append(Environment.NewLine);

            lock (bmsData)
            {
                foreach (var item in bmsData)
                {
                    foreach (var column in columns)
                    {
                        object value = column.GetValue(item);
                        // A DateTime keeps only its time to the millisecond (10:00:00.000 for 10
                        // o'clock), and the date is lost. Other values use their default ToString,
                        // and a null adds nothing. Each field, the last included, is followed by
                        // ";", while the header line has none at its end.
                        sbCsv.Append(value is DateTime time ? time.ToString("HH:mm:ss.fff") : value);
                        sbCsv.Append(";");
                    }
                    sbCsv.Append(Environment.NewLine);
                }
            }

            // The whole table is built first, then the file is overwritten in UTF-8. An exception
            // thrown here or above ends up in e.Error.
            using (StreamWriter writer = new StreamWriter((string)e.Argument, false, Encoding.UTF8))
            {
                writer.Write(sbCsv.ToString());
            }
        }

        private void exportWorker_RunWorkerCompleted(object sender, RunWorkerCompletedEventArgs e)
        {
            if (e.Error != null)
            {
                // Reports the innermost exception instead of the wrapper, if there is one.
                ShowError(e.Error.GetBaseException());
            }
        }
    }
}
