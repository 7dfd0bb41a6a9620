/*
 * Two free output states where ON is 0, so an unset value reads ON.
 */
namespace XmlParser.XML_InterlockControl
{
    
    public enum FreeOutValues
    {
        
        ON = 0,
        
        OFF = 1,
    }
}
