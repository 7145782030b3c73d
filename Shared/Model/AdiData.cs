/*
 * Holds one decoded telegram of drive data, plus counters and error words, as settable properties.
 * Two members decode on write: StatusWord and P19_ErrorByte store the raw value and pass it to an
 * AdiStatusWord or AdiErrorByte, which splits it into named bits. Both helpers are created in the
 * constructor and exposed by read-only getters, so readers get the same instances the setters
 * update.
 */
using Shared.Helper;
using System;

namespace Shared.Model
{

    [Serializable]
    public class AdiData
    {
        // ====================================
        // Felder 
        // ====================================

        private byte p19_ErrorByte;
        /// <summary>
        /// Both helper objects are created once in the constructor and never reassigned, so the
        /// setters below can write into them without null checks.
        /// </summary>
        private AdiErrorByte errorBits;

        private ushort statusWord;
        private AdiStatusWord statusBits;


        // ====================================
        // Properties 
        // ====================================

        public DateTime Timestamp { get; set; }
        public byte P01_SourceAdress { get; set; }
        public byte P02_TargetAdress { get; set; }
        public byte P03_TelegramLength { get; set; }
        public byte P04_TelegramId { get; set; }
        public byte P05_Reserved { get; set; }
        public ushort P06_PwmValue { get; set; }

        /// <summary>
        /// Leistungselektronik-Interne Batteriespannung in [V]
        /// </summary>
        public double P07_McLinkVoltage { get; set; }
        public double P08_BatteryCurrent { get; set; }
        public ushort P09_MotorRpm { get; set; }
        public byte P10_TempBattery { get; set; }
        public byte P11_TempMotor { get; set; }
        public byte P12_TempController { get; set; }
        public ushort P13_BmsStatusword { get; set; }
        public double P14_MotorCurrent { get; set; }
        public double P15_BatteryCapacity { get; set; }
        public ushort P16_OperationTime { get; set; }

        public ushort StatusWord
        {
            get { return statusWord; }
            set
            {
                statusWord = value;
                // Stores the raw word both here and in statusBits. Writing directly to
                // StatusBits.StatusWord would update the bits but leave this copy unchanged.
                statusBits.StatusWord = value;
            }
        }

        public byte P19_ErrorByte
        {
            get { return p19_ErrorByte; }
            set
            {
                p19_ErrorByte = value;
                // Same pattern as StatusWord: the raw byte stays here, and errorBits re-derives
                // its eight flags from it.
                errorBits.ErrorByte = value;
            }
        }

        public byte P20_Reserved { get; set; }
        public byte P21_Throttle { get; set; }
        public ushort P22_TorqueSensor { get; set; }

        public uint ErrorwordMC300 { get; set; }
        public uint ErrorwordBms01 { get; set; }
        public uint ErrorwordBms02 { get; set; }
        public uint ErrorwordBms03 { get; set; }
        public uint ErrorwordBms04 { get; set; }
        public uint ErrorwordBms05 { get; set; }
        public uint ErrorwordBms06 { get; set; }
        public uint ErrorwordBms07 { get; set; }
        public uint ErrorwordBms08 { get; set; }
        public uint WarnwordMC300 { get; set; }
        public ushort AdiTxCnt { get; set; }
        public ushort AdiRxCnt { get; set; }
        public ushort BmsTxCnt { get; set; }
        public ushort BmsRxCnt { get; set; }
        public byte TempMotorCalc { get; set; }
        public byte Temp1Motor { get; set; }
        public byte Temp2Motor { get; set; }
        public byte TempSteller1 { get; set; }
        public byte TempSteller2 { get; set; }
        public byte TeachReq { get; set; }
        public byte FrgDelay { get; set; }

        // ====================================
        // SubClasses 
        // ====================================

        public AdiStatusWord StatusBits
        {
            // Returns the live instance, not a snapshot, so a later StatusWord write changes what
            // an earlier caller sees.
            get { return statusBits; }
        }

        public AdiErrorByte ErrorBits
        {
            get { return errorBits; }
        }

        // ====================================
        // Konstruktor 
        // ====================================
        public AdiData()
        {
            // Until StatusWord or P19_ErrorByte is set, both helpers report every bit as false,
            // matching the zero raw values.
            statusBits = new AdiStatusWord();
            errorBits = new AdiErrorByte();
        }
    }

}
