/*
 * Temperature units C at 0 and F at 1; an unset value reads C.
 */
namespace XmlParser.XML_SystemData
{
    
    public enum TempUnitValues
    {
        
        C = 0,
        
        F = 1,
    }
}
