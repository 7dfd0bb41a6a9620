using System;
using System.Collections.Generic;

namespace XmlParser.XML_Mnet
{
    /// <summary>
    /// Typed view of an Mnet element as a device: Address, Model and CapacityCode.
    /// </summary>
    public class XmlData_MnetAddress : DataIfBase
    {
        public int Address { get => get<XmlElm_Mnet.XmlAttr_Address>().Value; set => set(new XmlElm_Mnet.XmlAttr_Address() { Value = value }); }
        public MnetModelValues Model { get => get<XmlElm_Mnet.XmlAttr_Model>().Value; set => set(new XmlElm_Mnet.XmlAttr_Model() { Value = value }); }
        public int CapacityCode { get => get<XmlElm_Mnet.XmlAttr_CapacityCode>().Value; set => set(new XmlElm_Mnet.XmlAttr_CapacityCode() { Value = value }); }
        public enum MonitorValue
        {
            Model,
            CapacityCode,
        }

        /// <summary>
        /// Only Model and CapacityCode are listed here; Address is the key given to the constructor
        /// and is not listed.
        /// </summary>
        private static Dictionary<Enum, Type> tbl = new Dictionary<Enum, Type>()
        {
            {MonitorValue.Model, typeof(XmlElm_Mnet.XmlAttr_Model) },
            {MonitorValue.CapacityCode, typeof(XmlElm_Mnet.XmlAttr_CapacityCode) },
        };

        /// <summary>
        /// Chains to this() so the map table reaches the base class before Address is set.
        /// </summary>
        public XmlData_MnetAddress(int address) : this()
        {
            Address = address;
        }
        /// <summary>
        /// Internal, so outside code has to give an address; the parser uses it when loading.
        /// </summary>
        internal XmlData_MnetAddress() : base(tbl) { }
    }
}
