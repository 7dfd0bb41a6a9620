using System.Collections.Generic;
using System.Xml.Linq;

namespace XmlParser.XML_Mnet
{
    /// <summary>
    /// Element for one unit within a refrigerant system; it has no child elements.
    /// </summary>
    public class XmlElm_RefSystemRecord : XmlElmBase
    {
        public static string Name = "RefSystemRecord";
        internal override void LoadXElement(XElement xElm)
        {
            attributes.Clear();
            // The three attributes are read in the same order as the properties of
            // XmlData_RefSystemRecord.
            loadAttributeFromXElement<XmlAttr_OcAddress>(xElm);
            loadAttributeFromXElement<XmlAttr_Address>(xElm);
            loadAttributeFromXElement<XmlAttr_Model>(xElm);
            elements.Clear();
        }

        public override string ElemName => Name;

        public class XmlAttr_OcAddress : XmlIntAttrBase
        {
            public static string Name = "OcAddress";
            public override string AttrName => Name;
            /// <summary>
            /// Same range, 51 to 100, as the OcAddress of the parent list.
            /// </summary>
            public override int MIN => 51;
            public override int MAX => 100;
        }
        public class XmlAttr_Address : XmlIntAttrBase
        {
            public static string Name = "Address";
            public override string AttrName => Name;
            /// <summary>
            /// The Address range, 1 to 100, is narrower than the Mnet Address range of 0 to 250.
            /// </summary>
            public override int MIN => 1;
            public override int MAX => 100;
        }
        public class XmlAttr_Model : XmlValueAttrBase<RefSystemModelValues>
        {
            public static string Name = "Model";
            public override string AttrName => Name;
            /// <summary>
            /// Model names accepted for a system member; this is a subset of the Mnet model table,
            /// without entries such as OC, NOUSE or NONE.
            /// </summary>
            private Dictionary<string, RefSystemModelValues> tbl = new Dictionary<string, RefSystemModelValues>()
            {
                {"IC", RefSystemModelValues.IC},
                {"KIC", RefSystemModelValues.KIC},
                {"AIC", RefSystemModelValues.AIC},
                {"BU", RefSystemModelValues.BU},
                {"WH", RefSystemModelValues.WH},
                {"LC", RefSystemModelValues.LC},
                {"FU", RefSystemModelValues.FU},
                {"OS", RefSystemModelValues.OS},
                {"HU", RefSystemModelValues.HU},
                {"BC", RefSystemModelValues.BC},
                {"BS", RefSystemModelValues.BS},
                {"HB", RefSystemModelValues.HB},
                {"HS", RefSystemModelValues.HS},
                {"IU", RefSystemModelValues.IU},
                {"TU", RefSystemModelValues.TU},
            };
            protected override Dictionary<string, RefSystemModelValues> Tbl => tbl;
        }
    }
}
