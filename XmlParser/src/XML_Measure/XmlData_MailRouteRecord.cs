using System;

namespace XmlParser.XML_Measure
{
    /// <summary>
    /// One recipient in a mail route list.
    /// </summary>
    public class XmlData_MailRouteRecord : DataIfBase
    {
        public string SendAddress { get => get<XmlElm_MailRouteRecord.XmlAttr_SendAddress>().Value; set => set(new XmlElm_MailRouteRecord.XmlAttr_SendAddress() { Value = value }); }
        void AddMonitorValue(Enum e)
        {
        }

        public XmlData_MailRouteRecord()
        {
        }
    }
}
