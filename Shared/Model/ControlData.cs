/*
 * Serializable holder for one 16-bit setpoint and five byte values as plain auto-properties.
 * Nothing limits them beyond their types, 0 to 65535 and 0 to 255.
 */
using System;

namespace Shared.Model
{
    [Serializable]
    public class ControlData
    {
        // ====================================
        // Properties 
        // ====================================

        public ushort McSetpoint { get; set; }
        public byte McTorque { get; set; }
        public byte McValue1 { get; set; }
        public byte McValue2 { get; set; }
        public byte McValue3 { get; set; }
        public byte McValue4 { get; set; }




    }


}
