/*
 * Names air direction settings 0 to 6, from HORIZONTAL through SWING and AUTO; an unset value
 * reads as HORIZONTAL.
 */
namespace XmlParser.XML_InterlockControl
{
    
    public enum AirDirectionValues
    {
        
        HORIZONTAL = 0,
        
        MID0 = 1,
        
        MID1 = 2,
        
        MID2 = 3,
        
        VERTICAL = 4,
        
        SWING = 5,
        
        AUTO = 6,
    }
}
