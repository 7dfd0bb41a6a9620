namespace XmlParser.XML_Mnet
{
    /// <summary>
    /// Models allowed in a refrigerant system; the numbers differ from MnetModelValues, so map by
    /// name, not by casting one enum to the other.
    /// </summary>
    public enum RefSystemModelValues
    {
        
        IC = 0,
        
        KIC = 1,
        
        AIC = 2,
        
        BU = 3,
        
        WH = 4,
        
        LC = 5,
        
        FU = 6,
        
        OS = 7,
        
        HU = 8,
        
        BC = 9,
        
        BS = 10,
        
        HB = 11,
        
        HS = 12,
        
        IU = 13,
        
        TU = 14,
        // 002 (model) names without wire text in this table: never written to or read from a controller
        BCM,
        BCP,
        FD,
        FH,
        FML,
        FSL,
        HEX,
        OTA,
        PAC,
        RHAC,
        SHAC,
        SHEX,
        VRF,
    }
}
