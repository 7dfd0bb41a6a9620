/*
 * Names nine input modes numbered 0 to 8; the numbers match OutputModeValues member for member,
 * but the types differ, so converting needs an explicit cast.
 */
namespace XmlParser.XML_InterlockControl
{
    
    public enum InputModeValues
    {
        
        COOL = 0,
        
        HEAT = 1,
        
        DRY = 2,
        
        FAN = 3,
        
        AUTO = 4,
        
        SETBACK = 5,
        
        HEATRECOVERY = 6,
        
        LC_AUTO = 7,
        
        BYPASS = 8,
    }
}
