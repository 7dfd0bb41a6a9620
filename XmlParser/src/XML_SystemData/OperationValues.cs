/*
 * Holds only Reset at 0, which is also the value of any unset field.
 */
namespace XmlParser.XML_SystemData
{
    
    public enum OperationValues
    {
        
        Reset = 0,
    }
}
