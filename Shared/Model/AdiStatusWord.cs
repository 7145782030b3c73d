/*
 * Keeps a 16-bit status word and exposes each of its bits as a read-only flag. Setting StatusWord
 * stores the value and calls ExtractStatusBits, which gets a bool array from
 * OwnConvert.BitsToBooleanArray and copies entries 0 to 15 into the sixteen flags. AdiData owns
 * one instance, writes it through its own StatusWord setter and hands the same object out through
 * StatusBits.
 */
using Shared.Helper;
using System;

namespace Shared.Model
{
    [Serializable]
    public class AdiStatusWord
    {
        /// <summary>
        /// Raw word last written. A new instance holds 0 with all flags false, so the two agree
        /// from the start.
        /// </summary>
        private ushort statusWord;
        /// <summary>
        /// Decoded flags, written only by ExtractStatusBits through the private setters, so they
        /// follow the last write to statusWord.
        /// </summary>
        private bool bit00_Enable;
        private bool bit01_RemoteControl;
        private bool bit02_Button;
        private bool bit03_Reverse;
        private bool bit04_Livebit;
        private bool bit05_BmsLimit;
        private bool bit06_StatusPinF3;
        private bool bit07_StatusPinF4;
        private bool bit08_QStop;
        private bool bit09_Start;
        private bool bit10_Brake;
        private bool bit11_StopOnPos;
        private bool bit12_SpeedControl;
        private bool bit13_GeneratorOperation;
        private bool bit14_MotorposReached;
        private bool bit15_ErrorQuit;

        public ushort StatusWord
        {
            get { return statusWord; }
            // The setter is public, so code holding this object through AdiData.StatusBits can
            // write here. That refreshes the flags but not AdiData's own copy of the word.
            set
            {
                // The field is stored before decoding, so StatusWord already returns the new value
                // when ExtractStatusBits runs.
                statusWord = value;
                ExtractStatusBits(value);
            }
        }

        // ====================================
        // Properties 
        // ====================================

        public bool Bit00_Enable
        {
            get { return bit00_Enable; }
            // Private setters keep every flag tied to the last StatusWord write.
            private set { bit00_Enable = value; }
        }

        public bool Bit01_RemoteControl
        {
            get { return bit01_RemoteControl; }
            private set { bit01_RemoteControl = value; }
        }

        public bool Bit02_Button
        {
            get { return bit02_Button; }
            private set { bit02_Button = value; }
        }

        public bool Bit03_Reverse
        {
            get { return bit03_Reverse; }
            private set { bit03_Reverse = value; }
        }

        public bool Bit04_Livebit
        {
            get { return bit04_Livebit; }
            private set { bit04_Livebit = value; }
        }

        public bool Bit05_BmsLimit
        {
            get { return bit05_BmsLimit; }
            private set { bit05_BmsLimit = value; }
        }

        public bool Bit06_StatusPinF3
        {
            get { return bit06_StatusPinF3; }
            private set { bit06_StatusPinF3 = value; }
        }

        public bool Bit07_StatusPinF4
        {
            get { return bit07_StatusPinF4; }
            private set { bit07_StatusPinF4 = value; }
        }

        public bool Bit08_QStop
        {
            get { return bit08_QStop; }
            private set { bit08_QStop = value; }
        }

        public bool Bit09_Start
        {
            get { return bit09_Start; }
            private set { bit09_Start = value; }
        }

        public bool Bit10_Brake
        {
            get { return bit10_Brake; }
            private set { bit10_Brake = value; }
        }

        public bool Bit11_StopOnPos
        {
            get { return bit11_StopOnPos; }
            private set { bit11_StopOnPos = value; }
        }

        public bool Bit12_SpeedControl
        {
            get { return bit12_SpeedControl; }
            private set { bit12_SpeedControl = value; }
        }

        public bool Bit13_GeneratorOperation
        {
            get { return bit13_GeneratorOperation; }
            private set { bit13_GeneratorOperation = value; }
        }

        public bool Bit14_MotorposReached
        {
            get { return bit14_MotorposReached; }
            private set { bit14_MotorposReached = value; }
        }

        public bool Bit15_ErrorQuit
        {
            get { return bit15_ErrorQuit; }
            private set { bit15_ErrorQuit = value; }
        }


        #region Konvertierung
        // ====================================
        // Konvertierung
        // ====================================
        /// <summary>
        /// Zerlegt das Statuswort in Einzelbits
        /// </summary>
        /// <param name="StatusWord">Eingangsparamter als ushort</param>
        private void ExtractStatusBits(ushort StatusWord)
        {
            // The parameter named StatusWord hides the property here, so the bits come from the
            // passed value, which equals the field just stored.
            bool[] bits;
            // Indexing up to 15 below requires the returned array to hold at least sixteen
            // entries.
            bits = OwnConvert.BitsToBooleanArray(StatusWord);

            // Flag n takes entry n, so which bit of the word it reflects follows the converter's
            // ordering.
            Bit00_Enable = bits[0];
            Bit01_RemoteControl = bits[1];
            Bit02_Button = bits[2];
            Bit03_Reverse = bits[3];
            Bit04_Livebit = bits[4];
            Bit05_BmsLimit = bits[5];
            Bit06_StatusPinF3 = bits[6];
            Bit07_StatusPinF4 = bits[7];
            Bit08_QStop = bits[8];
            Bit09_Start = bits[9];
            Bit10_Brake = bits[10];
            Bit11_StopOnPos = bits[11];
            Bit12_SpeedControl = bits[12];
            Bit13_GeneratorOperation = bits[13];
            Bit14_MotorposReached = bits[14];
            // All sixteen flags are rewritten on each set, so no flag keeps a value from an
            // earlier word.
            Bit15_ErrorQuit = bits[15];
        }
        #endregion

    }


}
