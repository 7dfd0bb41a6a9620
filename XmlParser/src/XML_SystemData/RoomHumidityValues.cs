/*
 * ON is 0 and OFF is 1, so an unset value reads as ON.
 */
namespace XmlParser.XML_SystemData
{
    
    /// <summary>
    /// 温湿度指標表示モード
    /// </summary>
    public enum RoomHumidityValues
    {
        
        ON = 0,
        
        OFF = 1,
    }
}
