/*
 * Decimal point choice where DOT is 0, the value of any unset field.
 */
namespace XmlParser.XML_SystemData
{
    
    public enum DecimalPointValues
    {
        
        DOT = 0,
        
        COMMA = 1,
    }
}
