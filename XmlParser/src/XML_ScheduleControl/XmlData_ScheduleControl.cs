using System;
using System.Collections.Generic;

namespace XmlParser.XML_ScheduleControl
{
    /// <summary>
    /// Typed view of the SeasonType attribute of a ScheduleControl element.
    /// </summary>
    public class XmlData_ScheduleControl : DataIfBase
    {
        public SeasonTypeValues SeasonType { get => get<XmlElm_ScheduleControl.XmlAttr_SeasonType>().Value; set => set(new XmlElm_ScheduleControl.XmlAttr_SeasonType() { Value = value }); }

        public enum MonitorValue
        {
            SeasonType,
        }

        /// <summary>
        /// Maps each MonitorValue to the attribute class that stores it; shared by every instance
        /// because it is static.
        /// </summary>
        private static Dictionary<Enum, Type> tbl = new Dictionary<Enum, Type>()
        {
            {MonitorValue.SeasonType, typeof(XmlElm_ScheduleControl.XmlAttr_SeasonType) },
        };

        public XmlData_ScheduleControl() : base(tbl) { }
    }
}
