/*
 * Mode change direction, ENTER at 0 and LEAVE at 1; an unset value reads ENTER.
 */
namespace XmlParser.XML_InterlockControl
{
    
    public enum ModeChangeValues
    {
        
        ENTER = 0,
        
        LEAVE = 1,
    }
}
