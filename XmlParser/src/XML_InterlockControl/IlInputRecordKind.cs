/*
 * Input record kinds with None at 0, so an unset field reads as None.
 */
namespace XmlParser.XML_InterlockControl
{
    
    public enum IlInputRecordKind
    {
        
        None = 0,
        
        Group = 1,
        
        FreeIn = 2,
    }
}
