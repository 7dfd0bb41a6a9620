/*
 * Exposes the top-level Apportion attributes as typed properties backed by attribute objects from
 * XmlElm_Apportion. A static table links each MonitorValue member to the attribute class that
 * holds that value, and the constructor hands the table to the base class. Each getter fetches the
 * stored attribute of the matching type and returns its Value. Each setter wraps the new value in
 * a fresh attribute object and stores it. XMLParser_Apportion fills an instance from a loaded
 * element and turns one back into an element when writing.
 */
using System;
using System.Collections.Generic;

namespace XmlParser.XML_Apportion
{
    public class XmlData_Apportion : DataIfBase
    {
        #region ValueMonitors

        /// <summary>
        /// Each member has a table entry below and a property of the same name, so adding a value
        /// means adding all three plus the attribute class in XmlElm_Apportion.
        /// </summary>
        public enum MonitorValue
        {
            MeterConnection,
            ACtrlPowerType,
            OcMode,
            AocMode,
            OcStandbyMode,
            IcMode,
            IcStandbyMode,
            WarnMeterCount,
            WarnMeterCountDayNum,
        }

        /// <summary>
        /// The table is static, so every instance shares it. Its keys are typed as Enum, but only
        /// MonitorValue members are placed in it.
        /// </summary>
        private static Dictionary<Enum, Type> tbl = new Dictionary<Enum, Type>()
        {
            { MonitorValue.MeterConnection, typeof ( XmlElm_Apportion.XmlAttr_MeterConnection ) },
            { MonitorValue.ACtrlPowerType, typeof ( XmlElm_Apportion.XmlAttr_ACtrlPowerType ) },
            { MonitorValue.OcMode, typeof ( XmlElm_Apportion.XmlAttr_OcMode ) },
            { MonitorValue.AocMode, typeof ( XmlElm_Apportion.XmlAttr_AocMode ) },
            { MonitorValue.OcStandbyMode, typeof ( XmlElm_Apportion.XmlAttr_OcStandbyMode ) },
            { MonitorValue.IcMode, typeof ( XmlElm_Apportion.XmlAttr_IcMode ) },
            { MonitorValue.IcStandbyMode, typeof ( XmlElm_Apportion.XmlAttr_IcStandbyMode ) },
            { MonitorValue.WarnMeterCount, typeof ( XmlElm_Apportion.XmlAttr_WarnMeterCount ) },
            { MonitorValue.WarnMeterCountDayNum, typeof ( XmlElm_Apportion.XmlAttr_WarnMeterCountDayNum ) },
        };

        public MeterConnectionValues MeterConnection
        {
            get { return get<XmlElm_Apportion.XmlAttr_MeterConnection> ().Value; }
            // A new attribute object is built on every set rather than changing the one already
            // stored; the other setters follow the same pattern.
            set { set ( new XmlElm_Apportion.XmlAttr_MeterConnection () { Value = value } ); }
        }

        public ACtrlPowerTypeValues ACtrlPowerType
        {
            get { return get<XmlElm_Apportion.XmlAttr_ACtrlPowerType> ().Value; }
            set { set ( new XmlElm_Apportion.XmlAttr_ACtrlPowerType () { Value = value } ); }
        }

        public OcModeValues OcMode
        {
            get { return get<XmlElm_Apportion.XmlAttr_OcMode> ().Value; }
            set { set ( new XmlElm_Apportion.XmlAttr_OcMode () { Value = value } ); }
        }

        public AocModeValues AocMode
        {
            get { return get<XmlElm_Apportion.XmlAttr_AocMode> ().Value; }
            set { set ( new XmlElm_Apportion.XmlAttr_AocMode () { Value = value } ); }
        }

        public OcStandbyModeValues OcStandbyMode
        {
            get { return get<XmlElm_Apportion.XmlAttr_OcStandbyMode> ().Value; }
            set { set ( new XmlElm_Apportion.XmlAttr_OcStandbyMode () { Value = value } ); }
        }

        public IcModeValues IcMode
        {
            get { return get<XmlElm_Apportion.XmlAttr_IcMode> ().Value; }
            set { set ( new XmlElm_Apportion.XmlAttr_IcMode () { Value = value } ); }
        }

        public IcStandbyModeValues IcStandbyMode
        {
            get { return get<XmlElm_Apportion.XmlAttr_IcStandbyMode> ().Value; }
            set { set ( new XmlElm_Apportion.XmlAttr_IcStandbyMode () { Value = value } ); }
        }

        public WarnMeterCountValues WarnMeterCount
        {
            get { return get<XmlElm_Apportion.XmlAttr_WarnMeterCount> ().Value; }
            set { set ( new XmlElm_Apportion.XmlAttr_WarnMeterCount () { Value = value } ); }
        }

        /// <summary>
        /// A plain int, unlike the enum-valued properties above. XmlAttr_WarnMeterCountDayNum
        /// declares a range of 3 to 7 for it.
        /// </summary>
        public int WarnMeterCountDayNum
        {
            get { return get<XmlElm_Apportion.XmlAttr_WarnMeterCountDayNum> ().Value; }
            set { set ( new XmlElm_Apportion.XmlAttr_WarnMeterCountDayNum () { Value = value } ); }
        }

        #endregion

        #region Constructor

        /// <summary>
        /// Every instance starts from the shared table, and no value is held until load or a
        /// property setter runs.
        /// </summary>
        public XmlData_Apportion() : base ( tbl )
        {
        }

        #endregion
    }
}
