using System;
using static XmlParser.XML_Alarm.XmlElm_AlarmRouteRecord;

namespace XmlParser.XML_Alarm
{
    /// <summary>
    /// XmlElm_AlarmRouteRecord
    /// </summary>
    public class XmlData_AlarmRouteRecord : DataIfBase
    {
        /// <summary>
        /// AlarmRoutePriorityLevel
        /// </summary>
        public AlarmRoutePriorityLevelValues PriorityLevel { get { return this.get<XmlAttr_PriorityLevel>().Value; } private set { this.set(new XmlElm_AlarmRouteRecord.XmlAttr_PriorityLevel() { Value = value }); } }

        /// <summary>
        /// 60 文字
        /// </summary>
        public string SendAddress { get { return this.get<XmlAttr_SendAddress>().Value; } private set { this.set(new XmlElm_AlarmRouteRecord.XmlAttr_SendAddress() { Value = value }); } }

        /// <summary>
        /// NotIndex
        /// </summary>
        private void AddMonitorValue(Enum e)
        {

        }

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public XmlData_AlarmRouteRecord(AlarmRoutePriorityLevelValues priorityLevel, string sendAddress)
        {
            // The values are assigned through private setters, each of which stores a new
            // attribute instance. SendAddress is limited to 60 characters by its attribute.
            this.PriorityLevel = priorityLevel;
            this.SendAddress = sendAddress;
        }

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public XmlData_AlarmRouteRecord()
        {
        }
    }
}
