/*
 * Season type ENABLE is 0 and DISABLE is 1, so an unset value reads ENABLE.
 */
namespace XmlParser.XML_ScheduleControl
{
    
    public enum SeasonTypeValues
    {
        
        ENABLE = 0,
        
        DISABLE = 1,
    }
}
