/*
 * Describes the MeasureSelf XML element, which has four numbered channels, each with PulseN,
 * PulseNMC, UnitN and NameN attributes. LoadXElement reads all sixteen attributes and keeps no
 * child elements. The pulse and unit attributes reuse base classes nested in XmlElm_Measure, and
 * the names reuse XmlAttr_NameBase. Their value handling therefore comes from those bases, and
 * each subclass supplies only its XML attribute name.
 */
using XmlParser.XML_ControlGroup;
using XmlParser.XML_Measure;

namespace XmlParser.XML_MeasureSelf
{
    public class XmlElm_MeasureSelf : XmlElmBase
    {
        public override string ElemName { get => Name; }

        internal override void LoadXElement(System.Xml.Linq.XElement xElm)
        {
            // Clearing first keeps a reload from mixing in attributes from an earlier element.
            // Loading runs channel by channel (Pulse1, Pulse1MC, Unit1, Name1, then channel 2 and
            // so on), not in the order the classes are declared below.
            attributes.Clear();
            loadAttributeFromXElement<XmlAttr_Pulse1>(xElm);
            loadAttributeFromXElement<XmlAttr_Pulse1MC>(xElm);
            loadAttributeFromXElement<XmlAttr_Unit1>(xElm);
            loadAttributeFromXElement<XmlAttr_Name1>(xElm);
            loadAttributeFromXElement<XmlAttr_Pulse2>(xElm);
            loadAttributeFromXElement<XmlAttr_Pulse2MC>(xElm);
            loadAttributeFromXElement<XmlAttr_Unit2>(xElm);
            loadAttributeFromXElement<XmlAttr_Name2>(xElm);
            loadAttributeFromXElement<XmlAttr_Pulse3>(xElm);
            loadAttributeFromXElement<XmlAttr_Pulse3MC>(xElm);
            loadAttributeFromXElement<XmlAttr_Unit3>(xElm);
            loadAttributeFromXElement<XmlAttr_Name3>(xElm);
            loadAttributeFromXElement<XmlAttr_Pulse4>(xElm);
            loadAttributeFromXElement<XmlAttr_Pulse4MC>(xElm);
            loadAttributeFromXElement<XmlAttr_Unit4>(xElm);
            loadAttributeFromXElement<XmlAttr_Name4>(xElm);
            // MeasureSelf has no children, so the element list is emptied after the attributes are
            // read.
            elements.Clear();
        }

        public static string Name = "MeasureSelf";


        /// <summary>
        /// Name inside each nested class resolves to that class's own static field, such as
        /// "Pulse1", not to the element's "MeasureSelf".
        /// </summary>
        public class XmlAttr_Pulse1 : XML_Measure.XmlElm_Measure.XmlAttr_PulseBase
        {
            public override string AttrName { get => Name; }
            public static string Name = "Pulse1";
        }

        public class XmlAttr_Pulse2 : XML_Measure.XmlElm_Measure.XmlAttr_PulseBase
        {
            public override string AttrName { get => Name; }
            public static string Name = "Pulse2";
        }

        public class XmlAttr_Pulse3 : XML_Measure.XmlElm_Measure.XmlAttr_PulseBase
        {
            public override string AttrName { get => Name; }
            public static string Name = "Pulse3";
        }

        public class XmlAttr_Pulse4 : XML_Measure.XmlElm_Measure.XmlAttr_PulseBase
        {
            public override string AttrName { get => Name; }
            public static string Name = "Pulse4";
        }

        /// <summary>
        /// The MC attributes share XmlAttr_PulseBase with the plain pulse attributes, so both get
        /// the same value handling and differ only in attribute name.
        /// </summary>
        public class XmlAttr_Pulse1MC : XML_Measure.XmlElm_Measure.XmlAttr_PulseBase
        {
            public override string AttrName { get => Name; }
            public static string Name = "Pulse1MC";
        }

        public class XmlAttr_Pulse2MC : XML_Measure.XmlElm_Measure.XmlAttr_PulseBase
        {
            public override string AttrName { get => Name; }
            public static string Name = "Pulse2MC";
        }

        public class XmlAttr_Pulse3MC : XML_Measure.XmlElm_Measure.XmlAttr_PulseBase
        {
            public override string AttrName { get => Name; }
            public static string Name = "Pulse3MC";
        }

        public class XmlAttr_Pulse4MC : XML_Measure.XmlElm_Measure.XmlAttr_PulseBase
        {
            public override string AttrName { get => Name; }
            public static string Name = "Pulse4MC";
        }

        /// <summary>
        /// Unit attributes take their handling from XmlAttr_UnitBase in XmlElm_Measure, so a change
        /// to that base also changes these four.
        /// </summary>
        public class XmlAttr_Unit1 : XML_Measure.XmlElm_Measure.XmlAttr_UnitBase
        {
            public override string AttrName { get => Name; }
            public static string Name = "Unit1";
        }

        public class XmlAttr_Unit2 : XML_Measure.XmlElm_Measure.XmlAttr_UnitBase
        {
            public override string AttrName { get => Name; }
            public static string Name = "Unit2";
        }

        public class XmlAttr_Unit3 : XML_Measure.XmlElm_Measure.XmlAttr_UnitBase
        {
            public override string AttrName { get => Name; }
            public static string Name = "Unit3";
        }

        public class XmlAttr_Unit4 : XML_Measure.XmlElm_Measure.XmlAttr_UnitBase
        {
            public override string AttrName { get => Name; }
            public static string Name = "Unit4";
        }

        /// <summary>
        /// Name attributes derive from XmlAttr_NameBase in the ControlGroup namespace, so whatever
        /// limits that base sets apply to all four names.
        /// </summary>
        public class XmlAttr_Name1 : XML_ControlGroup.XmlAttr_NameBase
        {
            public override string AttrName { get => Name; }
            public static string Name = "Name1";
        }

        public class XmlAttr_Name2 : XML_ControlGroup.XmlAttr_NameBase
        {
            public override string AttrName { get => Name; }
            public static string Name = "Name2";
        }

        public class XmlAttr_Name3 : XML_ControlGroup.XmlAttr_NameBase
        {
            public override string AttrName { get => Name; }
            public static string Name = "Name3";
        }

        public class XmlAttr_Name4 : XML_ControlGroup.XmlAttr_NameBase
        {
            public override string AttrName { get => Name; }
            public static string Name = "Name4";
        }
    }
}
