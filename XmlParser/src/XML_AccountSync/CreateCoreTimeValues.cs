namespace XmlParser.XML_AccountSync
{
    public enum CreateCoreTimeValues
    {
        /// <summary>
        /// Only one value is defined.
        /// </summary>
        CORETIME,
        // 002 (model) names without wire text in this table: never written to or read from a controller
        DoNothing,
    }
}
