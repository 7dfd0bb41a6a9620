/*
 * Models the YCoreDateList XML element, a list of YCoreDateRecord children that each carry a
 * record index, a pattern index and a calendar year, month and day. The XmlElm classes read an
 * XElement by clearing their attribute and element collections and then loading each declared
 * attribute or child type in turn. The nested XmlAttr classes give each attribute its XML name and
 * either its numeric range or its text-to-enum table. The XmlData classes expose the same values
 * as typed properties whose getters and setters go through get<T>/set with the matching XmlElm
 * attribute type, so data and XML share one set of attribute definitions.
 */
using System;
using System.Xml.Linq;
using System.Collections.Generic;

namespace XmlParser.XML_AccountMaster
{
    //====================================================================
    public class XmlData_YCoreDateList : ListDataIfBase<XmlData_YCoreDateRecord>
    {
        private void AddMonitorValue(Enum e)
        { }

        public XmlData_YCoreDateList()
        {
        }
    }

    public class XmlData_YCoreDateRecord : DataIfBase
    {
        /// <summary>
        /// Each property reads and writes through a nested attribute type of
        /// XmlElm_YCoreDateRecord; the setters are private, so only code inside this class, here
        /// the five-argument constructor, assigns the values.
        /// </summary>
        public int Index { get { return get<XmlElm_YCoreDateRecord.XmlAttr_YIndex>().Value; } private set { set(new XmlElm_YCoreDateRecord.XmlAttr_YIndex() { Value = value }); } }
        public YPatternIndexValues Pattern { get { return get<XmlElm_YCoreDateRecord.XmlAttr_YPIndex>().Value; } private set { set(new XmlElm_YCoreDateRecord.XmlAttr_YPIndex() { Value = value }); } }
        public int Year { get { return get<XmlElm_YCoreDateRecord.XmlAttr_Year>().Value; } private set { set(new XmlElm_YCoreDateRecord.XmlAttr_Year() { Value = value }); } }
        public int Month { get { return get<XmlElm_YCoreDateRecord.XmlAttr_Month>().Value; } private set { set(new XmlElm_YCoreDateRecord.XmlAttr_Month() { Value = value }); } }
        public int Day { get { return get<XmlElm_YCoreDateRecord.XmlAttr_Day>().Value; } private set { set(new XmlElm_YCoreDateRecord.XmlAttr_Day() { Value = value }); } }

        private void AddMonitorValue(Enum e)
        { }

        /// <summary>
        /// Assigns the five values through the private setters, each wrapping its value in a new
        /// attribute instance.
        /// </summary>
        public XmlData_YCoreDateRecord(int index, YPatternIndexValues pattern, int year, int month, int day)
        {
            Index = index;
            Pattern = pattern;
            Year = year;
            Month = month;
            Day = day;
        }

        /// <summary>
        /// Parameterless form sets no attribute values.
        /// </summary>
        public XmlData_YCoreDateRecord()
        { }
    }

    public class XmlElm_YCoreDateList : XmlElmBase
    {
        public static string Name = "YCoreDateList";
        public override string ElemName { get { return Name; } }

        // Xml要素生成・解析
        internal override void LoadXElement(XElement xElm)
        {
            attributes.Clear();

            elements.Clear();
            // Only YCoreDateRecord children are loaded; the list element declares no attributes of
            // its own, so its attribute collection stays empty after the clear.
            loadSubElementFromXElement<XmlElm_YCoreDateRecord>(xElm);
        }
    }

    public class XmlElm_YCoreDateRecord : XmlElmBase
    {
        public static string Name = "YCoreDateRecord";
        public override string ElemName { get { return Name; } }

        // Xml要素生成・解析
        internal override void LoadXElement(XElement xElm)
        {
            // Clears first so that a repeated load does not keep attributes from an earlier
            // element.
            attributes.Clear();
            loadAttributeFromXElement<XmlAttr_YIndex>(xElm);
            loadAttributeFromXElement<XmlAttr_YPIndex>(xElm);
            loadAttributeFromXElement<XmlAttr_Year>(xElm);
            loadAttributeFromXElement<XmlAttr_Month>(xElm);
            loadAttributeFromXElement<XmlAttr_Day>(xElm);

            elements.Clear();
        }

        //==============================================
        public class XmlAttr_YIndex : XmlIntAttrBase
        {
            public static string Name = "YIndex";
            public override string AttrName { get { return XmlAttr_YIndex.Name; } }
            /// <summary>
            /// Declares 1 to 50 as the allowed record index range through MIN and MAX.
            /// </summary>
            public override int MIN { get { return 1; } }
            public override int MAX { get { return 50; } }
        }
        public class XmlAttr_YPIndex : XmlValueAttrBase<YPatternIndexValues>
        {
            public static string Name = "YPIndex";
            public override string AttrName { get { return XmlAttr_YPIndex.Name; } }
            protected override Dictionary<string, YPatternIndexValues> Tbl { get { return tbl; } }

            /// <summary>
            /// Maps the attribute text "1" through "5" to patterns A through E; for example,
            /// YPIndex="3" stands for pattern C.
            /// </summary>
            private Dictionary<string, YPatternIndexValues> tbl = new Dictionary<string, YPatternIndexValues>() {
                { "1", YPatternIndexValues.A },
                { "2", YPatternIndexValues.B },
                { "3", YPatternIndexValues.C },
                { "4", YPatternIndexValues.D },
                { "5", YPatternIndexValues.E },
            };
        }
        public class XmlAttr_Year : XmlIntAttrBase
        {
            public static string Name = "Year";
            public override string AttrName { get { return XmlAttr_Year.Name; } }
            public override int MIN { get { return 1970; } }
            public override int MAX { get { return 2037; } }
        }
        public class XmlAttr_Month : XmlIntAttrBase
        {
            public static string Name = "Month";
            public override string AttrName { get { return XmlAttr_Month.Name; } }
            public override int MIN { get { return 1; } }
            public override int MAX { get { return 12; } }
        }
        public class XmlAttr_Day : XmlIntAttrBase
        {
            public static string Name = "Day";
            public override string AttrName { get { return XmlAttr_Day.Name; } }
            /// <summary>
            /// Day accepts 1 to 31 for every month; nothing in these ranges relates Day to Month.
            /// </summary>
            public override int MIN { get { return 1; } }
            public override int MAX { get { return 31; } }
        }
    }
}
