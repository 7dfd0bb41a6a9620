using System.Xml.Linq;

namespace XmlParser.XML_Measure
{
    /// <summary>
    /// Element for one mail route recipient; it has no child elements.
    /// </summary>
    public class XmlElm_MailRouteRecord : XmlElmBase
    {
        public static string Name = "MailRouteRecord";
        public override string ElemName => Name;

        internal override void LoadXElement(XElement xElm)
        {
            attributes.Clear();
            loadAttributeFromXElement<XmlAttr_SendAddress>(xElm);
            elements.Clear();
        }
        public class XmlAttr_SendAddress : XmlStringAttrBase
        {
            public static string Name = "SendAddress";
            public override string AttrName => Name;
            /// <summary>
            /// SendAddress may be at most 60 characters.
            /// </summary>
            public override int MAX_LENGTH => 60;

            /// <summary>
            /// The address passes through checkStringMailAddress on both writing and reading, so
            /// both directions apply the same check.
            /// </summary>
            protected override string toXmlString(ScModelTypes model, ScVersion ver) => Utility.checkStringMailAddress(base.toXmlString(model, ver));
            protected override void fromXmlString(string xmlString)
            {
                // The base class parses first, then Value is replaced by the checked form.
                base.fromXmlString(xmlString);
                Value = Utility.checkStringMailAddress(Value);
            }
        }
    }
}
