/*
 * Defines the AccountMaster XML element, its WCoreTimeMasterList and WCoreTimeMasterRecord
 * children, and XmlData_AccountMaster, which is the typed view of its four season attributes.
 * XmlElm_AccountMaster.LoadXElement reads the season start and end month and day, then loads the
 * WCoreTimeMasterList, YCoreDateList and YCoreTimeMasterList children. Each WCoreTimeMasterList
 * carries a season and a weekday index and holds records with a core index and start and end
 * times. XmlData_AccountMaster reads and writes the four season attributes through get<T>/set,
 * keyed by the nested attribute types. checkVersion accepts only AE-200 series models at version
 * 7.2 or later.
 */
using System;
using System.Xml.Linq;
using System.Collections.Generic;

namespace XmlParser.XML_AccountMaster
{
    // データリスト
    public class XmlElm_WCoreTimeMasterList : XmlElmBase
    {
        /// <summary>
        /// Public, static and writable; ElemName returns it, so reassigning it changes the element
        /// name for every instance.
        /// </summary>
        public static string Name = "WCoreTimeMasterList";
        public override string ElemName { get { return Name; } }

        // Xml要素生成・解析
        internal override void LoadXElement(XElement xElm)
        {
            // Both collections are cleared first so that a repeated load starts empty instead of
            // adding to an earlier element's entries.
            attributes.Clear();
            loadAttributeFromXElement<XmlAttr_Season>(xElm);
            loadAttributeFromXElement<XmlAttr_WIndex>(xElm);

            elements.Clear();
            // Each WCoreTimeMasterRecord child becomes a sub-element of this list.
            loadSubElementFromXElement<XmlElm_WCoreTimeMasterRecord>(xElm);
        }

        //==============================================
        public class XmlAttr_Season : XmlValueAttrBase<WCoreSeasonValues>
        {
            public static string Name = "Season";
            public override string AttrName { get { return XmlAttr_Season.Name; } }
            protected override Dictionary<string, WCoreSeasonValues> Tbl { get { return tbl; } }

            /// <summary>
            /// Attribute text "1" maps to the normal period and "2" to the seasonal period; any
            /// other text has no entry in the table.
            /// </summary>
            private Dictionary<string, WCoreSeasonValues> tbl = new Dictionary<string, WCoreSeasonValues>() {
                { "1", WCoreSeasonValues.NormalPeriod },
                { "2", WCoreSeasonValues.SeasonalPeriod },
            };

        }
        public class XmlAttr_WIndex : XmlValueAttrBase<WCoreWIndexValues>
        {
            public static string Name = "WIndex";
            public override string AttrName { get { return XmlAttr_WIndex.Name; } }
            protected override Dictionary<string, WCoreWIndexValues> Tbl { get { return tbl; } }

            /// <summary>
            /// Numbers the weekdays from Sunday: "1" is Sunday and "7" is Saturday, so WIndex="4"
            /// means Wednesday.
            /// </summary>
            private Dictionary<string, WCoreWIndexValues> tbl = new Dictionary<string, WCoreWIndexValues>() {
                { "1", WCoreWIndexValues.Sunday },
                { "2", WCoreWIndexValues.Monday },
                { "3", WCoreWIndexValues.Tuesday },
                { "4", WCoreWIndexValues.Wednesday },
                { "5", WCoreWIndexValues.Thursday },
                { "6", WCoreWIndexValues.Friday },
                { "7", WCoreWIndexValues.Saturday },
            };

        }
    }

    public class XmlElm_WCoreTimeMasterRecord : XmlElmBase
    {
        public static string Name = "WCoreTimeMasterRecord";
        public override string ElemName { get { return Name; } }

        // Xml要素生成・解析
        internal override void LoadXElement(XElement xElm)
        {
            attributes.Clear();
            // Loads the six record attributes; a record has no child elements.
            loadAttributeFromXElement<XmlAttr_Index>(xElm);
            loadAttributeFromXElement<XmlAttr_CoreIndex>(xElm);
            loadAttributeFromXElement<XmlAttr_StartHour>(xElm);
            loadAttributeFromXElement<XmlAttr_StartMinute>(xElm);
            loadAttributeFromXElement<XmlAttr_EndHour>(xElm);
            loadAttributeFromXElement<XmlAttr_EndMinute>(xElm);

            elements.Clear();
        }

        //========================================================
        public class XmlAttr_Index : XmlIntAttrBase
        {
            public static string Name = "Index";
            public override string AttrName { get { return XmlAttr_Index.Name; } }
            /// <summary>
            /// Declares 1 to 20 as the record index range through MIN and MAX.
            /// </summary>
            public override int MIN { get { return 1; } }
            public override int MAX { get { return 20; } }
        }
        public class XmlAttr_CoreIndex : XmlIntAttrBase
        {
            public static string Name = "CoreIndex";
            public override string AttrName { get { return XmlAttr_CoreIndex.Name; } }
            /// <summary>
            /// The CoreIndex range of 1 to 5 is narrower than the record index range.
            /// </summary>
            public override int MIN { get { return 1; } }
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
            /// EndHour allows 24 while StartHour stops at 23, so an end hour of 24 lies within the
            /// declared ranges; nothing here compares the end time with the start time.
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

    //====================================================================
    public class XmlData_AccountMaster : DataIfBase
    {
        /// <summary>
        /// Names the four season attributes; each member is a key in tbl.
        /// </summary>
        public enum MonitorValue
        {
            WCoreSeasonStartMonth = 0,
            WCoreSeasonStartDay,
            WCoreSeasonEndMonth,
            WCoreSeasonEndDay,
        }

        /// <summary>
        /// Links each MonitorValue to the XmlElm_AccountMaster attribute type that holds it; the
        /// table is shared by every instance and passed to the DataIfBase constructor.
        /// </summary>
        private static Dictionary<Enum, Type> tbl = new Dictionary<Enum, Type>() {
            { MonitorValue.WCoreSeasonStartMonth, typeof(XmlElm_AccountMaster.XmlAttr_WCoreSeasonStartMonth) },
            { MonitorValue.WCoreSeasonStartDay, typeof(XmlElm_AccountMaster.XmlAttr_WCoreSeasonStartDay) },
            { MonitorValue.WCoreSeasonEndMonth, typeof(XmlElm_AccountMaster.XmlAttr_WCoreSeasonEndMonth) },
            { MonitorValue.WCoreSeasonEndDay, typeof(XmlElm_AccountMaster.XmlAttr_WCoreSeasonEndDay) },
        };

        /// <summary>
        /// Nullable, following XmlAttr_WCoreSeasonMonth: a null value is written as an empty
        /// attribute string, and empty or whitespace attribute text reads back as null.
        /// </summary>
        public int? WCoreSeasonStartMonth { get { return get<XmlElm_AccountMaster.XmlAttr_WCoreSeasonStartMonth>().Value; } set { set(new XmlElm_AccountMaster.XmlAttr_WCoreSeasonStartMonth() { Value = value }); } }
        public int? WCoreSeasonStartDay { get { return get<XmlElm_AccountMaster.XmlAttr_WCoreSeasonStartDay>().Value; } set { set(new XmlElm_AccountMaster.XmlAttr_WCoreSeasonStartDay() { Value = value }); } }
        public int? WCoreSeasonEndMonth { get { return get<XmlElm_AccountMaster.XmlAttr_WCoreSeasonEndMonth>().Value; } set { set(new XmlElm_AccountMaster.XmlAttr_WCoreSeasonEndMonth() { Value = value }); } }
        public int? WCoreSeasonEndDay { get { return get<XmlElm_AccountMaster.XmlAttr_WCoreSeasonEndDay>().Value; } set { set(new XmlElm_AccountMaster.XmlAttr_WCoreSeasonEndDay() { Value = value }); } }

        public XmlData_AccountMaster()
            : base(tbl)
        { }
    }

    public class XmlElm_AccountMaster : XmlElmBase
    {
        public static string Name = "AccountMaster";
        /// <summary>
        /// Both conditions must hold: model.Is must accept AE_200_Series, and ver must be at least
        /// 7.2.
        /// </summary>
        protected override bool checkVersion(ScModelTypes model, ScVersion ver) { return model.Is(ScModelTypes.AE_200_Series) && 7.2 <= ver; }
        public override string ElemName { get { return Name; } }

        // Xml要素生成・解析
        internal override void LoadXElement(XElement xElm)
        {
            // Reads the four season attributes after clearing, so a reload keeps no values from a
            // previous element.
            attributes.Clear();
            loadAttributeFromXElement<XmlAttr_WCoreSeasonStartMonth>(xElm);
            loadAttributeFromXElement<XmlAttr_WCoreSeasonStartDay>(xElm);
            loadAttributeFromXElement<XmlAttr_WCoreSeasonEndMonth>(xElm);
            loadAttributeFromXElement<XmlAttr_WCoreSeasonEndDay>(xElm);

            elements.Clear();
            // Child lists are loaded in this order: WCoreTimeMasterList, then YCoreDateList, then
            // YCoreTimeMasterList.
            loadSubElementFromXElement<XmlElm_WCoreTimeMasterList>(xElm);
            loadSubElementFromXElement<XmlElm_YCoreDateList>(xElm);
            loadSubElementFromXElement<XmlElm_YCoreTimeMasterList>(xElm);
        }

        //====================================================
        public abstract class XmlAttr_WCoreSeasonMonth : XmlAttrBase
        {
            /// <summary>
            /// Virtual bounds let XmlAttr_WCoreSeasonDay reuse the parsing and formatting below
            /// with a range of 1 to 31.
            /// </summary>
            public virtual int MIN { get { return 1; } }
            public virtual int MAX { get { return 12; } }
            /// <summary>
            /// Null means the attribute has no value.
            /// </summary>
            public int? Value { get; set; }

            protected override string toXmlString(ScModelTypes model, ScVersion ver)
            {
                // An unset value is written as an empty string and skips the range check.
                if (Value == null) return "";

                // Range-checks against MIN and MAX before formatting; for example, a Value of 3
                // lies within 1 to 12 and is written as "3".
                Utility.checkValueEx(Value.Value, MIN, MAX);
                return Value.Value.ToString();
            }
            protected override void fromXmlString(string xmlString)
            {
                // Empty or whitespace-only text reads as null, which matches what toXmlString
                // writes for null.
                if (string.IsNullOrWhiteSpace(xmlString))
                {
                    Value = null;
                    return;
                }

                // int.Parse accepts surrounding whitespace, so " 5 " gives 5; it throws
                // FormatException on non-numeric text and OverflowException beyond the int range,
                // before the range check runs.
                Value = int.Parse(xmlString);
                Utility.checkValueEx(Value.Value, MIN, MAX);
            }
        }
        public class XmlAttr_WCoreSeasonStartMonth : XmlAttr_WCoreSeasonMonth
        {
            public static string Name = "WCoreSeasonStartMonth";
            public override string AttrName { get { return XmlAttr_WCoreSeasonStartMonth.Name; } }
        }
        public class XmlAttr_WCoreSeasonEndMonth : XmlAttr_WCoreSeasonMonth
        {
            public static string Name = "WCoreSeasonEndMonth";
            public override string AttrName { get { return XmlAttr_WCoreSeasonEndMonth.Name; } }
        }
        /// <summary>
        /// Derives from the month class only to reuse its nullable parse and format logic;
        /// overriding MIN and MAX widens the range to 1 to 31.
        /// </summary>
        public abstract class XmlAttr_WCoreSeasonDay : XmlAttr_WCoreSeasonMonth
        {
            public override int MIN { get { return 1; } }
            public override int MAX { get { return 31; } }
        }
        public class XmlAttr_WCoreSeasonStartDay : XmlAttr_WCoreSeasonDay
        {
            public static string Name = "WCoreSeasonStartDay";
            public override string AttrName { get { return XmlAttr_WCoreSeasonStartDay.Name; } }
        }
        public class XmlAttr_WCoreSeasonEndDay : XmlAttr_WCoreSeasonDay
        {
            public static string Name = "WCoreSeasonEndDay";
            public override string AttrName { get { return XmlAttr_WCoreSeasonEndDay.Name; } }
        }
    }
}
