/*
 * Sensor kinds Temp, Humidity and Disable as 0 to 2; an unset value reads Temp.
 */
namespace XmlParser.XML_Measure
{
    
    public enum SensorValues
    {
        
        Temp = 0,
        
        Humidity = 1,
        
        Disable = 2,
    }
}
