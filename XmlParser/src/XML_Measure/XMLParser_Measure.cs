using System.Collections.Generic;
using System.Xml.Linq;

namespace XmlParser.XML_Measure
{
    /// <summary>
    /// Parser for the Measure file; MCt, MCp and OC measurements and the mail lists all share the
    /// one elements list.
    /// </summary>
    public class XMLParser_Measure : XmlParser
    {
        public void AddData_MailRouteList(XmlData_MailRouteList data)
        {
            addListData<XmlElm_Measure, XmlElm_MailRouteList, XmlElm_MailRouteRecord, XmlData_MailRouteList, XmlData_MailRouteRecord>(data);
        }

        public IEnumerable<XmlData_MailRouteList> GetData_MailRouteList()
        {
            return getListData<XmlElm_Measure, XmlElm_MailRouteList, XmlElm_MailRouteRecord, XmlData_MailRouteList, XmlData_MailRouteRecord>();
        }
        public XMLParser_Measure() : base() { }
        public XMLParser_Measure(ScModelTypes model, ScVersion ver) : base(model, ver) { }

        override protected void loadXElement(XElement xElmRoot)
        {
            // Reset through ClearData so a reload starts from empty.
            ClearData();
            loadSubXElements<XmlElm_Measure>(xElmRoot);
        }

        public void AddData_MeasureMct(XmlData_MeasureMCt data)
        {
            elements.Add(data.createXmlElm<XmlElm_Measure>());
        }

        public IEnumerable<XmlData_MeasureMCt> GetData_MeasureMct()
        {
            List<XmlData_MeasureMCt> result = new List<XmlData_MeasureMCt>();
            foreach (XmlElm_Measure item in elements)
            {
                // Measure elements without attributes are skipped, so list-only elements added by
                // the mail-list methods do not turn into empty entries.
                if (item.Attributes.Count > 0)
                {
                    // Each measurement type is read from every Measure element that has any
                    // attribute, whatever kind it is.
                    XmlData_MeasureMCt data = new XmlData_MeasureMCt();
                    data.load(item.Attributes.Values);
                    result.Add(data);
                }
            }
            return result;
        }

        public void AddData_MeasureMcp(XmlData_MeasureMCp data)
        {
            elements.Add(data.createXmlElm<XmlElm_Measure>());
        }

        public IEnumerable<XmlData_MeasureMCp> GetData_MeasureMcp()
        {
            List<XmlData_MeasureMCp> result = new List<XmlData_MeasureMCp>();
            foreach (XmlElm_Measure item in elements)
            {
                if (item.Attributes.Count > 0)
                {
                    XmlData_MeasureMCp data = new XmlData_MeasureMCp();
                    data.load(item.Attributes.Values);
                    result.Add(data);
                }
            }
            return result;
        }

        public void AddData_MeasureOc(XmlData_MeasureOC data)
        {
            elements.Add(data.createXmlElm<XmlElm_Measure>());
        }

        public IEnumerable<XmlData_MeasureOC> GetData_MeasureOc()
        {
            List<XmlData_MeasureOC> result = new List<XmlData_MeasureOC>();
            foreach (XmlElm_Measure item in elements)
            {
                if (item.Attributes.Count > 0)
                {
                    XmlData_MeasureOC data = new XmlData_MeasureOC();
                    data.load(item.Attributes.Values);
                    result.Add(data);
                }
            }
            return result;
        }

        public void AddData_MailTitleList(XmlData_MailTitleList data)
        {
            // Mail title lists use the same list mechanism as the mail route lists.
            addListData<XmlElm_Measure, XmlElm_MailTitleList, XmlElm_MailTitleRecord, XmlData_MailTitleList, XmlData_MailTitleRecord>(data);
        }

        public IEnumerable<XmlData_MailTitleList> GetData_MailTitleList()
        {
            return getListData<XmlElm_Measure, XmlElm_MailTitleList, XmlElm_MailTitleRecord, XmlData_MailTitleList, XmlData_MailTitleRecord>();
        }
    }
}
