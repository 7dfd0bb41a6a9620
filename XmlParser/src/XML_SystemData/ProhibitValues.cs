/*
 * SC_ALL is 0 and RC_ONLY is 1, so an unset value reads SC_ALL.
 */
namespace XmlParser.XML_SystemData
{
    
    
    public enum ProhibitValues
    {
        
        SC_ALL = 0,
        
        RC_ONLY = 1,
    }
}
