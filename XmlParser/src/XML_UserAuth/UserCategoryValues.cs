/*
 * User categories 0 to 3, with None at 0 as the value of unset fields.
 */
namespace XmlParser.XML_UserAuth
{
    
    public enum UserCategoryValues
    {
        
        None = 0,
        
        Maintenance = 1,
        
        Administrator = 2,
        
        PublicUser = 3,
    }
}
