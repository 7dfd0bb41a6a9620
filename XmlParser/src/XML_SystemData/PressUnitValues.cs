/*
 * Pressure units MPA, PSI and KGF as 0 to 2; an unset value reads MPA.
 */
namespace XmlParser.XML_SystemData
{
    
    public enum PressUnitValues
    {
        
        MPA = 0,
        
        PSI = 1,
        
        KGF = 2,
    }
}
