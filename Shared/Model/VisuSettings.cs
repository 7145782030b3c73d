/*
 * Display limits and conversion settings, held as public mutable fields with defaults from their
 * initializers: symmetric min/max pairs for currents, torque and power, 0 to 2500 for speed, a Ts
 * offset, factor and unit, and efficiency filter options. Nothing here checks that a Min stays
 * below its Max.
 */
namespace Shared.Model
{
    public class VisuSettings
    {
        // ====================================
        // Strompfeile
        // ====================================
        public int AccuCurrentMin = -350;
        public int AccuCurrentMax = 350;
        public int MotorCurrentMin = -350;
        public int MotorCurrentMax = 350;


        // ====================================
        // Drehmomentenpfeile
        // ====================================
        public int TorqueMin = -72;
        public int TorqueMax = 72;


        // ====================================
        // Leistungspfeile, Leistungsbargraph, Effizienzanzeige
        // ====================================
        public int PowerMin = -20000;
        public int PowerMax = 20000;


        // ====================================
        // Drehzahlpfeile, Drehzahlbargraph
        // ====================================
        public int SpeedMin = 0;
        public int SpeedMax = 2500;

        // ====================================
        // Wirkungsgradfilter
        // Umrechnung in Tsw, Motorstrom
        // ====================================
        public int TsOffset = 32768;
        public double TsFactor = 0.01177;
        public string TsUnit = "Nm";


        /// <summary>
        /// Off by default. EffFilter, the Mepp range and MeppDivisor are plain values, and no
        /// coupling between them is enforced here.
        /// </summary>
        public bool EnableEfficiency = false;
        public int EffFilter = 5;
        public uint MeppMin = 0;
        public uint MeppMax = 1000;
        public uint MeppDivisor = 1000000;
        public string TorqueSelect = "Torque_c";


    }


}
