/*
 * Serializable bag of readings held as plain auto-properties, with no validation, scaling or
 * derived values. Each member holds whatever its setter last received, and a new instance starts
 * at zero.
 */
using Shared.Helper;
using System;


namespace Shared.Model
{

    [Serializable]
    public class AdditionalData
    {
        public int Intervall { get; set; }
        public double VerticalVelocityIndicator { get; set; }
        public ushort MotorRuntime { get; set; }
        public double OutputCapacity { get; set; }
        public double AboveGroundLevelA1 { get; set; }
        public double AboveGroundLevelA3 { get; set; }
        public double ApparentPower { get; set; }
        public double AltitudeStart { get; set; }
        public double Groundspeed { get; set; }
        public double Gx { get; set; }
        public double Gy { get; set; }
        public double Gz { get; set; }

    }
}
