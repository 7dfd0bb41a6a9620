using System;

namespace XmlParser.XML_Mnet
{
    /// <summary>
    /// One refrigerant system: its OcAddress plus the record list held by the base class.
    /// </summary>
    public class XmlData_RefSystemList : ListDataIfBase<XmlData_RefSystemRecord>
    {
        /// <summary>
        /// The setter is private, so OcAddress is set only through the constructor or by loading.
        /// </summary>
        public int OcAddress { get => get<XmlElm_RefSystemList.XmlAttr_OcAddress>().Value; private set => set(new XmlElm_RefSystemList.XmlAttr_OcAddress() { Value = value }); }
        void AddMonitorValue(Enum e)
        {
        }

        public XmlData_RefSystemList(int ocAddr)
        {
            OcAddress = ocAddr;
        }
        /// <summary>
        /// Parameterless constructor, used when loading from XML.
        /// </summary>
        public XmlData_RefSystemList() { }
    }
}
