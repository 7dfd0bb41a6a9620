/*
 * Choices for a sensor's measured quantity and a pulse count's unit.
 */
namespace ISTool.GUI.FormData
{
    public enum MCtSensorType
    {
        Nouse,
        Temperature,
        Humidity,
    }


    public enum PulseUnitType
    {
        kWh,
        m3,
        mJ,
        None,
    }
}
