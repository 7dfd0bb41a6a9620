/*
 * Reads and writes energy-block settings held under an EneBlock XML element, which owns two lists:
 * area records and block records. XMLParser_EneBlock loads the tree from a root element and offers
 * typed add and get calls for each list. The XmlData classes are the typed records a caller builds
 * or reads. The XmlElm classes give element names, nested attribute types with their declared
 * limits, and the steps each element takes to read its attributes and children from an XElement.
 * Data objects store each value as an instance of a nested attribute class, so their getters and
 * setters work through those classes.
 */
using System;
using System.Collections.Generic;
using System.Xml.Linq;

namespace XmlParser.XML_EneBlock
{
    #region XmlParser
    //-----------------------
    // XmlParser
    //-----------------------
    public class XMLParser_EneBlock : XmlParser
    {
        #region コンストラクタ
        public XMLParser_EneBlock() { }
        /// <summary>
        /// Passes the model type and version to the base parser; the parameterless constructor
        /// keeps whatever defaults the base gives.
        /// </summary>
        public XMLParser_EneBlock(ScModelTypes model, ScVersion ver) : base(model, ver) { }
        #endregion

        /// <summary>
        /// Entry point for a parsed document. It calls ClearData first, so a second load starts
        /// from the cleared state. It then hands the root to the base helper with XmlElm_EneBlock
        /// as the element type, whose LoadXElement brings in both lists.
        /// </summary>
        protected override void loadXElement(XElement xElmRoot)
        {
            ClearData();

            // XMLに基づいてデータをセット
            loadSubXElements<XmlElm_EneBlock>(xElmRoot);
        }

        #region リストデータ
        public void AddData_EneBlockAreaList(XmlData_EneBlockAreaList data)
        {
            // The type arguments name the parent element, the list element and the record element,
            // then the list and record data classes that mirror them. Area records therefore sit
            // in EneBlockAreaList under EneBlock.
            addListData<XmlElm_EneBlock, XmlElm_EneBlockAreaList, XmlElm_EneBlockAreaRecord, XmlData_EneBlockAreaList, XmlData_EneBlockAreaRecord>(data);
        }
        public IEnumerable<XmlData_EneBlockAreaList> GetData_EneBlockAreaList()
        {
            // Uses the same type arguments as AddData_EneBlockAreaList, so a list added there is
            // read back here.
            return getListData<XmlElm_EneBlock, XmlElm_EneBlockAreaList, XmlElm_EneBlockAreaRecord, XmlData_EneBlockAreaList, XmlData_EneBlockAreaRecord>();
        }
        public void AddData_EneBlockList(XmlData_EneBlockList data)
        {
            // Block records go into EneBlockList under the same EneBlock parent as the area list.
            addListData<XmlElm_EneBlock, XmlElm_EneBlockList, XmlElm_EneBlockRecord, XmlData_EneBlockList, XmlData_EneBlockRecord>(data);
        }
        public IEnumerable<XmlData_EneBlockList> GetData_EneBlockList()
        {
            return getListData<XmlElm_EneBlock, XmlElm_EneBlockList, XmlElm_EneBlockRecord, XmlData_EneBlockList, XmlData_EneBlockRecord>();
        }
        #endregion
    }
    #endregion

    #region XmlData
    //-----------------------
    // XmlData
    //-----------------------
    public class XmlData_EneBlockAreaList : ListDataIfBase<XmlData_EneBlockAreaRecord>
    {
        public XmlData_EneBlockAreaList() { }
        private void AddMonitorValue(Enum e) { }
    }
    public class XmlData_EneBlockAreaRecord : DataIfBase
    {
        public XmlData_EneBlockAreaRecord() { }
        /// <summary>
        /// Each assignment goes through a private setter that wraps the value in the matching
        /// attribute class. A record built here therefore carries the same four attributes that
        /// XmlElm_EneBlockAreaRecord reads from XML.
        /// </summary>
        public XmlData_EneBlockAreaRecord(int eneBlockNo, int AeSubno, EneBlockTypeValues type, int number)
        {
            EneBlock = eneBlockNo;
            AeSubNo = AeSubno;
            Type = type;
            Number = number;
        }

        #region プロパティ
        // EneBlock
        public int EneBlock
        {
            // Looks the value up by attribute class. This is XmlElm_EneBlockAreaRecord's own
            // XmlAttr_EneBlock, a different type from the one in XmlElm_EneBlockRecord, even
            // though both use the XML name EneBlock.
            get { return get<XmlElm_EneBlockAreaRecord.XmlAttr_EneBlock>().Value; }
            // The setter is private, so outside code sets values only through the four-argument
            // constructor.
            private set { set(new XmlElm_EneBlockAreaRecord.XmlAttr_EneBlock { Value = value }); }
        }
        // AeSubNo
        public int AeSubNo
        {
            get { return get<XmlElm_EneBlockAreaRecord.XmlAttr_AeSubNo>().Value; }

            private set { set(new XmlElm_EneBlockAreaRecord.XmlAttr_AeSubNo { Value = value }); }
        }
        // Type
        public EneBlockTypeValues Type
        {
            // Holds the enum value that XmlAttr_Type translates from the strings AREA or ADDRESS.
            get { return get<XmlElm_EneBlockAreaRecord.XmlAttr_Type>().Value; }
            private set { set(new XmlElm_EneBlockAreaRecord.XmlAttr_Type { Value = value }); }
        }
        // Number
        public int Number
        {
            get { return get<XmlElm_EneBlockAreaRecord.XmlAttr_Number>().Value; }
            private set { set(new XmlElm_EneBlockAreaRecord.XmlAttr_Number { Value = value }); }
        }
        #endregion

        private void AddMonitorValue(Enum e) { }
    }

    public class XmlData_EneBlockList : ListDataIfBase<XmlData_EneBlockRecord>
    {
        public XmlData_EneBlockList() { }
        private void AddMonitorValue(Enum e) { }
    }
    public class XmlData_EneBlockRecord : DataIfBase
    {
        public XmlData_EneBlockRecord() { }
        /// <summary>
        /// Fills both attributes through the private setters; XmlAttr_EneBlockName declares a
        /// 20-character maximum for the name.
        /// </summary>
        public XmlData_EneBlockRecord(int eneBlock, string eneBlockName) 
        {
            EneBlock = eneBlock;
            EneBlockName = eneBlockName;
        }

        #region プロパティ
        // EneBlock
        public int EneBlock
        {
            // Reads XmlElm_EneBlockRecord's XmlAttr_EneBlock, whose declared limits are 1 and 200,
            // the same as the area record's block number.
            get { return get<XmlElm_EneBlockRecord.XmlAttr_EneBlock>().Value; }
            private set { set(new XmlElm_EneBlockRecord.XmlAttr_EneBlock { Value = value }); }
        }
        // EneBlockName
        public string EneBlockName
        {
            get { return get<XmlElm_EneBlockRecord.XmlAttr_EneBlockName>().Value; }
            private set { set(new XmlElm_EneBlockRecord.XmlAttr_EneBlockName { Value = value }); }
        }
        #endregion

        private void AddMonitorValue(Enum e) { }
    }
    #endregion

    #region XmlElm
    //-----------------------
    // XmlElm
    //-----------------------
    public class XmlElm_EneBlockList : XmlElmBase
    {
        public static string Name = "EneBlockList";
        public override string ElemName { get { return Name; } }

        /// <summary>
        /// Clears attributes and children before reading, so reloading the same element replaces
        /// its contents instead of adding to them. The list element has no attributes of its own,
        /// only EneBlockRecord children.
        /// </summary>
        internal override void LoadXElement(XElement xElm)
        {
            // 属性初期化
            attributes.Clear();
            elements.Clear();

            // 子要素取得
            loadSubElementFromXElement<XmlElm_EneBlockRecord>(xElm);
        }
    }

    public class XmlElm_EneBlockRecord : XmlElmBase
    {
        public static string Name = "EneBlockRecord";
        public override string ElemName { get { return Name; } }

        #region サブ要素クラス定義
        public class XmlAttr_EneBlock : XmlIntAttrBase
        {
            public static string Name = "EneBlock";
            public override string AttrName { get { return Name; } }
            public override int MIN { get { return 1; } } 
            public override int MAX { get { return 200; } } 
        }

        public class XmlAttr_EneBlockName : XmlStringAttrBase
        {
            public static string Name = "EneBlockName";
            public override string AttrName { get { return Name; } }
            public override int MAX_LENGTH { get { return 20; } } 
        }
        #endregion

        /// <summary>
        /// A leaf record: reads the block number and the name from the XElement and leaves its
        /// child collection empty.
        /// </summary>
        internal override void LoadXElement(XElement xElm)
        {
            // 属性初期化
            attributes.Clear();

            // 属性取得
            loadAttributeFromXElement<XmlAttr_EneBlock>(xElm);
            loadAttributeFromXElement<XmlAttr_EneBlockName>(xElm);
            
            // 子要素取得
            elements.Clear();
        }
    }

    public class XmlElm_EneBlock : XmlElmBase
    {
        public static string Name = "EneBlock";
        public override string ElemName { get { return Name; } }

        /// <summary>
        /// The EneBlock element has no attributes of its own; it loads the area list and then the
        /// block list as its two children.
        /// </summary>
        internal override void LoadXElement(XElement xElm)
        {
            // 属性初期化
            attributes.Clear();
            elements.Clear();

            // 子要素取得
            loadSubElementFromXElement<XmlElm_EneBlockAreaList>(xElm);
            loadSubElementFromXElement<XmlElm_EneBlockList>(xElm);
        }
    }

    public class XmlElm_EneBlockAreaList : XmlElmBase
    {
        public static string Name = "EneBlockAreaList";
        public override string ElemName { get { return Name; } }

        internal override void LoadXElement(XElement xElm)
        {
            // 属性初期化
            attributes.Clear();
            elements.Clear();

            // 子要素取得
            loadSubElementFromXElement<XmlElm_EneBlockAreaRecord>(xElm);
        }
    }

    public class XmlElm_EneBlockAreaRecord : XmlElmBase
    {
        public static string Name = "EneBlockAreaRecord";
        public override string ElemName { get { return Name; } }

        #region サブ要素クラス定義
        public class XmlAttr_EneBlock : XmlIntAttrBase
        {
            public static string Name = "EneBlock";
            public override string AttrName { get { return Name; } }
            public override int MIN { get { return 1; } }
            public override int MAX { get { return 200; } }
        }

        public class XmlAttr_AeSubNo : XmlIntAttrBase
        {
            public static string Name = "AeSubNo";
            public override string AttrName { get { return Name; } }
            /// <summary>
            /// The only attribute here whose lower limit is 0 rather than 1; the declared limits
            /// are 0 and 4.
            /// </summary>
            public override int MIN { get { return 0; } }
            public override int MAX { get { return 4; } }
        }
        /// <summary>
        /// Maps XML text to EneBlockTypeValues. The dictionary uses the default case-sensitive
        /// comparer, so "AREA" gives EneBlockTypeValues.AREA while "area" finds no entry.
        /// </summary>
        public class XmlAttr_Type : XmlValueAttrBase<EneBlockTypeValues>
        {
            public static string Name = "Type";
            public override string AttrName { get { return Name; } }
            Dictionary<string, EneBlockTypeValues> tbl = new Dictionary<string, EneBlockTypeValues>
            {
                {"AREA",EneBlockTypeValues.AREA},
                {"ADDRESS",EneBlockTypeValues.ADDRESS},
            };
            protected override Dictionary<string, EneBlockTypeValues> Tbl { get { return tbl; } }
        }
        public class XmlAttr_Number : XmlIntAttrBase
        {
            public static string Name = "Number";
            public override string AttrName { get { return Name; } }
            public override int MIN { get { return 1; } }
            /// <summary>
            /// Declares limits 1 and 50, a narrower span than the 1 to 200 declared for EneBlock.
            /// </summary>
            public override int MAX { get { return 50; } }
        }
        #endregion

        /// <summary>
        /// Reads the four attributes that the four-argument XmlData_EneBlockAreaRecord constructor
        /// also sets. It then empties the children, because an area record has none.
        /// </summary>
        internal override void LoadXElement(XElement xElm)
        {
            // 属性初期化
            attributes.Clear();

            // 属性取得
            loadAttributeFromXElement<XmlAttr_EneBlock>(xElm);
            loadAttributeFromXElement<XmlAttr_AeSubNo>(xElm);
            loadAttributeFromXElement<XmlAttr_Type>(xElm);
            loadAttributeFromXElement<XmlAttr_Number>(xElm);

            // 子要素取得
            elements.Clear();
        }
    }
    #endregion
}
