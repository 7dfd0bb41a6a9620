/*
 * Levels Off, Low and High as 0 to 2; an unset value reads Off.
 */
namespace XmlParser.XML_SensibleControl
{
    
    public enum SensibleLevelValues
    {
        
        Off = 0,
        
        Low = 1,
        
        High = 2,
    }
}
