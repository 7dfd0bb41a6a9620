/*
 * Describes the Measure element: which attributes it carries, how each attribute's text is checked
 * and converted, and which child lists it holds. LoadXElement empties the element's attribute and
 * child collections, loads each attribute through its nested class, and finally reads the
 * MailRouteList and MailTitleList children. Each nested attribute class supplies only its XML name
 * plus, where needed, a range or a text-to-enum table. Shared abstract bases carry the range or
 * table for a family, and XmlAttr_ValueBase holds the nullable double conversion used by the
 * scale, offset, threshold and pulse attributes.
 */
using System.Collections.Generic;
using static System.FormattableString;
using System.Xml.Linq;

namespace XmlParser.XML_Measure
{
    /// <summary>
    /// Measure
    /// </summary>
    public class XmlElm_Measure : XmlElmBase
    {
        public override string ElemName
        {
            get { return Name; }
        }

        /// <summary>
        /// Rebuilds this element's state from xElm: both collections are cleared first so a second
        /// load on the same object starts from nothing, then attributes and child elements are read
        /// one class at a time.
        /// </summary>
        internal override void LoadXElement(XElement xElm)
        {
            // 属性を設定する
            attributes.Clear();

            loadAttributeFromXElement<XmlAttr_Address>(xElm);

            // Sensor channel 1: sensor kind, three scale points, offset, high and low alarm and
            // recovery thresholds, and the sensor value.
            loadAttributeFromXElement<XmlAttr_Sensor1>(xElm);
            loadAttributeFromXElement<XmlAttr_TopValue1>(xElm);
            loadAttributeFromXElement<XmlAttr_MidValue1>(xElm);
            loadAttributeFromXElement<XmlAttr_BottomValue1>(xElm);
            loadAttributeFromXElement<XmlAttr_Offset1>(xElm);
            loadAttributeFromXElement<XmlAttr_AlarmHi1>(xElm);
            loadAttributeFromXElement<XmlAttr_RecovHi1>(xElm);
            loadAttributeFromXElement<XmlAttr_AlarmLo1>(xElm);
            loadAttributeFromXElement<XmlAttr_RecovLo1>(xElm);
            loadAttributeFromXElement<XmlAttr_SensorValue1>(xElm);

            // Channel 2 repeats the channel 1 set with the 2-suffixed classes.
            loadAttributeFromXElement<XmlAttr_Sensor2>(xElm);
            loadAttributeFromXElement<XmlAttr_TopValue2>(xElm);
            loadAttributeFromXElement<XmlAttr_MidValue2>(xElm);
            loadAttributeFromXElement<XmlAttr_BottomValue2>(xElm);
            loadAttributeFromXElement<XmlAttr_Offset2>(xElm);
            loadAttributeFromXElement<XmlAttr_AlarmHi2>(xElm);
            loadAttributeFromXElement<XmlAttr_RecovHi2>(xElm);
            loadAttributeFromXElement<XmlAttr_AlarmLo2>(xElm);
            loadAttributeFromXElement<XmlAttr_RecovLo2>(xElm);
            loadAttributeFromXElement<XmlAttr_SensorValue2>(xElm);

            // Four pulse inputs, each read as pulse value, MC value and unit; Pulse and PulseMC
            // share one range through XmlAttr_PulseBase.
            loadAttributeFromXElement<XmlAttr_Pulse1>(xElm);
            loadAttributeFromXElement<XmlAttr_Pulse1MC>(xElm);
            loadAttributeFromXElement<XmlAttr_Unit1>(xElm);

            loadAttributeFromXElement<XmlAttr_Pulse2>(xElm);
            loadAttributeFromXElement<XmlAttr_Pulse2MC>(xElm);
            loadAttributeFromXElement<XmlAttr_Unit2>(xElm);

            loadAttributeFromXElement<XmlAttr_Pulse3>(xElm);
            loadAttributeFromXElement<XmlAttr_Pulse3MC>(xElm);
            loadAttributeFromXElement<XmlAttr_Unit3>(xElm);

            loadAttributeFromXElement<XmlAttr_Pulse4>(xElm);
            loadAttributeFromXElement<XmlAttr_Pulse4MC>(xElm);
            loadAttributeFromXElement<XmlAttr_Unit4>(xElm);

            // The output controller address and the measurement flag close the attribute list.
            loadAttributeFromXElement<XmlAttr_OCAddress>(xElm);
            loadAttributeFromXElement<XmlAttr_Measurement>(xElm);

            // 要素を設定する
            elements.Clear();
            // MailRouteList and MailTitleList are the only child element kinds read into elements.
            loadSubElementFromXElement<XmlElm_MailRouteList>(xElm);
            loadSubElementFromXElement<XmlElm_MailTitleList>(xElm);
        }

        #region 識別子
        public static string Name = "Measure";
        #endregion
        #region サブ属性
        /// <summary>
        /// Integer attribute bounded by MIN and MAX, here 1 through 50; the handling of those
        /// bounds comes from XmlIntAttrBase.
        /// </summary>
        public class XmlAttr_Address : XmlIntAttrBase
        {
            public override string AttrName
            {
                get { return Name; }
            }

            public override int MIN { get { return 1; } }
            public override int MAX { get { return 50; } }

            public static string Name = "Address";
        }

        /// <summary>
        /// Shared base for Sensor1 and Sensor2: both look up their text in this one table, so
        /// adding a sensor kind here affects both channels.
        /// </summary>
        public abstract class XmlAttr_Sensor : XmlValueAttrBase<SensorValues>
        {
            /// <summary>
            /// Keys are the attribute texts, e.g. "HUMIDITY" maps to SensorValues.Humidity and
            /// "DISABLE" to SensorValues.Disable.
            /// </summary>
            private Dictionary<string, SensorValues> tbl =
                new Dictionary<string, SensorValues>()
                {
                    {"TEMP", SensorValues.Temp},
                    {"HUMIDITY", SensorValues.Humidity},
                    {"DISABLE", SensorValues.Disable},
                };
            protected override Dictionary<string, SensorValues> Tbl { get { return tbl; } }

        }
        /// <summary>
        /// Sensor1 and Sensor2 add only their attribute names to the shared sensor table.
        /// </summary>
        public class XmlAttr_Sensor1 : XmlAttr_Sensor
        {
            public override string AttrName
            {
                get { return Name; }
            }
            public static string Name = "Sensor1";
        }
        public class XmlAttr_Sensor2 : XmlAttr_Sensor
        {
            public override string AttrName
            {
                get { return Name; }
            }
            public static string Name = "Sensor2";
        }

        /// <summary>
        /// Nullable double attribute behind the scale, offset, threshold and pulse classes;
        /// subclasses narrow it by overriding MIN, MAX or DECIMALS and supply AttrName.
        /// </summary>
        public abstract class XmlAttr_ValueBase : XmlAttrBase
        {
            /// <summary>
            /// Default range -100 to 100 with 2 decimals, kept by TopValue, MidValue, BottomValue,
            /// AlarmHi, AlarmLo, RecovHi and RecovLo; Offset and PulseBase override the range but
            /// not DECIMALS.
            /// </summary>
            public virtual double MIN { get { return -100; } }
            public virtual double MAX { get { return 100; } }
            public virtual int DECIMALS { get { return 2; } }

            /// <summary>
            /// Null means the attribute has no value; it is written as empty text and read back as
            /// null.
            /// </summary>
            public double? Value { get; set; }

            protected override string toXmlString(ScModelTypes model, ScVersion ver)
            {
                // An unset value becomes empty text, which fromXmlString turns back into null, so
                // null survives a write and a read.
                if (!Value.HasValue)
                {
                    return "";
                }

                // Utility.fixValue receives the value with this class's MIN, MAX and DECIMALS, and
                // its result replaces Value itself, so producing the XML text also changes what
                // Value returns afterwards.
                Value = Utility.fixValue(Value.Value, MIN, MAX, DECIMALS);

                // 小数点以下の桁数を設定
                xmlNumberFormat.NumberDecimalDigits = DECIMALS;

                return Value.Value.ToString(xmlNumberFormat);
            }
            /// <summary>
            /// Reads attribute text back: blank text means null, anything else must parse as a
            /// double under xmlNumberFormat, and non-numeric text makes double.Parse throw
            /// FormatException.
            /// </summary>
            protected override void fromXmlString(string xmlString)
            {
                // IsNullOrWhiteSpace treats null, "" and "  " alike, so all three give Value =
                // null and skip both the parse and the range check.
                if (string.IsNullOrWhiteSpace(xmlString))
                {
                    Value = null;
                    return;
                }

                // 特定桁数が設定されているので、丸め・制限はしない
                Value = double.Parse(xmlString, xmlNumberFormat);
                // The parsed value goes to Utility.checkValueEx with MIN and MAX but never through
                // fixValue, so e.g. "12.345" is kept as 12.345 on reading.
                Utility.checkValueEx(Value.Value, MIN, MAX);
            }
        }

        /// <summary>
        /// TopValue, MidValue and BottomValue for both channels keep the default range and 2
        /// decimals; they differ only in attribute name.
        /// </summary>
        public class XmlAttr_TopValue1 : XmlAttr_ValueBase
        {
            public override string AttrName
            {
                get { return Name; }
            }
            public static string Name = "TopValue1";
        }
        public class XmlAttr_TopValue2 : XmlAttr_ValueBase
        {
            public override string AttrName
            {
                get { return Name; }
            }
            public static string Name = "TopValue2";
        }

        public class XmlAttr_MidValue1 : XmlAttr_ValueBase
        {
            public override string AttrName
            {
                get { return Name; }
            }
            public static string Name = "MidValue1";
        }
        public class XmlAttr_MidValue2 : XmlAttr_ValueBase
        {
            public override string AttrName
            {
                get { return Name; }
            }
            public static string Name = "MidValue2";
        }
        public class XmlAttr_BottomValue1 : XmlAttr_ValueBase
        {
            public override string AttrName
            {
                get { return Name; }
            }
            public static string Name = "BottomValue1";
        }
        public class XmlAttr_BottomValue2 : XmlAttr_ValueBase
        {
            public override string AttrName
            {
                get { return Name; }
            }
            public static string Name = "BottomValue2";
        }

        /// <summary>
        /// Offset1 and Offset2 narrow the range to -10 through 10; e.g. the text "12" parses to 12
        /// and is checked against that range instead of -100 to 100.
        /// </summary>
        public abstract class XmlAttr_Offset : XmlAttr_ValueBase
        {
            public override double MIN { get { return -10; } }
            public override double MAX { get { return 10; } }
        }
        public class XmlAttr_Offset1 : XmlAttr_Offset
        {
            public override string AttrName
            {
                get { return Name; }
            }
            public static string Name = "Offset1";
        }
        public class XmlAttr_Offset2 : XmlAttr_Offset
        {
            public override string AttrName
            {
                get { return Name; }
            }
            public static string Name = "Offset2";
        }

        /// <summary>
        /// The alarm and recovery thresholds, high and low for both channels, all keep
        /// XmlAttr_ValueBase's default range and decimals.
        /// </summary>
        public class XmlAttr_AlarmHi1 : XmlAttr_ValueBase
        {
            public override string AttrName
            {
                get { return Name; }
            }
            public static string Name = "AlarmHi1";
        }
        public class XmlAttr_AlarmHi2 : XmlAttr_ValueBase
        {
            public override string AttrName
            {
                get { return Name; }
            }
            public static string Name = "AlarmHi2";
        }

        public class XmlAttr_RecovHi1 : XmlAttr_ValueBase
        {
            public override string AttrName
            {
                get { return Name; }
            }
            public static string Name = "RecovHi1";
        }
        public class XmlAttr_RecovHi2 : XmlAttr_ValueBase
        {
            public override string AttrName
            {
                get { return Name; }
            }
            public static string Name = "RecovHi2";
        }

        public class XmlAttr_AlarmLo1 : XmlAttr_ValueBase
        {
            public override string AttrName
            {
                get { return Name; }
            }
            public static string Name = "AlarmLo1";
        }
        public class XmlAttr_AlarmLo2 : XmlAttr_ValueBase
        {
            public override string AttrName
            {
                get { return Name; }
            }
            public static string Name = "AlarmLo2";
        }

        public class XmlAttr_RecovLo1 : XmlAttr_ValueBase
        {
            public override string AttrName
            {
                get { return Name; }
            }
            public static string Name = "RecovLo1";
        }
        public class XmlAttr_RecovLo2 : XmlAttr_ValueBase
        {
            public override string AttrName
            {
                get { return Name; }
            }
            public static string Name = "RecovLo2";
        }

        /// <summary>
        /// Sensor readings take their conversion from XmlDoubleAttrBase instead of
        /// XmlAttr_ValueBase, overriding only the range of -100 to 100, so the null and fixValue
        /// handling of XmlAttr_ValueBase is not theirs.
        /// </summary>
        public abstract class XmlAttr_SensorValue : XmlDoubleAttrBase
        {
            public override double MIN { get { return -100; } }
            public override double MAX { get { return 100; } }
        }
        public class XmlAttr_SensorValue1 : XmlAttr_SensorValue
        {
            public override string AttrName
            {
                get { return Name; }
            }

            public static string Name = "SensorValue1";
        }
        public class XmlAttr_SensorValue2 : XmlAttr_SensorValue
        {
            public override string AttrName
            {
                get { return Name; }
            }

            public static string Name = "SensorValue2";
        }

        /// <summary>
        /// One range serves all eight pulse classes, pulse values and MC values alike: 0.01 through
        /// 100 with the inherited 2 decimals.
        /// </summary>
        public abstract class XmlAttr_PulseBase : XmlAttr_ValueBase
        {
            public override double MIN { get { return 0.01; } }     // 機番1:DOに依存
            public override double MAX { get { return 100; } }      // 機番1:65535,他100
        }
        /// <summary>
        /// Pulse1 to Pulse4 and Pulse1MC to Pulse4MC differ only in attribute name; LoadXElement
        /// reads each channel's pair next to its Unit.
        /// </summary>
        public class XmlAttr_Pulse1 : XmlAttr_PulseBase
        {
            public override string AttrName { get { return Name; } }
            public static string Name = "Pulse1";
        }
        public class XmlAttr_Pulse2 : XmlAttr_PulseBase
        {
            public override string AttrName { get { return Name; } }
            public static string Name = "Pulse2";
        }
        public class XmlAttr_Pulse3 : XmlAttr_PulseBase
        {
            public override string AttrName { get { return Name; } }
            public static string Name = "Pulse3";
        }
        public class XmlAttr_Pulse4 : XmlAttr_PulseBase
        {
            public override string AttrName { get { return Name; } }
            public static string Name = "Pulse4";
        }
        public class XmlAttr_Pulse1MC : XmlAttr_PulseBase
        {
            public override string AttrName { get { return Name; } }
            public static string Name = "Pulse1MC";
        }
        public class XmlAttr_Pulse2MC : XmlAttr_PulseBase
        {
            public override string AttrName { get { return Name; } }
            public static string Name = "Pulse2MC";
        }
        public class XmlAttr_Pulse3MC : XmlAttr_PulseBase
        {
            public override string AttrName { get { return Name; } }
            public static string Name = "Pulse3MC";
        }
        public class XmlAttr_Pulse4MC : XmlAttr_PulseBase
        {
            public override string AttrName { get { return Name; } }
            public static string Name = "Pulse4MC";
        }

        /// <summary>
        /// Shared base for Unit1 to Unit4, all converting their text through the one table below.
        /// </summary>
        public abstract class XmlAttr_UnitBase : XmlValueAttrBase<UnitValues>
        {
            /// <summary>
            /// Besides KWH, M3, MJ and "--" (mapped to Other), the empty string is a key too,
            /// mapped to None.
            /// </summary>
            private Dictionary<string, UnitValues> tbl =
                new Dictionary<string, UnitValues>()
                {
                    {"KWH", UnitValues.kWh},
                    {"M3", UnitValues.m3},
                    {"MJ", UnitValues.mJ},
                    {"--", UnitValues.Other},
                    {"", UnitValues.None}
                };
            protected override Dictionary<string, UnitValues> Tbl { get { return tbl; } }
        }
        /// <summary>
        /// Unit1 to Unit4 each add only an attribute name to the shared unit table.
        /// </summary>
        public class XmlAttr_Unit1 : XmlAttr_UnitBase
        {
            public override string AttrName
            {
                get { return Name; }
            }
            public static string Name = "Unit1";
        }
        public class XmlAttr_Unit2 : XmlAttr_UnitBase
        {
            public override string AttrName
            {
                get { return Name; }
            }
            public static string Name = "Unit2";
        }
        public class XmlAttr_Unit3 : XmlAttr_UnitBase
        {
            public override string AttrName
            {
                get { return Name; }
            }
            public static string Name = "Unit3";
        }
        public class XmlAttr_Unit4 : XmlAttr_UnitBase
        {
            public override string AttrName
            {
                get { return Name; }
            }
            public static string Name = "Unit4";
        }

        /// <summary>
        /// Integer attribute limited to 51 through 100, a range that does not overlap the 1 through
        /// 50 of XmlAttr_Address.
        /// </summary>
        public class XmlAttr_OCAddress : XmlIntAttrBase      // 出力コントローラのアドレス
        {
            public override string AttrName
            {
                get { return Name; }
            }

            public override int MIN { get { return 51; } }      // 20161215: 51-100に変更
            public override int MAX { get { return 100; } }
            // 識別子
            public static string Name = "Address";
        }
        /// <summary>
        /// Measurement flag read through a two-entry table: "ENABLE" gives Enable and "DISABLE"
        /// gives Disable.
        /// </summary>
        public class XmlAttr_Measurement : XmlValueAttrBase<MeasurementValues>
        {
            public override string AttrName
            {
                get { return Name; }
            }
            
            private Dictionary<string, MeasurementValues> tbl =
                new Dictionary<string, MeasurementValues>()
                {
                    { "ENABLE",  MeasurementValues.Enable },
                    { "DISABLE",  MeasurementValues.Disable }
                };
            protected override Dictionary<string, MeasurementValues> Tbl { get { return tbl; } }

            public static string Name = "Measurement";
        }
        #endregion
    }
}
