/*
 * Fan speeds run from HIGH at 0 down to LOW, with AUTO at 4; an unset value reads HIGH.
 */
namespace XmlParser.XML_InterlockControl
{
    
    public enum FanSpeedValues
    {
        
        HIGH = 0,
        
        MID1 = 1,
        
        MID2 = 2,
        
        LOW = 3,
        
        AUTO = 4,
    }
}
