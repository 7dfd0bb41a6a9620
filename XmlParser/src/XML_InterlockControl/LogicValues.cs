/*
 * Combining rule ANY at 0 or ALL at 1; an unset value selects ANY.
 */
namespace XmlParser.XML_InterlockControl
{
    
    public enum LogicValues
    {
        
        ANY = 0,
        
        ALL = 1,
    }
}
