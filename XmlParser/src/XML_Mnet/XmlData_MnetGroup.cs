using System;
using System.Collections.Generic;

namespace XmlParser.XML_Mnet
{
    /// <summary>
    /// Typed view of an Mnet element as a group: Group number and AutoModeSWEx.
    /// </summary>
    public class XmlData_MnetGroup : DataIfBase
    {
        public int Group { get => get<XmlElm_Mnet.XmlAttr_Group>().Value; set => set(new XmlElm_Mnet.XmlAttr_Group() { Value = value }); }
        public AutoModeSWExValues AutoModeSWEx { get => get<XmlElm_Mnet.XmlAttr_AutoModeSWEx>().Value; set => set(new XmlElm_Mnet.XmlAttr_AutoModeSWEx() { Value = value }); }
        public enum MonitorValue
        {
            AutoModeSWEx,
        }

        private static Dictionary<Enum, Type> tbl = new Dictionary<Enum, Type>()
        {
            {MonitorValue.AutoModeSWEx, typeof(XmlElm_Mnet.XmlAttr_AutoModeSWEx) },
        };

        /// <summary>
        /// Chains to this() so the map table is in place before Group is set; Group must lie in 1
        /// to 50.
        /// </summary>
        public XmlData_MnetGroup(int group) : this()
        {
            Group = group;
        }
        internal XmlData_MnetGroup() : base(tbl) { }
    }
}
