/*
 * Classifies a unit as indoor, outdoor, pump, or other.
 */
namespace ISTool.GUI.FormData
{
    public enum UnitKindList
    {
        Indoor,
        Outdoor,
        PumpUnit,
        Other,
    }
}
