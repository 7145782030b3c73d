/*
 * Holds battery management readings as plain settable values, plus three packed words that are
 * decoded on write. Setting Balancer, ErrorDword or Statusword stores the int and replaces the
 * matching bool array with the result of OwnConvert.BitsToBooleanArray; the arrays are exposed by
 * getter only. Every other member is stored raw, with no scaling or checks.
 */
using Shared.Helper;
using System;

namespace Shared.Model
{
    [Serializable]
    public class BmsData
    {
        // ====================================
        // Felder 
        
        // ====================================
        private bool[] balancerBit = new bool[32];
        /// <summary>
        /// Raw balancer word. balancerBit is refreshed from it only by the Balancer setter.
        /// </summary>
        private int balancer;
        /// <summary>
        /// These arrays start all false, agreeing with the zero words. Each setter swaps in a new
        /// array rather than filling these.
        /// </summary>
        private bool[] errorBits = new bool[32];
        private int errorDword;
        private bool[] statusBits = new bool[16];
        private int statusword;



        // ====================================
        // Properties 
        // ====================================

        public DateTime Timestamp { get; set; }

        /// <summary>
        /// Pack and cell values are kept as raw unsigned integers, with no unit conversion here.
        /// </summary>
        public uint U_AccuPack { get; set; }
        public uint U_Cell_01 { get; set; }
        public uint U_Cell_02 { get; set; }
        public uint U_Cell_03 { get; set; }
        public uint U_Cell_04 { get; set; }
        public uint U_Cell_05 { get; set; }
        public uint U_Cell_06 { get; set; }
        public uint U_Cell_07 { get; set; }
        public uint U_Cell_08 { get; set; }
        public uint U_Cell_09 { get; set; }
        public uint U_Cell_10 { get; set; }
        public uint U_Cell_11 { get; set; }
        public uint U_Cell_12 { get; set; }
        public uint U_Cell_13 { get; set; }
        public uint U_Cell_14 { get; set; }
        public uint U_Cell_15 { get; set; }
        public uint U_Cell_16 { get; set; }
        public uint U_Cell_17 { get; set; }
        public uint U_Cell_18 { get; set; }

        public int Balancer
        {
            get { return balancer; }
            set
            {
                balancer = value;
                // Converts from the property, which already holds the new value because the field
                // is set on the line before.
                balancerBit = OwnConvert.BitsToBooleanArray(Balancer);
            }
        }

        public bool[] BalancerBit
        {
            // Returns the internal array itself. Elements written by a caller change BalancerBit
            // without touching Balancer, and a reference taken before the next Balancer write
            // keeps the old bits.
            get { return balancerBit; }
        }

        public uint U_LowCell { get; set; }
        public uint U_LowCellIdx { get; set; }
        public uint U_HighCell { get; set; }
        public uint U_HighCellIdx { get; set; }
        public int Ud_LowHigh { get; set; }
        public uint U_PreLoad { get; set; }
        public int I_Load { get; set; }
        public int I_Unload { get; set; }
        public int T_Accu_01 { get; set; }
        public int T_Accu_02 { get; set; }
        public int T_Accu_03 { get; set; }
        public int T_Accu_04 { get; set; }
        public int T_Accu_05 { get; set; }
        public int T_Charger { get; set; }
        public int T_Powerswitch { get; set; }
        public int T_LTC1 { get; set; }
        public int T_LTC2 { get; set; }


        public uint c_ist_derated { get; set; }
        public ushort c_prom_derated { get; set; }
        public uint e_ist_derated { get; set; }
        public uint e_ist_unrated { get; set; }
        public uint c_ist_unrated { get; set; }
        public ushort c_prom_unrated { get; set; }
        public byte sk_betriebsart { get; set; }
        public byte sk_entladen { get; set; }
        public byte sk_laden { get; set; }

        public int ErrorDword
        {
            get { return errorDword; }
            set
            {
                errorDword = value;
                // Same store-then-convert order as Balancer.
                errorBits = OwnConvert.BitsToBooleanArray(ErrorDword);
            }
        }
        public bool[] ErrorBits
        {
            // Live array, as with BalancerBit; it is replaced, not updated, on each ErrorDword
            // write.
            get { return errorBits; }
        }

        public int Statusword
        {
            get { return statusword; }
            set
            {
                statusword = value;
                // Statusword is an int, so the converter gets all 32 bits even though the initial
                // array holds 16.
                statusBits = OwnConvert.BitsToBooleanArray(Statusword);
            }
        }
        public bool[] StatusBits
        {
            get { return statusBits; }
        }



        public int Serialnumber { get; set; }
        public uint C_Nenn { get; set; }
        public uint U_Nenn { get; set; }
        public uint NrOfLoadCycles { get; set; }
        public uint C_SumLoad { get; set; }
        public uint C_SumUnload { get; set; }
        public uint E_SumLoad { get; set; }
        public uint E_SumUnload { get; set; }
        /// <summary>
        /// Nullable; stays null until set.
        /// </summary>
        public string? Firmwareversion { get; set; }

        public int slow_spare_dint { get; set; }
        public short slow_soh { get; set; }
        public byte slow_spare_byte { get; set; }







    }


}
