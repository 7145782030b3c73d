using Shared.Model;

namespace AdiTrace
{
    /// <summary>
    /// Raised when a CSV import has finished.
    /// </summary>
    public delegate void CsvImportDoneHandler();

    /// <summary>
    /// Holds one imported CSV row.
    /// </summary>
    public class AdiCsvRawData
    {
        public AdiData AdiData;
        public AdditionalData AddData;
        public AdiGpsData GpsData;
    }

    /// <summary>
    /// Binary serialization requires AdiData, AdditionalData, ControlData and AdiGpsData to be
    /// serializable too.
    /// </summary>
    [System.Serializable]
    public class AdiChannelData
    {
        public byte ChannelNr;
        public AdiData AdiData;
        public AdditionalData AddData;
        public ControlData CData;
        public AdiGpsData GpsData;
    }
}
