namespace XmlParser.XML_SystemData
{
    
    /// <summary>
    /// タイプ定義：保持方法(Normal/Force)
    /// </summary>
    public enum HoldTypeValues
    {
        
        // 通常保持
        NORMAL = 0,
        
        // 強制保持
        FORCE = 1,
    }
}
