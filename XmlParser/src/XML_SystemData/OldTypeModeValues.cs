/*
 * ON is 0 and OFF is 1, so an unset value reads as ON.
 */
namespace XmlParser.XML_SystemData
{
    
    /// <summary>
    /// タイプ定義：旧機種リモコン対応モード関係
    /// </summary>
    public enum OldTypeModeValues
    {
        
        ON = 0,
        
        OFF = 1,
    }
}
