/*
 * Time display AmPm at 0 or TwentyFourHours at 1; an unset value reads AmPm.
 */
namespace XmlParser.XML_SystemData
{
    
    
    public enum TimeFormatValues
    {
        
        AmPm = 0,
        
        TwentyFourHours = 1,
    }
}
