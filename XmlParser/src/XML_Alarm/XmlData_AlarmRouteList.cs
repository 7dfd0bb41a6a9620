using System;

namespace XmlParser.XML_Alarm
{
    /// <summary>
    /// XmlElm_AlarmRouteList
    /// </summary>
    public class XmlData_AlarmRouteList : ListDataIfBase<XmlData_AlarmRouteRecord>
    {
        /// <summary>
        /// NotIndex
        /// </summary>
        private void AddMonitorValue(Enum e)
        {

        }
    }
}
