/*
 * Reads and writes the ISTool XML element, which carries a single version attribute. The parser
 * loads ISTool elements from a root element. SetData_ISTool turns an XmlData_ISTool into an
 * element and appends it, and GetData_ISTool copies the first loaded element's attribute values
 * back into a data object.
 */
namespace XmlParser.XML_ISTool
{
    public class XMLParser_ISTool : XmlParser
    {
        public XMLParser_ISTool() : base()
        {
        }

        public XMLParser_ISTool(ScModelTypes model, ScVersion ver) : base(model, ver) { }

        protected override void loadXElement(System.Xml.Linq.XElement xElmRoot)
        {
            // Clearing first means a second load replaces the elements from an earlier load
            // instead of adding to them.
            elements.Clear();
            loadSubXElements<XmlElm_ISTool>(xElmRoot);
        }

        /// <summary>
        /// Appends without clearing, so two calls leave two elements, while GetData_ISTool reads
        /// only the first.
        /// </summary>
        public void SetData_ISTool(XmlData_ISTool data)
            => elements.Add(data.createXmlElm<XmlElm_ISTool>());
        public XmlData_ISTool GetData_ISTool()
        {
            var ret = new XmlData_ISTool();
            // Only the first element is read. With no elements, the freshly constructed object is
            // returned with nothing loaded.
            foreach (var it in this.elements)
            {
                ret.load(it.Attributes.Values);
                break;
            }

            return ret;
        }
    }

    public class XmlData_ISTool : DataIfBase
    {
	public string ISToolVersion
        {
            get => @get<XmlElm_ISTool.XmlAttr_ISToolVersion>().Value;
            set => @set(new XmlElm_ISTool.XmlAttr_ISToolVersion() { Value = value });
        }

        /// <summary>
        /// Pairs each MonitorValue with the attribute class that stores it, and the constructor
        /// hands this table to DataIfBase.
        /// </summary>
        static readonly System.Collections.Generic.Dictionary<System.Enum, System.Type> tbl = new System.Collections.Generic.Dictionary<System.Enum, System.Type>()
    {
        {     MonitorValue.ISToolVersion, typeof(XmlElm_ISTool.XmlAttr_ISToolVersion) }
    };
        public enum MonitorValue
        {
            ISToolVersion
        }
        public XmlData_ISTool() : base(tbl) { }

    }

    public class XmlElm_ISTool : XmlElmBase
    {
        public override string ElemName => Name;

        internal override void LoadXElement(System.Xml.Linq.XElement xElm)
        {
            attributes.Clear();
            loadAttributeFromXElement<XmlAttr_ISToolVersion>(xElm);
            elements.Clear();
        }

        /// <summary>
        /// The version is cast to double and compared with 7.2, so 7.1 fails and 7.2 or later
        /// passes.
        /// </summary>
        protected override bool checkVersion(ScModelTypes model, ScVersion ver)
            => (double)ver >= 7.2;
        public static string Name = "ISTool";

        public class XmlAttr_ISToolVersion : XmlAttrBase
        {
            /// <summary>
            /// Name here resolves to this nested class's own field, "ISToolVersion", not to the
            /// element's "ISTool".
            /// </summary>
            public override string AttrName { get => Name; }

            protected override bool checkVersion(ScModelTypes model, ScVersion ver) => (double)ver >= 7.2;

            public string Value { get; set; }
            /// <summary>
            /// A null or empty Value is written as an empty string.
            /// </summary>
            protected override string toXmlString(ScModelTypes model, ScVersion ver)
                => !string.IsNullOrEmpty(Value) ? Value : "";


            protected override void fromXmlString(string xmlString)
            {
                // The read text goes through Utility.LeftString with length 4 before it is stored.
                Value = Utility.LeftString(xmlString, 4);
            }
            public static string Name = "ISToolVersion";
        }
    }
}
