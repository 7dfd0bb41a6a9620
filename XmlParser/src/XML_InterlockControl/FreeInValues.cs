/*
 * Two free input states where ON is 0, so an unset value reads ON.
 */
namespace XmlParser.XML_InterlockControl
{
    
    public enum FreeInValues
    {
        
        ON = 0,
        
        OFF = 1,
    }
}
