namespace XmlParser.XML_SensibleControl
{
    
    /// <summary>
    /// Off is 0, and a larger number means a higher level.
    /// </summary>
    public enum SensibleLevelValues
    {
        
        Off = 0,
        
        Low = 1,
        
        High = 2,
        // 002 (model) names without wire text in this table: never written to or read from a controller
        Auto,
    }
}
