using System.Xml.Linq;

namespace XmlParser.XML_ScheduleControl
{
    /// <summary>
    /// Parser for the ScheduleControl settings file; it holds its top-level elements in the
    /// inherited elements list.
    /// </summary>
    public class XMLParser_ScheduleControl : XmlParser
    {
        public XMLParser_ScheduleControl() : base() { }
        public XMLParser_ScheduleControl(ScModelTypes model, ScVersion ver) : base(model, ver) { }

        override protected void loadXElement(XElement xElmRoot)
        {
            // Cleared first so loading a second document replaces the earlier elements instead of
            // adding to them.
            elements.Clear();
            loadSubXElements<XmlElm_ScheduleControl>(xElmRoot);
        }

        /// <summary>
        /// Each call appends another ScheduleControl element; GetData_ShceduleControl reads only
        /// the first.
        /// </summary>
        public void SetData_ShceduleControl(XmlData_ScheduleControl data)
        {
            elements.Add(data.createXmlElm<XmlElm_ScheduleControl>());
        }

        public XmlData_ScheduleControl GetData_ShceduleControl()
        {
            // With no elements loaded, this empty data object is returned as is.
            XmlData_ScheduleControl result = new XmlData_ScheduleControl();
            foreach (XmlElm_ScheduleControl item in elements)
            {
                result.load(item.Attributes.Values);
                // Only the first ScheduleControl element is read; any later ones are ignored.
                break;
            }
            return result;
        }
    }
}
