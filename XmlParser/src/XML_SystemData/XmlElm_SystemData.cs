/*
 * Defines the SystemData XML element as a set of nested attribute classes, one per XML attribute,
 * each holding its attribute name and its rules for reading and writing the attribute text.
 * LoadXElement empties the attribute list and then calls loadAttributeFromXElement once for each
 * attribute class, in a fixed sequence. It ends by emptying the child-element list, so nothing
 * from an earlier load is kept. Most attribute classes follow one of three shapes: enum attributes
 * supply a text-to-enum table through Tbl, text attributes supply MAX_LENGTH, and the rest
 * override toXmlString and fromXmlString directly, usually running both through the same Utility
 * check. toXmlString and checkVersion receive the model type and version, but in this file only
 * Apportion uses the version.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml.Linq;

namespace XmlParser.XML_SystemData
{
    /// <summary>
    /// Element class whose ElemName is "SystemData"; all reading and writing of its attributes is
    /// done by the nested XmlAttr_ classes below.
    /// </summary>
    public class XmlElm_SystemData : XmlElmBase
    {
        /// <summary>
        /// Public, static and writable. Each nested attribute class declares its own static Name,
        /// which hides this one inside that class, so Name there means the attribute's XML name.
        /// </summary>
        public static string Name = "SystemData";
        /// <summary>
        /// Returns the static Name, so ElemName changes if that field is reassigned.
        /// </summary>
        public override string ElemName { get { return Name; } }

        /// <summary>
        /// Rebuilds this element's state from xElm with one loadAttributeFromXElement call per
        /// attribute class, in the order listed.
        /// </summary>
        internal override void LoadXElement(XElement xElm)
        {
            // Cleared first so attributes from an earlier load cannot mix with the ones read now.
            this.attributes.Clear();

            // The type argument picks the attribute class, and that class supplies the AttrName
            // and the conversion rules.
            loadAttributeFromXElement<XmlAttr_LocationID>(xElm);
            loadAttributeFromXElement<XmlAttr_Name>(xElm);
            loadAttributeFromXElement<XmlAttr_TimeMaster>(xElm);
            loadAttributeFromXElement<XmlAttr_HoldType>(xElm);
            loadAttributeFromXElement<XmlAttr_OldTypeMode>(xElm);
            loadAttributeFromXElement<XmlAttr_Number>(xElm);
            loadAttributeFromXElement<XmlAttr_Version>(xElm);
            loadAttributeFromXElement<XmlAttr_VersionIF>(xElm);
            loadAttributeFromXElement<XmlAttr_Model>(xElm);
            loadAttributeFromXElement<XmlAttr_TempUnit>(xElm);
            loadAttributeFromXElement<XmlAttr_PressUnit>(xElm);
            loadAttributeFromXElement<XmlAttr_FilterSign>(xElm);
            loadAttributeFromXElement<XmlAttr_ShortName>(xElm);
            loadAttributeFromXElement<XmlAttr_DecimalPoint>(xElm);
            loadAttributeFromXElement<XmlAttr_CSVSeparator>(xElm);
            loadAttributeFromXElement<XmlAttr_DateFormat>(xElm);
            loadAttributeFromXElement<XmlAttr_TimeFormat>(xElm);
            loadAttributeFromXElement<XmlAttr_RoomTemp>(xElm);
            loadAttributeFromXElement<XmlAttr_Occupancy>(xElm);
            loadAttributeFromXElement<XmlAttr_Brightness>(xElm);
            loadAttributeFromXElement<XmlAttr_RoomHumidity>(xElm);
            loadAttributeFromXElement<XmlAttr_IPAdrsLan>(xElm);
            loadAttributeFromXElement<XmlAttr_OutTempAdrs>(xElm);
            loadAttributeFromXElement<XmlAttr_UseMnet>(xElm);
            loadAttributeFromXElement<XmlAttr_MnetAdrs>(xElm);
            loadAttributeFromXElement<XmlAttr_Prohibit>(xElm);
            loadAttributeFromXElement<XmlAttr_External>(xElm);
            loadAttributeFromXElement<XmlAttr_ExOutput>(xElm);
            loadAttributeFromXElement<XmlAttr_Apportion>(xElm);
            loadAttributeFromXElement<XmlAttr_LocalAddress>(xElm);
            loadAttributeFromXElement<XmlAttr_PopUser>(xElm);
            loadAttributeFromXElement<XmlAttr_PopPass>(xElm);
            loadAttributeFromXElement<XmlAttr_SmtpServer>(xElm);
            loadAttributeFromXElement<XmlAttr_PortNo>(xElm);
            loadAttributeFromXElement<XmlAttr_SmtpAuth>(xElm);
            loadAttributeFromXElement<XmlAttr_PopServer>(xElm);
            loadAttributeFromXElement<XmlAttr_PopInterval>(xElm);
            loadAttributeFromXElement<XmlAttr_MailTitle>(xElm);
            loadAttributeFromXElement<XmlAttr_DNSPri>(xElm);
            loadAttributeFromXElement<XmlAttr_DNSSec>(xElm);
            loadAttributeFromXElement<XmlAttr_MnetStatus>(xElm);
            // XmlAttr_IPAdrsLan1 reports the same AttrName as XmlAttr_IPAdrsLan, loaded above,
            // namely IPAdrsLan, but with a 15-character limit instead of 254.
            loadAttributeFromXElement<XmlAttr_IPAdrsLan1>(xElm);
            loadAttributeFromXElement<XmlAttr_SubnetMaskLan1>(xElm);
            loadAttributeFromXElement<XmlAttr_GwLan1>(xElm);
            loadAttributeFromXElement<XmlAttr_MacAddress1>(xElm);
            // The second LAN's attributes have a 2 suffix in their XML names, while the first
            // LAN's use the bare names IPAdrsLan, SubnetMaskLan, GwLan and MacAddress.
            loadAttributeFromXElement<XmlAttr_IPAdrsLan2>(xElm);
            loadAttributeFromXElement<XmlAttr_SubnetMaskLan2>(xElm);
            loadAttributeFromXElement<XmlAttr_GwLan2>(xElm);
            loadAttributeFromXElement<XmlAttr_MacAddress2>(xElm);

            // No child elements are read for SystemData, so the element list is emptied to drop
            // any children from a previous load.
            this.elements.Clear();
        }

        #region LocationID
        /// <summary>
        /// Location ID with a fixed LENGTH of 6. Reading and writing both run through
        /// Utility.checkStringLengthEx with that length, so the same check applies in both
        /// directions.
        /// </summary>
        public class XmlAttr_LocationID : XmlAttrBase
        {
            public static string Name = "LocationID";
            public override string AttrName { get { return Name; } }
            /// <summary>
            /// A plain property rather than a MAX_LENGTH override, because this class derives from
            /// XmlAttrBase and not from XmlStringAttrBase.
            /// </summary>
            public int LENGTH { get { return 6; } }

            public string  Value { get; set; }

            protected override string toXmlString(ScModelTypes model, ScVersion ver)
            {
                return Utility.checkStringLengthEx(Value, LENGTH);
            }

            protected override void fromXmlString(string xmlString)
            {
                Value = Utility.checkStringLengthEx(xmlString, LENGTH);
            }
        }
        #endregion

        #region Name
        /// <summary>
        /// Free-text attribute handled by XmlStringAttrBase; this class sets only the name and a
        /// MAX_LENGTH of 40.
        /// </summary>
        public class XmlAttr_Name : XmlStringAttrBase
        {
            public static string Name = "Name";
            public override string AttrName { get { return Name; } }
            public override int MAX_LENGTH { get { return (40); } }
        }
        #endregion

        #region TimeMaster
        /// <summary>
        /// Three roles: MASTER, SUB and ALONE map to Master, Sub and Alone. The keys are upper case
        /// while the enum member names are not.
        /// </summary>
        public class XmlAttr_TimeMaster : XmlValueAttrBase<TimeMasterValues>
        {
            public static string Name = "TimeMaster";
            public override string AttrName { get { return Name; } }

            /// <summary>
            /// An instance field, so each attribute object has its own copy. It uses the default
            /// string comparer, so any lookup through it is case-sensitive: "master" is a different
            /// key from "MASTER".
            /// </summary>
            Dictionary<string, TimeMasterValues> tbl =
                new Dictionary<string, TimeMasterValues>()
                {
                    { "MASTER",    TimeMasterValues.Master },
                    { "SUB"   ,    TimeMasterValues.Sub },
                    { "ALONE" ,    TimeMasterValues.Alone },
                };

            /// <summary>
            /// This override is how the generic base class gets this attribute's text-to-enum map.
            /// </summary>
            protected override Dictionary<string, TimeMasterValues> Tbl { get { return tbl; } }
        }
        #endregion

        #region HoldType
        /// <summary>
        /// Two hold modes, NORMAL and FORCE; the keys match the enum member names.
        /// </summary>
        public class XmlAttr_HoldType : XmlValueAttrBase<HoldTypeValues>
        {
            public static string Name = "HoldType";
            public override string AttrName { get { return Name; } }

            Dictionary<string, HoldTypeValues> tbl =
                new Dictionary<string, HoldTypeValues>()
                {
                    { "NORMAL",    HoldTypeValues.NORMAL },
                    { "FORCE" ,    HoldTypeValues.FORCE },
                };

            protected override Dictionary<string, HoldTypeValues> Tbl { get { return tbl; } }
        }
        #endregion

        #region OldTypeMode
        public class XmlAttr_OldTypeMode : XmlValueAttrBase<OldTypeModeValues>
        {
            public static string Name = "OldTypeMode";
            public override string AttrName { get { return Name; } }

            Dictionary<string, OldTypeModeValues> tbl =
                new Dictionary<string, OldTypeModeValues>()
                {
                    { "ON",        OldTypeModeValues.ON },
                    { "OFF" ,      OldTypeModeValues.OFF },
                };

            protected override Dictionary<string, OldTypeModeValues> Tbl { get { return tbl; } }
        }
        #endregion

        #region Number
        /// <summary>
        /// Kept as a string attribute with a 9-character limit rather than being parsed as an
        /// integer.
        /// </summary>
        public class XmlAttr_Number : XmlStringAttrBase
        {
            public static string Name = "Number";
            public override string AttrName { get { return Name; } }
            public override int MAX_LENGTH { get { return (9); } }
        }
        #endregion

        #region Version
        /// <summary>
        /// Reading and writing are not symmetric. fromXmlString passes the text through
        /// Utility.LeftString with 4, while toXmlString writes Value unchanged.
        /// </summary>
        public class XmlAttr_Version : XmlAttrBase
        {
            public static string Name = "Version";
            public override string AttrName { get { return Name; } }

            public string Value { get; set; }

            protected override string toXmlString(ScModelTypes model, ScVersion ver)
            {
                // Null and empty both become "", so the written text is never null.
                return !string.IsNullOrEmpty(Value) ? Value : "";
            }

            protected override void fromXmlString(string xmlString)
            {
                Value = Utility.LeftString(xmlString, 4);
            }
        }
        #endregion

        #region VersionIF
        /// <summary>
        /// Same shape as XmlAttr_Version for the VersionIF attribute: LeftString with 4 on read,
        /// Value unchanged on write.
        /// </summary>
        public class XmlAttr_VersionIF : XmlAttrBase
        {
            public static string Name = "VersionIF";
            public override string AttrName { get { return Name; } }

            public string Value { get; set; }

            protected override string toXmlString(ScModelTypes model, ScVersion ver)
            {
                return !string.IsNullOrEmpty(Value) ? Value : "";
            }

            protected override void fromXmlString(string xmlString)
            {
                Value = Utility.LeftString(xmlString, 4);
            }
        }
        #endregion

        #region Model
        /// <summary>
        /// The XML text uses hyphens where the enum names use underscores; for example "AE-50E"
        /// maps to AE_50E. A model string not in this table has no entry.
        /// </summary>
        public class XmlAttr_Model : XmlValueAttrBase<ScModelTypes>
        {
            public static string Name = "Model";
            public override string AttrName { get { return Name; } }

            Dictionary<string, ScModelTypes> tbl =
                new Dictionary<string, ScModelTypes>()
                {
                    { "AE-200J",   ScModelTypes.AE_200J },
                    { "AE-200E",   ScModelTypes.AE_200E },
                    { "AE-200A",   ScModelTypes.AE_200A },
                    { "AE-50J",    ScModelTypes.AE_50J },
                    { "AE-50E",    ScModelTypes.AE_50E },
                    { "AE-50A",    ScModelTypes.AE_50A },
                    { "EW-50J",    ScModelTypes.EW_50J },
                    { "EW-50E",    ScModelTypes.EW_50E },
                    { "EW-50A",    ScModelTypes.EW_50A },
                };

            protected override Dictionary<string, ScModelTypes> Tbl { get { return tbl; } }
        }
        #endregion

        #region TempUnit
        /// <summary>
        /// Temperature unit letter, "C" or "F".
        /// </summary>
        public class XmlAttr_TempUnit : XmlValueAttrBase<TempUnitValues>
        {
            public static string Name = "TempUnit";
            public override string AttrName { get { return Name; } }

            Dictionary<string, TempUnitValues> tbl =
                new Dictionary<string, TempUnitValues>()
                {
                    { "C", TempUnitValues.C },
                    { "F", TempUnitValues.F },
                };

            protected override Dictionary<string, TempUnitValues> Tbl { get { return tbl; } }
        }
        #endregion

        #region PressUnit
        /// <summary>
        /// Pressure unit keys MPA, PSI and KGF, each matching its enum member name.
        /// </summary>
        public class XmlAttr_PressUnit : XmlValueAttrBase<PressUnitValues>
        {
            public static string Name = "PressUnit";
            public override string AttrName { get { return Name; } }

            Dictionary<string, PressUnitValues> tbl =
                new Dictionary<string, PressUnitValues>()
                {
                    { "MPA", PressUnitValues.MPA },
                    { "PSI", PressUnitValues.PSI },
                    { "KGF", PressUnitValues.KGF },
                };

            protected override Dictionary<string, PressUnitValues> Tbl { get { return tbl; } }
        }
        #endregion

        #region FilterSign
        /// <summary>
        /// ON/OFF switch; FilterSign, ShortName, RoomHumidity and OldTypeMode all use this same
        /// two-key table shape.
        /// </summary>
        public class XmlAttr_FilterSign : XmlValueAttrBase<FilterSignValues>
        {
            public static string Name = "FilterSign";
            public override string AttrName { get { return Name; } }

            Dictionary<string, FilterSignValues> tbl =
                new Dictionary<string, FilterSignValues>()
                {
                    { "ON",        FilterSignValues.ON },
                    { "OFF"   ,    FilterSignValues.OFF },
                };

            protected override Dictionary<string, FilterSignValues> Tbl { get { return tbl; } }
        }
        #endregion

        #region ShortName
        public class XmlAttr_ShortName : XmlValueAttrBase<ShortNameValues>
        {
            public static string Name = "ShortName";
            public override string AttrName { get { return Name; } }

            Dictionary<string, ShortNameValues> tbl =
                new Dictionary<string, ShortNameValues>()
                {
                    { "ON",     ShortNameValues.ON },
                    { "OFF",    ShortNameValues.OFF },
                };

            protected override Dictionary<string, ShortNameValues> Tbl { get { return tbl; } }
        }
        #endregion

        #region DecimalPoint
        /// <summary>
        /// Decimal mark written as the word DOT or COMMA instead of the character itself.
        /// </summary>
        public class XmlAttr_DecimalPoint : XmlValueAttrBase<DecimalPointValues>
        {
            public static string Name = "DecimalPoint";
            public override string AttrName { get { return Name; } }

            Dictionary<string, DecimalPointValues> tbl =
                new Dictionary<string, DecimalPointValues>()
                {
                    { "DOT",      DecimalPointValues.DOT },
                    { "COMMA",    DecimalPointValues.COMMA },
                };

            protected override Dictionary<string, DecimalPointValues> Tbl { get { return tbl; } }
        }
        #endregion

        #region CSVSeparator
        /// <summary>
        /// CSV field separator written as a word, COMMA or SEMICOLON.
        /// </summary>
        public class XmlAttr_CSVSeparator : XmlValueAttrBase<CSVSeparatorValues>
        {
            public static string Name = "CSVSeparator";
            public override string AttrName { get { return Name; } }

            Dictionary<string, CSVSeparatorValues> tbl =
                new Dictionary<string, CSVSeparatorValues>()
                {
                    { "COMMA",      CSVSeparatorValues.COMMA },
                    { "SEMICOLON",  CSVSeparatorValues.SEMICOLON },
                };

            protected override Dictionary<string, CSVSeparatorValues> Tbl { get { return tbl; } }
        }
        #endregion

        #region DateFormat
        public class XmlAttr_DateFormat : XmlValueAttrBase<DateFormatValues>
        {
            public static string Name = "DateFormat";
            public override string AttrName { get { return Name; } }

            /// <summary>
            /// Each key spells the order of day, month and year; for example "YYYYMMDD" selects
            /// Year_Month_Day.
            /// </summary>
            Dictionary<string, DateFormatValues> tbl =
                new Dictionary<string, DateFormatValues>()
                {
                    { "DDMMYYYY",   DateFormatValues.Day_Month_Year },
                    { "MMDDYYYY",   DateFormatValues.Month_Day_Year },
                    { "YYYYMMDD",   DateFormatValues.Year_Month_Day },
                };

            protected override Dictionary<string, DateFormatValues> Tbl { get { return tbl; } }
        }
        #endregion

        #region TimeFormat
        public class XmlAttr_TimeFormat : XmlValueAttrBase<TimeFormatValues>
        {
            public static string Name = "TimeFormat";
            public override string AttrName { get { return Name; } }

            /// <summary>
            /// The keys are hour counts written as text: "12" selects AmPm and "24" selects
            /// TwentyFourHours.
            /// </summary>
            Dictionary<string, TimeFormatValues> tbl =
                new Dictionary<string, TimeFormatValues>()
                {
                    { "12",     TimeFormatValues.AmPm },
                    { "24",     TimeFormatValues.TwentyFourHours },
                };

            protected override Dictionary<string, TimeFormatValues> Tbl { get { return tbl; } }
        }
        #endregion

        #region RoomTemp
        public class XmlAttr_RoomTemp : XmlValueAttrBase<RoomTempValues>
        {
            public static string Name = "RoomTemp";
            public override string AttrName { get { return Name; } }

            /// <summary>
            /// Six display choices; each key matches its enum member name exactly.
            /// </summary>
            Dictionary<string, RoomTempValues> tbl =
                new Dictionary<string, RoomTempValues>()
                {
                    { "HIDE",          RoomTempValues.HIDE },
                    { "SHOW_DRIVING",  RoomTempValues.SHOW_DRIVING },
                    { "SHOW_ALWAYS",   RoomTempValues.SHOW_ALWAYS },
                    { "SHOW_SETTEMP",  RoomTempValues.SHOW_SETTEMP },
                    { "SHOW_BOTH_ALW", RoomTempValues.SHOW_BOTH_ALW },
                    { "SHOW_BOTH_DRV", RoomTempValues.SHOW_BOTH_DRV },
                };

            protected override Dictionary<string, RoomTempValues> Tbl { get { return tbl; } }
        }
        #endregion

        #region Occupancy
        /// <summary>
        /// Four choices; OFF is one of the keys alongside the two single-state options and BOTH.
        /// </summary>
        public class XmlAttr_Occupancy : XmlValueAttrBase<OccupancyValues>
        {
            public static string Name = "Occupancy";
            public override string AttrName { get { return Name; } }

            Dictionary<string, OccupancyValues> tbl =
                new Dictionary<string, OccupancyValues>()
                {
                    { "OCCUPIEDONLY",   OccupancyValues.OCCUPIEDONLY },
                    { "VACANTONLY",     OccupancyValues.VACANTONLY },
                    { "BOTH",           OccupancyValues.BOTH },
                    { "OFF",            OccupancyValues.OFF },
                };

            protected override Dictionary<string, OccupancyValues> Tbl { get { return tbl; } }
        }
        #endregion

        #region Brightness
        /// <summary>
        /// Same four-way shape as Occupancy, using bright and dark in place of occupied and vacant.
        /// </summary>
        public class XmlAttr_Brightness : XmlValueAttrBase<BrightnessValues>
        {
            public static string Name = "Brightness";
            public override string AttrName { get { return Name; } }

            Dictionary<string, BrightnessValues> tbl =
                new Dictionary<string, BrightnessValues>()
                {
                    { "BRIGHTONLY",  BrightnessValues.BRIGHTONLY },
                    { "DARKONLY",    BrightnessValues.DARKONLY },
                    { "BOTH",        BrightnessValues.BOTH },
                    { "OFF",         BrightnessValues.OFF },
                };

            protected override Dictionary<string, BrightnessValues> Tbl { get { return tbl; } }
        }
        #endregion

        #region RoomHumidity
        public class XmlAttr_RoomHumidity : XmlValueAttrBase<RoomHumidityValues>
        {
            public static string Name = "RoomHumidity";
            public override string AttrName { get { return Name; } }

            Dictionary<string, RoomHumidityValues> tbl =
                new Dictionary<string, RoomHumidityValues>()
                {
                    { "ON",        RoomHumidityValues.ON },
                    { "OFF" ,      RoomHumidityValues.OFF },
                };

            protected override Dictionary<string, RoomHumidityValues> Tbl { get { return tbl; } }
        }
        #endregion

        #region IPAdrsLan
        /// <summary>
        /// Limit of 254 characters, unlike XmlAttr_IPAdrsLan1, which reports the same XML name.
        /// </summary>
        public class XmlAttr_IPAdrsLan : XmlStringAttrBase
        {
            public static string Name = "IPAdrsLan";
            public override string AttrName { get { return Name; } }
            public override int MAX_LENGTH { get { return (254); } }
        }
        #endregion

        #region IPAdrsLan1
        public class XmlAttr_IPAdrsLan1 : XmlStringAttrBase
        {
            public static string Name = "IPAdrsLan";
            public override string AttrName { get { return Name; } }
            public override int MAX_LENGTH { get { return (15); } }
        }
        #endregion

        #region SubnetMaskLan1
        public class XmlAttr_SubnetMaskLan1 : XmlStringAttrBase
        {
            public static string Name = "SubnetMaskLan";
            public override string AttrName { get { return Name; } }
            public override int MAX_LENGTH { get { return (15); } }
        }
        #endregion

        #region GwLan1
        public class XmlAttr_GwLan1 : XmlStringAttrBase
        {
            public static string Name = "GwLan";
            public override string AttrName { get { return Name; } }
            public override int MAX_LENGTH { get { return (15); } }
        }
        #endregion

        #region MacAddress1
        /// <summary>
        /// Uses the bare XML name MacAddress; the second LAN's counterpart is MacAddress2. Both
        /// have a 12-character limit.
        /// </summary>
        public class XmlAttr_MacAddress1 : XmlStringAttrBase
        {
            public static string Name = "MacAddress";
            public override string AttrName { get { return Name; } }
            public override int MAX_LENGTH { get { return (12); } }
        }
        #endregion

        #region IPAdrsLan2
        public class XmlAttr_IPAdrsLan2 : XmlStringAttrBase
        {
            public static string Name = "IPAdrsLan2";
            public override string AttrName { get { return Name; } }
            public override int MAX_LENGTH { get { return (15); } }
        }
        #endregion

        #region SubnetMaskLan2
        public class XmlAttr_SubnetMaskLan2 : XmlStringAttrBase
        {
            public static string Name = "SubnetMaskLan2";
            public override string AttrName { get { return Name; } }
            public override int MAX_LENGTH { get { return (15); } }
        }
        #endregion

        #region MacAddress2
        public class XmlAttr_MacAddress2 : XmlStringAttrBase
        {
            public static string Name = "MacAddress2";
            public override string AttrName { get { return Name; } }
            public override int MAX_LENGTH { get { return (12); } }
        }
        #endregion

        #region GwLan2
        public class XmlAttr_GwLan2 : XmlStringAttrBase
        {
            public static string Name = "GwLan2";
            public override string AttrName { get { return Name; } }
            public override int MAX_LENGTH { get { return (15); } }
        }
        #endregion

        #region OutTempAdrs
        /// <summary>
        /// The overrides declare "-" as the separator and 2 as the part count. IsValueRangeError
        /// reads part 0 as the group and part 1 as the IP.
        /// </summary>
        public class XmlAttr_OutTempAdrs : XmlConnectStringAttrBase
        {
            public static string Name = "OutTempAdrs";
            public override string AttrName { get { return Name; } }
            public override int MAX_LENGTH { get { return (5); } }
            public override string SeparateString { get { return "-"; } }
            public override int SeparateNum { get { return 2; } }  // 連結数が分かっている場合は、設定する。

            //  ケース条件：「グループ」が０以外のとき、「ＩＰ」が０は不正な値
            public override bool IsValueRangeError()
            {
                // Starts false and is only ever set to true, so if either check fails the value is
                // reported as out of range.
                bool ret = false;
                int group = 0;
                int iP = 0;

                // Value is turned into a list so its parts can be indexed. If either part is
                // blank, all checks are skipped and the method returns false.
                List<string> values = Value.ToList();
                // When written by older programs, the values will be "-". Exclude them.
                if (values[0].Trim().Equals("") == false && values[1].Trim().Equals("") == false)
                {
                    // Both parts go through int.Parse, so non-numeric text throws FormatException
                    // here instead of producing a true result.
                    group = int.Parse(values[0]);
                    iP = int.Parse(values[1]);

                    // The group is accepted in 1..50 or 201..250. Examples: 30 passes the outer
                    // test; 220 fails the outer test but passes the inner one; 100 fails both and
                    // sets ret.
                    if (group < 1 || group > 50)
                    {
                        if (group < 201 || group > 250)
                        {
                            ret = true;
                        }
                    }

                    // The IP part must be 1 or 2. For example, "5-3" returns true because of the
                    // IP alone, and "0-0" returns true on both counts.
                    if (iP < 1 || iP > 2)
                    {
                        ret = true;
                    }
                }

                return ret;
            }
        }
        #endregion

        #region UseMnet
        /// <summary>
        /// Switch written as USE or NOT_USE.
        /// </summary>
        public class XmlAttr_UseMnet : XmlValueAttrBase<UseMnetValues>
        {
            public static string Name = "UseMnet";
            public override string AttrName { get { return Name; } }

            Dictionary<string, UseMnetValues> tbl =
                new Dictionary<string, UseMnetValues>()
                {
                    { "USE",       UseMnetValues.USE },
                    { "NOT_USE",   UseMnetValues.NOT_USE },
                };

            protected override Dictionary<string, UseMnetValues> Tbl { get { return tbl; } }
        }
        #endregion

        #region MnetAdrs
        /// <summary>
        /// Address held as an int. Only 0 and 201..250 satisfy both Utility.checkValueEx calls in
        /// checkCcAddressEx.
        /// </summary>
        public class XmlAttr_MnetAdrs : XmlAttrBase
        {
            public static string Name = "MnetAdrs";
            public override string AttrName { get { return Name; } }
            public int MIN { get { return 201; } }
            public int MAX { get { return 250; } }

            public int Value { get; set; }
            /// <summary>
            /// The check runs before the value is written, so an out-of-range Value set in code is
            /// checked at write time as well as on read.
            /// </summary>
            protected override string toXmlString(ScModelTypes model, ScVersion ver)
            {
                checkCcAddressEx(Value);

                return Value.ToString();
            }

            protected override void fromXmlString(string xmlString)
            {
                // int.Parse throws on empty or non-numeric text before the range check is reached.
                Value = int.Parse(xmlString);

                checkCcAddressEx(Value);
            }

            /// <summary>
            /// Two-stage check: first 0..MAX, then MIN..MAX for non-zero values. Examples: 0 passes
            /// stage one and skips stage two; 230 passes both; 100 passes stage one but fails stage
            /// two; 300 fails stage one.
            /// </summary>
            private void checkCcAddressEx(int checkValue)
            {
                Utility.checkValueEx(checkValue, 0, MAX);  // 0は指定なしのため通す

                if (checkValue != 0)
                {
                    Utility.checkValueEx(checkValue, MIN, MAX);
                }
            }
        }
        #endregion

        #region Prohibit
        /// <summary>
        /// Two keys, SC_ALL and RC_ONLY, each matching its enum member name.
        /// </summary>
        public class XmlAttr_Prohibit : XmlValueAttrBase<ProhibitValues>
        {
            public static string Name = "Prohibit";
            public override string AttrName { get { return Name; } }

            Dictionary<string, ProhibitValues> tbl =
                new Dictionary<string, ProhibitValues>()
                {
                    { "SC_ALL" ,  ProhibitValues.SC_ALL },
                    { "RC_ONLY",  ProhibitValues.RC_ONLY },
                };

            protected override Dictionary<string, ProhibitValues> Tbl { get { return tbl; } }
        }
        #endregion

        #region External
        /// <summary>
        /// Seven modes; each key matches its enum member name.
        /// </summary>
        public class XmlAttr_External : XmlValueAttrBase<ExternalValues>
        {
            public static string Name = "External";
            public override string AttrName { get { return Name; } }

            Dictionary<string, ExternalValues> tbl =
                new Dictionary<string, ExternalValues>()
                {
                    { "WITHOUT",    ExternalValues.WITHOUT },
                    { "EMERGENCY",  ExternalValues.EMERGENCY },
                    { "ONOFF",      ExternalValues.ONOFF },
                    { "ALL",        ExternalValues.ALL },
                    { "RESTORE",    ExternalValues.RESTORE },
                    { "ALARM",      ExternalValues.ALARM },
                    { "LOWTEMPSTOP", ExternalValues.LOWTEMPSTOP },
                };

            protected override Dictionary<string, ExternalValues> Tbl { get { return tbl; } }
        }
        #endregion

        #region ExOutput
        /// <summary>
        /// Two output patterns, PATTERN1 and PATTERN2.
        /// </summary>
        public class XmlAttr_ExOutput : XmlValueAttrBase<ExOutputValues>
        {
            public static string Name = "ExOutput";
            public override string AttrName { get { return Name; } }

            Dictionary<string, ExOutputValues> tbl =
                new Dictionary<string, ExOutputValues>()
                {
                    { "PATTERN1",   ExOutputValues.PATTERN1 },
                    { "PATTERN2",   ExOutputValues.PATTERN2 },
                };

            protected override Dictionary<string, ExOutputValues> Tbl { get { return tbl; } }
        }
        #endregion

        #region Apportion
        public class XmlAttr_Apportion : XmlValueAttrBase<ApportionValues>
        {
            public static string Name = "Apportion";
            public override string AttrName { get { return Name; } }

            /// <summary>
            /// Overrides the version check. It returns true only when ver, cast to double, is at
            /// least 7.2: 7.1 gives false, while 7.2 or 8.0 gives true. model is not used.
            /// </summary>
            protected override bool checkVersion(ScModelTypes model, ScVersion ver)
            {
                return ((double)ver >= 7.2);
            }

            /// <summary>
            /// The keys are upper case, while the enum members are On and Off.
            /// </summary>
            Dictionary<string, ApportionValues> tbl =
                new Dictionary<string, ApportionValues>()
                {
                    { "ON",      ApportionValues.On },
                    { "OFF" ,    ApportionValues.Off },
                };

            protected override Dictionary<string, ApportionValues> Tbl { get { return tbl; } }
        }
        #endregion

        #region LocalAddress
        /// <summary>
        /// Free-text attribute with a 60-character limit.
        /// </summary>
        public class XmlAttr_LocalAddress : XmlStringAttrBase
        {
            public static string Name = "LocalAddress";
            public override string AttrName { get { return Name; } }
            public override int MAX_LENGTH { get { return (60); } }
        }
        #endregion

        #region PopUser
        /// <summary>
        /// Uses the same string base class as the other text fields, with a 30-character limit;
        /// PopPass below has the same limit.
        /// </summary>
        public class XmlAttr_PopUser : XmlStringAttrBase
        {
            public static string Name = "PopUser";
            public override string AttrName { get { return Name; } }
            public override int MAX_LENGTH { get { return (30); } }
        }
        #endregion

        #region PopPass
        public class XmlAttr_PopPass : XmlStringAttrBase
        {
            public static string Name = "PopPass";
            public override string AttrName { get { return Name; } }
            public override int MAX_LENGTH { get { return (30); } }
        }
        #endregion

        #region SmtpServer
        /// <summary>
        /// Server name limited to 256 characters; PopServer uses the same limit.
        /// </summary>
        public class XmlAttr_SmtpServer : XmlStringAttrBase
        {
            public static string Name = "SmtpServer";
            public override string AttrName { get { return Name; } }
            public override int MAX_LENGTH { get { return (256); } }
        }
        #endregion

        #region PortNo
        /// <summary>
        /// Port kept as text of up to 5 characters rather than as an integer, so no numeric range
        /// is checked here; "65535" is exactly 5 characters long.
        /// </summary>
        public class XmlAttr_PortNo : XmlStringAttrBase
        {
            public static string Name = "PortNo";
            public override string AttrName { get { return Name; } }
            public override int MAX_LENGTH { get { return (5); } }
        }
        #endregion

        #region SmtpAuth
        /// <summary>
        /// Keys ENABLE and DISABLE map to Enable and Disable.
        /// </summary>
        public class XmlAttr_SmtpAuth : XmlValueAttrBase<SmtpAuthValues>
        {
            public static string Name = "SmtpAuth";
            public override string AttrName { get { return Name; } }

            Dictionary<string, SmtpAuthValues> tbl =
                new Dictionary<string, SmtpAuthValues>()
                {
                    { "ENABLE",       SmtpAuthValues.Enable },
                    { "DISABLE",     SmtpAuthValues.Disable },
                };

            protected override Dictionary<string, SmtpAuthValues> Tbl { get { return tbl; } }
        }
        #endregion

        #region PopServer
        public class XmlAttr_PopServer : XmlStringAttrBase
        {
            public static string Name = "PopServer";
            public override string AttrName { get { return Name; } }
            public override int MAX_LENGTH { get { return (256); } }
        }
        #endregion

        #region PopInterval
        /// <summary>
        /// Integer attribute limited to 1..60 by its MIN and MAX overrides.
        /// </summary>
        public class XmlAttr_PopInterval : XmlIntAttrBase
        {
            public static string Name = "PopInterval";
            public override string AttrName { get { return Name; } }
            public override int MIN { get { return (1); } }
            public override int MAX { get { return (60); } }
        }
        #endregion

        #region MailTitle
        /// <summary>
        /// Text attribute with a 40-character limit, the same as Name.
        /// </summary>
        public class XmlAttr_MailTitle : XmlStringAttrBase
        {
            public static string Name = "MailTitle";
            public override string AttrName { get { return Name; } }
            public override int MAX_LENGTH { get { return (40); } }
        }
        #endregion

        #region DNSPri
        /// <summary>
        /// IPv4 text passed through Utility.checkStringIPv4Ex on both read and write. The helper's
        /// result becomes Value on read and the written text on write.
        /// </summary>
        public class XmlAttr_DNSPri : XmlAttrBase
        {
            public static string Name = "DNSPri";
            public override string AttrName { get { return Name; } }

            public string Value { get; set; }

            protected override string toXmlString(ScModelTypes model, ScVersion ver)
            {
                return Utility.checkStringIPv4Ex(Value);
            }

            protected override void fromXmlString(string xmlString)
            {
                Value = Utility.checkStringIPv4Ex(xmlString);
            }
        }
        #endregion

        #region DNSSec
        /// <summary>
        /// Handled the same way as DNSPri, for the DNSSec attribute.
        /// </summary>
        public class XmlAttr_DNSSec : XmlAttrBase
        {
            public static string Name = "DNSSec";
            public override string AttrName { get { return Name; } }

            public string Value { get; set; }

            protected override string toXmlString(ScModelTypes model, ScVersion ver)
            {
                return Utility.checkStringIPv4Ex(Value);
            }

            protected override void fromXmlString(string xmlString)
            {
                Value = Utility.checkStringIPv4Ex(xmlString);
            }
        }
        #endregion

        #region Operation
        /// <summary>
        /// The table holds a single entry, RESET, so RESET is the only key it maps.
        /// </summary>
        public class XmlAttr_Operation : XmlValueAttrBase<OperationValues>
        {
            public static string Name = "Operation";
            public override string AttrName { get { return Name; } }

            Dictionary<string, OperationValues> tbl =
                new Dictionary<string, OperationValues>()
                {
                    { "RESET",   OperationValues.Reset },
                };

            protected override Dictionary<string, OperationValues> Tbl { get { return tbl; } }
        }
        #endregion 

        #region MnetStatus
        /// <summary>
        /// Status text INITIAL or NORMAL, mapped to Initial and Normal.
        /// </summary>
        public class XmlAttr_MnetStatus : XmlValueAttrBase<MnetStatusValues>
        {
            public static string Name = "MnetStatus";
            public override string AttrName { get { return Name; } }

            Dictionary<string, MnetStatusValues> tbl =
                new Dictionary<string, MnetStatusValues>()
                {
                    { "INITIAL",  MnetStatusValues.Initial },
                    { "NORMAL",   MnetStatusValues.Normal },
                };

            protected override Dictionary<string, MnetStatusValues> Tbl { get { return tbl; } }
        }
        #endregion
    }
}
