namespace XmlParser.XML_GuiData
{
    
    /// <summary>
    /// Display modes for room temperature on the screen; values match RoomTempValues one for one,
    /// so keep both in the same order.
    /// </summary>
    public enum RoomTempLCDValues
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
    }
}
