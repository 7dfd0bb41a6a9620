/*
 * Describes the YCoreTimeMasterList XML element, which carries one pattern index and holds
 * YCoreTimeMasterRecord children. Each record has a record index, a core index, and a start and
 * end hour and minute. LoadXElement on each XmlElm class clears its attributes and sub-elements,
 * then loads the declared attribute and child types. The nested XmlAttr classes give each
 * attribute its name and either its range or its text-to-pattern table. The XmlData classes expose
 * the list pattern and the record values as typed properties that read and write through
 * get<T>/set with those attribute types.
 */
using System;
using System.Xml.Linq;
using System.Collections.Generic;

namespace XmlParser.XML_AccountMaster
{
    //====================================================================
    public class XmlData_YCoreTimeMasterList : ListDataIfBase<XmlData_YCoreTimeMasterRecord>
    {
        /// <summary>
        /// Stored through this list element's own XmlAttr_YPIndex, a separate type from
        /// XmlElm_YCoreDateRecord.XmlAttr_YPIndex, although the two share a name and a table.
        /// </summary>
        public YPatternIndexValues Pattern { get { return get<XmlElm_YCoreTimeMasterList.XmlAttr_YPIndex>().Value; } private set { set(new XmlElm_YCoreTimeMasterList.XmlAttr_YPIndex() { Value = value }); } }

        private void AddMonitorValue(Enum e)
        { }

        /// <summary>
        /// Sets only the pattern; the constructor adds no records.
        /// </summary>
        public XmlData_YCoreTimeMasterList(YPatternIndexValues pattern)
        {
            Pattern = pattern;
        }

        /// <summary>
        /// Parameterless form sets no pattern.
        /// </summary>
        public XmlData_YCoreTimeMasterList()
        {
        }
    }

    public class XmlData_YCoreTimeMasterRecord : DataIfBase
    {
        /// <summary>
        /// The setters are private, so only code inside this class, here the six-argument
        /// constructor, assigns these values.
        /// </summary>
        public int Index { get { return get<XmlElm_YCoreTimeMasterRecord.XmlAttr_Index>().Value; } private set { set(new XmlElm_YCoreTimeMasterRecord.XmlAttr_Index() { Value = value }); } }
        public int CoreIndex { get { return get<XmlElm_YCoreTimeMasterRecord.XmlAttr_CoreIndex>().Value; } private set { set(new XmlElm_YCoreTimeMasterRecord.XmlAttr_CoreIndex() { Value = value }); } }
        public int StartHour { get { return get<XmlElm_YCoreTimeMasterRecord.XmlAttr_StartHour>().Value; } private set { set(new XmlElm_YCoreTimeMasterRecord.XmlAttr_StartHour() { Value = value }); } }
        public int StartMinute { get { return get<XmlElm_YCoreTimeMasterRecord.XmlAttr_StartMinute>().Value; } private set { set(new XmlElm_YCoreTimeMasterRecord.XmlAttr_StartMinute() { Value = value }); } }
        public int EndHour { get { return get<XmlElm_YCoreTimeMasterRecord.XmlAttr_EndHour>().Value; } private set { set(new XmlElm_YCoreTimeMasterRecord.XmlAttr_EndHour() { Value = value }); } }
        public int EndMinute { get { return get<XmlElm_YCoreTimeMasterRecord.XmlAttr_EndMinute>().Value; } private set { set(new XmlElm_YCoreTimeMasterRecord.XmlAttr_EndMinute() { Value = value }); } }

        private void AddMonitorValue(Enum e)
        { }

        /// <summary>
        /// Example: (2, 1, 8, 30, 17, 0) stores record 2 for core index 1, starting at 8:30 and
        /// ending at 17:00.
        /// </summary>
        public XmlData_YCoreTimeMasterRecord(int index, int coreIndex, int startHour, int startMinute, int endHour, int endMinute)
        {
            Index = index;
            CoreIndex = coreIndex;
            StartHour = startHour;
            StartMinute = startMinute;
            EndHour = endHour;
            EndMinute = endMinute;
        }

        public XmlData_YCoreTimeMasterRecord()
        { }
    }

    public class XmlElm_YCoreTimeMasterList : XmlElmBase
    {
        public static string Name = "YCoreTimeMasterList";
        public override string ElemName { get { return Name; } }

        // Xml要素生成・解析
        internal override void LoadXElement(XElement xElm)
        {
            attributes.Clear();
            // The pattern is the list's only attribute and is read before the record children.
            loadAttributeFromXElement<XmlAttr_YPIndex>(xElm);

            elements.Clear();
            // Every YCoreTimeMasterRecord child is loaded as a sub-element.
            loadSubElementFromXElement<XmlElm_YCoreTimeMasterRecord>(xElm);
        }

        //==============================================
        public class XmlAttr_YPIndex : XmlValueAttrBase<YPatternIndexValues>
        {
            public static string Name = "YPIndex";
            public override string AttrName { get { return XmlAttr_YPIndex.Name; } }
            protected override Dictionary<string, YPatternIndexValues> Tbl { get { return tbl; } }

            /// <summary>
            /// Same "1" to "5" mapping as the YCoreDateRecord table, so YPIndex="5" on a list means
            /// pattern E.
            /// </summary>
            private Dictionary<string, YPatternIndexValues> tbl = new Dictionary<string, YPatternIndexValues>() {
                { "1", YPatternIndexValues.A },
                { "2", YPatternIndexValues.B },
                { "3", YPatternIndexValues.C },
                { "4", YPatternIndexValues.D },
                { "5", YPatternIndexValues.E },
            };
        }
    }

    //-----------------------------------------------------------------------------
    // YCore
    //-----------------------------------------------------------------------------
    public class XmlElm_YCoreTimeMasterRecord : XmlElmBase
    {
        /// <summary>
        /// The element and attribute names here match those of WCoreTimeMasterRecord, but the two
        /// are separate element classes.
        /// </summary>
        public static string Name = "YCoreTimeMasterRecord";
        public override string ElemName { get { return Name; } }

        // Xml要素生成・解析
        internal override void LoadXElement(XElement xElm)
        {
            // Clearing first keeps a repeated load from carrying attributes over from the previous
            // element; the record has no child elements.
            attributes.Clear();
            loadAttributeFromXElement<XmlAttr_Index>(xElm);                   // (03-01)Index：Y-INDEX
            loadAttributeFromXElement<XmlAttr_CoreIndex>(xElm);               // (03-02)CoreIndex：WコアINDEX
            loadAttributeFromXElement<XmlAttr_StartHour>(xElm);               // (03-04)StartHour：Y-時間t
            loadAttributeFromXElement<XmlAttr_StartMinute>(xElm);             // (03-05)StartMinute：Y-時間t
            loadAttributeFromXElement<XmlAttr_EndHour>(xElm);                 // (03-07)EndHour：Y-時間t(終)
            loadAttributeFromXElement<XmlAttr_EndMinute>(xElm);               // (03-08)EndMinute：Y-時間t(終)


            elements.Clear();
        }

        //========================================================
        public class XmlAttr_Index : XmlIntAttrBase
        {
            public static string Name = "Index";
            public override string AttrName { get { return XmlAttr_Index.Name; } }
            /// <summary>
            /// Index runs from 1 to 20, the same range as the Index of WCoreTimeMasterRecord.
            /// </summary>
            public override int MIN { get { return 1; } }
            public override int MAX { get { return 20; } }
        }
        public class XmlAttr_CoreIndex : XmlIntAttrBase
        {
            public static string Name = "CoreIndex";
            public override string AttrName { get { return XmlAttr_CoreIndex.Name; } }
            public override int MIN { get { return 1; } }
            /// <summary>
            /// CoreIndex runs from 1 to 5, matching WCoreTimeMasterRecord.XmlAttr_CoreIndex.
            /// </summary>
            public override int MAX { get { return 5; } }
        }
        public class XmlAttr_StartHour : XmlIntAttrBase
        {
            public static string Name = "StartHour";
            public override string AttrName { get { return XmlAttr_StartHour.Name; } }
            public override int MIN { get { return 0; } }
            public override int MAX { get { return 23; } }
        }
        public class XmlAttr_StartMinute : XmlIntAttrBase
        {
            public static string Name = "StartMinute";
            public override string AttrName { get { return XmlAttr_StartMinute.Name; } }
            public override int MIN { get { return 0; } }
            public override int MAX { get { return 59; } }
        }
        public class XmlAttr_EndHour : XmlIntAttrBase
        {
            public static string Name = "EndHour";
            public override string AttrName { get { return XmlAttr_EndHour.Name; } }
            public override int MIN { get { return 0; } }
            /// <summary>
            /// EndHour accepts 24 while StartHour stops at 23; each range is declared per field,
            /// and none requires the end to follow the start.
            /// </summary>
            public override int MAX { get { return 24; } }
        }
        public class XmlAttr_EndMinute : XmlIntAttrBase
        {
            public static string Name = "EndMinute";
            public override string AttrName { get { return XmlAttr_EndMinute.Name; } }
            public override int MIN { get { return 0; } }
            public override int MAX { get { return 59; } }
        }
    }
}
