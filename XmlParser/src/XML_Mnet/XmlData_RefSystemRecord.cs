using System;

namespace XmlParser.XML_Mnet
{
    /// <summary>
    /// One member of a refrigerant system: the owning OcAddress, its own Address and its Model.
    /// </summary>
    public class XmlData_RefSystemRecord : DataIfBase
    {
        /// <summary>
        /// All three setters are private; the values are fixed by the constructor or by loading.
        /// </summary>
        public int OcAddress { get => get<XmlElm_RefSystemRecord.XmlAttr_OcAddress>().Value; private set => set(new XmlElm_RefSystemRecord.XmlAttr_OcAddress() { Value = value }); }
        public int Address { get => get<XmlElm_RefSystemRecord.XmlAttr_Address>().Value; private set => set(new XmlElm_RefSystemRecord.XmlAttr_Address() { Value = value }); }
        public RefSystemModelValues Model { get => get<XmlElm_RefSystemRecord.XmlAttr_Model>().Value; private set => set(new XmlElm_RefSystemRecord.XmlAttr_Model() { Value = value }); }

        void AddMonitorValue(Enum e)
        {
        }

        /// <summary>
        /// Ranges are those of the attribute classes: ocAddress 51 to 100, address 1 to 100.
        /// </summary>
        public XmlData_RefSystemRecord(int ocAddress,int address,RefSystemModelValues model)
        {
            OcAddress = ocAddress;
            Address = address;
            Model = model;
        }

        public XmlData_RefSystemRecord () { }
    }
}
