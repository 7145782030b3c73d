/*
 * Keeps an error byte and exposes each of its eight bits as a read-only flag. Writing ErrorByte
 * stores the byte and then calls ExtractErrorBits, which gets a bool array from
 * OwnConvert.BitsToBooleanArray and copies entries 0 to 7 into the flags. No other path changes
 * them.
 */
using Shared.Helper;
using System;

namespace Shared.Model
{
    [Serializable]
    public class AdiErrorByte
    {
        // ====================================
        // Felder 
        // ====================================

        private byte errorByte;

        /// <summary>
        /// Decoded flags that start false, matching errorByte 0. Only ExtractErrorBits writes them,
        /// through the private setters.
        /// </summary>
        private bool bit00_LowVoltage;
        private bool bit01_OvertempAmp;
        private bool bit02_OvertempDrive;
        private bool bit03_OvertempAccu;
        private bool bit04_Overcurrent;
        private bool bit05_ShutOff;
        private bool bit06_EnableExternal;
        private bool bit07_ThrottleNotAtMin;

        // ====================================
        // Properties 
        // ====================================

        public byte ErrorByte
        {
            get { return errorByte; }
            set
            {
                // The field must be assigned before ExtractErrorBits runs, because that method
                // reads ErrorByte rather than its parameter.
                errorByte = value;
                ExtractErrorBits(value);
            }
        }

        public bool Bit00_LowVoltage
        {
            get { return bit00_LowVoltage; }
            // The private setter keeps callers from setting a flag out of step with ErrorByte.
            private set { bit00_LowVoltage = value; }
        }

        public bool Bit01_OvertempAmp
        {
            get { return bit01_OvertempAmp; }
            private set { bit01_OvertempAmp = value; }
        }

        public bool Bit02_OvertempDrive
        {
            get { return bit02_OvertempDrive; }
            private set { bit02_OvertempDrive = value; }
        }

        public bool Bit03_OvertempAccu
        {
            get { return bit03_OvertempAccu; }
            private set { bit03_OvertempAccu = value; }
        }

        public bool Bit04_Overcurrent
        {
            get { return bit04_Overcurrent; }
            private set { bit04_Overcurrent = value; }
        }

        public bool Bit05_ShutOff
        {
            get { return bit05_ShutOff; }
            private set { bit05_ShutOff = value; }
        }

        public bool Bit06_EnableExternal
        {
            get { return bit06_EnableExternal; }
            private set { bit06_EnableExternal = value; }
        }

        public bool Bit07_ThrottleNotAtMin
        {
            get { return bit07_ThrottleNotAtMin; }
            private set { bit07_ThrottleNotAtMin = value; }
        }

        #region Konvertierung
        // ====================================
        // Konvertierung
        // ====================================
        /// <summary>
        /// Zerlegt das Fehlerbyte in Einzelbits
        /// </summary>
        /// <param name="value">Eingangsparameter als byte</param>
        private void ExtractErrorBits(byte value)
        {
            bool[] bits;
            // The byte is widened to ushort before conversion. The indexing below needs the
            // returned array to hold at least eight entries.
            bits = OwnConvert.BitsToBooleanArray((ushort)ErrorByte);

            // Each flag takes the array entry of the same index, so the bit numbering follows
            // whatever order BitsToBooleanArray uses.
            Bit00_LowVoltage = bits[0];
            Bit01_OvertempAmp = bits[1];
            Bit02_OvertempDrive = bits[2];
            Bit03_OvertempAccu = bits[3];
            Bit04_Overcurrent = bits[4];
            Bit05_ShutOff = bits[5];
            Bit06_EnableExternal = bits[6];
            Bit07_ThrottleNotAtMin = bits[7];
        }
        #endregion
    }
}
