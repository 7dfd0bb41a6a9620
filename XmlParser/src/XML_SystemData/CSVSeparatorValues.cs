/*
 * CSV separator choice where COMMA is 0, the value of any unset field.
 */
namespace XmlParser.XML_SystemData
{
    
    public enum CSVSeparatorValues
    {
        
        COMMA = 0,
        
        SEMICOLON = 1,
    }
}
