/*
 * Three date orders, 0 to 2; an unset value reads Day_Month_Year.
 */
namespace XmlParser.XML_SystemData
{
    
    public enum DateFormatValues
    {
        
        Day_Month_Year = 0,
        
        Month_Day_Year = 1,
        
        Year_Month_Day = 2,
    }
}
