/*
 * Two error sign states where ON is 0, so an unset value reads ON.
 */
namespace XmlParser.XML_InterlockControl
{
    
    public enum ErrorSignValues
    {
        
        ON = 0,
        
        OFF = 1,
    }
}
