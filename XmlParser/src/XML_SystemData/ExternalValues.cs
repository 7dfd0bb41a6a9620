/*
 * External input settings 0 to 6, from WITHOUT through LOWTEMPSTOP; an unset value reads WITHOUT.
 */
namespace XmlParser.XML_SystemData
{
    
    public enum ExternalValues
    {
        
        WITHOUT = 0,
        
        EMERGENCY = 1,
        
        ONOFF = 2,
        
        ALL = 3,
        
        RESTORE = 4,
        
        ALARM = 5,
        
        LOWTEMPSTOP = 6,
    }
}
