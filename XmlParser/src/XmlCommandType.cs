/*
 * Marks a request as export (GetRequest) or import (SetRequest).
 */
namespace XmlParser
{
    // インポート/エクスポートの区分
    public enum XmlCommandType
    {
        GetRequest,                 // エクスポート
        SetRequest,                 // インポート
    }
}
