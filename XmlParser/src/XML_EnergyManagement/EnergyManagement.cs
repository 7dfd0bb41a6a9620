/*
 * Handles energy-management settings: one EnergyManagement element with a TimeSource attribute and
 * a UnitSourceList of unit records. Each unit record gives an address and a power source written
 * as an address and channel pair. XMLParser_EnergyManagement loads the tree from a root element,
 * stores or returns the single top-level settings object, and adds or returns the unit list. The
 * XmlElm classes give element and attribute names, allowed values and limits, and read themselves
 * from an XElement. The XmlData classes wrap those attributes as typed properties.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml.Linq;


namespace XmlParser.XML_EnergyManagement
{
    #region XmlParser
    //-----------------------
    // XmlParser
    //-----------------------
    public class XMLParser_EnergyManagement : XmlParser
    {
        #region コンストラクタ
        public XMLParser_EnergyManagement() { }
        public XMLParser_EnergyManagement(ScModelTypes model, ScVersion ver) : base(model, ver) { }
        #endregion

        protected override void loadXElement(XElement xElmRoot)
        {
            // Starts from the cleared state, then loads the EnergyManagement element. That element
            // brings in its TimeSource attribute and the UnitSourceList child.
            ClearData();

            // XMLに基づいてデータをセット
            loadSubXElements<XmlElm_EnergyManagement>(xElmRoot);
        }

        public void SetData_EnergyManagement(XmlData_EnergyManagement data)     // リストが無くて1つしかないのがちょっと気持ち悪いけど
        {
            // データをセット
            elements.Add(data.createXmlElm<XmlElm_EnergyManagement>());
        }
        public XmlData_EnergyManagement GetData_EnergyManagement()              // リストが無くて1つしかないのがちょっと気持ち悪いけど
        {
            // Starts with an empty data object, so the method still returns one when no element
            // has been loaded or set.
            XmlData_EnergyManagement data = new XmlData_EnergyManagement();

            foreach (XmlElm_EnergyManagement item in elements)
            {
                // Copies only the attribute values of the first element into the data object, then
                // stops. The unit list under that element is read through GetData_UnitSourceList
                // instead.
                data.load(item.Attributes.Values);
                break;
            }
            return data;
        }

        #region リストデータ
        public void AddData_UnitSourceList(XmlData_UnitSourceList data)
        {
            // The unit list sits under the EnergyManagement element, the same element type that
            // SetData_EnergyManagement adds.
            addListData<XmlElm_EnergyManagement, XmlElm_UnitSourceList, XmlElm_UnitSourceRecord, XmlData_UnitSourceList, XmlData_UnitSourceRecord>(data);
        }
        public IEnumerable<XmlData_UnitSourceList> GetData_UnitSourceList()
        {
            return getListData<XmlElm_EnergyManagement, XmlElm_UnitSourceList, XmlElm_UnitSourceRecord, XmlData_UnitSourceList, XmlData_UnitSourceRecord>();
        }
        #endregion
    }
    #endregion

    #region XmlData
    //-----------------------
    // XmlData
    //-----------------------
    public class XmlData_EnergyManagement : DataIfBase
    {
        /// <summary>
        /// The static tbl below is initialised before any instance constructor runs. The base
        /// therefore receives a filled map pairing MonitorValue.TimeSource with its attribute
        /// class.
        /// </summary>
        public XmlData_EnergyManagement() : base(tbl) { }

        public enum MonitorValue
        { 
            TimeSource,
        };
        static Dictionary<Enum, Type> tbl = new Dictionary<Enum, Type> { 
            {MonitorValue.TimeSource,typeof(XmlElm_EnergyManagement.XmlAttr_TimeSource)},
        };

        #region プロパティ
        public TimeSourceValues TimeSource
        {
            get { return get<XmlElm_EnergyManagement.XmlAttr_TimeSource>().Value; }
            set { set(new XmlElm_EnergyManagement.XmlAttr_TimeSource { Value = value }); }
        }
        #endregion
    }

    public class XmlData_UnitSourceList : ListDataIfBase<XmlData_UnitSourceRecord>
    {
        public XmlData_UnitSourceList() { }
        private void AddMonitorValue(Enum e) { }
    }

    public class XmlData_UnitSourceRecord : DataIfBase
    {
        public XmlData_UnitSourceRecord() { }

        #region プロパティ
        public int Address
        {
            get { return get<XmlElm_UnitSourceRecord.XmlAttr_Address>().Value; }
            set { set(new XmlElm_UnitSourceRecord.XmlAttr_Address { Value = value }); }
        }
        /// <summary>
        /// Has no access modifier, so it is private. Callers write it through SetPowerSource and
        /// read it through the two derived properties.
        /// </summary>
        IEnumerable<string> PowerSource
        {
            get { return get<XmlElm_UnitSourceRecord.XmlAttr_PowerSource>().Value; }
            set { set(new XmlElm_UnitSourceRecord.XmlAttr_PowerSource { Value = value }); }
        }
        public int PowerSource_Adrs
        {
            // Parses the first stored part: for the parts "05" and "2" this returns 5. int.Parse
            // throws if the part is not a number.
            get { return int.Parse(PowerSource.ToList()[0]); }
        }
        public int PowerSource_Ch
        {
            // Parses the second part, 2 in the same example. With fewer than two parts, the list
            // index throws ArgumentOutOfRangeException.
            get { return int.Parse(PowerSource.ToList()[1]); }
        }
        #endregion

        private void AddMonitorValue(Enum e) { }

        public void SetPowerSource(int adrNo, int chNo)
        {
            // The address is padded to two digits and the channel is not, so SetPowerSource(5, 2)
            // stores "05" and "2". Joined with the "-" separator this gives a four-character
            // value.
            PowerSource = new List<string>() { adrNo.ToString("00"), chNo.ToString() };
        }
    }
    #endregion

    #region XmlElm
    //-----------------------
    // XmlElm
    //-----------------------
    public class XmlElm_EnergyManagement : XmlElmBase
    {
        public static string Name = "EnergyManagement";
        public override string ElemName { get { return Name; } }

        #region サブ要素クラス定義
        // XmlAttr_TimeSource
        public class XmlAttr_TimeSource : XmlValueAttrBase<TimeSourceValues>
        {
            public static string Name = "TimeSource";
            public override string AttrName { get { return Name; } }
            Dictionary<string, TimeSourceValues> tbl = new Dictionary<string, TimeSourceValues>
            {
                {"FAN_ON",TimeSourceValues.Fan_On},
                {"THERMO_ON",TimeSourceValues.Thermo_On},
                {"SAVE_VALUE",TimeSourceValues.Save_Value},
            };
            protected override Dictionary<string, TimeSourceValues> Tbl { get { return tbl; } }
        }
        #endregion

        internal override void LoadXElement(XElement xElm)
        {
            // 属性初期化
            attributes.Clear();

            // 属性取得
            loadAttributeFromXElement<XmlAttr_TimeSource>(xElm);

            // 子要素取得
            elements.Clear();
            // Unlike the list elements, EnergyManagement has both an attribute and a child.
            // Attributes are cleared and read first; then the children are cleared and the unit
            // list is loaded.
            loadSubElementFromXElement<XmlElm_UnitSourceList>(xElm);
        }
    }

    public class XmlElm_UnitSourceList : XmlElmBase
    {
        public static string Name = "UnitSourceList";
        public override string ElemName { get { return Name; } }

        internal override void LoadXElement(XElement xElm)
        {
            // 属性初期化
            attributes.Clear();
            elements.Clear();

            // 子要素取得
            loadSubElementFromXElement<XmlElm_UnitSourceRecord>(xElm);
        }
    }

    public class XmlElm_UnitSourceRecord : XmlElmBase
    {
        public static string Name = "UnitSourceRecord";
        public override string ElemName { get { return Name; } }

        #region サブ要素クラス定義
        public class XmlAttr_Address : XmlIntAttrBase
        {
            public static string Name = "Address";
            public override string AttrName { get { return Name; } }
            public override int MIN { get { return 1; } } 
            public override int MAX { get { return 50; } } 
        }
        public class XmlAttr_PowerSource : XmlConnectStringAttrBase
        {
            public static string Name = "PowerSource";
            public override string AttrName { get { return Name; } }
            public override int MAX_LENGTH { get { return 4; } }     // "xx-x"
            public override string SeparateString { get { return "-"; } }
            public override int SeparateNum { get { return 2; } }

            #region 演算
            /// <summary>
            /// Returns true, meaning out of range, when the address part is outside 0 to 50 or the
            /// channel part is outside 1 to 4. For example, "51-1" gives true and "00-4" gives
            /// false. Both checks run, and either one alone marks the error.
            /// </summary>
            public override bool IsValueRangeError()
            {
                bool isError = false;

                List<string> targetValue = Value.ToList();
                // Needs at least two numeric parts; any other value throws here instead of
                // returning true.
                int adrs = int.Parse(targetValue[0]);
                int ch = int.Parse(targetValue[1]);

                if (adrs < 0 || adrs > 50) isError = true;
                if (ch < 1 || ch > 4) isError = true;
                
                return isError;
            }
            #endregion
        }
        #endregion

        internal override void LoadXElement(XElement xElm)
        {
            // 属性初期化
            attributes.Clear();

            // 属性取得
            loadAttributeFromXElement<XmlAttr_Address>(xElm);
            // Reads the unit's own address, then its power-source pair.
            loadAttributeFromXElement<XmlAttr_PowerSource>(xElm);

            // 子要素取得
            elements.Clear();
        }
    }
    #endregion
}
