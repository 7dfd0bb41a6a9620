/*
 * Maps a SensibleControl XML element to and from typed data objects; the element has five
 * attributes and six kinds of child record lists. Each XML level has two classes: an XmlElm_ class
 * that names its element and declares its attributes, with bounds or string tables, and an
 * XmlData_ class that exposes those attributes as properties through get and set. The parser keeps
 * SensibleControl elements in its elements collection. loadXElement refills that collection from
 * XML, AddData_SensibleControl converts data objects into elements and appends them, and
 * GetData_SensibleControl builds fresh data objects from the stored elements. The list methods go
 * through the base helpers addListData and getListData, passing the parent, list and record
 * element types along with the matching data types.
 */
using System;
using System.Collections.Generic;
using System.Xml.Linq;

namespace XmlParser.XML_SensibleControl
{
    /// <summary>
    /// 空調設定
    /// </summary>
    public class XMLParser_SensibleControl : XmlParser
    {
        #region 外部用 I/F

        /// <summary>
        /// 空調設定リスト追加
        /// </summary>
        /// <param name="data">追加データ</param>
        public void AddData_SensibleControlList(XmlData_SensibleControlList data)
        {
            // Passes five type arguments in a fixed order: the parent element
            // XmlElm_SensibleControl, the list element, the record element, then the list data
            // type and the record data type. Every addListData and getListData call in this class
            // uses that order. This list kind has no plural add method, unlike the other five
            // kinds, so callers add SensibleControlList entries one at a time.
            addListData<
                XmlElm_SensibleControl, XmlElm_SensibleControlList, XmlElm_SensibleControlRecord,
                XmlData_SensibleControlList, XmlData_SensibleControlRecord>(data);
        }
        /// <summary>
        /// 空調設定リスト取得
        /// </summary>
        public IEnumerable<XmlData_SensibleControlList> GetData_SensibleControlList()
        {
            // Uses the same five type arguments as AddData_SensibleControlList, so both directions
            // work on the SensibleControlList and SensibleControlRecord element pair under
            // XmlElm_SensibleControl.
            return getListData<
                XmlElm_SensibleControl, XmlElm_SensibleControlList, XmlElm_SensibleControlRecord,
                XmlData_SensibleControlList, XmlData_SensibleControlRecord>();
        }

        /// <summary>
        /// 湿度不一致検知モード時間設定リスト追加
        /// </summary>
        /// <param name="data">追加データ</param>
        public void AddData_SensibleHumidExceptList(XmlData_SensibleHumidExceptList data)
        {
            // HumidExcept lists pair XmlElm_SensibleHumidExceptList, whose Address is bounded 51
            // to 100, with XmlElm_SensibleHumidExceptRecord, whose IcAddress is bounded 1 to 50.
            addListData<
                XmlElm_SensibleControl, XmlElm_SensibleHumidExceptList, XmlElm_SensibleHumidExceptRecord,
                XmlData_SensibleHumidExceptList, XmlData_SensibleHumidExceptRecord>(data);
        }
        /// <summary>
        /// 湿度不一致検知モード時間設定リスト追加（複数）
        /// </summary>
        /// <param name="datas">追加データリスト</param>
        public void AddData_SensibleHumidExceptLists(IEnumerable<XmlData_SensibleHumidExceptList> datas)
        {
            // Adds items in the order the sequence yields them and enumerates it once. A null
            // sequence makes the foreach throw NullReferenceException. If an exception is thrown
            // partway, the items added before it stay added.
            foreach (var item in datas)
            {
                AddData_SensibleHumidExceptList(item);
            }
        }
        /// <summary>
        /// 湿度不一致検知モード時間設定リスト取得
        /// </summary>
        public IEnumerable<XmlData_SensibleHumidExceptList> GetData_SensibleHumidExceptList()
        {
            // Reads with the same five type arguments that AddData_SensibleHumidExceptList writes
            // with; changing one call without the other would split the two directions onto
            // different element types.
            return getListData<
                XmlElm_SensibleControl, XmlElm_SensibleHumidExceptList, XmlElm_SensibleHumidExceptRecord,
                XmlData_SensibleHumidExceptList, XmlData_SensibleHumidExceptRecord>();
        }

        /// <summary>
        /// 湿度一致検知モード時間設定リスト追加
        /// </summary>
        /// <param name="data">追加データ</param>
        public void AddData_SensibleHumidInceptList(XmlData_SensibleHumidInceptList data)
        {
            // HumidIncept has the same shape as HumidExcept: list Address 51 to 100 and record
            // IcAddress 1 to 50. Only the element names SensibleHumidInceptList and
            // SensibleHumidInceptRecord tell them apart.
            addListData<
                XmlElm_SensibleControl, XmlElm_SensibleHumidInceptList, XmlElm_SensibleHumidInceptRecord,
                XmlData_SensibleHumidInceptList, XmlData_SensibleHumidInceptRecord>(data);
        }
        /// <summary>
        /// 湿度一致検知モード時間設定リスト追加（複数）
        /// </summary>
        /// <param name="datas">追加データリスト</param>
        public void AddData_SensibleHumidInceptLists(IEnumerable<XmlData_SensibleHumidInceptList> datas)
        {
            // Delegates item by item, so each entry goes through addListData on its own; an empty
            // sequence adds nothing.
            foreach (var item in datas)
            {
                AddData_SensibleHumidInceptList(item);
            }
        }
        /// <summary>
        /// 湿度一致検知モード時間設定リスト取得
        /// </summary>
        public IEnumerable<XmlData_SensibleHumidInceptList> GetData_SensibleHumidInceptList()
        {
            // Type arguments match AddData_SensibleHumidInceptList argument for argument.
            return getListData<
                XmlElm_SensibleControl, XmlElm_SensibleHumidInceptList, XmlElm_SensibleHumidInceptRecord,
                XmlData_SensibleHumidInceptList, XmlData_SensibleHumidInceptRecord>();
        }

        /// <summary>
        /// 湿度制御モード時間設定リスト追加
        /// </summary>
        /// <param name="data">追加データ</param>
        public void AddData_SensibleHumidRcList(XmlData_SensibleHumidRcList data)
        {
            // HumidRc records carry RcAddress, bounded 101 to 200, in place of IcAddress. The list
            // element still carries Address 51 to 100.
            addListData<
                XmlElm_SensibleControl, XmlElm_SensibleHumidRcList, XmlElm_SensibleHumidRcRecord,
                XmlData_SensibleHumidRcList, XmlData_SensibleHumidRcRecord>(data);
        }
        /// <summary>
        /// 湿度制御モード時間設定リスト追加（複数）
        /// </summary>
        /// <param name="datas">追加データリスト</param>
        public void AddData_SensibleHumidRcLists(IEnumerable<XmlData_SensibleHumidRcList> datas)
        {
            // Items are passed on in enumeration order; a null sequence throws at the foreach
            // before anything is added.
            foreach (var item in datas)
            {
                AddData_SensibleHumidRcList(item);
            }
        }
        /// <summary>
        /// 湿度制御モード時間設定リスト取得
        /// </summary>
        public IEnumerable<XmlData_SensibleHumidRcList> GetData_SensibleHumidRcList()
        {
            // Same five type arguments as AddData_SensibleHumidRcList, so the RcAddress records
            // come back through XmlData_SensibleHumidRcRecord.
            return getListData<
                XmlElm_SensibleControl, XmlElm_SensibleHumidRcList, XmlElm_SensibleHumidRcRecord,
                XmlData_SensibleHumidRcList, XmlData_SensibleHumidRcRecord>();
        }

        /// <summary>
        /// 温度不一致検知モード時間設定リスト追加
        /// </summary>
        /// <param name="data">追加データ</param>
        public void AddData_SensibleTempExceptList(XmlData_SensibleTempExceptList data)
        {
            // TempExcept lists use the same Address and IcAddress bounds as the humidity Except
            // and Incept kinds. Only the element names SensibleTempExceptList and
            // SensibleTempExceptRecord set them apart.
            addListData<
                XmlElm_SensibleControl, XmlElm_SensibleTempExceptList, XmlElm_SensibleTempExceptRecord,
                XmlData_SensibleTempExceptList, XmlData_SensibleTempExceptRecord>(data);
        }
        /// <summary>
        /// 温度不一致検知モード時間設定リスト追加（複数）
        /// </summary>
        /// <param name="datas">追加データリスト</param>
        public void AddData_SensibleTempExceptLists(IEnumerable<XmlData_SensibleTempExceptList> datas)
        {
            // One addListData call per item; an exception partway leaves the earlier items added.
            foreach (var item in datas)
            {
                AddData_SensibleTempExceptList(item);
            }
        }
        /// <summary>
        /// 温度不一致検知モード時間設定リスト取得
        /// </summary>
        public IEnumerable<XmlData_SensibleTempExceptList> GetData_SensibleTempExceptList()
        {
            // Type arguments match AddData_SensibleTempExceptList one for one.
            return getListData<
                XmlElm_SensibleControl, XmlElm_SensibleTempExceptList, XmlElm_SensibleTempExceptRecord,
                XmlData_SensibleTempExceptList, XmlData_SensibleTempExceptRecord>();
        }

        /// <summary>
        /// 温度一致検知モード時間設定リスト追加
        /// </summary>
        /// <param name="data">追加データ</param>
        public void AddData_SensibleTempInceptList(XmlData_SensibleTempInceptList data)
        {
            // TempIncept pairs SensibleTempInceptList, with Address 51 to 100, with
            // SensibleTempInceptRecord, with IcAddress 1 to 50.
            addListData<
                XmlElm_SensibleControl, XmlElm_SensibleTempInceptList, XmlElm_SensibleTempInceptRecord,
                XmlData_SensibleTempInceptList, XmlData_SensibleTempInceptRecord>(data);
        }
        /// <summary>
        /// 温度一致検知モード時間設定リスト追加（複数）
        /// </summary>
        /// <param name="datas">追加データリスト</param>
        public void AddData_SensibleTempInceptLists(IEnumerable<XmlData_SensibleTempInceptList> datas)
        {
            // Calls the single-item method for each entry in sequence order; an empty sequence is
            // a no-op.
            foreach (var item in datas)
            {
                AddData_SensibleTempInceptList(item);
            }
        }
        /// <summary>
        /// 温度一致検知モード時間設定リスト取得
        /// </summary>
        public IEnumerable<XmlData_SensibleTempInceptList> GetData_SensibleTempInceptList()
        {
            // Same five type arguments as AddData_SensibleTempInceptList, keeping reading and
            // writing on one element pair.
            return getListData<
                XmlElm_SensibleControl, XmlElm_SensibleTempInceptList, XmlElm_SensibleTempInceptRecord,
                XmlData_SensibleTempInceptList, XmlData_SensibleTempInceptRecord>();
        }
        #endregion

        /// <summary>
        /// Default Constractor
        /// </summary>
        public XMLParser_SensibleControl() { }
        /// <summary>
        /// Constractor
        /// </summary>
        /// <param name="model">製品型式</param>
        /// <param name="ver">電文バージョン</param>
        public XMLParser_SensibleControl(ScModelTypes model, ScVersion ver) : base(model, ver) { }

        /// <summary>
        /// XML読込
        /// </summary>
        /// <param name="xElmRoot">XML読込先</param>
        protected override void loadXElement(XElement xElmRoot)
        {
            // ClearData is called before the load, so whatever it resets is reset before the new
            // content arrives rather than after it has been read.
            ClearData();
            // Only XmlElm_SensibleControl is named here. Its five attributes and six child list
            // kinds are named in XmlElm_SensibleControl.LoadXElement.
            base.loadSubXElements<XmlElm_SensibleControl>(xElmRoot);
        }

        /// <summary>
        /// 空調設定追加
        /// </summary>
        /// <param name="data">追加データ</param>
        public void AddData_SensibleControl(XmlData_SensibleControl data)
        {
            // Converts the data object into a new XmlElm_SensibleControl through createXmlElm and
            // appends it to elements, the collection GetData_SensibleControl walks. No existing
            // Address is checked here, so adding two objects with Address 51 yields two elements.
            elements.Add(data.createXmlElm<XmlElm_SensibleControl>());
        }
        /// <summary>
        /// 空調設定追加（複数）
        /// </summary>
        public void AddData_SensibleControls(IEnumerable<XmlData_SensibleControl> datas)
        {
            // Each item goes through AddData_SensibleControl in sequence order; a null sequence
            // throws at the foreach.
            foreach (var item in datas)
            {
                AddData_SensibleControl(item);
            }
        }
        /// <summary>
        /// 空調設定取得
        /// </summary>
        public IEnumerable<XmlData_SensibleControl> GetData_SensibleControl()
        {
            // Builds the result eagerly into a new list, so a list already returned to a caller
            // does not change when elements are added or loaded afterwards.
            List<XmlData_SensibleControl> ret = new List<XmlData_SensibleControl>();
            // The explicit element type in the foreach casts every entry, so an entry of another
            // type in elements would throw InvalidCastException.
            foreach (XmlElm_SensibleControl item in elements)
            {
                // Elements without attributes produce no record, and the result keeps the order of
                // elements. For example, with three stored elements of which the second has zero
                // attributes, two records are returned, from the first and third.
                if (item.Attributes.Count > 0)
                {
                    // The parameterless constructor chains to base(tbl), so each returned record
                    // carries the MonitorValue table.
                    XmlData_SensibleControl rec = new XmlData_SensibleControl();
                    // Fills the new data object from the element's attribute values, the same
                    // attribute objects the element loaded or was created with.
                    rec.load(item.Attributes.Values);
                    ret.Add(rec);
                }
            }
            // When elements is empty or holds only attribute-less elements, the result is an empty
            // list, never null.
            return ret;
        }
    }

    /// <summary>
    /// Record container for SensibleControlList. It declares no Address, in line with
    /// XmlElm_SensibleControlList.LoadXElement, which reads no attributes.
    /// </summary>
    public class XmlData_SensibleControlList : ListDataIfBase<XmlData_SensibleControlRecord>
    {
        private void AddMonitorValue(Enum e) { }

    }

    /// <summary>
    /// One SensibleControlRecord: an Address, plus a Mode and a Level whose XML text comes from the
    /// string tables in XmlElm_SensibleControlRecord.
    /// </summary>
    public class XmlData_SensibleControlRecord : DataIfBase
    {

        /// <summary>
        /// Reads and writes through XmlElm_SensibleControlRecord.XmlAttr_Address, whose bounds are
        /// 51 to 100; each set wraps the value in a new attribute object.
        /// </summary>
        public int Address
        {
            get { return get<XmlElm_SensibleControlRecord.XmlAttr_Address>().Value; }
            set { set(new XmlElm_SensibleControlRecord.XmlAttr_Address() { Value = value }); }
        }

        /// <summary>
        /// The setter is private, so outside code can set Mode only through the three-argument
        /// constructor. In XML the value appears as PERMIT or PROHIBIT.
        /// </summary>
        public SensibleModeValues Mode
        {
            get { return get<XmlElm_SensibleControlRecord.XmlAttr_Mode>().Value; }
            private set { set(new XmlElm_SensibleControlRecord.XmlAttr_Mode() { Value = value }); }
        }

        /// <summary>
        /// Also private to set. The XML text is OFF, LOW or HIGH, each mapped to the
        /// SensibleLevelValues member of the same name.
        /// </summary>
        public SensibleLevelValues Level
        {
            get { return get<XmlElm_SensibleControlRecord.XmlAttr_Level>().Value; }
            private set { set(new XmlElm_SensibleControlRecord.XmlAttr_Level() { Value = value }); }
        }

        private void AddMonitorValue(Enum e) { }

        /// <summary>
        /// Sets all three properties in order through their setters. For example, (51, Permit, Low)
        /// gives Address 51 and maps Mode to PERMIT and Level to LOW.
        /// </summary>
        public XmlData_SensibleControlRecord(int ocAdr, SensibleModeValues mode, SensibleLevelValues level)
        {
            Address = ocAdr;
            Mode = mode;
            Level = level;
        }

        /// <summary>
        /// Leaves Address, Mode and Level unset; only the three-argument constructor assigns Mode
        /// and Level.
        /// </summary>
        public XmlData_SensibleControlRecord() { }

    }

    /// <summary>
    /// 空調設定リスト要素
    /// </summary>
    public class XmlElm_SensibleControlList : XmlElmBase
    {
        /// <summary>
        /// テーブル名
        /// </summary>
        public static string Name = "SensibleControlList";

        /// <summary>
        /// 要素名
        /// </summary>
        public override string ElemName { get { return Name; } }

        /// <summary>
        /// Clears attributes but loads none, so a SensibleControlList element contributes only its
        /// records. Any attribute it carries in the XML is not kept on this object.
        /// </summary>
        internal override void LoadXElement(XElement xElm)
        {
            attributes.Clear();

            // Clearing elements first makes a reload of the same instance replace earlier records
            // instead of appending to them.
            elements.Clear();
            // Only SensibleControlRecord children are requested; child elements of other names
            // under this list are not loaded.
            loadSubElementFromXElement<XmlElm_SensibleControlRecord>(xElm);
        }
    }

    /// <summary>
    /// 空調設定リストレコード
    /// </summary>
    public class XmlElm_SensibleControlRecord : XmlElmBase
    {
        /// <summary>
        /// テーブル名
        /// </summary>
        public static string Name = "SensibleControlRecord";

        /// <summary>
        /// 要素名
        /// </summary>
        public override string ElemName { get { return Name; } }


        /// <summary>
        /// アドレス
        /// </summary>
        public class XmlAttr_Address : XmlIntAttrBase
        {
            /// <summary>
            /// 属性名
            /// </summary>
            public static string Name = "Address";
            /// <summary>
            /// 属性名
            /// </summary>
            public override string AttrName { get { return Name; } }

            /// <summary>
            /// 最小値
            /// </summary>
            public override int MIN { get { return 51; } }

            /// <summary>
            /// 最大値
            /// </summary>
            public override int MAX { get { return 100; } }
        }


        /// <summary>
        /// モード
        /// </summary>
        public class XmlAttr_Mode : XmlValueAttrBase<SensibleModeValues>
        {
            /// <summary>
            /// 属性名
            /// </summary>
            public static string Name = "Mode";
            /// <summary>
            /// 属性名
            /// </summary>
            public override string AttrName { get { return Name; } }

            /// <summary>
            /// テーブル
            /// </summary>
            private Dictionary<string, SensibleModeValues> tbl = new Dictionary<string, SensibleModeValues>() 
                {  { "PERMIT", SensibleModeValues.Permit },{ "PROHIBIT", SensibleModeValues.Prohibit } };
            /// <summary>
            /// テーブル
            /// </summary>
            protected override Dictionary<string, SensibleModeValues> Tbl { get { return tbl; } }
        }


        /// <summary>
        /// レベル
        /// </summary>
        public class XmlAttr_Level : XmlValueAttrBase<SensibleLevelValues>
        {
            /// <summary>
            /// 属性名
            /// </summary>
            public static string Name = "Level";
            /// <summary>
            /// 属性名
            /// </summary>
            public override string AttrName { get { return Name; } }

            /// <summary>
            /// テーブル
            /// </summary>
            private Dictionary<string, SensibleLevelValues> tbl = new Dictionary<string, SensibleLevelValues>() 
                {  { "OFF", SensibleLevelValues.Off },{ "LOW", SensibleLevelValues.Low }, { "HIGH", SensibleLevelValues.High } };
            /// <summary>
            /// テーブル
            /// </summary>
            protected override Dictionary<string, SensibleLevelValues> Tbl { get { return tbl; } }
        }


        /// <summary>
        /// Reads the three record attributes in a fixed order: Address, Mode, Level.
        /// </summary>
        internal override void LoadXElement(XElement xElm)
        {
            // Clearing first means loading the same instance twice leaves one set of attributes,
            // not a mix of old and new.
            attributes.Clear();
            loadAttributeFromXElement<XmlAttr_Address>(xElm);
            // The Mode table's keys are upper-case, and the Dictionary uses the default
            // case-sensitive string comparer: PERMIT is a key, permit is not. The Level table
            // works the same way.
            loadAttributeFromXElement<XmlAttr_Mode>(xElm);
            loadAttributeFromXElement<XmlAttr_Level>(xElm);

            // Records load no child elements; the clear keeps a reused instance from carrying
            // children over from an earlier load.
            elements.Clear();
        }
    }

    /// <summary>
    /// Data side of SensibleHumidExceptList: the list's own Address plus records of
    /// XmlData_SensibleHumidExceptRecord.
    /// </summary>
    public class XmlData_SensibleHumidExceptList : ListDataIfBase<XmlData_SensibleHumidExceptRecord>
    {
        /// <summary>
        /// Bounded 51 to 100 through XmlElm_SensibleHumidExceptList.XmlAttr_Address, the same range
        /// as the SensibleControl Address.
        /// </summary>
        public int Address
        {
            get { return get<XmlElm_SensibleHumidExceptList.XmlAttr_Address>().Value; }
            set { set(new XmlElm_SensibleHumidExceptList.XmlAttr_Address() { Value = value }); }
        }
        private void AddMonitorValue(Enum e) { }
        /// <summary>
        /// Stores ocAdr through the Address setter; for example, new
        /// XmlData_SensibleHumidExceptList(60) carries Address 60, which lies inside 51 to 100.
        /// </summary>
        public XmlData_SensibleHumidExceptList(int ocAdr)
        {
            Address = ocAdr;
        }
        public XmlData_SensibleHumidExceptList() { }
    }

    /// <summary>
    /// One HumidExcept entry, holding only IcAddress.
    /// </summary>
    public class XmlData_SensibleHumidExceptRecord : DataIfBase
    {
        /// <summary>
        /// アドレス
        /// </summary>
        public int IcAddress
        {
            // IcAddress is bounded 1 to 50. That range does not overlap the list Address range of
            // 51 to 100 or the RcAddress range of 101 to 200.
            get { return get<XmlElm_SensibleHumidExceptRecord.XmlAttr_IcAddress>().Value; }
            set { set(new XmlElm_SensibleHumidExceptRecord.XmlAttr_IcAddress() { Value = value }); }
        }
        private void AddMonitorValue(Enum e) { }
        /// <summary>
        /// Sets IcAddress from adr; for example, adr 12 lies inside 1 to 50.
        /// </summary>
        public XmlData_SensibleHumidExceptRecord(int adr)
        {
            IcAddress = adr;
        }
        public XmlData_SensibleHumidExceptRecord() { }
    }

    /// <summary>
    /// 湿度不一致検知モード時間設定リスト要素
    /// </summary>
    /// <remarks>
    /// 室内機湿度不一致設定
    /// </remarks>
    public class XmlElm_SensibleHumidExceptList : XmlElmBase
    {
        /// <summary>
        /// テーブル名
        /// </summary>
        public static string Name = "SensibleHumidExceptList";

        /// <summary>
        /// 要素名
        /// </summary>
        public override string ElemName { get { return Name; } }

        /// <summary>
        /// アドレス
        /// </summary>
        public class XmlAttr_Address : XmlIntAttrBase
        {
            /// <summary>
            /// 属性名
            /// </summary>
            public static string Name = "Address";
            /// <summary>
            /// 属性名
            /// </summary>
            public override string AttrName { get { return Name; } }

            /// <summary>
            /// 最小値
            /// </summary>
            public override int MIN { get { return 51; } }

            /// <summary>
            /// 最大値
            /// </summary>
            public override int MAX { get { return 100; } }
        }

        /// <summary>
        /// Reads the list's Address attribute first, then its HumidExcept records.
        /// </summary>
        internal override void LoadXElement(XElement xElm)
        {
            // Clearing both collections before loading lets one instance be reloaded without
            // keeping stale attributes or records.
            attributes.Clear();
            loadAttributeFromXElement<XmlAttr_Address>(xElm);

            elements.Clear();
            // Requests only SensibleHumidExceptRecord children.
            loadSubElementFromXElement<XmlElm_SensibleHumidExceptRecord>(xElm);
        }
    }

    /// <summary>
    /// 湿度不一致検知モード時間設定リストレコード
    /// </summary>
    /// <remarks>
    /// 室内機湿度不一致設定
    /// </remarks>
    public class XmlElm_SensibleHumidExceptRecord : XmlElmBase
    {
        /// <summary>
        /// テーブル名
        /// </summary>
        public static string Name = "SensibleHumidExceptRecord";

        /// <summary>
        /// 要素名
        /// </summary>
        public override string ElemName { get { return Name; } }

        /// <summary>
        /// アドレス
        /// </summary>
        public class XmlAttr_IcAddress : XmlIntAttrBase
        {
            /// <summary>
            /// 属性名
            /// </summary>
            public static string Name = "IcAddress";
            /// <summary>
            /// 属性名
            /// </summary>
            public override string AttrName { get { return Name; } }

            /// <summary>
            /// 最小値
            /// </summary>
            public override int MIN { get { return 1; } }

            /// <summary>
            /// 最大値
            /// </summary>
            public override int MAX { get { return 50; } }
        }

        /// <summary>
        /// Load
        /// </summary>
        /// <param name="xElm"></param>
        internal override void LoadXElement(XElement xElm)
        {
            // A HumidExcept record reads only IcAddress and loads no children.
            attributes.Clear();
            loadAttributeFromXElement<XmlAttr_IcAddress>(xElm);

            // Cleared even though nothing is loaded into it, so a reused record ends with no child
            // elements.
            elements.Clear();
        }
    }

    /// <summary>
    /// Data side of SensibleHumidInceptList: an Address and HumidIncept records.
    /// </summary>
    public class XmlData_SensibleHumidInceptList : ListDataIfBase<XmlData_SensibleHumidInceptRecord>
    {
        public int Address
        {
            // Uses XmlElm_SensibleHumidInceptList.XmlAttr_Address, bounds 51 to 100.
            get { return get<XmlElm_SensibleHumidInceptList.XmlAttr_Address>().Value; }
            set { set(new XmlElm_SensibleHumidInceptList.XmlAttr_Address() { Value = value }); }
        }
        private void AddMonitorValue(Enum e) { }
        /// <summary>
        /// Assigns ocAdr to Address through the setter.
        /// </summary>
        public XmlData_SensibleHumidInceptList(int ocAdr)
        {
            Address = ocAdr;
        }
        public XmlData_SensibleHumidInceptList() { }
    }

    /// <summary>
    /// One HumidIncept entry, holding IcAddress only.
    /// </summary>
    public class XmlData_SensibleHumidInceptRecord : DataIfBase
    {
        /// <summary>
        /// アドレス
        /// </summary>
        public int IcAddress
        {
            // Bounds 1 to 50 through XmlElm_SensibleHumidInceptRecord.XmlAttr_IcAddress.
            get { return get<XmlElm_SensibleHumidInceptRecord.XmlAttr_IcAddress>().Value; }
            set { set(new XmlElm_SensibleHumidInceptRecord.XmlAttr_IcAddress() { Value = value }); }
        }
        private void AddMonitorValue(Enum e) { }
        public XmlData_SensibleHumidInceptRecord(int adr)
        {
            IcAddress = adr;
        }
        public XmlData_SensibleHumidInceptRecord() { }
    }

    /// <summary>
    /// 湿度一致検知モード時間設定リスト要素
    /// </summary>
    /// <remarks>
    /// 室内機湿度一致設定
    /// </remarks>
    public class XmlElm_SensibleHumidInceptList : XmlElmBase
    {
        /// <summary>
        /// テーブル名
        /// </summary>
        public static string Name = "SensibleHumidInceptList";

        /// <summary>
        /// 要素名
        /// </summary>
        public override string ElemName { get { return Name; } }

        /// <summary>
        /// アドレス
        /// </summary>
        public class XmlAttr_Address : XmlIntAttrBase
        {
            /// <summary>
            /// 属性名
            /// </summary>
            public static string Name = "Address";
            /// <summary>
            /// 属性名
            /// </summary>
            public override string AttrName { get { return Name; } }

            /// <summary>
            /// 最小値
            /// </summary>
            public override int MIN { get { return 51; } }

            /// <summary>
            /// 最大値
            /// </summary>
            public override int MAX { get { return 100; } }
        }

        /// <summary>
        /// Same two-step load as the other address-carrying lists: clear and read Address, then
        /// clear and read records.
        /// </summary>
        internal override void LoadXElement(XElement xElm)
        {
            attributes.Clear();
            loadAttributeFromXElement<XmlAttr_Address>(xElm);

            elements.Clear();
            // Only SensibleHumidInceptRecord children are requested.
            loadSubElementFromXElement<XmlElm_SensibleHumidInceptRecord>(xElm);
        }
    }

    /// <summary>
    /// 湿度一致検知モード時間設定リストレコード
    /// </summary>
    /// <remarks>
    /// 室内機湿度一致設定
    /// </remarks>
    public class XmlElm_SensibleHumidInceptRecord : XmlElmBase
    {
        /// <summary>
        /// テーブル名
        /// </summary>
        public static string Name = "SensibleHumidInceptRecord";

        /// <summary>
        /// 要素名
        /// </summary>
        public override string ElemName { get { return Name; } }

        /// <summary>
        /// アドレス
        /// </summary>
        public class XmlAttr_IcAddress : XmlIntAttrBase
        {
            /// <summary>
            /// 属性名
            /// </summary>
            public static string Name = "IcAddress";
            /// <summary>
            /// 属性名
            /// </summary>
            public override string AttrName { get { return Name; } }

            /// <summary>
            /// 最小値
            /// </summary>
            public override int MIN { get { return 1; } }

            /// <summary>
            /// 最大値
            /// </summary>
            public override int MAX { get { return 50; } }
        }

        /// <summary>
        /// Load
        /// </summary>
        /// <param name="xElm"></param>
        internal override void LoadXElement(XElement xElm)
        {
            // Reads IcAddress alone.
            attributes.Clear();
            loadAttributeFromXElement<XmlAttr_IcAddress>(xElm);

            // Leaves the record with no children after every load.
            elements.Clear();
        }
    }

    /// <summary>
    /// Data side of SensibleHumidRcList: an Address with bounds 51 to 100, and HumidRc records.
    /// </summary>
    public class XmlData_SensibleHumidRcList : ListDataIfBase<XmlData_SensibleHumidRcRecord>
    {
        public int Address
        {
            get { return get<XmlElm_SensibleHumidRcList.XmlAttr_Address>().Value; }
            set { set(new XmlElm_SensibleHumidRcList.XmlAttr_Address() { Value = value }); }
        }
        private void AddMonitorValue(Enum e) { }
        /// <summary>
        /// Sets Address from ocAdr through the setter.
        /// </summary>
        public XmlData_SensibleHumidRcList(int ocAdr)
        {
            Address = ocAdr;
        }
        public XmlData_SensibleHumidRcList() { }
    }

    /// <summary>
    /// One HumidRc entry, holding RcAddress instead of IcAddress.
    /// </summary>
    public class XmlData_SensibleHumidRcRecord : DataIfBase
    {
        /// <summary>
        /// アドレス
        /// </summary>
        public int RcAddress
        {
            // RcAddress uses bounds 101 to 200; for example, 150 lies inside them, while 100 is
            // below MIN and 201 is above MAX.
            get { return get<XmlElm_SensibleHumidRcRecord.XmlAttr_RcAddress>().Value; }
            set { set(new XmlElm_SensibleHumidRcRecord.XmlAttr_RcAddress() { Value = value }); }
        }
        private void AddMonitorValue(Enum e) { }
        /// <summary>
        /// Stores adr through the RcAddress setter.
        /// </summary>
        public XmlData_SensibleHumidRcRecord(int adr)
        {
            RcAddress = adr;
        }
        public XmlData_SensibleHumidRcRecord() { }
    }

    /// <summary>
    /// 湿度制御モード時間設定リスト要素
    /// </summary>
    /// <remarks>
    /// リモコン湿度設定
    /// </remarks>
    public class XmlElm_SensibleHumidRcList : XmlElmBase
    {
        /// <summary>
        /// テーブル名
        /// </summary>
        public static string Name = "SensibleHumidRcList";

        /// <summary>
        /// 要素名
        /// </summary>
        public override string ElemName { get { return Name; } }

        /// <summary>
        /// アドレス
        /// </summary>
        public class XmlAttr_Address : XmlIntAttrBase
        {
            /// <summary>
            /// 属性名
            /// </summary>
            public static string Name = "Address";
            /// <summary>
            /// 属性名
            /// </summary>
            public override string AttrName { get { return Name; } }

            /// <summary>
            /// 最小値
            /// </summary>
            public override int MIN { get { return 51; } }

            /// <summary>
            /// 最大値
            /// </summary>
            public override int MAX { get { return 100; } }
        }

        /// <summary>
        /// Reads the list Address, then SensibleHumidRcRecord children.
        /// </summary>
        internal override void LoadXElement(XElement xElm)
        {
            attributes.Clear();
            loadAttributeFromXElement<XmlAttr_Address>(xElm);

            elements.Clear();
            // Requests the record type whose attribute is RcAddress, not IcAddress.
            loadSubElementFromXElement<XmlElm_SensibleHumidRcRecord>(xElm);
        }
    }

    /// <summary>
    /// 湿度制御モード時間設定リストレコード
    /// </summary>
    /// <remarks>
    /// リモコン湿度設定
    /// </remarks>
    public class XmlElm_SensibleHumidRcRecord : XmlElmBase
    {
        /// <summary>
        /// テーブル名
        /// </summary>
        public static string Name = "SensibleHumidRcRecord";

        /// <summary>
        /// 要素名
        /// </summary>
        public override string ElemName { get { return Name; } }

        /// <summary>
        /// アドレス
        /// </summary>
        public class XmlAttr_RcAddress : XmlIntAttrBase
        {
            /// <summary>
            /// 属性名
            /// </summary>
            public static string Name = "RcAddress";
            /// <summary>
            /// 属性名
            /// </summary>
            public override string AttrName { get { return Name; } }

            /// <summary>
            /// 最小値
            /// </summary>
            public override int MIN { get { return 101; } }

            /// <summary>
            /// 最大値
            /// </summary>
            public override int MAX { get { return 200; } }
        }

        /// <summary>
        /// Load
        /// </summary>
        /// <param name="xElm"></param>
        internal override void LoadXElement(XElement xElm)
        {
            // A HumidRc record reads only RcAddress.
            attributes.Clear();
            loadAttributeFromXElement<XmlAttr_RcAddress>(xElm);

            // No children are loaded into a record; the clear drops any left from earlier use.
            elements.Clear();
        }
    }

    /// <summary>
    /// Data side of SensibleTempExceptList: an Address and TempExcept records.
    /// </summary>
    public class XmlData_SensibleTempExceptList : ListDataIfBase<XmlData_SensibleTempExceptRecord>
    {
        public int Address
        {
            // Bounds 51 to 100 through XmlElm_SensibleTempExceptList.XmlAttr_Address.
            get { return get<XmlElm_SensibleTempExceptList.XmlAttr_Address>().Value; }
            set { set(new XmlElm_SensibleTempExceptList.XmlAttr_Address() { Value = value }); }
        }
        private void AddMonitorValue(Enum e) { }
        /// <summary>
        /// Assigns ocAdr to Address.
        /// </summary>
        public XmlData_SensibleTempExceptList(int ocAdr)
        {
            Address = ocAdr;
        }
        public XmlData_SensibleTempExceptList() { }
    }

    /// <summary>
    /// One TempExcept entry, holding IcAddress only.
    /// </summary>
    public class XmlData_SensibleTempExceptRecord : DataIfBase
    {
        /// <summary>
        /// アドレス
        /// </summary>
        public int IcAddress
        {
            // Bounds 1 to 50 through XmlElm_SensibleTempExceptRecord.XmlAttr_IcAddress.
            get { return get<XmlElm_SensibleTempExceptRecord.XmlAttr_IcAddress>().Value; }
            set { set(new XmlElm_SensibleTempExceptRecord.XmlAttr_IcAddress() { Value = value }); }
        }
        private void AddMonitorValue(Enum e) { }
        public XmlData_SensibleTempExceptRecord(int adr)
        {
            IcAddress = adr;
        }
        public XmlData_SensibleTempExceptRecord() { }
    }

    /// <summary>
    /// 温度不一致検知モード時間設定リスト要素
    /// </summary>
    /// <remarks>
    /// 室内機温度不一致設定
    /// </remarks>
    public class XmlElm_SensibleTempExceptList : XmlElmBase
    {
        /// <summary>
        /// テーブル名
        /// </summary>
        public static string Name = "SensibleTempExceptList";

        /// <summary>
        /// 要素名
        /// </summary>
        public override string ElemName { get { return Name; } }

        /// <summary>
        /// アドレス
        /// </summary>
        public class XmlAttr_Address : XmlIntAttrBase
        {
            /// <summary>
            /// 属性名
            /// </summary>
            public static string Name = "Address";
            /// <summary>
            /// 属性名
            /// </summary>
            public override string AttrName { get { return Name; } }

            /// <summary>
            /// 最小値
            /// </summary>
            public override int MIN { get { return 51; } }

            /// <summary>
            /// 最大値
            /// </summary>
            public override int MAX { get { return 100; } }
        }

        /// <summary>
        /// Reads Address, then SensibleTempExceptRecord children, clearing each collection just
        /// before it is filled.
        /// </summary>
        internal override void LoadXElement(XElement xElm)
        {
            attributes.Clear();
            loadAttributeFromXElement<XmlAttr_Address>(xElm);

            elements.Clear();
            loadSubElementFromXElement<XmlElm_SensibleTempExceptRecord>(xElm);
        }
    }

    /// <summary>
    /// 温度不一致検知モード時間設定リストレコード
    /// </summary>
    /// <remarks>
    /// 室内機温度不一致設定
    /// </remarks>
    public class XmlElm_SensibleTempExceptRecord : XmlElmBase
    {
        /// <summary>
        /// テーブル名
        /// </summary>
        public static string Name = "SensibleTempExceptRecord";

        /// <summary>
        /// 要素名
        /// </summary>
        public override string ElemName { get { return Name; } }

        /// <summary>
        /// アドレス
        /// </summary>
        public class XmlAttr_IcAddress : XmlIntAttrBase
        {
            /// <summary>
            /// 属性名
            /// </summary>
            public static string Name = "IcAddress";
            /// <summary>
            /// 属性名
            /// </summary>
            public override string AttrName { get { return Name; } }

            /// <summary>
            /// 最小値
            /// </summary>
            public override int MIN { get { return 1; } }

            /// <summary>
            /// 最大値
            /// </summary>
            public override int MAX { get { return 50; } }
        }

        /// <summary>
        /// Load
        /// </summary>
        /// <param name="xElm"></param>
        internal override void LoadXElement(XElement xElm)
        {
            // Reads IcAddress alone.
            attributes.Clear();
            loadAttributeFromXElement<XmlAttr_IcAddress>(xElm);

            // Keeps a reused record free of children.
            elements.Clear();
        }
    }

    /// <summary>
    /// Data side of SensibleTempInceptList: an Address and TempIncept records.
    /// </summary>
    public class XmlData_SensibleTempInceptList : ListDataIfBase<XmlData_SensibleTempInceptRecord>
    {
        public int Address
        {
            // Bounds 51 to 100 through XmlElm_SensibleTempInceptList.XmlAttr_Address.
            get { return get<XmlElm_SensibleTempInceptList.XmlAttr_Address>().Value; }
            set { set(new XmlElm_SensibleTempInceptList.XmlAttr_Address() { Value = value }); }
        }
        private void AddMonitorValue(Enum e) { }
        /// <summary>
        /// Assigns ocAdr to Address.
        /// </summary>
        public XmlData_SensibleTempInceptList(int ocAdr)
        {
            Address = ocAdr;
        }
        public XmlData_SensibleTempInceptList() { }
    }

    /// <summary>
    /// One TempIncept entry, holding IcAddress only.
    /// </summary>
    public class XmlData_SensibleTempInceptRecord : DataIfBase
    {
        /// <summary>
        /// アドレス
        /// </summary>
        public int IcAddress
        {
            // Bounds 1 to 50 through XmlElm_SensibleTempInceptRecord.XmlAttr_IcAddress.
            get { return get<XmlElm_SensibleTempInceptRecord.XmlAttr_IcAddress>().Value; }
            set { set(new XmlElm_SensibleTempInceptRecord.XmlAttr_IcAddress() { Value = value }); }
        }
        private void AddMonitorValue(Enum e) { }
        public XmlData_SensibleTempInceptRecord(int adr)
        {
            IcAddress = adr;
        }
        public XmlData_SensibleTempInceptRecord() { }
    }

    /// <summary>
    /// 温度一致検知モード時間設定リスト要素
    /// </summary>
    /// <remarks>
    /// 室内機温度一致設定
    /// </remarks>
    public class XmlElm_SensibleTempInceptList : XmlElmBase
    {
        /// <summary>
        /// テーブル名
        /// </summary>
        public static string Name = "SensibleTempInceptList";

        /// <summary>
        /// 要素名
        /// </summary>
        public override string ElemName { get { return Name; } }

        /// <summary>
        /// アドレス
        /// </summary>
        public class XmlAttr_Address : XmlIntAttrBase
        {
            /// <summary>
            /// 属性名
            /// </summary>
            public static string Name = "Address";
            /// <summary>
            /// 属性名
            /// </summary>
            public override string AttrName { get { return Name; } }

            /// <summary>
            /// 最小値
            /// </summary>
            public override int MIN { get { return 51; } }

            /// <summary>
            /// 最大値
            /// </summary>
            public override int MAX { get { return 100; } }
        }

        /// <summary>
        /// Reads Address, then SensibleTempInceptRecord children.
        /// </summary>
        internal override void LoadXElement(XElement xElm)
        {
            attributes.Clear();
            loadAttributeFromXElement<XmlAttr_Address>(xElm);

            elements.Clear();
            loadSubElementFromXElement<XmlElm_SensibleTempInceptRecord>(xElm);
        }
    }

    /// <summary>
    /// 温度一致検知モード時間設定リストレコード
    /// </summary>
    /// <remarks>
    /// 室内機温度一致設定
    /// </remarks>
    public class XmlElm_SensibleTempInceptRecord : XmlElmBase
    {
        /// <summary>
        /// テーブル名
        /// </summary>
        public static string Name = "SensibleTempInceptRecord";

        /// <summary>
        /// 要素名
        /// </summary>
        public override string ElemName { get { return Name; } }

        /// <summary>
        /// アドレス
        /// </summary>
        public class XmlAttr_IcAddress : XmlIntAttrBase
        {
            /// <summary>
            /// 属性名
            /// </summary>
            public static string Name = "IcAddress";
            /// <summary>
            /// 属性名
            /// </summary>
            public override string AttrName { get { return Name; } }

            /// <summary>
            /// 最小値
            /// </summary>
            public override int MIN { get { return 1; } }

            /// <summary>
            /// 最大値
            /// </summary>
            public override int MAX { get { return 50; } }
        }

        /// <summary>
        /// Load
        /// </summary>
        /// <param name="xElm"></param>
        internal override void LoadXElement(XElement xElm)
        {
            // Reads IcAddress alone.
            attributes.Clear();
            loadAttributeFromXElement<XmlAttr_IcAddress>(xElm);

            // Records load no children; the clear empties whatever was there before.
            elements.Clear();
        }
    }

    /// <summary>
    /// Data side of the SensibleControl element: Address plus the four values listed in
    /// MonitorValue. Both constructors end up handing tbl to DataIfBase.
    /// </summary>
    public class XmlData_SensibleControl : DataIfBase
    {
        /// <summary>
        /// Four members, one for each attribute other than Address.
        /// </summary>
        public enum MonitorValue
        {
            TempDiff,
            HumidDiff,
            SetHumidRC,
            SensibleSW,
        }

        /// <summary>
        /// Static, so it is built once and every instance passes the same dictionary to the base.
        /// Each MonitorValue member maps to the nested attribute class of the same name, and
        /// Address is left out of the map.
        /// </summary>
        static private Dictionary<Enum, Type> tbl = new Dictionary<Enum, Type>()
        {
            { MonitorValue.TempDiff, typeof(XmlElm_SensibleControl.XmlAttr_TempDiff) },
            { MonitorValue.HumidDiff, typeof(XmlElm_SensibleControl.XmlAttr_HumidDiff) },
            { MonitorValue.SetHumidRC, typeof(XmlElm_SensibleControl.XmlAttr_SetHumidRC) },
            { MonitorValue.SensibleSW, typeof(XmlElm_SensibleControl.XmlAttr_SensibleSW) },
        };

        /// <summary>
        /// 室外機アドレス
        /// </summary>
        public int Address
        {
            // Bounded 51 to 100 through XmlElm_SensibleControl.XmlAttr_Address, matching the
            // Address range of the six list elements.
            get { return get<XmlElm_SensibleControl.XmlAttr_Address>().Value; }
            set { set(new XmlElm_SensibleControl.XmlAttr_Address() { Value = value }); }
        }
        /// <summary>
        /// 制御温度差
        /// </summary>
        public double TempDiff
        {
            // TempDiff is a double with bounds 0 to 9.9 and one decimal place; for example, 2.5
            // fits both the range and the precision.
            get { return get<XmlElm_SensibleControl.XmlAttr_TempDiff>().Value; }
            set { set(new XmlElm_SensibleControl.XmlAttr_TempDiff() { Value = value }); }
        }
        /// <summary>
        /// 制御湿度差
        /// </summary>
        public int HumidDiff
        {
            // HumidDiff is a whole number with bounds 0 to 99.
            get { return get<XmlElm_SensibleControl.XmlAttr_HumidDiff>().Value; }
            set { set(new XmlElm_SensibleControl.XmlAttr_HumidDiff() { Value = value }); }
        }
        /// <summary>
        /// リモコン設定湿度
        /// </summary>
        public int SetHumidRC
        {
            // SetHumidRC is a whole number with bounds 0 to 100.
            get { return get<XmlElm_SensibleControl.XmlAttr_SetHumidRC>().Value; }
            set { set(new XmlElm_SensibleControl.XmlAttr_SetHumidRC() { Value = value }); }
        }
        /// <summary>
        /// 顕熱制御手動スイッチ
        /// </summary>
        public SensibleSWValues SensibleSW
        {
            // The setter is private and no constructor here calls it. In XML the value appears as
            // ENABLE or DISABLE, looked up case-sensitively.
            get { return get<XmlElm_SensibleControl.XmlAttr_SensibleSW>().Value; }
            private set { set(new XmlElm_SensibleControl.XmlAttr_SensibleSW() { Value = value }); }
        }

        /// <summary>
        /// Chains to this() first, so base(tbl) runs before Address is set. For example, new
        /// XmlData_SensibleControl(51) gets the table and Address 51, and this code sets nothing
        /// else.
        /// </summary>
        public XmlData_SensibleControl(int ocAdr) : this()
        {
            Address = ocAdr;
        }

        /// <summary>
        /// Passes the static tbl to DataIfBase; every construction path goes through this
        /// constructor.
        /// </summary>
        public XmlData_SensibleControl() : base(tbl) { }
    }

    /// <summary>
    /// 空調設定要素
    /// </summary>
    /// <remarks>
    /// 顕熱制御設定
    /// </remarks>
    public class XmlElm_SensibleControl : XmlElmBase
    {
        /// <summary>
        /// テーブル名
        /// </summary>
        public static string Name = "SensibleControl";

        /// <summary>
        /// 要素名
        /// </summary>
        public override string ElemName { get { return Name; } }

        /// <summary>
        /// アドレス
        /// </summary>
        public class XmlAttr_Address : XmlIntAttrBase
        {
            /// <summary>
            /// 属性名
            /// </summary>
            public static string Name = "Address";
            /// <summary>
            /// 属性名
            /// </summary>
            public override string AttrName { get { return Name; } }

            /// <summary>
            /// 最小値
            /// </summary>
            public override int MIN { get { return 51; } }

            /// <summary>
            /// 最大値
            /// </summary>
            public override int MAX { get { return 100; } }
        }

        /// <summary>
        /// 制御温度差
        /// </summary>
        public class XmlAttr_TempDiff : XmlDoubleAttrBase
        {
            /// <summary>
            /// 属性名
            /// </summary>
            public static string Name = "TempDiff";
            /// <summary>
            /// 属性名
            /// </summary>
            public override string AttrName { get { return Name; } }

            /// <summary>
            /// 最小値
            /// </summary>
            public override double MIN { get { return 0; } }

            /// <summary>
            /// 最大値
            /// </summary>
            public override double MAX { get { return 9.9; } }

            /// <summary>
            /// 小数点以下の桁数
            /// </summary>
            public override int DECIMALS { get { return 1; } }
        }

        /// <summary>
        /// 制御湿度差
        /// </summary>
        public class XmlAttr_HumidDiff : XmlIntAttrBase
        {
            /// <summary>
            /// 属性名
            /// </summary>
            public static string Name = "HumidDiff";
            /// <summary>
            /// 属性名
            /// </summary>
            public override string AttrName { get { return Name; } }

            /// <summary>
            /// 最小値
            /// </summary>
            public override int MIN { get { return 0; } }

            /// <summary>
            /// 最大値
            /// </summary>
            public override int MAX { get { return 99; } }
        }

        /// <summary>
        /// リモコン設定湿度
        /// </summary>
        public class XmlAttr_SetHumidRC : XmlIntAttrBase
        {
            /// <summary>
            /// 属性名
            /// </summary>
            public static string Name = "SetHumidRC";
            /// <summary>
            /// 属性名
            /// </summary>
            public override string AttrName { get { return Name; } }

            /// <summary>
            /// 最小値
            /// </summary>
            public override int MIN { get { return 0; } }

            /// <summary>
            /// 最大値
            /// </summary>
            public override int MAX { get { return 100; } }
        }

        /// <summary>
        /// 顕熱制御手動スイッチ
        /// </summary>
        public class XmlAttr_SensibleSW : XmlValueAttrBase<SensibleSWValues>
        {
            /// <summary>
            /// 属性名
            /// </summary>
            public static string Name = "SensibleSW";
            /// <summary>
            /// 属性名
            /// </summary>
            public override string AttrName { get { return Name; } }

            /// <summary>
            /// テーブル
            /// </summary>
            private Dictionary<string, SensibleSWValues> tbl = new Dictionary<string, SensibleSWValues>()
                {  { "ENABLE", SensibleSWValues.Enable },{ "DISABLE", SensibleSWValues.Disable } };
            /// <summary>
            /// テーブル
            /// </summary>
            protected override Dictionary<string, SensibleSWValues> Tbl { get { return tbl; } }
        }

        /// <summary>
        /// Reads the five attributes first, then the six child list kinds, one element type per
        /// call.
        /// </summary>
        internal override void LoadXElement(XElement xElm)
        {
            // Clearing first means a reload keeps only the attributes found in the new XML.
            attributes.Clear();
            // Attribute order here is Address, TempDiff, HumidDiff, SetHumidRC, SensibleSW.
            loadAttributeFromXElement<XmlAttr_Address>(xElm);
            loadAttributeFromXElement<XmlAttr_TempDiff>(xElm);
            loadAttributeFromXElement<XmlAttr_HumidDiff>(xElm);
            loadAttributeFromXElement<XmlAttr_SetHumidRC>(xElm);
            loadAttributeFromXElement<XmlAttr_SensibleSW>(xElm);

            // Cleared before the six list loads, so the lists from an earlier load of this
            // instance are dropped.
            elements.Clear();
            // List kinds are requested in this order: SensibleControlList, TempIncept, TempExcept,
            // HumidIncept, HumidExcept, HumidRc. A child element with any other name is not
            // requested.
            loadSubElementFromXElement<XmlElm_SensibleControlList>(xElm);
            loadSubElementFromXElement<XmlElm_SensibleTempInceptList>(xElm);
            loadSubElementFromXElement<XmlElm_SensibleTempExceptList>(xElm);
            loadSubElementFromXElement<XmlElm_SensibleHumidInceptList>(xElm);
            loadSubElementFromXElement<XmlElm_SensibleHumidExceptList>(xElm);
            loadSubElementFromXElement<XmlElm_SensibleHumidRcList>(xElm);
        }
    }
}
