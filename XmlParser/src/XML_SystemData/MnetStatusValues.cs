/*
 * Two M-NET states, Initial at 0 and Normal at 1; an unset value reads Initial.
 */
namespace XmlParser.XML_SystemData
{
    
    public enum MnetStatusValues
    {
        
        // 起動中
        Initial = 0,
        
        // 通常
        Normal = 1,
    }
}
