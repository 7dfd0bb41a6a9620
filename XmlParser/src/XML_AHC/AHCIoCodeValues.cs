namespace XmlParser.XML_AHC
{
    public enum AHCIoCodeValues
    {
        DI, // デジタル入力
        EI, // パルス入力
        AI, // アナログ入力
        DO, // デジタル出力
        /// <summary>
        /// Listed but marked unsupported.
        /// </summary>
        EO, // パルス出力(未サポート)
        AO, // アナログ出力(未サポート)
    }
}
