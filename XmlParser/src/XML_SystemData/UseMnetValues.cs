/*
 * USE is 0 and NOT_USE is 1, so an unset value reads USE.
 */
namespace XmlParser.XML_SystemData
{
    
    /// <summary>
    /// タイプ定義：MNET使用/MNETワンタッチ使用
    /// </summary>
    public enum UseMnetValues
    {
        
        USE = 0,
        
        NOT_USE = 1,
    }
}
