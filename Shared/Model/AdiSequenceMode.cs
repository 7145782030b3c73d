/*
 * Three sequence modes; SingleMode is the default value, zero.
 */
namespace Shared.Model
{
    public enum AdiSequenceMode
    {
        SingleMode,
        CycleMode,
        ContinuousMode
    }

}
