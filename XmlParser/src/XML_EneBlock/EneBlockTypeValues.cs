/*
 * Distinguishes energy blocks defined by area from those defined by address.
 */
namespace XmlParser.XML_EneBlock
{
    public enum EneBlockTypeValues
    {
        AREA,    // エリア   
        ADDRESS, // アドレス
    }
}
