/*
 * Measurement units from None at 0 through kWh, m3 and mJ to Other at 4.
 */
namespace XmlParser.XML_Measure
{
    
    public enum UnitValues
    {
        
        None = 0,
        
        kWh = 1,
        
        m3 = 2,
        
        mJ = 3,
        
        Other = 4,
    }
}
