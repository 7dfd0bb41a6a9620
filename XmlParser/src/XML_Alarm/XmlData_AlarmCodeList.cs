using System;

namespace XmlParser.XML_Alarm
{
    /// <summary>
    /// XmlElm_AlarmCodeList
    /// </summary>
    public class XmlData_AlarmCodeList : ListDataIfBase<XmlData_AlarmCodeRecord>
    {
        /// <summary>
        /// NotIndex
        /// </summary>
        private void AddMonitorValue(Enum e)
        {

        }
    }
}
