/*
 * Holds the single member Temp at 0, so every unset value of this type reads Temp.
 */
namespace XmlParser.XML_Measure
{
    
    public enum TypeValues
    {
        
        Temp = 0,
    }
}
