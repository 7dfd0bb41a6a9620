/*
 * Short name display where ON is 0, so an unset value reads ON.
 */
namespace XmlParser.XML_SystemData
{
    
    public enum ShortNameValues
    {
        
        ON = 0,
        
        OFF = 1,
    }
}
