/*
 * Describes a function-control message: one FunctionControl element whose attributes identify a
 * function by key, index and ID, carry its status and key code, and report a reply and reason.
 * XmlElm_FunctionControl names each attribute, converts fixed XML strings to enum values through
 * lookup tables, and checks the key format. It reads all of these from an XElement and then loads
 * a FunctionList child. XmlData_FunctionControl exposes the same attributes as typed properties
 * that read and write through the nested attribute classes. It also hands the base a map from its
 * MonitorValue entries to three of those classes.
 */
using System;
using System.Collections.Generic;
using System.Xml.Linq;


namespace XmlParser.XML_FunctionControl
{
    #region XmlData
    //-----------------------
    // XmlData
    //-----------------------
    public class XmlData_FunctionControl : DataIfBase
    {
        /// <summary>
        /// Has three entries: FunctionKey, Reply and Reason. The other four properties have no
        /// entry here.
        /// </summary>
        public enum MonitorValue
        { 
            FunctionKey,
            Reply,
            Reason,
        };
        /// <summary>
        /// Static, so it is filled before the constructor passes it to the base, and every instance
        /// shares it.
        /// </summary>
        static Dictionary<Enum, Type> tbl = new Dictionary<Enum, Type> { 
            {MonitorValue.FunctionKey,typeof(XmlElm_FunctionControl.XmlAttr_FunctionKey)},
            {MonitorValue.Reply,typeof(XmlElm_FunctionControl.XmlAttr_Reply)},
            {MonitorValue.Reason,typeof(XmlElm_FunctionControl.XmlAttr_Reason)},
        };

        #region プロパティ
        /// <summary>
        /// Each property here has a public getter and setter and stores its value by wrapping it in
        /// the matching nested attribute class. The data object and the element read from XML
        /// therefore share one set of attribute types.
        /// </summary>
        public string FunctionKey
        {
            get { return get<XmlElm_FunctionControl.XmlAttr_FunctionKey>().Value; }
            set { set(new XmlElm_FunctionControl.XmlAttr_FunctionKey { Value = value }); }
        }

        /// <summary>
        /// Holds the enum value that XmlAttr_FunctionIndex maps from the decimal strings 1 to 38.
        /// </summary>
        public IndexValues FunctionIndex
        {
            get { return get<XmlElm_FunctionControl.XmlAttr_FunctionIndex>().Value; }
            set { set(new XmlElm_FunctionControl.XmlAttr_FunctionIndex { Value = value }); }
        }

        public string FunctionID
        {
            get { return get<XmlElm_FunctionControl.XmlAttr_FunctionID>().Value; }
            set { set(new XmlElm_FunctionControl.XmlAttr_FunctionID { Value = value }); }
        }

        public StatusValues Status
        {
            get { return get<XmlElm_FunctionControl.XmlAttr_Status>().Value; }
            set { set(new XmlElm_FunctionControl.XmlAttr_Status { Value = value }); }
        }

        public string KeyCode
        {
            get { return get<XmlElm_FunctionControl.XmlAttr_KeyCode>().Value; }
            set { set(new XmlElm_FunctionControl.XmlAttr_KeyCode { Value = value }); }
        }

        public ReplyValues Reply
        {
            get { return get<XmlElm_FunctionControl.XmlAttr_Reply>().Value; }
            set { set(new XmlElm_FunctionControl.XmlAttr_Reply { Value = value }); }
        }

        public ReasonValues Reason
        {
            get { return get<XmlElm_FunctionControl.XmlAttr_Reason>().Value; }
            set { set(new XmlElm_FunctionControl.XmlAttr_Reason { Value = value }); }
        }

        #endregion

        public XmlData_FunctionControl() : base(tbl)
        {
        }
    }
    #endregion

    #region XmlElm
    //-----------------------
    // XmlElm
    //-----------------------
    public class XmlElm_FunctionControl : XmlElmBase
    {
        public static string Name = "FunctionControl";
        public override string ElemName { get { return Name; } } 


        #region サブ要素クラス定義
        public class XmlAttr_FunctionKey : XmlStringAttrBase
        {
            public static string Name = "FunctionKey";
            public override string AttrName { get { return Name; } } 
            public override int MAX_LENGTH { get { return 5; } } 
            /// <summary>
            /// Replaces the plain string load with a strict format check. On failure it throws
            /// InvalidValueException with the attribute name and the raw text, and Value is not
            /// assigned.
            /// </summary>
            protected override void fromXmlString(string xmlString)
            {
                // 完全チェック
                if (xmlString.Length != MAX_LENGTH || !System.Text.RegularExpressions.Regex.IsMatch(xmlString, @"[0-9]{4}[1-4]"))
                {
                    throw new InvalidValueException(AttrName, xmlString, null);
                }
                // The length must be exactly 5 and the pattern also spans 5 characters, so the
                // unanchored pattern can only match the whole string. "12344" passes, "12345"
                // fails on the last digit, and "1234" fails on length.
                Value = xmlString;
            }
        }

        public class XmlAttr_FunctionIndex : XmlValueAttrBase<IndexValues>
        {
            public static string Name = "FunctionIndex";
            public override string AttrName { get { return Name; } }
            /// <summary>
            /// Keys are decimal text without leading zeros, and the default comparer needs an exact
            /// match. So "7" finds an entry while "07" does not; each key maps to one IndexValues
            /// member.
            /// </summary>
            Dictionary<string, IndexValues> tbl = new Dictionary<string, IndexValues>
            {
                {"1",IndexValues.Web},
                {"2",IndexValues.Schedule},
                {"3",IndexValues.Account},
                {"4",IndexValues.BeforeErrorData},
                {"5",IndexValues.SendErrorMail},
                {"6",IndexValues.SaveEnergyControl},
                {"7",IndexValues.Maintenance_Simple},
                {"8",IndexValues.IndividualBrowser},
                {"9",IndexValues.BACnet},
                {"10",IndexValues.Maintenance_Full},
                {"11",IndexValues.SaveEnergyControl_Peakcut},
                {"12",IndexValues.GeneralContactPLC},
                {"13",IndexValues.LicensePack_GB50A},
                {"14",IndexValues.OutdoorMeasurement},
                {"15",IndexValues.LicensePack_AG150A},
                {"16",IndexValues.LicensePack_Energy},
                {"17",IndexValues.LicensePack_GB24A},
                {"18",IndexValues.InterLockControl},
                {"19",IndexValues.TG2000},
                {"20",IndexValues.LicensePack_GB50ADA},
                {"21",IndexValues.HeatPumpWaterHeater},
                {"22",IndexValues.EControl},
                {"23",IndexValues.ETShiftControl},
                {"24",IndexValues.ETShiftSaveEnergy},
                {"25",IndexValues.SuperUser},
                {"26",IndexValues.OutdoorDriveMonitor},
                {"27",IndexValues.EnergyMonitor},
                {"28",IndexValues.MaintenanceMonitor},
                {"29",IndexValues.LicensePack_EB50GU},
                {"30",IndexValues.BACnet_AE},
                {"31",IndexValues.ColdMeltouch},
                {"32",IndexValues.HighSensibleHeatControl},
                {"33",IndexValues.NewWebBrowser},
                {"34",IndexValues.TenantAdministrator},
                {"35",IndexValues.DTRConnect},
                {"36",IndexValues.FXConnect},
                {"37",IndexValues.LicensePack_RMI},
                {"38",IndexValues.BrainCooler},
            };
            protected override Dictionary<string, IndexValues> Tbl { get { return tbl; } }
        }

        /// <summary>
        /// FunctionID and KeyCode use the plain string base with only a declared maximum length, 19
        /// and 24, and have no format check of their own.
        /// </summary>
        public class XmlAttr_FunctionID : XmlStringAttrBase
        {
            public static string Name = "FunctionID";
            public override string AttrName { get { return Name; } }
            public override int MAX_LENGTH { get { return 19; } } 
        }

        public class XmlAttr_Status : XmlValueAttrBase<StatusValues>
        {
            public static string Name = "Status";
            public override string AttrName { get { return Name; } }
            /// <summary>
            /// Status text must be one of the three upper-case keys to resolve to an enum value.
            /// </summary>
            Dictionary<string, StatusValues> tbl = new Dictionary<string, StatusValues>
            {
                {"ENABLE",StatusValues.ENABLE},
                {"DISABLE",StatusValues.DISABLE},
                {"TRIAL",StatusValues.TRIAL},
            };
            protected override Dictionary<string, StatusValues> Tbl { get { return tbl; } }
        }

        public class XmlAttr_KeyCode : XmlStringAttrBase
        {
            public static string Name = "KeyCode";
            public override string AttrName { get { return Name; } }
            public override int MAX_LENGTH { get { return 24; } }
        }

        public class XmlAttr_Reply : XmlValueAttrBase<ReplyValues>
        {
            public static string Name = "Reply";
            public override string AttrName { get { return Name; } }
            /// <summary>
            /// The XML strings are upper case with underscores, while the enum members use mixed
            /// case. The table, not the member names, decides which text is accepted.
            /// </summary>
            Dictionary<string, ReplyValues> tbl = new Dictionary<string, ReplyValues>
            {
                {"ACCEPT",ReplyValues.Accept},
                {"ACCEPT_LATER",ReplyValues.Accept_Later},
                {"REJECT",ReplyValues.Reject},
            };
            protected override Dictionary<string, ReplyValues> Tbl { get { return tbl; } }
        }

        public class XmlAttr_Reason : XmlValueAttrBase<ReasonValues>
        {
            public static string Name = "Reason";
            public override string AttrName { get { return Name; } }
            /// <summary>
            /// Holds six reason codes, from NO_ERR to OVERLAP, each mapped to one ReasonValues
            /// member.
            /// </summary>
            Dictionary<string, ReasonValues> tbl = new Dictionary<string, ReasonValues>
            {
                {"NO_ERR",ReasonValues.No_Err},
                {"FUNCTION_ID",ReasonValues.Function_ID},
                {"KEYCODE_ERR",ReasonValues.KeyCode_Err},
                {"PRODUCT_ID",ReasonValues.Product_ID},
                {"EXPIRE",ReasonValues.Expire},
                {"OVERLAP",ReasonValues.OverLap},
            };
            protected override Dictionary<string, ReasonValues> Tbl { get { return tbl; } }
        }

        #endregion

        /// <summary>
        /// Clears the old attributes, then reads all seven, so a reload replaces them. The order
        /// matches the property order in XmlData_FunctionControl.
        /// </summary>
        internal override void LoadXElement(XElement xElm)
        {
            // 属性初期化
            attributes.Clear();

            // 属性取得
            loadAttributeFromXElement<XmlAttr_FunctionKey>(xElm);
            loadAttributeFromXElement<XmlAttr_FunctionIndex>(xElm);
            loadAttributeFromXElement<XmlAttr_FunctionID>(xElm);
            loadAttributeFromXElement<XmlAttr_Status>(xElm);
            loadAttributeFromXElement<XmlAttr_KeyCode>(xElm);
            loadAttributeFromXElement<XmlAttr_Reply>(xElm);
            loadAttributeFromXElement<XmlAttr_Reason>(xElm);

            // 子要素取得
            elements.Clear();
            // Children are cleared and then the FunctionList child is loaded, so this element
            // carries a nested list next to its attributes.
            loadSubElementFromXElement<XmlElm_FunctionList>(xElm);
        }
    }
    #endregion
}
