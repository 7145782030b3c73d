using System;

namespace Shared.Helper
{
    /// <summary>
    /// A trace file that cannot be read; the message is the file's name.
    /// </summary>
    public class TracefileNotReadableException : Exception
    {
        public TracefileNotReadableException(string filename) : base(filename) { }
    }

    /// <summary>
    /// A trace file written in a version this program does not read; the message is the file's name.
    /// </summary>
    public class TraceVersionUnsupportedException : Exception
    {
        public TraceVersionUnsupportedException(string filename) : base(filename) { }
    }
}
