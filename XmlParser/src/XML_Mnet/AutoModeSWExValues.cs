/*
 * Auto mode setpoint choices; an unset value selects TWO_SETPOINT, and DISABLE is 2.
 */
namespace XmlParser.XML_Mnet
{
    public enum AutoModeSWExValues
    {
        
        TWO_SETPOINT = 0,
        
        ONE_SETPOINT = 1,
        
        DISABLE = 2,
    }
}
