/*
 * CHK_ON is 0 and CHK_OFF is 1, so an unset value reads as CHK_ON.
 */
namespace XmlParser.XML_InterlockControl
{
    
    public enum ProhibitItemValues
    {
        
        CHK_ON = 0,
        
        CHK_OFF = 1,
    }
}
