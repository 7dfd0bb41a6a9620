namespace XmlParser.XML_SystemData
{
    
    /// <summary>
    /// Same values as RoomTempLCDValues; keep the two in step.
    /// </summary>
    public enum RoomTempValues
    {
        
        HIDE = 0,
        
        SHOW_DRIVING = 1,
        
        SHOW_ALWAYS = 2,
        
        SHOW_SETTEMP = 3,
        
        SHOW_BOTH_ALW = 4,
        
        SHOW_BOTH_DRV = 5,
        // 002 (model) names without wire text in this table: never written to or read from a controller
        DualTmp,
        DualTmp_With_Addres,
        RemoteCtrl,
        RemoteCtrl_SetTemp,
    }
}
