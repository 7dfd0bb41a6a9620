using System.Collections.Generic;
using System.Xml.Linq;

namespace XmlParser.XML_FunctionControl
{
    /// <summary>
    /// タグ [FunctionRecord] 
    ///   ・ElemName :XmlElm_FunctionRecord.Name="FunctionRecord" <要素解析用の名称>
    /// </summary>
    public class XmlElm_FunctionRecord : XmlElmBase
    {
        /// <summary>
        /// Element name used to match the FunctionRecord tag.
        /// </summary>
        public static string Name = "FunctionRecord";

        /// <summary>
        /// 要素の名称
        /// </summary>
        public override string ElemName { get { return Name; } }

        internal override void LoadXElement(XElement xElm)
        {
            this.attributes.Clear();
            
            // Each record holds three attributes: Index, Status and TimeLimit.
            this.loadAttributeFromXElement<XmlAttr_Index>(xElm);
            this.loadAttributeFromXElement<XmlAttr_Status>(xElm);
            this.loadAttributeFromXElement<XmlAttr_TimeLimit>(xElm);

            this.elements.Clear();
        }

        /// <summary>
        /// [FunctionRecord]内の属性 ．Index
        /// </summary>
        public class XmlAttr_Index : XmlValueAttrBase<IndexValues>
        {
            /// <summary>
            /// 値の名称
            /// </summary>
            public static string Name = "Index";

            /// <summary>
            /// XMLの属性名
            /// </summary>
            public override string AttrName { get { return Name; } }

            /// <summary>
            /// 対応表（index -> XML文字列）
            /// </summary>
            private Dictionary<string, IndexValues> tbl = new Dictionary<string, IndexValues>()
            {
                {"1", IndexValues.Web},
                {"2", IndexValues.Schedule},
                {"3", IndexValues.Account},
                {"4", IndexValues.BeforeErrorData},
                {"5", IndexValues.SendErrorMail},
                {"6", IndexValues.SaveEnergyControl},
                {"7", IndexValues.Maintenance_Simple},
                {"8", IndexValues.IndividualBrowser},
                {"9", IndexValues.BACnet},
                {"10", IndexValues.Maintenance_Full},
                {"11", IndexValues.SaveEnergyControl_Peakcut},
                {"12", IndexValues.GeneralContactPLC},
                {"13", IndexValues.LicensePack_GB50A},
                {"14", IndexValues.OutdoorMeasurement},
                {"15", IndexValues.LicensePack_AG150A},
                {"16", IndexValues.LicensePack_Energy},
                {"17", IndexValues.LicensePack_GB24A},
                {"18", IndexValues.InterLockControl},
                {"19", IndexValues.TG2000},
                {"20", IndexValues.LicensePack_GB50ADA},
                {"21", IndexValues.HeatPumpWaterHeater},
                {"22", IndexValues.EControl},
                {"23", IndexValues.ETShiftControl},
                {"24", IndexValues.ETShiftSaveEnergy},
                {"25", IndexValues.SuperUser},
                {"26", IndexValues.OutdoorDriveMonitor},
                {"27", IndexValues.EnergyMonitor},
                {"28", IndexValues.MaintenanceMonitor},
                {"29", IndexValues.LicensePack_EB50GU},
                {"30", IndexValues.BACnet_AE},
                {"31", IndexValues.ColdMeltouch},
                {"32", IndexValues.HighSensibleHeatControl},
                {"33", IndexValues.NewWebBrowser},
                {"34", IndexValues.TenantAdministrator},
                {"35", IndexValues.DTRConnect},
                {"36", IndexValues.FXConnect},
                {"37", IndexValues.LicensePack_RMI},
                {"38", IndexValues.BrainCooler},
            };

            /// <summary>
            /// 対応表を返します。
            /// </summary>
            protected override Dictionary<string, IndexValues> Tbl
            {
                // Keys are the decimal strings "1" to "38". A key that is not in this table cannot
                // be mapped.
                get { return this.tbl; }
            }
        }

        /// <summary>
        /// [FunctionRecord]内の属性 ．Status
        /// </summary>
        public class XmlAttr_Status : XmlValueAttrBase<StatusValues>
        {
            /// <summary>
            /// 値の名称
            /// </summary>
            public static string Name = "Status";

            /// <summary>
            /// XMLの属性名
            /// </summary>
            public override string AttrName { get { return Name; } }

            /// <summary>
            /// 対応表（index -> XML文字列）
            /// </summary>
            private Dictionary<string, StatusValues> tbl = new Dictionary<string, StatusValues>()
            {
                {"ENABLE", StatusValues.ENABLE},
                {"DISABLE", StatusValues.DISABLE},
                {"TRIAL", StatusValues.TRIAL},
                {"RESERVED", StatusValues.RESERVED},
            };

            /// <summary>
            /// 対応表を返します。
            /// </summary>
            protected override Dictionary<string, StatusValues> Tbl
            {
                // The keys are the literal XML strings.
                get { return this.tbl; }
            }
        }

        /// <summary>
        /// [FunctionRecord]内の属性 ．TimeLimit
        /// </summary>
        public class XmlAttr_TimeLimit : XmlIntAttrBase
        {
            /// <summary>
            /// 値の名称
            /// </summary>
            public static string Name = "TimeLimit";

            /// <summary>
            /// XMLの属性名
            /// </summary>
            public override string AttrName { get { return Name; } }

            /// <summary>
            /// 最小値
            /// </summary>
            public override int MIN { get { return 0; } }

            /// <summary>
            /// 最大値
            /// </summary>
            public override int MAX { get { return 9999; } }
        }
    }
}
