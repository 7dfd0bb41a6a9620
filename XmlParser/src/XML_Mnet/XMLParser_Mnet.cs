using System.Collections.Generic;
using System.Xml.Linq;

namespace XmlParser.XML_Mnet
{
    /// <summary>
    /// Parser for the Mnet file; address records, group records and refrigerant system lists all
    /// share the one elements list.
    /// </summary>
    public class XMLParser_Mnet : XmlParser
    {
        public void AddData_RefSystemList(XmlData_RefSystemList data)
        {
            // Builds the Mnet, RefSystemList and RefSystemRecord element chain from the list data
            // and its records.
            addListData<XmlElm_Mnet,XmlElm_RefSystemList,XmlElm_RefSystemRecord,XmlData_RefSystemList, XmlData_RefSystemRecord>(data);
        }

        public void AddData_RefSystemLists(IEnumerable<XmlData_RefSystemList> datas)
        {
            // Each list is added in turn, so the order of the input is kept in the output.
            foreach (XmlData_RefSystemList item in datas)
            {
                AddData_RefSystemList(item);
            }
        }

        public IEnumerable<XmlData_RefSystemList> GetData_RefSystemList()
        {
            return getListData<XmlElm_Mnet, XmlElm_RefSystemList, XmlElm_RefSystemRecord, XmlData_RefSystemList, XmlData_RefSystemRecord>();
        }
        public XMLParser_Mnet() : base() { }
        public XMLParser_Mnet(ScModelTypes model, ScVersion ver) : base(model, ver) { }

        override protected void loadXElement(XElement xElmRoot)
        {
            // ClearData is called rather than elements.Clear, so any other state the base class
            // holds is also reset.
            ClearData();
            loadSubXElements<XmlElm_Mnet>(xElmRoot);
        }

        /// <summary>
        /// Address and group data are both written as Mnet elements into the same list.
        /// </summary>
        public void AddData_MnetAddress(XmlData_MnetAddress data)
        {
            elements.Add(data.createXmlElm<XmlElm_Mnet>());
        }

        public IEnumerable<XmlData_MnetAddress> GetData_MnetAddress()
        {
            List<XmlData_MnetAddress> result = new List<XmlData_MnetAddress>();
            // Every Mnet element becomes an address entry, group elements included; attributes it
            // lacks are simply not loaded.
            foreach (XmlElm_Mnet item in elements)
            {
                XmlData_MnetAddress data = new XmlData_MnetAddress();
                data.load(item.Attributes.Values);
                result.Add(data);
            }
            return result;
        }

        public void AddData_MnetGroup(XmlData_MnetGroup data)
        {
            elements.Add(data.createXmlElm<XmlElm_Mnet>());
        }

        public IEnumerable<XmlData_MnetGroup> GetData_MnetGroup()
        {
            List<XmlData_MnetGroup> result = new List<XmlData_MnetGroup>();
            // Every Mnet element is returned here as well, address elements included.
            foreach (XmlElm_Mnet item in elements)
            {
                XmlData_MnetGroup data = new XmlData_MnetGroup();
                data.load(item.Attributes.Values);
                result.Add(data);
            }
            return result;
        }
    }
}
