namespace XmlParser.XML_AccountSync
{
    public enum CreateCoreTimeValues
    {
        /// <summary>
        /// Only one value is defined.
        /// </summary>
        CORETIME,
    }
}
