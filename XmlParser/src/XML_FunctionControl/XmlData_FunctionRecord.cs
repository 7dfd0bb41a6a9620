using System;
using static XmlParser.XML_FunctionControl.XmlElm_FunctionRecord;

namespace XmlParser.XML_FunctionControl
{
    /// <summary>
    /// XmlElm_FunctionRecord
    /// </summary>
    public class XmlData_FunctionRecord : DataIfBase
    {
        /// <summary>
        /// Index
        /// </summary>
        public IndexValues Index { get { return this.get<XmlAttr_Index>().Value; } private set { this.set(new XmlElm_FunctionRecord.XmlAttr_Index() { Value = value }); } }

        /// <summary>
        /// Status
        /// </summary>
        public StatusValues Status { get { return this.get<XmlAttr_Status>().Value; } private set { this.set(new XmlElm_FunctionRecord.XmlAttr_Status() { Value = value }); } }

        /// <summary>
        /// TimeLimit
        /// </summary>
        public int TimeLimit { get { return this.get<XmlAttr_TimeLimit>().Value; } private set { this.set(new XmlElm_FunctionRecord.XmlAttr_TimeLimit() { Value = value }); } }

        /// <summary>
        /// 無制限か
        /// </summary>
        public bool IsUnlimited { get { return this.TimeLimit == 9999; } }

        /// <summary>
        /// NotIndex
        /// </summary>
        private void AddMonitorValue(Enum e)
        {

        }

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public XmlData_FunctionRecord()
        {
        }
    }
}
