/*
 * SMTP authentication where Enable is 0, so an unset value reads Enable.
 */
namespace XmlParser.XML_SystemData
{
    
    public enum SmtpAuthValues
    {
        
        Enable = 0,
        
        Disable = 1,
    }
}
