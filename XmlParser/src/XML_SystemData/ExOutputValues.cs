/*
 * Two output patterns; an unset value reads PATTERN1 at 0.
 */
namespace XmlParser.XML_SystemData
{
    
    public enum ExOutputValues
    {
        
        PATTERN1 = 0,
        
        PATTERN2 = 1,
    }
}
