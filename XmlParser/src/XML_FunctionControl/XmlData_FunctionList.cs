using System;

namespace XmlParser.XML_FunctionControl
{
    /// <summary>
    /// XmlElm_FunctionList
    /// </summary>
    public class XmlData_FunctionList : ListDataIfBase<XmlData_FunctionRecord>
    {
        /// <summary>
        /// NotIndex
        /// </summary>
        private void AddMonitorValue(Enum e)
        {

        }
    }
}
