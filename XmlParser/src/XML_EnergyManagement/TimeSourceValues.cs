/*
 * Selects a time source: fan on, thermo on, or a saved value.
 */
namespace XmlParser.XML_EnergyManagement
{
    public enum TimeSourceValues
    {
        Fan_On,                     // ファンON
        Thermo_On,                  // サーモON
        Save_Value,                 // 任意値
    }
}
