using System.Xml.Linq;

namespace XmlParser.XML_Mnet
{
    /// <summary>
    /// Element for one refrigerant system, with RefSystemRecord children.
    /// </summary>
    public class XmlElm_RefSystemList : XmlElmBase
    {
        public static string Name = "RefSystemList";
        internal override void LoadXElement(XElement xElm)
        {
            attributes.Clear();
            loadAttributeFromXElement<XmlAttr_OcAddress>(xElm);
            elements.Clear();
            // Children are read after the attribute, into the list that was just cleared.
            loadSubElementFromXElement<XmlElm_RefSystemRecord>(xElm);
        }

        public override string ElemName => Name;

        public class XmlAttr_OcAddress : XmlIntAttrBase
        {
            public static string Name = "OcAddress";
            public override string AttrName => Name;
            /// <summary>
            /// OcAddress must lie in 51 to 100, the same range used by RefSystemRecord.
            /// </summary>
            public override int MIN => 51;
            public override int MAX => 100;
        }
    }
}
