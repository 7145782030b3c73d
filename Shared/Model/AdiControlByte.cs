/*
 * Holds one control byte and keeps eight boolean flags decoded from it. Writing ControlByte stores
 * the raw value and then calls ExtractControlBits, which splits it with
 * OwnConvert.BitsToBooleanArray and assigns the first eight entries to the Bit properties. The
 * flags have private setters, so that setter is the only way to change them, and they stay in step
 * with the stored byte.
 */
namespace Shared.Model
{
    using System;
    using Shared.Helper;

    /// <summary>
    /// Field serialization stores the raw byte and all eight flag fields, so a deserialized
    /// instance keeps them without running the ControlByte setter.
    /// </summary>
    [Serializable]
    public class AdiControlByte
    {
        private byte controlByte;

        public byte ControlByte
        {
            set
            {
                this.controlByte = value;
                // Decoding runs on every write and overwrites all eight flags, so no flag keeps a
                // value from an earlier byte.
                ExtractControlBits(value);
            }
            get
            {
                return this.controlByte;
            }
        }

        /// <summary>
        /// These stay false, the default for bool, until ControlByte is first set.
        /// </summary>
        private bool bit00_Enable;
        private bool bit01_RemoteControl;
        private bool bit02_Button;
        private bool bit03_Spare;
        private bool bit04_Livebit;
        private bool bit05_BmsLimit;
        private bool bit06_StatusPinF3;
        private bool bit07_StatusPinF4;

        public bool Bit00_Enable
        {
            get
            {
                return this.bit00_Enable;
            }
            private set
            {
                this.bit00_Enable = value;
            }
        }

        public bool Bit01_RemoteControl
        {
            get
            {
                return this.bit01_RemoteControl;
            }
            private set
            {
                this.bit01_RemoteControl = value;
            }
        }

        public bool Bit02_Button
        {
            get
            {
                return this.bit02_Button;
            }
            private set
            {
                this.bit02_Button = value;
            }
        }

        public bool Bit03_Spare
        {
            get
            {
                return this.bit03_Spare;
            }
            private set
            {
                this.bit03_Spare = value;
            }
        }

        public bool Bit04_Livebit
        {
            get
            {
                return this.bit04_Livebit;
            }
            private set
            {
                this.bit04_Livebit = value;
            }
        }

        public bool Bit05_BmsLimit
        {
            get
            {
                return this.bit05_BmsLimit;
            }
            private set
            {
                this.bit05_BmsLimit = value;
            }
        }

        public bool Bit06_StatusPinF3
        {
            get
            {
                return this.bit06_StatusPinF3;
            }
            private set
            {
                this.bit06_StatusPinF3 = value;
            }
        }

        public bool Bit07_StatusPinF4
        {
            get
            {
                return this.bit07_StatusPinF4;
            }
            private set
            {
                this.bit07_StatusPinF4 = value;
            }
        }

        private void ExtractControlBits(byte ControlByte)
        {
            // Widening the byte to ushort zero-fills the high half, so 0xFF becomes 0x00FF. The
            // helper's array must have at least eight entries for indexes 0 to 7.
            bool[] controlBits = OwnConvert.BitsToBooleanArray((ushort)ControlByte);
            // Entries map in order, from entry 0 to Bit00_Enable through entry 7 to
            // Bit07_StatusPinF4.
            this.Bit00_Enable = controlBits[0];
            this.Bit01_RemoteControl = controlBits[1];
            this.Bit02_Button = controlBits[2];
            this.Bit03_Spare = controlBits[3];
            this.Bit04_Livebit = controlBits[4];
            this.Bit05_BmsLimit = controlBits[5];
            this.Bit06_StatusPinF3 = controlBits[6];
            this.Bit07_StatusPinF4 = controlBits[7];
        }
    }
}
