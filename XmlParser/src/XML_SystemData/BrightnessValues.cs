/*
 * Brightness settings 0 to 3; an unset value reads BRIGHTONLY, and OFF is 3.
 */
namespace XmlParser.XML_SystemData
{
    
    public enum BrightnessValues
    {
        
        BRIGHTONLY = 0,
        
        DARKONLY = 1,
        
        BOTH = 2,
        
        OFF = 3,
    }
}
