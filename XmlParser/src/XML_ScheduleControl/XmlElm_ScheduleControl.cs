using System.Collections.Generic;
using System.Xml.Linq;

namespace XmlParser.XML_ScheduleControl
{
    /// <summary>
    /// The ScheduleControl element carries only the SeasonType attribute and no child elements.
    /// </summary>
    public class XmlElm_ScheduleControl : XmlElmBase
    {
        public static string Name = "ScheduleControl";
        public override string ElemName => Name;

        internal override void LoadXElement(XElement xElm)
        {
            // Attributes and children are cleared before reading so reloading the same object does
            // not keep old values.
            attributes.Clear();
            loadAttributeFromXElement<XmlAttr_SeasonType>(xElm);
            elements.Clear();
        }

        public class XmlAttr_SeasonType : XmlValueAttrBase<SeasonTypeValues>
        {
            public static string Name = "SeasonType";
            public override string AttrName => Name;
            /// <summary>
            /// Only the exact strings ENABLE and DISABLE are listed here as the text for
            /// SeasonType.
            /// </summary>
            private Dictionary<string, SeasonTypeValues> tbl = new Dictionary<string, SeasonTypeValues>()
            {
                {"ENABLE", SeasonTypeValues.ENABLE},
                {"DISABLE", SeasonTypeValues.DISABLE},
            };
            protected override Dictionary<string, SeasonTypeValues> Tbl => tbl;
        }
    }
}
