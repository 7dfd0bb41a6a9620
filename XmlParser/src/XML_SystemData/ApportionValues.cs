/*
 * Apportion setting where On is 0, so an unset value reads On.
 */
namespace XmlParser.XML_SystemData
{
    
    
    public enum ApportionValues
    {
        
        On = 0,
        
        Off = 1,
    }
}
