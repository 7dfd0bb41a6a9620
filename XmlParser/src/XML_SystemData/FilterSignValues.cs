/*
 * Two filter sign states where ON is 0, so an unset value reads ON.
 */
namespace XmlParser.XML_SystemData
{
    
    public enum FilterSignValues
    {
        
        ON = 0,
        
        OFF = 1,
    }
}
