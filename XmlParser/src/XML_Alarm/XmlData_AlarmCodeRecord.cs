using System;
using static XmlParser.XML_Alarm.XmlElm_AlarmCodeRecord;

namespace XmlParser.XML_Alarm
{
    /// <summary>
    /// XmlElm_AlarmCodeRecord
    /// </summary>
    public class XmlData_AlarmCodeRecord : DataIfBase
    {
        /// <summary>
        /// AlarmCodePriorityLevel
        /// </summary>
        public AlarmCodePriorityLevelValues PriorityLevel { get { return this.get<XmlAttr_PriorityLevel>().Value; } private set { this.set(new XmlElm_AlarmCodeRecord.XmlAttr_PriorityLevel() { Value = value }); } }

        /// <summary>
        /// 4 文字
        /// </summary>
        public string AlarmCode { get { return this.get<XmlAttr_AlarmCode>().Value; } private set { this.set(new XmlElm_AlarmCodeRecord.XmlAttr_AlarmCode() { Value = value }); } }

        /// <summary>
        /// NotIndex
        /// </summary>
        private void AddMonitorValue(Enum e)
        {

        }

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public XmlData_AlarmCodeRecord(AlarmCodePriorityLevelValues priorityLevel, string alarmCode)
        {
            // AlarmCode must be exactly 4 characters; this is enforced by its attribute when
            // converting to and from XML.
            this.AlarmCode = alarmCode;
            this.PriorityLevel = priorityLevel;
        }

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public XmlData_AlarmCodeRecord()
        {
        }
    }
}
