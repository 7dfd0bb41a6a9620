/*
 * Stores up to ten sender address strings on the MailRouter XML element. The parser loads
 * MailRouter elements from a root. SetData_MailRouter converts a data object into an element and
 * appends it, and GetData_MailRouter fills a data object from the first loaded element only. All
 * ten address attributes share a 60-character limit through one abstract base class.
 */
namespace XmlParser.XML_MailRouter
{
    public class XMLParser_MailRouter : XmlParser
    {
        public XMLParser_MailRouter() : base()
        {
        }

        public XMLParser_MailRouter(ScModelTypes model, ScVersion ver) : base(model, ver) { }

        protected override void loadXElement(System.Xml.Linq.XElement xElmRoot)
        {
            // Clearing before loading keeps elements from a previous load out of the result.
            elements.Clear();
            loadSubXElements<XmlElm_MailRouter>(xElmRoot);
        }

        /// <summary>
        /// Appends without clearing, and after repeated calls GetData_MailRouter still reads only
        /// the first element.
        /// </summary>
        public void SetData_MailRouter(XmlData_MailRouter data)
            => elements.Add(data.createXmlElm<XmlElm_MailRouter>());
        public XmlData_MailRouter GetData_MailRouter()
        {
            var ret = new XmlData_MailRouter();
            // The loop stops after one element. With none, the fresh data object is returned with
            // nothing loaded.
            foreach (var it in this.elements)
            {
                ret.load(it.Attributes.Values);
                break;
            }

            return ret;
        }
    }

    public class XmlData_MailRouter : DataIfBase
    {
	/// <summary>
	/// Only FromAddress1 has a typed property; the other nine addresses appear only as MonitorValue
	/// entries in tbl.
	/// </summary>
	public string FromAddress1
        {
            get => @get<XmlElm_MailRouter.XmlAttr_FromAddress1>().Value;
            set => @set(new XmlElm_MailRouter.XmlAttr_FromAddress1() { Value = value });
        }

        /// <summary>
        /// Pairs each MonitorValue with the attribute class that stores it, and the constructor
        /// hands this table to DataIfBase. The enum member, the table entry, the attribute class
        /// and its load call in LoadXElement must stay in step.
        /// </summary>
        static readonly System.Collections.Generic.Dictionary<System.Enum, System.Type> tbl = new System.Collections.Generic.Dictionary<System.Enum, System.Type>()
    {
        {     MonitorValue.FromAddress1, typeof(XmlElm_MailRouter.XmlAttr_FromAddress1) },
{     MonitorValue.FromAddress2, typeof(XmlElm_MailRouter.XmlAttr_FromAddress2) },
{     MonitorValue.FromAddress3, typeof(XmlElm_MailRouter.XmlAttr_FromAddress3) },
{     MonitorValue.FromAddress4, typeof(XmlElm_MailRouter.XmlAttr_FromAddress4) },
{     MonitorValue.FromAddress5, typeof(XmlElm_MailRouter.XmlAttr_FromAddress5) },
{     MonitorValue.FromAddress6, typeof(XmlElm_MailRouter.XmlAttr_FromAddress6) },
{     MonitorValue.FromAddress7, typeof(XmlElm_MailRouter.XmlAttr_FromAddress7) },
{     MonitorValue.FromAddress8, typeof(XmlElm_MailRouter.XmlAttr_FromAddress8) },
{     MonitorValue.FromAddress9, typeof(XmlElm_MailRouter.XmlAttr_FromAddress9) },
{     MonitorValue.FromAddress10, typeof(XmlElm_MailRouter.XmlAttr_FromAddress10) }
    };
        public enum MonitorValue
        {
            FromAddress1,
FromAddress2,
FromAddress3,
FromAddress4,
FromAddress5,
FromAddress6,
FromAddress7,
FromAddress8,
FromAddress9,
FromAddress10
        }
        public XmlData_MailRouter() : base(tbl) { }

    }

    public class XmlElm_MailRouter : XmlElmBase
    {
        public override string ElemName => Name;

        internal override void LoadXElement(System.Xml.Linq.XElement xElm)
        {
            // Attributes are cleared first so a reload keeps no addresses from an earlier element.
            // The ten are then read in numeric order, and the element keeps no children.
            attributes.Clear();
            loadAttributeFromXElement<XmlAttr_FromAddress1>(xElm);
loadAttributeFromXElement<XmlAttr_FromAddress2>(xElm);
loadAttributeFromXElement<XmlAttr_FromAddress3>(xElm);
loadAttributeFromXElement<XmlAttr_FromAddress4>(xElm);
loadAttributeFromXElement<XmlAttr_FromAddress5>(xElm);
loadAttributeFromXElement<XmlAttr_FromAddress6>(xElm);
loadAttributeFromXElement<XmlAttr_FromAddress7>(xElm);
loadAttributeFromXElement<XmlAttr_FromAddress8>(xElm);
loadAttributeFromXElement<XmlAttr_FromAddress9>(xElm);
loadAttributeFromXElement<XmlAttr_FromAddress10>(xElm);
            elements.Clear();
        }

        public static string Name = "MailRouter";

        /// <summary>
        /// A shared base gives all ten addresses the same MAX_LENGTH of 60, so changing it here
        /// changes every slot.
        /// </summary>
        public abstract class XmlAttr_FromAddressBase : XmlStringAttrBase
        {
            public override int MAX_LENGTH { get => 60; }
        }
public class XmlAttr_FromAddress1 : XmlAttr_FromAddressBase
        {
            /// <summary>
            /// Name inside each nested attribute class resolves to that class's own static field,
            /// such as "FromAddress1", not to the element's "MailRouter".
            /// </summary>
            public override string AttrName { get => Name; }
            public static string Name = "FromAddress1";
        }
        public class XmlAttr_FromAddress2 : XmlAttr_FromAddressBase
        {
            public override string AttrName { get => Name; }
            public static string Name = "FromAddress2";
        }
        public class XmlAttr_FromAddress3 : XmlAttr_FromAddressBase
        {
            public override string AttrName { get => Name; }
            public static string Name = "FromAddress3";
        }
        public class XmlAttr_FromAddress4 : XmlAttr_FromAddressBase
        {
            public override string AttrName { get => Name; }
            public static string Name = "FromAddress4";
        }
        public class XmlAttr_FromAddress5 : XmlAttr_FromAddressBase
        {
            public override string AttrName { get => Name; }
            public static string Name = "FromAddress5";
        }
        public class XmlAttr_FromAddress6 : XmlAttr_FromAddressBase
        {
            public override string AttrName { get => Name; }
            public static string Name = "FromAddress6";
        }
        public class XmlAttr_FromAddress7 : XmlAttr_FromAddressBase
        {
            public override string AttrName { get => Name; }
            public static string Name = "FromAddress7";
        }
        public class XmlAttr_FromAddress8 : XmlAttr_FromAddressBase
        {
            public override string AttrName { get => Name; }
            public static string Name = "FromAddress8";
        }
        public class XmlAttr_FromAddress9 : XmlAttr_FromAddressBase
        {
            public override string AttrName { get => Name; }
            public static string Name = "FromAddress9";
        }
        public class XmlAttr_FromAddress10 : XmlAttr_FromAddressBase
        {
            public override string AttrName { get => Name; }
            public static string Name = "FromAddress10";
        }
    }
}
