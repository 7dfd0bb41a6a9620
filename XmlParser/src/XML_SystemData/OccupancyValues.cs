/*
 * Occupancy settings 0 to 3; an unset value reads OCCUPIEDONLY, and OFF is 3.
 */
namespace XmlParser.XML_SystemData
{
    
    public enum OccupancyValues
    {
        
        OCCUPIEDONLY = 0,
        
        VACANTONLY = 1,
        
        BOTH = 2,
        
        OFF = 3,
    }
}
