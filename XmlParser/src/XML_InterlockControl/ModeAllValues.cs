/*
 * ENABLE is 0 and DISABLE is 1, so an unset value reads as ENABLE.
 */
namespace XmlParser.XML_InterlockControl
{
    
    public enum ModeAllValues
    {
        
        ENABLE = 0,
        
        DISABLE = 1,
    }
}
