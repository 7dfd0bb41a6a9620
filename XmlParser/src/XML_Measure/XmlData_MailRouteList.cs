using System;

namespace XmlParser.XML_Measure
{
    /// <summary>
    /// A mail route list: its Type plus the SendAddress records held by the base class.
    /// </summary>
    public class XmlData_MailRouteList : ListDataIfBase<XmlData_MailRouteRecord>
    {
        public TypeValues Type { get => get<XmlElm_MailRouteList.XmlAttr_Type>().Value; set => set(new XmlElm_MailRouteList.XmlAttr_Type() { Value = value }); }
        void AddMonitorValue(Enum e)
        {
        }

        public XmlData_MailRouteList(TypeValues type)
        {
            Type = type;
        }
        /// <summary>
        /// The default Type is Temp, the only value that XmlAttr_Type can map.
        /// </summary>
        public XmlData_MailRouteList() : this(TypeValues.Temp) { }
    }
}
