/*
 * Describes the Apportion XML element: its name, the nine attributes it may carry and the seven
 * list elements nested under it. Each enum-valued attribute class supplies a lookup table that
 * maps XML text to an enum value. The one integer attribute supplies its allowed range instead.
 * LoadXElement rebuilds the element's attribute and child collections from an XElement, and
 * checkVersion limits the element to versions of 7.2 and later. XmlData_Apportion reads and writes
 * these same attribute classes, so a name or table change here changes what its properties accept.
 */
using System.Collections.Generic;
using System.Xml.Linq;

namespace XmlParser.XML_Apportion
{
    public class XmlElm_Apportion : XmlElmBase
    {
        /// <summary>
        /// インスタンスを区別するための名前
        /// </summary>
        public override string ElemName { get { return Name; } }

        /// <summary>
        /// ElemName returns this field, so every instance reports the same element name.
        /// </summary>
        public static string Name = "Apportion";

        #region Attributes

        /// <summary>
        /// Pattern for every enum-valued attribute below: AttrName gives the XML attribute name,
        /// and Tbl maps each accepted text to an enum value.
        /// </summary>
        public class XmlAttr_MeterConnection : XmlValueAttrBase<MeterConnectionValues>
        {
            public override string AttrName { get { return Name; } }

            protected override Dictionary<string, MeterConnectionValues> Tbl { get { return tbl; } }

            /// <summary>
            /// As dictionary keys, "use" and "USE" differ, because the default string comparer is
            /// ordinal and case-sensitive.
            /// </summary>
            Dictionary<string, MeterConnectionValues> tbl = new Dictionary<string, MeterConnectionValues>()
            {
                {   "USE", MeterConnectionValues.USE },
                {   "NOT_USE", MeterConnectionValues.NOT_USE },
            };

            public static string Name = "MeterConnection";
        }

        public class XmlAttr_ACtrlPowerType : XmlValueAttrBase<ACtrlPowerTypeValues>
        {
            public override string AttrName { get { return Name; } }

            protected override Dictionary<string, ACtrlPowerTypeValues> Tbl { get { return tbl; } }

            Dictionary<string, ACtrlPowerTypeValues> tbl = new Dictionary<string, ACtrlPowerTypeValues>()
            {
                {   "SAME", ACtrlPowerTypeValues.SAME },
                {   "SEPARATE", ACtrlPowerTypeValues.SEPARATE },
            };

            public static string Name = "ACtrlPowerType";
        }

        public class XmlAttr_OcMode : XmlValueAttrBase<OcModeValues>
        {
            public override string AttrName { get { return Name; } }

            protected override Dictionary<string, OcModeValues> Tbl { get { return tbl; } }

            /// <summary>
            /// OcMode and AocMode accept the same three strings but map them to different enum
            /// types.
            /// </summary>
            Dictionary<string, OcModeValues> tbl = new Dictionary<string, OcModeValues>()
            {
                {   "SAVE_VALUE", OcModeValues.SAVE_VALUE },
                {   "THERMO_ON", OcModeValues.THERMO_ON },
                {   "FAN_ON", OcModeValues.FAN_ON },
            };

            public static string Name = "OcMode";
        }

        public class XmlAttr_AocMode : XmlValueAttrBase<AocModeValues>
        {
            public override string AttrName { get { return Name; } }

            protected override Dictionary<string, AocModeValues> Tbl { get { return tbl; } }

            Dictionary<string, AocModeValues> tbl = new Dictionary<string, AocModeValues>()
            {
                {   "SAVE_VALUE", AocModeValues.SAVE_VALUE },
                {   "THERMO_ON", AocModeValues.THERMO_ON },
                {   "FAN_ON", AocModeValues.FAN_ON },
            };

            public static string Name = "AocMode";
        }

        public class XmlAttr_OcStandbyMode : XmlValueAttrBase<OcStandbyModeValues>
        {
            public override string AttrName { get { return Name; } }

            protected override Dictionary<string, OcStandbyModeValues> Tbl { get { return tbl; } }

            Dictionary<string, OcStandbyModeValues> tbl = new Dictionary<string, OcStandbyModeValues>()
            {
                {   "ON", OcStandbyModeValues.ON },
                {   "OFF", OcStandbyModeValues.OFF },
            };

            public static string Name = "OcStandbyMode";
        }

        public class XmlAttr_IcMode : XmlValueAttrBase<IcModeValues>
        {
            public override string AttrName { get { return Name; } }

            protected override Dictionary<string, IcModeValues> Tbl { get { return tbl; } }

            /// <summary>
            /// IcMode accepts only FAN_ON and OFF; there is no SAVE_VALUE or THERMO_ON entry as
            /// there is for OcMode.
            /// </summary>
            Dictionary<string, IcModeValues> tbl = new Dictionary<string, IcModeValues>()
            {
                {   "FAN_ON", IcModeValues.FAN_ON },
                {   "OFF", IcModeValues.OFF },
            };

            public static string Name = "IcMode";
        }

        public class XmlAttr_IcStandbyMode : XmlValueAttrBase<IcStandbyModeValues>
        {
            public override string AttrName { get { return Name; } }

            protected override Dictionary<string, IcStandbyModeValues> Tbl { get { return tbl; } }

            Dictionary<string, IcStandbyModeValues> tbl = new Dictionary<string, IcStandbyModeValues>()
            {
                {   "ON", IcStandbyModeValues.ON },
                {   "OFF", IcStandbyModeValues.OFF },
            };

            public static string Name = "IcStandbyMode";
        }

        public class XmlAttr_WarnMeterCount : XmlValueAttrBase<WarnMeterCountValues>
        {
            public override string AttrName { get { return Name; } }

            protected override Dictionary<string, WarnMeterCountValues> Tbl { get { return tbl; } }

            Dictionary<string, WarnMeterCountValues> tbl = new Dictionary<string, WarnMeterCountValues>()
            {
                {   "ON", WarnMeterCountValues.ON },
                {   "OFF", WarnMeterCountValues.OFF },
            };

            public static string Name = "WarnMeterCount";
        }

        /// <summary>
        /// The only integer attribute of this element, so it declares bounds instead of a lookup
        /// table.
        /// </summary>
        public class XmlAttr_WarnMeterCountDayNum : XmlIntAttrBase
        {
            public override string AttrName { get { return Name; } }
            /// <summary>
            /// The bounds 3 and 7 allow five values, 3 through 7 inclusive.
            /// </summary>
            public override int MIN { get { return 3; } }
            public override int MAX { get { return 7; } }

            public static string Name = "WarnMeterCountDayNum";
        }

        #endregion

        internal override void LoadXElement( XElement xElm )
        {
            // Both collections are cleared first, so reloading the same instance replaces its
            // content rather than merging into it.
            attributes.Clear ();
            // One call per attribute class. An attribute class missing from these calls is not
            // read from XML, even if XmlData_Apportion has a property for it.
            loadAttributeFromXElement<XmlAttr_MeterConnection> ( xElm );
            loadAttributeFromXElement<XmlAttr_ACtrlPowerType> ( xElm );
            loadAttributeFromXElement<XmlAttr_OcMode> ( xElm );
            loadAttributeFromXElement<XmlAttr_AocMode> ( xElm );
            loadAttributeFromXElement<XmlAttr_OcStandbyMode> ( xElm );
            loadAttributeFromXElement<XmlAttr_IcMode> ( xElm );
            loadAttributeFromXElement<XmlAttr_IcStandbyMode> ( xElm );
            loadAttributeFromXElement<XmlAttr_WarnMeterCount> ( xElm );
            loadAttributeFromXElement<XmlAttr_WarnMeterCountDayNum> ( xElm );

            // One call per nested list type, seven in all, matching the list types that
            // XMLParser_Apportion reads and writes.
            elements.Clear ();
            loadSubElementFromXElement<XmlElm_ApportionRefSystemList> ( xElm );
            loadSubElementFromXElement<XmlElm_IcApportionDataList> ( xElm );
            loadSubElementFromXElement<XmlElm_OcApportionDataList> ( xElm );
            loadSubElementFromXElement<XmlElm_PuApportionDataList> ( xElm );
            loadSubElementFromXElement<XmlElm_MeterIcConnectionList> ( xElm );
            loadSubElementFromXElement<XmlElm_MeterOcConnectionList> ( xElm );
            loadSubElementFromXElement<XmlElm_MeterPuConnectionList> ( xElm );
        }

        protected override bool checkVersion( ScModelTypes model, ScVersion ver )
        {
            // Compares the version, converted to double, against 7.2. The model argument plays no
            // part, so any model at 7.2 or later passes.
            return ((double)ver >= 7.2 ) && true;
        }
    }
}
