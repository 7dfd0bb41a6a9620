/*
 * Enable is 0 and Disable is 1, so an unset value reads as Enable.
 */
namespace XmlParser.XML_SensibleControl
{
    
    public enum SensibleSWValues
    {
        
        Enable = 0,
        
        Disable = 1,
    }
}
