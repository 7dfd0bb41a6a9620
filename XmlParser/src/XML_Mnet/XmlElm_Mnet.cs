using System.Collections.Generic;
using System.Xml.Linq;

namespace XmlParser.XML_Mnet
{
    /// <summary>
    /// The Mnet element can hold device attributes, group attributes and RefSystemList children, so
    /// one loader handles all of them.
    /// </summary>
    public class XmlElm_Mnet : XmlElmBase
    {
        public static string Name = "Mnet";
        public override string ElemName => Name;

        internal override void LoadXElement(XElement xElm)
        {
            attributes.Clear();
            // All five attributes are tried; those absent from the element are left out.
            loadAttributeFromXElement<XmlAttr_Address>(xElm);
            loadAttributeFromXElement<XmlAttr_Model>(xElm);
            loadAttributeFromXElement<XmlAttr_CapacityCode>(xElm);
            loadAttributeFromXElement<XmlAttr_Group>(xElm);
            loadAttributeFromXElement<XmlAttr_AutoModeSWEx>(xElm);
            elements.Clear();
            // Only RefSystemList children are read; any other child elements are dropped.
            loadSubElementFromXElement<XmlElm_RefSystemList>(xElm);
        }

        public class XmlAttr_Address : XmlIntAttrBase
        {
            public static string Name = "Address";
            public override string AttrName => Name;
            /// <summary>
            /// Address accepts 0 to 250, wider than the 1 to 100 allowed in RefSystemRecord.
            /// </summary>
            public override int MIN => 0;
            public override int MAX => 250;
        }
        public class XmlAttr_Model : XmlValueAttrBase<MnetModelValues>
        {
            public static string Name = "Model";
            public override string AttrName => Name;
            /// <summary>
            /// Besides the model names, the XML text may be ??, NOUSE or NONE, for Unknown, NoUse
            /// and None.
            /// </summary>
            private Dictionary<string, MnetModelValues> tbl = new Dictionary<string, MnetModelValues>()
            {
                {"IC", MnetModelValues.IC},
                {"KIC", MnetModelValues.KIC},
                {"AIC", MnetModelValues.AIC},
                {"LC", MnetModelValues.LC},
                {"FU", MnetModelValues.FU},
                {"DC", MnetModelValues.DC},
                {"MCt", MnetModelValues.MCt},
                {"MCp", MnetModelValues.MCp},
                {"BU", MnetModelValues.BU},
                {"WH", MnetModelValues.WH},
                {"CEW", MnetModelValues.CEW},
                {"CES", MnetModelValues.CES},
                {"CHM", MnetModelValues.CHM},
                {"CEh", MnetModelValues.CEh},
                {"CL", MnetModelValues.CL},
                {"OC", MnetModelValues.OC},
                {"OCi", MnetModelValues.OCi},
                {"OS", MnetModelValues.OS},
                {"HU", MnetModelValues.HU},
                {"BC", MnetModelValues.BC},
                {"BS", MnetModelValues.BS},
                {"HB", MnetModelValues.HB},
                {"HS", MnetModelValues.HS},
                {"IU", MnetModelValues.IU},
                {"TU", MnetModelValues.TU},
                {"AHC", MnetModelValues.AHC},
                {"RC", MnetModelValues.RC},
                {"ME", MnetModelValues.ME},
                {"CR", MnetModelValues.CR},
                {"URC", MnetModelValues.URC},
                {"GW", MnetModelValues.GW},
                {"TR", MnetModelValues.TR},
                {"AN", MnetModelValues.AN},
                {"GR", MnetModelValues.GR},
                {"SR", MnetModelValues.SR},
                {"ST", MnetModelValues.ST},
                {"SC", MnetModelValues.SC},
                {"KA", MnetModelValues.KA},
                { "??", MnetModelValues.Unknown },
                { "NOUSE", MnetModelValues.NoUse },
                { "NONE",MnetModelValues.None },
            };
            protected override Dictionary<string, MnetModelValues> Tbl => tbl;
        }
        public class XmlAttr_CapacityCode : XmlIntAttrBase
        {
            public static string Name = "CapacityCode";
            public override string AttrName => Name;
            /// <summary>
            /// CapacityCode covers 0 to 255, the range of one byte.
            /// </summary>
            public override int MIN => 0;
            public override int MAX => 255;
        }
        public class XmlAttr_Group : XmlIntAttrBase
        {
            public static string Name = "Group";
            public override string AttrName => Name;
            public override int MIN => 1;
            public override int MAX => 50;
        }
        public class XmlAttr_AutoModeSWEx : XmlValueAttrBase<AutoModeSWExValues>
        {
            public static string Name = "AutoModeSWEx";
            public override string AttrName => Name;
            /// <summary>
            /// The XML text for AutoModeSWEx must be one of these three strings.
            /// </summary>
            Dictionary<string, AutoModeSWExValues> tbl = new Dictionary<string, AutoModeSWExValues>()
            {
                {"TWO_SETPOINT", AutoModeSWExValues.TWO_SETPOINT},
                {"ONE_SETPOINT", AutoModeSWExValues.ONE_SETPOINT},
                {"DISABLE", AutoModeSWExValues.DISABLE},
            };
            protected override Dictionary<string, AutoModeSWExValues> Tbl => tbl;
        }
    }
}
