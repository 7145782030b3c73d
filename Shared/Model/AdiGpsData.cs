/*
 * Serializable holder of four nullable strings, stored as text without parsing or checks.
 */
namespace Shared.Model
{
    [System.Serializable]
    public class AdiGpsData
    {
        public string? GpsLat { get; set; }
        public string? GpsLon { get; set; }
        public string? GpsHmsl { get;set; }
        public string? GpsTimestamp { get; set; }
    }
}
