using Shared.Model;
using System;
using System.Runtime.Serialization;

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

    /// <summary>
    /// Lets a trace file name only the types a trace is made of, and primitive values such as its
    /// version number, so loading a file from elsewhere creates no object of any other type.
    /// </summary>
    public class TraceBinder : SerializationBinder
    {
        private readonly Type[] allowedTypes;

        public TraceBinder(params Type[] allowedTypes)
        {
            this.allowedTypes = allowedTypes;
        }

        public override Type BindToType(string assemblyName, string typeName)
        {
            Type type = Type.GetType(typeName + ", " + assemblyName);
            if (type == null || !type.IsPrimitive && Array.IndexOf(allowedTypes, type) < 0)
                throw new SerializationException(typeName);
            return type;
        }
    }
}
