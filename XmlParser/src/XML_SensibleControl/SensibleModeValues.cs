/*
 * Permit is 0 and Prohibit is 1, so an unset value reads as Permit.
 */
namespace XmlParser.XML_SensibleControl
{
    
    public enum SensibleModeValues
    {
        
        Permit = 0,
        
        Prohibit = 1,
    }
}
