using System.Collections.Generic;
using System.Xml.Linq;

namespace XmlParser.XML_Measure
{
    /// <summary>
    /// Element for a mail route list, with MailRouteRecord children.
    /// </summary>
    public class XmlElm_MailRouteList : XmlElmBase
    {
        public static string Name = "MailRouteList";
        public override string ElemName => Name;

        internal override void LoadXElement(XElement xElm)
        {
            attributes.Clear();
            loadAttributeFromXElement<XmlAttr_Type>(xElm);
            elements.Clear();
            loadSubElementFromXElement<XmlElm_MailRouteRecord>(xElm);
        }
        public class XmlAttr_Type : XmlValueAttrBase<TypeValues>
        {
            public static string Name = "Type";
            public override string AttrName => Name;
            /// <summary>
            /// Type is written as the string "0"; any other text has no entry in this table.
            /// </summary>
            private Dictionary<string, TypeValues> tbl = new Dictionary<string, TypeValues>()
            {
                {"0", TypeValues.Temp },
            };
            protected override Dictionary<string, TypeValues> Tbl => tbl;
        }
    }
}
