using System;

namespace XmlParser.XML_GeneralEquipment
{
    /// <summary>
    /// XmlElm_PLCList
    /// </summary>
    public class XmlData_PLCList : ListDataIfBase<XmlData_PLCRecord>
    {
        /// <summary>
        /// NotIndex
        /// </summary>
        private void AddMonitorValue(Enum e)
        {

        }
    }
}
