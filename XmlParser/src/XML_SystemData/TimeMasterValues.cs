/*
 * Time master roles None, Master, Sub and Alone as 0 to 3; an unset value reads None.
 */
namespace XmlParser.XML_SystemData
{
    
    public enum TimeMasterValues
    {
        
        None = 0,
        
        Master = 1,
        
        Sub = 2,
        
        Alone = 3,
    }
}
