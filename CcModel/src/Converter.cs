/*
 * Translates values between the XML parser's enumerations and the model layer's enumerations, Type
 * objects and bools, and formats decimals for XML the same way in every culture. Each nested
 * converter keeps a private static Dictionary keyed by the parser value. toModel indexes it and
 * throws KeyNotFoundException for an absent key. toParser scans for the first entry with a
 * matching value and throws InvalidOperationException when none matches. Where several keys share
 * one value, only the first match comes back, so those keys do not round-trip. The interlock input
 * converters rebuild one model condition from two XML fields, and each asks the logic converter
 * which inner table to search.
 */
using System;
using System.Globalization;
using System.Linq;

using GU = XmlParser.XML_GuiData;
using AM = XmlParser.XML_AccountMaster;
using SD = XmlParser.XML_SystemData;
using FC = XmlParser.XML_FunctionControl;
using SCH = XmlParser.XML_ScheduleControl;
using CG = XmlParser.XML_ControlGroup;
using SE = XmlParser.XML_SensibleControl;
using EMC = XmlParser.XML_EnergyManagement;
using MEA = XmlParser.XML_Measure;
using AP = XmlParser.XML_Apportion;
using ILC = XmlParser.XML_InterlockControl;

namespace CcModel
{
    using ICG = InterlockCtrl;
    using AS = ApportionSetting;

    /// <summary>
    /// NV-RAM値やXMLデータの値をModel層で定義したデータに変換するコンバータクラス
    /// </summary>
    public static class Converter
    {
        /// <summary>数値クラス</summary>
        public static class NumberConverter
        {
            /// <summary>XML用の数値書式</summary>
            static System.Globalization.NumberFormatInfo xmlNumberFormat = new System.Globalization.NumberFormatInfo() { NegativeSign = "-", NumberDecimalSeparator = "." };

            /// <summary>変換メソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static string toString(decimal value)
            {
                // Formats with a fixed "." decimal separator and "-" sign, so the XML text does
                // not depend on the current culture. For example, 1.5m is always written as "1.5",
                // even where the culture would write "1,5".
                return value.ToString(xmlNumberFormat);
            }

            /// <summary>変換メソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <param name="format">書式指定</param>
            /// <returns>変換先データ</returns>
            public static string toString(decimal value, string format)
            {
                // The format string controls digits and padding. The separator and sign still come
                // from the fixed XML format, so "0.0" turns 2m into "2.0".
                return value.ToString(format, xmlNumberFormat);
            }

            /// <summary>変換メソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static decimal toNumber(string value)
            {
                // Parses with NumberStyles.Number and the fixed XML format, so "1.5" reads as 1.5
                // whatever the culture. A null string, text that is not a number, or a value
                // outside the decimal range throws. Leading and trailing white space and a sign
                // are accepted.
                return Decimal.Parse(value, xmlNumberFormat);
            }
        }

        /// <summary>MNET端子状態クラス</summary>
        public static class MnetStatusConverter
        {
            /// <summary>変換用のDictionary</summary>
            static System.Collections.Generic.Dictionary<SD.MnetStatusValues, CC.MnetStatusList> m_tbl = new System.Collections.Generic.Dictionary<SD.MnetStatusValues, CC.MnetStatusList>
            {
                { SD.MnetStatusValues.Initial , CC.MnetStatusList.Initial },
                { SD.MnetStatusValues.Normal , CC.MnetStatusList.Normal },
            };

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static SD.MnetStatusValues toParser(CC.MnetStatusList value)
            {
                // This reverse lookup scans the table in the order the entries were added. A model
                // value that is not in the table throws InvalidOperationException rather than
                // returning a default.
                return m_tbl.First(v => v.Value == value).Key;
            }

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static CC.MnetStatusList toModel(SD.MnetStatusValues value)
            {
                // A parser value missing from the table throws KeyNotFoundException. Every parser
                // value that can be read must therefore have an entry.
                return m_tbl[value];
            }
        }

        /// <summary>タイムマスタークラス</summary>
        public static class TimeMasterConverter
        {
            /// <summary>変換用のDictionary</summary>
            static System.Collections.Generic.Dictionary<SD.TimeMasterValues, SystemData.TimeMasterList> m_tbl = new System.Collections.Generic.Dictionary<SD.TimeMasterValues, SystemData.TimeMasterList>
            {
                { SD.TimeMasterValues.Master, SystemData.TimeMasterList.Master },
                { SD.TimeMasterValues.Sub, SystemData.TimeMasterList.Sub },
                { SD.TimeMasterValues.Alone, SystemData.TimeMasterList.Alone }
            };

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static SD.TimeMasterValues toParser(SystemData.TimeMasterList value)
            {
                // The table has one entry for each of Master, Sub and Alone, so each is written as
                // the parser member of the same name. A model value outside these three throws
                // InvalidOperationException from First rather than falling back to a default.
                return m_tbl.First(v => v.Value == value).Key;
            }

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static SystemData.TimeMasterList toModel(SD.TimeMasterValues value)
            {
                // Indexes the table directly with the parser value, so reading Sub returns
                // SystemData.TimeMasterList.Sub. A parser value with no entry throws
                // KeyNotFoundException instead of yielding a default such as Alone.
                return m_tbl[value];
            }
        }

        /// <summary>ホールドタイプクラス</summary>
        public static class HoldTypeConverter
        {
            /// <summary>変換用のDictionary</summary>
            static System.Collections.Generic.Dictionary<SD.HoldTypeValues, SystemData.HoldTypeList> m_tbl = new System.Collections.Generic.Dictionary<SD.HoldTypeValues, SystemData.HoldTypeList>
            {
                { SD.HoldTypeValues.NORMAL, SystemData.HoldTypeList.Normal },
                { SD.HoldTypeValues.FORCE, SystemData.HoldTypeList.Force }
            };

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static SD.HoldTypeValues toParser(SystemData.HoldTypeList value)
            {
                // The parser names are upper case and the model names are not, so Force is written
                // as FORCE and Normal as NORMAL. Nothing derives one name from the other; this
                // table alone pairs them.
                return m_tbl.First(v => v.Value == value).Key;
            }

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static SystemData.HoldTypeList toModel(SD.HoldTypeValues value)
            {
                // Reading FORCE returns Force. Only NORMAL and FORCE are keys, so any other parser
                // value throws KeyNotFoundException here.
                return m_tbl[value];
            }
        }

        /// <summary>オールドタイプモードクラス</summary>
        public static class OldTypeModeConverter
        {
            /// <summary>変換用のDictionary</summary>
            static System.Collections.Generic.Dictionary<SD.OldTypeModeValues, SystemData.OldTypeModeList> m_tbl = new System.Collections.Generic.Dictionary<SD.OldTypeModeValues, SystemData.OldTypeModeList>
            {
                { SD.OldTypeModeValues.ON, SystemData.OldTypeModeList.On },
                { SD.OldTypeModeValues.OFF, SystemData.OldTypeModeList.Off }
            };

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static SD.OldTypeModeValues toParser(SystemData.OldTypeModeList value)
            {
                // On is written as ON and Off as OFF. The scan looks at no more than the two
                // entries, and a model value outside them throws InvalidOperationException.
                return m_tbl.First(v => v.Value == value).Key;
            }

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static SystemData.OldTypeModeList toModel(SD.OldTypeModeValues value)
            {
                // Reading ON returns On and OFF returns Off. Other parser values have no fallback
                // and throw KeyNotFoundException.
                return m_tbl[value];
            }
        }

        /// <summary>温度単位クラス</summary>
        public static class TempUnitConverter
        {
            /// <summary>変換用のDictionary</summary>
            static System.Collections.Generic.Dictionary<SD.TempUnitValues, SystemData.TempUnitList> m_tbl = new System.Collections.Generic.Dictionary<SD.TempUnitValues, SystemData.TempUnitList>
            {
                { SD.TempUnitValues.C, SystemData.TempUnitList.C },
                { SD.TempUnitValues.F, SystemData.TempUnitList.F }
            };

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static SD.TempUnitValues toParser(SystemData.TempUnitList value)
            {
                // C and F pair with the parser members of the same name. The scan compares enum
                // values, not their names, and only the unit selector is converted, never a
                // temperature value.
                return m_tbl.First(v => v.Value == value).Key;
            }

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static SystemData.TempUnitList toModel(SD.TempUnitValues value)
            {
                // Reading F returns the model's F unit. Any other parser value throws
                // KeyNotFoundException.
                return m_tbl[value];
            }
        }

        /// <summary>圧力単位クラス</summary>
        public static class PressUnitConverter
        {
            /// <summary>変換用のDictionary</summary>
            static System.Collections.Generic.Dictionary<SD.PressUnitValues, SystemData.PressUnitList> m_tbl = new System.Collections.Generic.Dictionary<SD.PressUnitValues, SystemData.PressUnitList>
            {
                { SD.PressUnitValues.MPA, SystemData.PressUnitList.MPA },
                { SD.PressUnitValues.PSI, SystemData.PressUnitList.PSI },
                { SD.PressUnitValues.KGF, SystemData.PressUnitList.KGF }
            };

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static SD.PressUnitValues toParser(SystemData.PressUnitList value)
            {
                // MPA, PSI and KGF each have one entry, so the reverse scan finds exactly one
                // match for each of them. Any other model unit throws InvalidOperationException.
                return m_tbl.First(v => v.Value == value).Key;
            }

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static SystemData.PressUnitList toModel(SD.PressUnitValues value)
            {
                // Reading KGF returns KGF and PSI returns PSI. A parser unit beyond these three
                // throws KeyNotFoundException.
                return m_tbl[value];
            }
        }

        /// <summary>フィルタサインクラス</summary>
        public static class FilterSignConverter
        {
            /// <summary>変換用のDictionary</summary>
            static System.Collections.Generic.Dictionary<SD.FilterSignValues, SystemData.FilterSignList> m_tbl = new System.Collections.Generic.Dictionary<SD.FilterSignValues, SystemData.FilterSignList>
            {
                { SD.FilterSignValues.ON, SystemData.FilterSignList.On },
                { SD.FilterSignValues.OFF, SystemData.FilterSignList.Off }
            };

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static SD.FilterSignValues toParser(SystemData.FilterSignList value)
            {
                // On becomes ON and Off becomes OFF. With two entries the scan makes at most two
                // comparisons, and an unlisted model value throws InvalidOperationException.
                return m_tbl.First(v => v.Value == value).Key;
            }

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static SystemData.FilterSignList toModel(SD.FilterSignValues value)
            {
                // The parser's ON and OFF are the only keys, so any other reading stops the
                // conversion with KeyNotFoundException.
                return m_tbl[value];
            }
        }

        /// <summary>略名クラス</summary>
        public static class ShortNameConverter
        {
            /// <summary>変換用のDictionary</summary>
            static System.Collections.Generic.Dictionary<SD.ShortNameValues, SystemData.ShortNameList> m_tbl = new System.Collections.Generic.Dictionary<SD.ShortNameValues, SystemData.ShortNameList>
            {
                { SD.ShortNameValues.ON, SystemData.ShortNameList.On },
                { SD.ShortNameValues.OFF, SystemData.ShortNameList.Off }
            };

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static SD.ShortNameValues toParser(SystemData.ShortNameList value)
            {
                // Writes On as ON and Off as OFF by scanning the two pairs for the first one with
                // an equal model value.
                return m_tbl.First(v => v.Value == value).Key;
            }

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static SystemData.ShortNameList toModel(SD.ShortNameValues value)
            {
                // Reading ON returns On. An unlisted parser value throws KeyNotFoundException
                // rather than defaulting to Off.
                return m_tbl[value];
            }
        }

        /// <summary>小数点クラス</summary>
        public static class DecimalPointConverter
        {
            /// <summary>変換用のDictionary</summary>
            static System.Collections.Generic.Dictionary<SD.DecimalPointValues, SystemData.DecimalPointList> m_tbl = new System.Collections.Generic.Dictionary<SD.DecimalPointValues, SystemData.DecimalPointList>
            {
                { SD.DecimalPointValues.DOT, SystemData.DecimalPointList.Dot },
                { SD.DecimalPointValues.COMMA, SystemData.DecimalPointList.Comma }
            };

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static SD.DecimalPointValues toParser(SystemData.DecimalPointList value)
            {
                // Dot is written as DOT and Comma as COMMA. Only the setting value is converted
                // here; NumberConverter above does not consult this setting and keeps writing XML
                // numbers with ".".
                return m_tbl.First(v => v.Value == value).Key;
            }

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static SystemData.DecimalPointList toModel(SD.DecimalPointValues value)
            {
                // Reading DOT returns Dot and COMMA returns Comma. Any other parser value throws
                // KeyNotFoundException.
                return m_tbl[value];
            }
        }

        /// <summary>CSVセパレータクラス</summary>
        public static class CsvSeparatorConverter
        {
            /// <summary>変換用のDictionary</summary>
            static System.Collections.Generic.Dictionary<SD.CSVSeparatorValues, SystemData.CSVSeperaterList> m_tbl = new System.Collections.Generic.Dictionary<SD.CSVSeparatorValues, SystemData.CSVSeperaterList>
            {
                { SD.CSVSeparatorValues.COMMA, SystemData.CSVSeperaterList.Comma },
                { SD.CSVSeparatorValues.SEMICOLON, SystemData.CSVSeperaterList.Semicolon }
            };

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static SD.CSVSeparatorValues toParser(SystemData.CSVSeperaterList value)
            {
                // Comma is written as COMMA and Semicolon as SEMICOLON. A separator outside these
                // two throws InvalidOperationException.
                return m_tbl.First(v => v.Value == value).Key;
            }

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static SystemData.CSVSeperaterList toModel(SD.CSVSeparatorValues value)
            {
                // Reading SEMICOLON returns Semicolon. Unlisted parser values throw
                // KeyNotFoundException.
                return m_tbl[value];
            }
        }

        /// <summary>日付表示形式クラス</summary>
        public static class DateFormatConverter
        {
            /// <summary>変換用のDictionary</summary>
            static System.Collections.Generic.Dictionary<SD.DateFormatValues, SystemData.DateFormatList> m_tbl = new System.Collections.Generic.Dictionary<SD.DateFormatValues, SystemData.DateFormatList>
            {
                { SD.DateFormatValues.Day_Month_Year, SystemData.DateFormatList.DDMMYYYY },
                { SD.DateFormatValues.Month_Day_Year, SystemData.DateFormatList.MMDDYYYY },
                { SD.DateFormatValues.Year_Month_Day, SystemData.DateFormatList.YYYYMMDD },
            };

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static SD.DateFormatValues toParser(SystemData.DateFormatList value)
            {
                // The names differ on the two sides. YYYYMMDD is written as Year_Month_Day,
                // DDMMYYYY as Day_Month_Year and MMDDYYYY as Month_Day_Year, and this table is the
                // only place they are paired.
                return m_tbl.First(v => v.Value == value).Key;
            }

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static SystemData.DateFormatList toModel(SD.DateFormatValues value)
            {
                // Reading Month_Day_Year returns MMDDYYYY and Year_Month_Day returns YYYYMMDD. A
                // parser format outside the three entries throws KeyNotFoundException.
                return m_tbl[value];
            }
        }

        /// <summary>時間表示形式クラス</summary>
        public static class TimeFormatConverter
        {
            /// <summary>変換用のDictionary</summary>
            static System.Collections.Generic.Dictionary<SD.TimeFormatValues, SystemData.TimeFormatList> m_tbl = new System.Collections.Generic.Dictionary<SD.TimeFormatValues, SystemData.TimeFormatList>
            {
                { SD.TimeFormatValues.AmPm, SystemData.TimeFormatList.H12 },
                { SD.TimeFormatValues.TwentyFourHours, SystemData.TimeFormatList.H24 }
            };

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static SD.TimeFormatValues toParser(SystemData.TimeFormatList value)
            {
                // H12 is written as AmPm and H24 as TwentyFourHours. The differently named values
                // are tied together only by this table.
                return m_tbl.First(v => v.Value == value).Key;
            }

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static SystemData.TimeFormatList toModel(SD.TimeFormatValues value)
            {
                // Reading TwentyFourHours gives H24 and AmPm gives H12. Other parser values throw
                // KeyNotFoundException.
                return m_tbl[value];
            }
        }

        /// <summary>室温表示クラス</summary>
        public static class RoomTempConverter
        {
            /// <summary>変換用のDictionary</summary>
            static System.Collections.Generic.Dictionary<SD.RoomTempValues, SystemData.RoomTempList> m_tbl = new System.Collections.Generic.Dictionary<SD.RoomTempValues, SystemData.RoomTempList>
            {
                { SD.RoomTempValues.HIDE, SystemData.RoomTempList.Hide },
                { SD.RoomTempValues.SHOW_DRIVING, SystemData.RoomTempList.Driving },
                { SD.RoomTempValues.SHOW_ALWAYS, SystemData.RoomTempList.Always },
                { SD.RoomTempValues.SHOW_SETTEMP, SystemData.RoomTempList.SetTemp },
                { SD.RoomTempValues.SHOW_BOTH_ALW, SystemData.RoomTempList.BothAlw },
                { SD.RoomTempValues.SHOW_BOTH_DRV, SystemData.RoomTempList.BothDrv }
            };

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static SD.RoomTempValues toParser(SystemData.RoomTempList value)
            {
                // Six one-to-one pairs: for example, Driving is written as SHOW_DRIVING and
                // BothAlw as SHOW_BOTH_ALW. No model value repeats, so each value written here
                // reads back through toModel as the same model value.
                return m_tbl.First(v => v.Value == value).Key;
            }

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static SystemData.RoomTempList toModel(SD.RoomTempValues value)
            {
                // Reading SHOW_SETTEMP returns SetTemp and HIDE returns Hide. Any parser value not
                // among the six throws KeyNotFoundException.
                return m_tbl[value];
            }
        }

        /// <summary>
        /// 室温表示変換クラス
        /// </summary>
        public static class RoomTempLCDConverter
        {
            /// <summary>変換用のDictionary</summary>
            static System.Collections.Generic.Dictionary<GU.RoomTempLCDValues, GuiData.RoomTempList> m_tbl = new System.Collections.Generic.Dictionary<GU.RoomTempLCDValues, GuiData.RoomTempList>
            {
                { GU.RoomTempLCDValues.HIDE, GuiData.RoomTempList.Hide },
                { GU.RoomTempLCDValues.SHOW_DRIVING, GuiData.RoomTempList.Driving },
                { GU.RoomTempLCDValues.SHOW_ALWAYS, GuiData.RoomTempList.Always },
                { GU.RoomTempLCDValues.SHOW_SETTEMP, GuiData.RoomTempList.SetTemp },
                { GU.RoomTempLCDValues.SHOW_BOTH_ALW, GuiData.RoomTempList.BothAlw },
                { GU.RoomTempLCDValues.SHOW_BOTH_DRV, GuiData.RoomTempList.BothDrv }
            };

            /// <summary>
            /// パーサー型に変換を行うメソッド
            /// </summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static GU.RoomTempLCDValues toParser(GuiData.RoomTempList value)
            {
                // Works on the GUI data types rather than the system data types, with six pairs
                // laid out like those of RoomTempConverter. For example, BothDrv is written as
                // SHOW_BOTH_DRV. A model value outside the six throws InvalidOperationException.
                return m_tbl.First(v => v.Value == value).Key;
            }

            /// <summary>
            /// モデル層の型に変換を行うメソッド
            /// </summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static GuiData.RoomTempList toModel(GU.RoomTempLCDValues value)
            {
                // Reading SHOW_ALWAYS returns GuiData.RoomTempList.Always. This table is separate
                // from RoomTempConverter's, so an entry changed in one is not changed in the
                // other.
                return m_tbl[value];
            }
        }


        /// <summary>在室情報クラス</summary>
        public static class OccupancyConverter
        {
            /// <summary>変換用のDictionary</summary>
            static System.Collections.Generic.Dictionary<SD.OccupancyValues, SystemData.OccupancyList> m_tbl = new System.Collections.Generic.Dictionary<SD.OccupancyValues, SystemData.OccupancyList>
            {
                { SD.OccupancyValues.OCCUPIEDONLY, SystemData.OccupancyList.OccupiedOnly },
                { SD.OccupancyValues.VACANTONLY, SystemData.OccupancyList.VacantOnly },
                { SD.OccupancyValues.BOTH, SystemData.OccupancyList.Both },
                { SD.OccupancyValues.OFF, SystemData.OccupancyList.Off },
            };

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static SD.OccupancyValues toParser(SystemData.OccupancyList value)
            {
                // OccupiedOnly is written as OCCUPIEDONLY, VacantOnly as VACANTONLY, Both as BOTH
                // and Off as OFF. Each model value has exactly one key, so the first match is the
                // only match.
                return m_tbl.First(v => v.Value == value).Key;
            }

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static SystemData.OccupancyList toModel(SD.OccupancyValues value)
            {
                // Reading VACANTONLY returns VacantOnly. Any parser value beyond the four entries
                // throws KeyNotFoundException.
                return m_tbl[value];
            }
        }

        /// <summary>LCD輝度クラス</summary>
        public static class BrightnessConverter
        {
            /// <summary>変換用のDictionary</summary>
            static System.Collections.Generic.Dictionary<SD.BrightnessValues, SystemData.BrightnessList> m_tbl = new System.Collections.Generic.Dictionary<SD.BrightnessValues, SystemData.BrightnessList>
            {
                { SD.BrightnessValues.BRIGHTONLY, SystemData.BrightnessList.BrightOnly },
                { SD.BrightnessValues.DARKONLY, SystemData.BrightnessList.DarkOnly },
                { SD.BrightnessValues.BOTH, SystemData.BrightnessList.Both },
                { SD.BrightnessValues.OFF, SystemData.BrightnessList.Off },
            };

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static SD.BrightnessValues toParser(SystemData.BrightnessList value)
            {
                // BrightOnly becomes BRIGHTONLY and DarkOnly becomes DARKONLY, while Both and Off
                // keep their names in upper case. A model value outside the four throws
                // InvalidOperationException.
                return m_tbl.First(v => v.Value == value).Key;
            }

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static SystemData.BrightnessList toModel(SD.BrightnessValues value)
            {
                // Reading DARKONLY returns DarkOnly and BOTH returns Both. Unlisted parser values
                // throw KeyNotFoundException.
                return m_tbl[value];
            }
        }

        /// <summary>室内湿度クラス</summary>
        public static class RoomHumidityConverter
        {
            /// <summary>変換用のDictionary</summary>
            static System.Collections.Generic.Dictionary<SD.RoomHumidityValues, SystemData.RoomHumidityList> m_tbl = new System.Collections.Generic.Dictionary<SD.RoomHumidityValues, SystemData.RoomHumidityList>
            {
                { SD.RoomHumidityValues.ON, SystemData.RoomHumidityList.On },
                { SD.RoomHumidityValues.OFF, SystemData.RoomHumidityList.Off },
            };

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static SD.RoomHumidityValues toParser(SystemData.RoomHumidityList value)
            {
                // On is written as ON and Off as OFF by a linear scan of the two entries. Any
                // other model value throws InvalidOperationException.
                return m_tbl.First(v => v.Value == value).Key;
            }

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static SystemData.RoomHumidityList toModel(SD.RoomHumidityValues value)
            {
                // Reading ON returns On. The lookup has no default, so an unlisted parser value
                // throws KeyNotFoundException.
                return m_tbl[value];
            }
        }

        /// <summary>リモコン接続時クラス</summary>
        public static class ProhibitConverter
        {
            /// <summary>変換用のDictionary</summary>
            static System.Collections.Generic.Dictionary<SD.ProhibitValues, SystemData.ProhibitList> m_tbl = new System.Collections.Generic.Dictionary<SD.ProhibitValues, SystemData.ProhibitList>
            {
                { SD.ProhibitValues.SC_ALL, SystemData.ProhibitList.ScAll },
                { SD.ProhibitValues.RC_ONLY, SystemData.ProhibitList.RcOnly },
            };

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static SD.ProhibitValues toParser(SystemData.ProhibitList value)
            {
                // ScAll is written as SC_ALL and RcOnly as RC_ONLY. Any other model value throws
                // InvalidOperationException.
                return m_tbl.First(v => v.Value == value).Key;
            }

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static SystemData.ProhibitList toModel(SD.ProhibitValues value)
            {
                // Reading RC_ONLY returns RcOnly. Only SC_ALL and RC_ONLY are keys, so any other
                // parser value throws KeyNotFoundException.
                return m_tbl[value];
            }
        }

        /// <summary>外部入力メッセージクラス</summary>
        public static class ExternalConverter
        {
            /// <summary>変換用のDictionary</summary>
            static System.Collections.Generic.Dictionary<SD.ExternalValues, SystemData.ExternalList> m_tbl = new System.Collections.Generic.Dictionary<SD.ExternalValues, SystemData.ExternalList>
            {
                { SD.ExternalValues.WITHOUT, SystemData.ExternalList.WithOut },
                { SD.ExternalValues.EMERGENCY, SystemData.ExternalList.Emergency },
                { SD.ExternalValues.ONOFF, SystemData.ExternalList.OnOff },
                { SD.ExternalValues.ALL, SystemData.ExternalList.All },
                { SD.ExternalValues.RESTORE, SystemData.ExternalList.Restore },
                { SD.ExternalValues.ALARM, SystemData.ExternalList.Alarm },
                { SD.ExternalValues.LOWTEMPSTOP, SystemData.ExternalList.LowTempStop },
            };

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static SD.ExternalValues toParser(SystemData.ExternalList value)
            {
                // Seven one-to-one pairs: for example, LowTempStop is written as LOWTEMPSTOP and
                // WithOut as WITHOUT. A model value outside them throws InvalidOperationException.
                return m_tbl.First(v => v.Value == value).Key;
            }

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static SystemData.ExternalList toModel(SD.ExternalValues value)
            {
                // Reading RESTORE returns Restore and ALARM returns Alarm. Any parser value not
                // among the seven throws KeyNotFoundException.
                return m_tbl[value];
            }
        }

        /// <summary>EXT.OUTクラス</summary>
        public static class ExOutputConverter
        {
            /// <summary>変換用のDictionary</summary>
            static System.Collections.Generic.Dictionary<SD.ExOutputValues, SystemData.ExOutputList> m_tbl = new System.Collections.Generic.Dictionary<SD.ExOutputValues, SystemData.ExOutputList>
            {
                { SD.ExOutputValues.PATTERN1, SystemData.ExOutputList.Pattern1 },
                { SD.ExOutputValues.PATTERN2, SystemData.ExOutputList.Pattern2 },
            };

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static SD.ExOutputValues toParser(SystemData.ExOutputList value)
            {
                // Pattern1 is written as PATTERN1 and Pattern2 as PATTERN2. Any other model value
                // throws InvalidOperationException.
                return m_tbl.First(v => v.Value == value).Key;
            }

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static SystemData.ExOutputList toModel(SD.ExOutputValues value)
            {
                // Reading PATTERN2 returns Pattern2. Only the two pattern values are keys.
                return m_tbl[value];
            }
        }

        /// <summary>モデルタイプクラス</summary>
        public static class GroupModelConverter
        {
            /// <summary>変換用のDictionary</summary>
            static System.Collections.Generic.Dictionary<CG.GroupModelValues, Type> m_tbl = new System.Collections.Generic.Dictionary<CG.GroupModelValues, Type>
            {
                { CG.GroupModelValues.IC, typeof(IC) },
                { CG.GroupModelValues.IcEOA, typeof(IC) },
                { CG.GroupModelValues.IcFile, typeof(IC) },
                { CG.GroupModelValues.AIC, typeof(AIC) },
                { CG.GroupModelValues.LC, typeof(LC) },
                { CG.GroupModelValues.DC, typeof(DC) },
                { CG.GroupModelValues.BU, typeof(BU) },
                { CG.GroupModelValues.WebBu, typeof(BU) },
                { CG.GroupModelValues.CEh, typeof(CEh) },
                { CG.GroupModelValues.CH, typeof(CH) },
                { CG.GroupModelValues.CHE, typeof(CHE) },
                { CG.GroupModelValues.CHM, typeof(CHM) },
                { CG.GroupModelValues.AHC, typeof(AHC) },
                { CG.GroupModelValues.RC, typeof(RC) },
                { CG.GroupModelValues.Rc2, typeof(RC) },
                { CG.GroupModelValues.Rc3, typeof(RC) },
                { CG.GroupModelValues.Rc4, typeof(RC) },
                { CG.GroupModelValues.SC, typeof(SC) },
                { CG.GroupModelValues.Sc1, typeof(SC) },
                { CG.GroupModelValues.Sc2, typeof(SC) },
                { CG.GroupModelValues.Sc3, typeof(SC) },
                { CG.GroupModelValues.Sc4, typeof(SC) },
                { CG.GroupModelValues.Sc5, typeof(SC) },
                { CG.GroupModelValues.Sc6, typeof(SC) },
                { CG.GroupModelValues.Sc7, typeof(SC) },
                { CG.GroupModelValues.BuGet, typeof(Unknown) },
                { CG.GroupModelValues.BuEGet, typeof(Unknown) },
                { CG.GroupModelValues.Unknown, null },
            };


            /// <summary>使用サブモデルありのモデルを格納したGroupModelValuesのDictionary</summary>
            static System.Collections.Generic.Dictionary<CG.GroupModelValues, System.Collections.Generic.Dictionary<CG.GroupSubModelValues, Type>> m_tblUsedSubModel = new System.Collections.Generic.Dictionary<CG.GroupModelValues, System.Collections.Generic.Dictionary<CG.GroupSubModelValues, Type>>
            {
                { CG.GroupModelValues.IC, new System.Collections.Generic.Dictionary<CG.GroupSubModelValues, Type>
                    {
                        { CG.GroupSubModelValues.HH, typeof(ICHH) },
                        { CG.GroupSubModelValues.None, typeof(IC) },
                        { CG.GroupSubModelValues.EOA, typeof(IC) }

                    }
                }

            };

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="model">変換元モデルデータ</param>
            /// <param name="subModel">変換元サブモデルデータ</param>
            /// <returns>変換先データ</returns>
            public static Type toModel(CG.GroupModelValues model, CG.GroupSubModelValues subModel)
            {
                // Models listed in the sub-model table are resolved by their sub-model as well, so
                // for Ic the sub-model picks IC or ICHH. Every other model ignores subModel. IcEOA
                // and IcFile are not in the sub-model table, so they resolve through m_tbl.
                if (m_tblUsedSubModel.ContainsKey(model))
                {
                    // For a model in this table, a sub-model with no entry (anything other than
                    // Hh, Normal or Aic for Ic) throws KeyNotFoundException.
                    return m_tblUsedSubModel[model][subModel];
                }
                else
                {
                    // Unknown maps to a null Type, so callers can receive null here without any
                    // exception.
                    return m_tbl[model];
                }
            }

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            public static void toParser(Type value, bool isEOA, out CG.GroupModelValues model, out CG.GroupSubModelValues subModel)
            {
                // These defaults are used only when the branch below does not overwrite them. The
                // branch without a sub-model still resets model from m_tbl, so only subModel keeps
                // its default there.
                subModel = CG.GroupSubModelValues.None;

                // On a normal return, one of the branches below replaces this IC value. The first
                // branch takes the m_tbl key, and the second takes the sub-model table's key. For
                // example, typeof(ICHH) with isEOA false gives IC and HH, and with isEOA true
                // gives IC and EOA. Out parameters write through to the caller's variable, so if a
                // lookup throws, IC is left there. A type such as typeof(RC), which appears under
                // several keys, gets the first entry the scan meets.
                model = CG.GroupModelValues.IC;

                // Finds the model whose sub-model table contains the type. When none does,
                // FirstOrDefault returns a default pair with a null Value, which the check below
                // tests for.
                System.Collections.Generic.KeyValuePair<CG.GroupModelValues, System.Collections.Generic.Dictionary<CG.GroupSubModelValues, Type>> subTbl =
                    m_tblUsedSubModel.FirstOrDefault(v => v.Value.ContainsValue(value));
                // The comparison is against a default pair whose Value is null. A matching entry
                // always carries a non-null inner table, so it can never be equal to this default
                // pair.
                if (subTbl.Equals(new System.Collections.Generic.KeyValuePair<CG.GroupModelValues, System.Collections.Generic.Dictionary<CG.GroupSubModelValues, Type>>()))
                {
                    //クラスに使用サブモデルがないので、戻り値一致でクラスを取得

                    model = m_tbl.First(v => v.Value == value).Key;


                }
                else
                {
                    //クラスに使用サブモデルがあるので、戻り値一致でクラスを取得
                    subModel = subTbl.Value.First(v => v.Value == value).Key;

                    // IC matches Normal before Aic because Normal was added first. The reverse
                    // lookup therefore yields Normal unless isEOA overrides it.
                    model = subTbl.Key;

                    // isEOA is applied only to types found in a sub-model table, and then it
                    // replaces the sub-model with Aic for ICHH as well as IC. It has no effect for
                    // any other type.
                    if (isEOA)
                    {
                        //EOAの場合のみ
                        subModel = CG.GroupSubModelValues.EOA;
                    }
                }
            }

            /// <summary>IC-EOAかどうかを取得する</summary>
            /// <param name="subModel">サブモデルのパーサー型データ</param>
            /// <returns>変換先データ</returns>
            public static bool IsEOA(CG.GroupSubModelValues subModel)
            {
                // This pairs with toParser: a group written with isEOA true comes back with
                // sub-model Aic, and this check then returns true for it.
                return subModel == CG.GroupSubModelValues.EOA;
            }
        }


        /// <summary>DCグループ操作クラス</summary>
        public static class DcOperationSwConverter
        {
            /// <summary>変換用のDictionary</summary>
            static System.Collections.Generic.Dictionary<CG.OperationSWValues, DcGroup.DcOperationType> m_tbl = new System.Collections.Generic.Dictionary<CG.OperationSWValues, DcGroup.DcOperationType>
            {
                { CG.OperationSWValues.BATCH , DcGroup.DcOperationType.Batch },
                { CG.OperationSWValues.GROUP , DcGroup.DcOperationType.GroupOnly },
                { CG.OperationSWValues.PROHIBIT , DcGroup.DcOperationType.Prohibited }
            };

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static CG.OperationSWValues toParser(DcGroup.DcOperationType value)
            {
                // Batch is written as BATCH, GroupOnly as GROUP and Prohibited as PROHIBIT. A
                // model value outside these throws InvalidOperationException.
                return m_tbl.First(v => v.Value == value).Key;
            }

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static DcGroup.DcOperationType toModel(CG.OperationSWValues value)
            {
                // Reading GROUP returns GroupOnly and PROHIBIT returns Prohibited. Any parser
                // value other than the three keys throws KeyNotFoundException.
                return m_tbl[value];
            }
        }
        /// <summary>
        /// DCグループ表示切替クラス
        /// </summary>
        public static class DcViewSwConverter
        {
            /// <summary>
            /// Pairs the two parser view values with the DC group's view types: INPUT with
            /// MonitorInput and OUTPUT with MonitorOuput. Both methods below read this private
            /// table, and nothing in the class changes it after initialisation.
            /// </summary>
            static System.Collections.Generic.Dictionary<CG.ViewSWValues, DcGroup.DcViewType> m_tbl = new System.Collections.Generic.Dictionary<CG.ViewSWValues, DcGroup.DcViewType>
            {
                { CG.ViewSWValues.INPUT , DcGroup.DcViewType.MonitorInput },
                { CG.ViewSWValues.OUTPUT , DcGroup.DcViewType.MonitorOuput }
            };

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static CG.ViewSWValues toParser(DcGroup.DcViewType value)
            {
                // MonitorOuput is written as OUTPUT and MonitorInput as INPUT. A view type outside
                // the two pairs throws InvalidOperationException.
                return m_tbl.First(v => v.Value == value).Key;
            }

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static DcGroup.DcViewType toModel(CG.ViewSWValues value)
            {
                // Reading INPUT returns MonitorInput. Other parser values throw
                // KeyNotFoundException.
                return m_tbl[value];
            }
        }


        /// <summary>アポセキ 積算電力計接続有無</summary>
        public static class MeterConnectionConverter
        {
            /// <summary>
            /// Pairs USE with Use and NOT_USE with NotUse. Each model value appears once, so both
            /// directions of conversion return the partner value and a written value reads back
            /// unchanged.
            /// </summary>
            static System.Collections.Generic.Dictionary<AP.MeterConnectionValues, AS.MeterConnectionList> m_tbl = new System.Collections.Generic.Dictionary<AP.MeterConnectionValues, AS.MeterConnectionList>
            {
                { AP.MeterConnectionValues.USE , AS.MeterConnectionList.Use },
                { AP.MeterConnectionValues.NOT_USE , AS.MeterConnectionList.NotUse },
            };

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static AP.MeterConnectionValues toParser(AS.MeterConnectionList value)
            {
                // NotUse is written as NOT_USE. A model value with no entry throws
                // InvalidOperationException.
                return m_tbl.First(v => v.Value == value).Key;
            }

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static AS.MeterConnectionList toModel(AP.MeterConnectionValues value)
            {
                // Reading USE gives Use. No other parser value is a key, so anything else throws
                // KeyNotFoundException.
                return m_tbl[value];
            }
        }

        /// <summary>アポセキ 室外機制御電源</summary>
        public static class ACtrlPowerTypeConverter
        {
            /// <summary>
            /// Pairs SAME with Same and SEPARATE with Separate. This private table is read by both
            /// methods below and is filled once, when the class is first used.
            /// </summary>
            static System.Collections.Generic.Dictionary<AP.ACtrlPowerTypeValues, AS.ACtrlPowerTypeList> m_tbl = new System.Collections.Generic.Dictionary<AP.ACtrlPowerTypeValues, AS.ACtrlPowerTypeList>
            {
                { AP.ACtrlPowerTypeValues.SAME , AS.ACtrlPowerTypeList.Same },
                { AP.ACtrlPowerTypeValues.SEPARATE , AS.ACtrlPowerTypeList.Separate },
            };

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static AP.ACtrlPowerTypeValues toParser(AS.ACtrlPowerTypeList value)
            {
                // Separate is written as SEPARATE by scanning the two entries for an equal value.
                // An unlisted model value throws InvalidOperationException.
                return m_tbl.First(v => v.Value == value).Key;
            }

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static AS.ACtrlPowerTypeList toModel(AP.ACtrlPowerTypeValues value)
            {
                // Reading SAME returns Same. Any other parser value throws KeyNotFoundException.
                return m_tbl[value];
            }
        }

        /// <summary>アポセキ OC送風機動作モード</summary>
        public static class OcModeConverter
        {
            /// <summary>
            /// Three one-to-one pairs: THERMO_ON with ThermoOn, SAVE_VALUE with SaveValue and
            /// FAN_ON with FanOn. AocModeConverter below holds its own table of the same shape for
            /// its own types, so the two are kept separately.
            /// </summary>
            static System.Collections.Generic.Dictionary<AP.OcModeValues, AS.OcModeList> m_tbl = new System.Collections.Generic.Dictionary<AP.OcModeValues, AS.OcModeList>
            {
                { AP.OcModeValues.THERMO_ON , AS.OcModeList.ThermoOn },
                { AP.OcModeValues.SAVE_VALUE , AS.OcModeList.SaveValue },
                { AP.OcModeValues.FAN_ON , AS.OcModeList.FanOn },
            };

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static AP.OcModeValues toParser(AS.OcModeList value)
            {
                // SaveValue is written as SAVE_VALUE. A value outside the three pairs throws
                // InvalidOperationException.
                return m_tbl.First(v => v.Value == value).Key;
            }

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static AS.OcModeList toModel(AP.OcModeValues value)
            {
                // Reading FAN_ON returns FanOn. Unlisted parser values throw KeyNotFoundException.
                return m_tbl[value];
            }
        }

        /// <summary>アポセキ AOC送風機動作モード</summary>
        public static class AocModeConverter
        {
            /// <summary>変換用のDictionary</summary>
            static System.Collections.Generic.Dictionary<AP.AocModeValues, AS.AocModeList> m_tbl = new System.Collections.Generic.Dictionary<AP.AocModeValues, AS.AocModeList>
            {
                { AP.AocModeValues.THERMO_ON , AS.AocModeList.ThermoOn },
                { AP.AocModeValues.SAVE_VALUE , AS.AocModeList.SaveValue },
                { AP.AocModeValues.FAN_ON , AS.AocModeList.FanOn },
            };

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static AP.AocModeValues toParser(AS.AocModeList value)
            {
                // ThermoOn is written as THERMO_ON. This method takes the AOC model type, so a
                // value of the OC mode type cannot be passed to it.
                return m_tbl.First(v => v.Value == value).Key;
            }

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static AS.AocModeList toModel(AP.AocModeValues value)
            {
                // Reading SAVE_VALUE returns AS.AocModeList.SaveValue. Other parser values throw
                // KeyNotFoundException.
                return m_tbl[value];
            }
        }

        /// <summary>アポセキ OC待機モード</summary>
        public static class OcStandbyModeConverter
        {
            /// <summary>
            /// Pairs ON with On and OFF with Off for the OC standby setting. IcStandbyModeConverter
            /// keeps its own table of the same form for the IC types.
            /// </summary>
            static System.Collections.Generic.Dictionary<AP.OcStandbyModeValues, AS.OcStandbyModeList> m_tbl = new System.Collections.Generic.Dictionary<AP.OcStandbyModeValues, AS.OcStandbyModeList>
            {
                { AP.OcStandbyModeValues.ON , AS.OcStandbyModeList.On },
                { AP.OcStandbyModeValues.OFF , AS.OcStandbyModeList.Off },
            };

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static AP.OcStandbyModeValues toParser(AS.OcStandbyModeList value)
            {
                // On is written as ON and Off as OFF. Any other model value throws
                // InvalidOperationException.
                return m_tbl.First(v => v.Value == value).Key;
            }

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static AS.OcStandbyModeList toModel(AP.OcStandbyModeValues value)
            {
                // Reading OFF returns Off. Only ON and OFF are keys.
                return m_tbl[value];
            }
        }

        /// <summary>アポセキ IC動作モード</summary>
        public static class IcModeConverter
        {
            /// <summary>
            /// Pairs FAN_ON with FanOn and OFF with Off. Unlike the OC and AOC mode tables, this
            /// one has no thermo-on or save-value entry, so those values cannot pass through this
            /// converter.
            /// </summary>
            static System.Collections.Generic.Dictionary<AP.IcModeValues, AS.IcModeList> m_tbl = new System.Collections.Generic.Dictionary<AP.IcModeValues, AS.IcModeList>
            {
                { AP.IcModeValues.FAN_ON , AS.IcModeList.FanOn },
                { AP.IcModeValues.OFF , AS.IcModeList.Off },
            };

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static AP.IcModeValues toParser(AS.IcModeList value)
            {
                // FanOn is written as FAN_ON. A model value without an entry throws
                // InvalidOperationException.
                return m_tbl.First(v => v.Value == value).Key;
            }

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static AS.IcModeList toModel(AP.IcModeValues value)
            {
                // Reading OFF returns Off. Other parser values throw KeyNotFoundException.
                return m_tbl[value];
            }
        }

        /// <summary>アポセキ IC待機モード</summary>
        public static class IcStandbyModeConverter
        {
            /// <summary>
            /// Pairs ON with On and OFF with Off for the IC standby setting. The table is private
            /// and only read by the two methods below.
            /// </summary>
            static System.Collections.Generic.Dictionary<AP.IcStandbyModeValues, AS.IcStandbyModeList> m_tbl = new System.Collections.Generic.Dictionary<AP.IcStandbyModeValues, AS.IcStandbyModeList>
            {
                { AP.IcStandbyModeValues.ON , AS.IcStandbyModeList.On },
                { AP.IcStandbyModeValues.OFF , AS.IcStandbyModeList.Off },
            };

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static AP.IcStandbyModeValues toParser(AS.IcStandbyModeList value)
            {
                // Off is written as OFF, through the first matching entry of the two.
                return m_tbl.First(v => v.Value == value).Key;
            }

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static AS.IcStandbyModeList toModel(AP.IcStandbyModeValues value)
            {
                // Reading ON returns On. Unlisted parser values throw KeyNotFoundException.
                return m_tbl[value];
            }
        }


        /// <summary>アポセキ 積算電力計警報モード</summary>
        public static class WarnMeterCountConverter
        {
            /// <summary>
            /// Pairs the parser's WarnMeterCountValues ON and OFF with the model's
            /// MeterWarningModeList On and Off. The two types have different names, and only this
            /// table connects them.
            /// </summary>
            static System.Collections.Generic.Dictionary<AP.WarnMeterCountValues, AS.MeterWarningModeList> m_tbl = new System.Collections.Generic.Dictionary<AP.WarnMeterCountValues, AS.MeterWarningModeList>
            {
                { AP.WarnMeterCountValues.ON , AS.MeterWarningModeList.On },
                { AP.WarnMeterCountValues.OFF , AS.MeterWarningModeList.Off },
            };

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static AP.WarnMeterCountValues toParser(AS.MeterWarningModeList value)
            {
                // On is written as ON. Any other model value throws InvalidOperationException.
                return m_tbl.First(v => v.Value == value).Key;
            }

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static AS.MeterWarningModeList toModel(AP.WarnMeterCountValues value)
            {
                // Reading OFF returns Off. Only ON and OFF are keys.
                return m_tbl[value];
            }
        }

        /// <summary>スケジュール種類</summary>
        public static class CoreTimeKindConverter
        {
            /// <summary>変換用のDictionary</summary>
            static System.Collections.Generic.Dictionary<int, CoreTimeKind> m_tbl = new System.Collections.Generic.Dictionary<int, CoreTimeKind>
            {
                { 1, CoreTimeKind.Kind1 },
                { 2, CoreTimeKind.Kind2 },
                { 3, CoreTimeKind.Kind3 },
                { 4, CoreTimeKind.Kind4 },
                { 5, CoreTimeKind.Kind5 }
            };

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static int toParser(CoreTimeKind value)
            {
                // The model kinds are written as the plain integers 1 to 5. Reading any other
                // integer throws KeyNotFoundException.
                return m_tbl.First(v => v.Value == value).Key;
            }

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static CoreTimeKind toModel(int value)
            {
                // Indexes by the plain integer, so 3 returns Kind3 and 5 returns Kind5. The
                // integer gets no range check before the lookup, so 0, 6 or a negative number
                // reaches the table and throws KeyNotFoundException.
                return m_tbl[value];
            }
        }

        /// <summary>曜日クラス</summary>
        public static class WCoreWIndexConverter
        {
            /// <summary>変換用のDictionary</summary>
            static System.Collections.Generic.Dictionary<AM.WCoreWIndexValues, CoreWeekday> m_tbl = new System.Collections.Generic.Dictionary<AM.WCoreWIndexValues, CoreWeekday>
            {
                { AM.WCoreWIndexValues.Sunday, CoreWeekday.Sunday },
                { AM.WCoreWIndexValues.Monday, CoreWeekday.Monday },
                { AM.WCoreWIndexValues.Tuesday, CoreWeekday.Tuesday },
                { AM.WCoreWIndexValues.Wednesday, CoreWeekday.Wednesday },
                { AM.WCoreWIndexValues.Thursday, CoreWeekday.Thursday },
                { AM.WCoreWIndexValues.Friday, CoreWeekday.Friday },
                { AM.WCoreWIndexValues.Saturday, CoreWeekday.Saturday }
            };

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static CoreWeekday toModel(AM.WCoreWIndexValues value)
            {
                // Seven day pairs with matching names, so Wednesday returns CoreWeekday.Wednesday.
                // A parser value outside the seven throws KeyNotFoundException.
                return m_tbl[value];
            }

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static AM.WCoreWIndexValues toParser(CoreWeekday value)
            {
                // Saturday is written as AM.WCoreWIndexValues.Saturday. The scan compares model
                // values, so it does not rely on the two enums sharing numeric values.
                return m_tbl.First(v => v.Value == value).Key;
            }
        }

        /// <summary>スケジュールパターン</summary>
        public static class YPatternIndexConverter
        {
            /// <summary>変換用のDictionary</summary>
            static System.Collections.Generic.Dictionary<AM.YPatternIndexValues, CorePattern> m_tbl = new System.Collections.Generic.Dictionary<AM.YPatternIndexValues, CorePattern>
            {
                { AM.YPatternIndexValues.A, CorePattern.A },
                { AM.YPatternIndexValues.B, CorePattern.B },
                { AM.YPatternIndexValues.C, CorePattern.C },
                { AM.YPatternIndexValues.D, CorePattern.D },
                { AM.YPatternIndexValues.E, CorePattern.E }
            };

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static CorePattern toModel(AM.YPatternIndexValues value)
            {
                // Pattern letters map by name, so C returns CorePattern.C. A parser value beyond A
                // to E throws KeyNotFoundException.
                return m_tbl[value];
            }

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static AM.YPatternIndexValues toParser(CorePattern value)
            {
                // CorePattern.E is written as E. Any model pattern without an entry throws
                // InvalidOperationException.
                return m_tbl.First(v => v.Value == value).Key;
            }
        }

        /// <summary>オプション積算クラス</summary>
        public static class MCpUnitConverter
        {
            /// <summary>変換用のDictionary</summary>
            static System.Collections.Generic.Dictionary<MEA.UnitValues, MCpCh.UnitType?> m_tbl = new System.Collections.Generic.Dictionary<MEA.UnitValues, MCpCh.UnitType?>
            {
                { MEA.UnitValues.kWh, MCpCh.UnitType.kWh },
                { MEA.UnitValues.m3, MCpCh.UnitType.m3 },
                { MEA.UnitValues.mJ, MCpCh.UnitType.mJ },
                { MEA.UnitValues.None, MCpCh.UnitType.None },
                { MEA.UnitValues.Other, null }
            };

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static MCpCh.UnitType? toModel(MEA.UnitValues value)
            {
                // The result is nullable. Unknown maps to null, so callers must handle a null
                // unit.
                return m_tbl[value];
            }

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static MEA.UnitValues toParser(MCpCh.UnitType? value)
            {
                // A null value matches the Unknown entry, because lifted equality treats null ==
                // null as true. Any other value missing from the table throws.
                return m_tbl.First(v => v.Value == value).Key;
            }
        }

        /// <summary>オプション積算クラス</summary>
        public static class MCtSensorValueConverter
        {
            /// <summary>変換用のDictionary</summary>
            static System.Collections.Generic.Dictionary<MEA.SensorValues, MCtCh.SensorType> m_tbl = new System.Collections.Generic.Dictionary<MEA.SensorValues, MCtCh.SensorType>
            {
                { MEA.SensorValues.Temp, MCtCh.SensorType.Temp },
                { MEA.SensorValues.Humidity, MCtCh.SensorType.Humid },
                { MEA.SensorValues.Disable, MCtCh.SensorType.NoUse }
            };

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static MCtCh.SensorType toModel(MEA.SensorValues value)
            {
                // Temp reads as Temp, but Humidity reads as Humid and Disable as NoUse, so the
                // names differ between the two sides. Other parser values throw
                // KeyNotFoundException.
                return m_tbl[value];
            }

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static MEA.SensorValues toParser(MCtCh.SensorType value)
            {
                // NoUse is written as Disable and Humid as Humidity. A model sensor type outside
                // the three throws InvalidOperationException.
                return m_tbl.First(v => v.Value == value).Key;
            }
        }

        /// <summary>接続機器クラス</summary>
        public static class McModelConverter
        {
            /// <summary>変換用のDictionary</summary>
            static System.Collections.Generic.Dictionary<CG.McModelValues, Type> m_tbl = new System.Collections.Generic.Dictionary<CG.McModelValues, Type>
            {
                { CG.McModelValues.MCt, typeof(MCt) },
                { CG.McModelValues.MCp, typeof(MCp) }
            };

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static Type toModel(CG.McModelValues value)
            {
                // Returns the class of the connected device, MCt or MCp, as a Type. No instance is
                // created here. Any other parser value throws KeyNotFoundException.
                return m_tbl[value];
            }

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static CG.McModelValues toParser(Type value)
            {
                // Compares Type objects with ==, so only typeof(MCt) or typeof(MCp) itself
                // matches. A subclass of either, any other Type, or null finds no entry and throws
                // InvalidOperationException.
                return m_tbl.First(v => v.Value == value).Key;
            }
        }

        /// <summary>
        /// 連動制御-運転モード変換クラス
        /// </summary>
        public static class IiControlModeAllConverter
        {
            /// <summary>
            /// Turns the XML ENABLE/DISABLE flag into a bool, with ENABLE as true and DISABLE as
            /// false. A bool has only these two values and both are present, so the reverse scan in
            /// toParser always finds a match.
            /// </summary>
            static System.Collections.Generic.Dictionary<ILC.ModeAllValues, bool> m_tbl = new System.Collections.Generic.Dictionary<ILC.ModeAllValues, bool>
            {
                { ILC.ModeAllValues.ENABLE, true },
                { ILC.ModeAllValues.DISABLE, false }
            };

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static bool toModel(ILC.ModeAllValues value)
            {
                // Reading ENABLE returns true. A parser value other than the two keys throws
                // KeyNotFoundException.
                return m_tbl[value];
            }

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static ILC.ModeAllValues toParser(bool value)
            {
                // true is written as On and false as Off. Both bool values are present, so this
                // lookup cannot fail.
                return m_tbl.First(v => v.Value == value).Key;
            }
        }

        /// <summary>
        /// 連動制御-運転モード変換クラス
        /// </summary>
        public static class IiIndexListModeConverter
        {
            /// <summary>
            /// Uses the same pairing, ENABLE as true and DISABLE as false, but for the per-item
            /// ModeValues type rather than ModeAllValues, so the two converters cannot be swapped.
            /// </summary>
            static System.Collections.Generic.Dictionary<ILC.ModeValues, bool> m_tbl = new System.Collections.Generic.Dictionary<ILC.ModeValues, bool>
            {
                { ILC.ModeValues.ENABLE, true },
                { ILC.ModeValues.DISABLE, false }
            };

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static bool toModel(ILC.ModeValues value)
            {
                // Reading DISABLE returns false. Other parser values throw KeyNotFoundException.
                return m_tbl[value];
            }

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static ILC.ModeValues toParser(bool value)
            {
                // true is written as ENABLE and false as DISABLE. Both bool values are present, so
                // this scan always finds a match.
                return m_tbl.First(v => v.Value == value).Key;
            }
        }

        /// <summary>IIコントロール条件ロジック変換</summary>
        public class IiInputListLogicConverter
        {
            /// <summary>
            /// Four input conditions collapse onto two logic values: the All conditions give And,
            /// and the Any conditions give Or. The On/Off half is recovered separately by the
            /// per-field converters below.
            /// </summary>
            static System.Collections.Generic.Dictionary<InterlockCtrl.InputCondList, ILC.LogicValues> m_tbl = new System.Collections.Generic.Dictionary<InterlockCtrl.InputCondList, ILC.LogicValues>
            {
                { InterlockCtrl.InputCondList.AllOn, ILC.LogicValues.ALL },
                { InterlockCtrl.InputCondList.AllOff, ILC.LogicValues.ALL },
                { InterlockCtrl.InputCondList.AnyOn, ILC.LogicValues.ANY },
                { InterlockCtrl.InputCondList.AnyOff, ILC.LogicValues.ANY }
            };

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static ILC.LogicValues toParser(InterlockCtrl.InputCondList value)
            {
                // Every InputCondList value listed here has an entry. A value outside these four
                // throws KeyNotFoundException.
                return m_tbl[value];
            }
        }

        /// <summary>IIコントロール条件駆動変換</summary>
        public class IiInputListDriveConverter
        {
            /// <summary>変換テーブル</summary>
            static System.Collections.Generic.Dictionary<ILC.LogicValues, System.Collections.Generic.Dictionary<ILC.InputDriveValues, InterlockCtrl.InputCondList>> m_tbl = new System.Collections.Generic.Dictionary<ILC.LogicValues, System.Collections.Generic.Dictionary<ILC.InputDriveValues, InterlockCtrl.InputCondList>>
            {
                { ILC.LogicValues.ALL, 
                    new System.Collections.Generic.Dictionary<ILC.InputDriveValues, InterlockCtrl.InputCondList>
                    {
                        { ILC.InputDriveValues.ON, InterlockCtrl.InputCondList.AllOn },
                        { ILC.InputDriveValues.OFF, InterlockCtrl.InputCondList.AllOff }
                    }
                },
                { ILC.LogicValues.ANY, 
                    new System.Collections.Generic.Dictionary<ILC.InputDriveValues, InterlockCtrl.InputCondList>
                    {
                        { ILC.InputDriveValues.ON, InterlockCtrl.InputCondList.AnyOn },
                        { ILC.InputDriveValues.OFF, InterlockCtrl.InputCondList.AnyOff }
                    }
                }
            };

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="logic">条件ロジック</param>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static InterlockCtrl.InputCondList toModel(ILC.LogicValues logic, ILC.InputDriveValues value)
            {
                // The model condition is rebuilt from two XML fields: the logic selects All or
                // Any, and the value selects On or Off. For example, Or plus Off gives AnyOff.
                return m_tbl[logic][value];
            }

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static ILC.InputDriveValues toParser(InterlockCtrl.InputCondList value)
            {
                // First derives the logic from the condition, then reverse-looks-up inside that
                // logic's table. For example, AnyOff gives Or, and its Or table then gives Off.
                // The logic itself must be written by a separate call to
                // IiInputListLogicConverter.toParser.
                return m_tbl[Converter.IiInputListLogicConverter.toParser(value)].First(v => v.Value == value).Key;
            }
        }

        /// <summary>IIコントロール条件モード切替変換</summary>
        public class IiInputListModeChangeConverter
        {
            /// <summary>変換テーブル</summary>
            static System.Collections.Generic.Dictionary<ILC.LogicValues, System.Collections.Generic.Dictionary<ILC.ModeChangeValues, InterlockCtrl.InputCondList>> m_tbl = new System.Collections.Generic.Dictionary<ILC.LogicValues, System.Collections.Generic.Dictionary<ILC.ModeChangeValues, InterlockCtrl.InputCondList>>
            {
                { ILC.LogicValues.ALL, 
                    new System.Collections.Generic.Dictionary<ILC.ModeChangeValues, InterlockCtrl.InputCondList>
                    {
                        { ILC.ModeChangeValues.ENTER, InterlockCtrl.InputCondList.AllOn },
                        { ILC.ModeChangeValues.LEAVE, InterlockCtrl.InputCondList.AllOff }
                    }
                },
                { ILC.LogicValues.ANY, 
                    new System.Collections.Generic.Dictionary<ILC.ModeChangeValues, InterlockCtrl.InputCondList>
                    {
                        { ILC.ModeChangeValues.ENTER, InterlockCtrl.InputCondList.AnyOn },
                        { ILC.ModeChangeValues.LEAVE, InterlockCtrl.InputCondList.AnyOff }
                    }
                }
            };

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="logic">条件ロジック</param>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static InterlockCtrl.InputCondList toModel(ILC.LogicValues logic, ILC.ModeChangeValues value)
            {
                // Picks the inner table by logic and then the entry by change value. ANY with
                // LEAVE gives AnyOff, and ALL with ENTER gives AllOn. A logic value other than ALL
                // or ANY throws KeyNotFoundException at the first index, and an unlisted change
                // value throws at the second.
                return m_tbl[logic][value];
            }

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static ILC.ModeChangeValues toParser(InterlockCtrl.InputCondList value)
            {
                // Same two-step lookup as the drive converter. AllOn gives And, which then gives
                // On.
                return m_tbl[Converter.IiInputListLogicConverter.toParser(value)].First(v => v.Value == value).Key;
            }
        }

        /// <summary>IIコントロール条件エラー表示変換</summary>
        public class IiInputListErrorSignConverter
        {
            /// <summary>変換テーブル</summary>
            static System.Collections.Generic.Dictionary<ILC.LogicValues, System.Collections.Generic.Dictionary<ILC.ErrorSignValues, InterlockCtrl.InputCondList>> m_tbl = new System.Collections.Generic.Dictionary<ILC.LogicValues, System.Collections.Generic.Dictionary<ILC.ErrorSignValues, InterlockCtrl.InputCondList>>
            {
                { ILC.LogicValues.ALL, 
                    new System.Collections.Generic.Dictionary<ILC.ErrorSignValues, InterlockCtrl.InputCondList>
                    {
                        { ILC.ErrorSignValues.ON, InterlockCtrl.InputCondList.AllOn },
                        { ILC.ErrorSignValues.OFF, InterlockCtrl.InputCondList.AllOff }
                    }
                },
                { ILC.LogicValues.ANY, 
                    new System.Collections.Generic.Dictionary<ILC.ErrorSignValues, InterlockCtrl.InputCondList>
                    {
                        { ILC.ErrorSignValues.ON, InterlockCtrl.InputCondList.AnyOn },
                        { ILC.ErrorSignValues.OFF, InterlockCtrl.InputCondList.AnyOff }
                    }
                }
            };

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="logic">条件ロジック</param>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static InterlockCtrl.InputCondList toModel(ILC.LogicValues logic, ILC.ErrorSignValues value)
            {
                // ALL with OFF gives AllOff, and ANY with ON gives AnyOn. Either index throws
                // KeyNotFoundException when its key is absent.
                return m_tbl[logic][value];
            }

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static ILC.ErrorSignValues toParser(InterlockCtrl.InputCondList value)
            {
                // Same two-step lookup as the drive converter. The logic field is written
                // separately.
                return m_tbl[Converter.IiInputListLogicConverter.toParser(value)].First(v => v.Value == value).Key;
            }
        }

        /// <summary>
        /// IIコントロール条件フリー入力変換クラス
        /// </summary>
        public class IiInputListFreeInConverter
        {
            /// <summary>変換テーブル</summary>
            static System.Collections.Generic.Dictionary<ILC.LogicValues, System.Collections.Generic.Dictionary<ILC.FreeInValues, InterlockCtrl.InputCondList>> m_tbl = new System.Collections.Generic.Dictionary<ILC.LogicValues, System.Collections.Generic.Dictionary<ILC.FreeInValues, InterlockCtrl.InputCondList>>
            {
                { ILC.LogicValues.ALL, 
                    new System.Collections.Generic.Dictionary<ILC.FreeInValues, InterlockCtrl.InputCondList>
                    {
                        { ILC.FreeInValues.ON, InterlockCtrl.InputCondList.AllOn },
                        { ILC.FreeInValues.OFF, InterlockCtrl.InputCondList.AllOff }
                    }
                },
                { ILC.LogicValues.ANY, 
                    new System.Collections.Generic.Dictionary<ILC.FreeInValues, InterlockCtrl.InputCondList>
                    {
                        { ILC.FreeInValues.ON, InterlockCtrl.InputCondList.AnyOn },
                        { ILC.FreeInValues.OFF, InterlockCtrl.InputCondList.AnyOff }
                    }
                }
            };

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="logic">条件ロジック</param>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static InterlockCtrl.InputCondList toModel(ILC.LogicValues logic, ILC.FreeInValues value)
            {
                // Two-step lookup: ALL with ON gives AllOn, and ANY with OFF gives AnyOff. A
                // condition written through the logic converter and toParser comes back unchanged.
                // For example, AnyOff is written as ANY and OFF, which reads back as AnyOff.
                return m_tbl[logic][value];
            }

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static ILC.FreeInValues toParser(InterlockCtrl.InputCondList value)
            {
                // Same two-step lookup as the drive converter. The logic field is written
                // separately.
                return m_tbl[Converter.IiInputListLogicConverter.toParser(value)].First(v => v.Value == value).Key;
            }
        }

        /// <summary>
        /// IIコントロール条件-デフロスト状態変換クラス
        /// </summary>
        public class IiInputListDefrostStatusConverter
        {
            /// <summary>変換テーブル</summary>
            static System.Collections.Generic.Dictionary<ILC.LogicValues, System.Collections.Generic.Dictionary<ILC.DefrostStatusValues, InterlockCtrl.InputCondList>> m_tbl = new System.Collections.Generic.Dictionary<ILC.LogicValues, System.Collections.Generic.Dictionary<ILC.DefrostStatusValues, InterlockCtrl.InputCondList>>
            {
                { ILC.LogicValues.ALL, 
                    new System.Collections.Generic.Dictionary<ILC.DefrostStatusValues, InterlockCtrl.InputCondList>
                    {
                        { ILC.DefrostStatusValues.ON, InterlockCtrl.InputCondList.AllOn },
                        { ILC.DefrostStatusValues.OFF, InterlockCtrl.InputCondList.AllOff }
                    }
                },
                { ILC.LogicValues.ANY, 
                    new System.Collections.Generic.Dictionary<ILC.DefrostStatusValues, InterlockCtrl.InputCondList>
                    {
                        { ILC.DefrostStatusValues.ON, InterlockCtrl.InputCondList.AnyOn },
                        { ILC.DefrostStatusValues.OFF, InterlockCtrl.InputCondList.AnyOff }
                    }
                }
            };

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="logic">条件ロジック</param>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static InterlockCtrl.InputCondList toModel(ILC.LogicValues logic, ILC.DefrostStatusValues value)
            {
                // Two-step lookup as in the other condition converters. AllOff is written as ALL
                // plus OFF, and that pair indexes back to AllOff here. A logic or status key that
                // is not in the table throws KeyNotFoundException.
                return m_tbl[logic][value];
            }

            /// <summary>
            /// パーサー型に変換するメソッド
            /// </summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static ILC.DefrostStatusValues toParser(InterlockCtrl.InputCondList value)
            {
                // Same two-step lookup as the drive converter. The logic field is written
                // separately.
                return m_tbl[Converter.IiInputListLogicConverter.toParser(value)].First(v => v.Value == value).Key;
            }
        }

        /// <summary>IIコントロール条件モードクラス</summary>
        public class IiInputListModeConverter
        {
            /// <summary>変換テーブル</summary>
            static System.Collections.Generic.Dictionary<ILC.InputModeValues, ICG.ModeList> m_tbl = new System.Collections.Generic.Dictionary<ILC.InputModeValues, ICG.ModeList>
            {
                { ILC.InputModeValues.COOL, ICG.ModeList.Cool },
                { ILC.InputModeValues.DRY, ICG.ModeList.Dry },
                { ILC.InputModeValues.FAN, ICG.ModeList.Fan },
                { ILC.InputModeValues.HEAT, ICG.ModeList.Heat },
                { ILC.InputModeValues.AUTO, ICG.ModeList.Auto },
                { ILC.InputModeValues.SETBACK, ICG.ModeList.SetBack },
                { ILC.InputModeValues.HEATRECOVERY, ICG.ModeList.HeatRecovery },
                { ILC.InputModeValues.LC_AUTO, ICG.ModeList.LCAuto },
                { ILC.InputModeValues.BYPASS, ICG.ModeList.Bypass },
            };

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static InterlockCtrl.ModeList toModel(ILC.InputModeValues value)
            {
                // Nine mode pairs: LC_AUTO returns LCAuto and HEATRECOVERY returns HeatRecovery. A
                // parser mode outside the nine throws KeyNotFoundException.
                return m_tbl[value];
            }

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static ILC.InputModeValues toParser(InterlockCtrl.ModeList value)
            {
                // SetBack is written as SETBACK. The output-mode converter below uses the same
                // model type but its own table, so a mode added to one table is not added to the
                // other.
                return m_tbl.First(v => v.Value == value).Key;
            }
        }

        /// <summary>IIコントロール個別制御-駆動変換クラス</summary>
        public class IiOutputListDriveConverter
        {
            /// <summary>変換テーブル</summary>
            static System.Collections.Generic.Dictionary<ILC.OutputDriveValues, ICG.OutputDriveList> m_tbl = new System.Collections.Generic.Dictionary<ILC.OutputDriveValues, ICG.OutputDriveList>
            {
                { ILC.OutputDriveValues.ON, ICG.OutputDriveList.Drive },
                { ILC.OutputDriveValues.OFF, ICG.OutputDriveList.Stop },
            };

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static InterlockCtrl.OutputDriveList toModel(ILC.OutputDriveValues value)
            {
                // ON reads as Drive and OFF as Stop. Other parser values throw
                // KeyNotFoundException.
                return m_tbl[value];
            }

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static ILC.OutputDriveValues toParser(InterlockCtrl.OutputDriveList value)
            {
                // Drive is written as ON and Stop as OFF. An unlisted model value throws
                // InvalidOperationException.
                return m_tbl.First(v => v.Value == value).Key;
            }
        }

        /// <summary>IIコントロール個別制御-モード変換クラス</summary>
        public class IiOutputListModeConverter
        {
            /// <summary>変換テーブル</summary>
            static System.Collections.Generic.Dictionary<ILC.OutputModeValues, ICG.ModeList> m_tbl = new System.Collections.Generic.Dictionary<ILC.OutputModeValues, ICG.ModeList>
            {
                { ILC.OutputModeValues.COOL, ICG.ModeList.Cool },
                { ILC.OutputModeValues.DRY, ICG.ModeList.Dry },
                { ILC.OutputModeValues.FAN, ICG.ModeList.Fan },
                { ILC.OutputModeValues.HEAT, ICG.ModeList.Heat },
                { ILC.OutputModeValues.AUTO, ICG.ModeList.Auto },
                { ILC.OutputModeValues.SETBACK, ICG.ModeList.SetBack },
                { ILC.OutputModeValues.HEATRECOVERY, ICG.ModeList.HeatRecovery },
                { ILC.OutputModeValues.LC_AUTO, ICG.ModeList.LCAuto },
                { ILC.OutputModeValues.BYPASS, ICG.ModeList.Bypass },
            };

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static InterlockCtrl.ModeList toModel(ILC.OutputModeValues value)
            {
                // BYPASS returns Bypass and AUTO returns Auto. The keys are of the output mode
                // type, separate from the input mode type above, although both map to
                // ICG.ModeList.
                return m_tbl[value];
            }

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static ILC.OutputModeValues toParser(InterlockCtrl.ModeList value)
            {
                // HeatRecovery is written as HEATRECOVERY. A model mode absent from the nine
                // throws InvalidOperationException.
                return m_tbl.First(v => v.Value == value).Key;
            }
        }

        /// <summary>IIコントロール個別制御-風向変換クラス</summary>
        public class IiOutputListAirDirectionConverter
        {
            /// <summary>変換テーブル</summary>
            static System.Collections.Generic.Dictionary<ILC.AirDirectionValues, ICG.OutputAirDirectionList> m_tbl = new System.Collections.Generic.Dictionary<ILC.AirDirectionValues, ICG.OutputAirDirectionList>
            {
                { ILC.AirDirectionValues.HORIZONTAL, ICG.OutputAirDirectionList.Horizontal },
                { ILC.AirDirectionValues.MID0, ICG.OutputAirDirectionList.Mid0 },
                { ILC.AirDirectionValues.MID1, ICG.OutputAirDirectionList.Mid1 },
                { ILC.AirDirectionValues.MID2, ICG.OutputAirDirectionList.Mid2 },
                { ILC.AirDirectionValues.VERTICAL, ICG.OutputAirDirectionList.Vertical },
                { ILC.AirDirectionValues.SWING, ICG.OutputAirDirectionList.Swing },
                { ILC.AirDirectionValues.AUTO, ICG.OutputAirDirectionList.Auto },
            };

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static InterlockCtrl.OutputAirDirectionList toModel(ILC.AirDirectionValues value)
            {
                // Seven direction pairs: MID1 returns Mid1 and SWING returns Swing. Parser values
                // outside these throw KeyNotFoundException.
                return m_tbl[value];
            }

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static ILC.AirDirectionValues toParser(InterlockCtrl.OutputAirDirectionList value)
            {
                // Vertical is written as VERTICAL. Each of the seven model directions has a single
                // entry, so the scan's first match is its only match.
                return m_tbl.First(v => v.Value == value).Key;
            }
        }

        /// <summary>IIコントロール個別制御-Fan風量変換クラス</summary>
        public class IiOutputListFanSpeedConverter
        {
            /// <summary>変換テーブル</summary>
            static System.Collections.Generic.Dictionary<ILC.FanSpeedValues, ICG.OutputFanSpeedList> m_tbl = new System.Collections.Generic.Dictionary<ILC.FanSpeedValues, ICG.OutputFanSpeedList>
            {
                { ILC.FanSpeedValues.HIGH, ICG.OutputFanSpeedList.High },
                { ILC.FanSpeedValues.MID1, ICG.OutputFanSpeedList.Mid1 },
                { ILC.FanSpeedValues.MID2, ICG.OutputFanSpeedList.Mid2 },
                { ILC.FanSpeedValues.LOW, ICG.OutputFanSpeedList.Low },
                { ILC.FanSpeedValues.AUTO, ICG.OutputFanSpeedList.Auto },
            };

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static InterlockCtrl.OutputFanSpeedList toModel(ILC.FanSpeedValues value)
            {
                // HIGH returns High and MID2 returns Mid2. The lookup covers five speeds, AUTO
                // among them, and throws KeyNotFoundException for any other.
                return m_tbl[value];
            }

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static ILC.FanSpeedValues toParser(InterlockCtrl.OutputFanSpeedList value)
            {
                // Low is written as LOW. A model speed outside the five throws
                // InvalidOperationException.
                return m_tbl.First(v => v.Value == value).Key;
            }
        }

        /// <summary>IIコントロール個別制御-操作禁止項目変換クラス</summary>
        public class IiOutputListProhibitItemConverter
        {
            /// <summary>変換テーブル</summary>
            static System.Collections.Generic.Dictionary<ILC.ProhibitItemValues, InterlockCtrl.OutputOpeStopList> m_tbl = new System.Collections.Generic.Dictionary<ILC.ProhibitItemValues, InterlockCtrl.OutputOpeStopList>
            {
                { ILC.ProhibitItemValues.CHK_ON, InterlockCtrl.OutputOpeStopList.ChkON },
                { ILC.ProhibitItemValues.CHK_OFF, InterlockCtrl.OutputOpeStopList.ChkOFF },
            };

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static InterlockCtrl.OutputOpeStopList toModel(ILC.ProhibitItemValues value)
            {
                // CHK_ON reads as ChkON and CHK_OFF as ChkOFF. Any other parser value throws
                // KeyNotFoundException.
                return m_tbl[value];
            }

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static ILC.ProhibitItemValues toParser(InterlockCtrl.OutputOpeStopList value)
            {
                // ChkOFF is written as CHK_OFF by finding its single entry. Other model values
                // throw InvalidOperationException.
                return m_tbl.First(v => v.Value == value).Key;
            }
        }

        /// <summary>IIコントロール個別制御-フリー出力変換クラス</summary>
        public class IiOutputListFreeOutConverter
        {
            /// <summary>変換テーブル</summary>
            static System.Collections.Generic.Dictionary<ILC.FreeOutValues, ICG.OutputFreeOutList> m_tbl = new System.Collections.Generic.Dictionary<ILC.FreeOutValues, ICG.OutputFreeOutList>
            {
                { ILC.FreeOutValues.ON, ICG.OutputFreeOutList.ON },
                { ILC.FreeOutValues.OFF, ICG.OutputFreeOutList.OFF },
            };

            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static InterlockCtrl.OutputFreeOutList toModel(ILC.FreeOutValues value)
            {
                // ON reads as OutputFreeOutList.ON and OFF as OutputFreeOutList.OFF, since the
                // names match on both sides.
                return m_tbl[value];
            }

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static ILC.FreeOutValues toParser(InterlockCtrl.OutputFreeOutList value)
            {
                // A model value outside ON and OFF throws InvalidOperationException.
                return m_tbl.First(v => v.Value == value).Key;
            }
        }


        /// <summary>スケジュールシーズンクラス</summary>
        public static class SeasonTypeConverter
        {
            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static ScheduleControl.SeasonTypeList toModel(SCH.SeasonTypeValues value)
            {
                // The table is declared below the methods. Static field initialisers still run
                // before the first use of this class, so it is already filled when this line runs.
                return m_tbl[value];
            }

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static SCH.SeasonTypeValues toParser(ScheduleControl.SeasonTypeList value)
            {
                // Enable is written as ENABLE and Disable as DISABLE. Any other model value throws
                // InvalidOperationException.
                return m_tbl.First(v => v.Value == value).Key;
            }

            /// <summary>変換用のDictionary</summary>
            static System.Collections.Generic.Dictionary<SCH.SeasonTypeValues, ScheduleControl.SeasonTypeList> m_tbl = new System.Collections.Generic.Dictionary<SCH.SeasonTypeValues, ScheduleControl.SeasonTypeList>
            {
                { SCH.SeasonTypeValues.ENABLE, ScheduleControl.SeasonTypeList.Enable },
                { SCH.SeasonTypeValues.DISABLE, ScheduleControl.SeasonTypeList.Disable }
            };
        }

        /// <summary>フロアレイアウトクラス</summary>
        public static class FloorLayoutConverter
        {
            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static FloorLevel.FloorTypeList toModel(CG.FloorTypeValues value)
            {
                // Type_2x3 returns Layout2x3 and Type_1x1 returns Layout1x1. A layout other than
                // the six entries throws KeyNotFoundException.
                return m_tbl[value];
            }

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static CG.FloorTypeValues toParser(FloorLevel.FloorTypeList value)
            {
                // Layout2x1 is written as Type_2x1. Each of the six layouts has one entry, so what
                // is written reads back as the same layout.
                return m_tbl.First(v => v.Value == value).Key;
            }

            /// <summary>変換用のDictionary</summary>
            static System.Collections.Generic.Dictionary<CG.FloorTypeValues, FloorLevel.FloorTypeList> m_tbl = new System.Collections.Generic.Dictionary<CG.FloorTypeValues, FloorLevel.FloorTypeList>
            {
                { CG.FloorTypeValues.Type_1x1, FloorLevel.FloorTypeList.Layout1x1 },
                { CG.FloorTypeValues.Type_1x2, FloorLevel.FloorTypeList.Layout1x2 },
                { CG.FloorTypeValues.Type_1x3, FloorLevel.FloorTypeList.Layout1x3 },
                { CG.FloorTypeValues.Type_2x1, FloorLevel.FloorTypeList.Layout2x1 },
                { CG.FloorTypeValues.Type_2x2, FloorLevel.FloorTypeList.Layout2x2 },
                { CG.FloorTypeValues.Type_2x3, FloorLevel.FloorTypeList.Layout2x3 }
            };
        }

        /// <summary>ライセンスクラス</summary>
        public static class LicenseIndexConverter
        {
            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static FunctionList.LicenseIndexList toModel(FC.IndexValues value)
            {
                // Only the licence indexes listed below have a model value. Any other
                // FC.IndexValues throws KeyNotFoundException.
                return m_tbl[value];
            }

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static FC.IndexValues toParser(FunctionList.LicenseIndexList value)
            {
                // Several model names differ from their parser names; for example,
                // SaveEnergyControl is written as SaveEnergy. The written value comes only from
                // this table.
                return m_tbl.First(v => v.Value == value).Key;
            }

            /// <summary>変換用のDictionary</summary>
            static System.Collections.Generic.Dictionary<FC.IndexValues, FunctionList.LicenseIndexList> m_tbl = new System.Collections.Generic.Dictionary<FC.IndexValues, FunctionList.LicenseIndexList>
            {
                { FC.IndexValues.Account, FunctionList.LicenseIndexList.Account },
                { FC.IndexValues.SaveEnergyControl, FunctionList.LicenseIndexList.SaveEnergyControl },
                { FC.IndexValues.Maintenance_Simple, FunctionList.LicenseIndexList.Maintenance_Simple },
                { FC.IndexValues.IndividualBrowser, FunctionList.LicenseIndexList.IndividualBrowser },
                { FC.IndexValues.BACnet_AE, FunctionList.LicenseIndexList.BACnet },
                { FC.IndexValues.Maintenance_Full, FunctionList.LicenseIndexList.Maintenance_Full },
                { FC.IndexValues.SaveEnergyControl_Peakcut, FunctionList.LicenseIndexList.SaveEnergyControl_Peakcut },
                { FC.IndexValues.GeneralContactPLC, FunctionList.LicenseIndexList.GeneralContactPLC },
                { FC.IndexValues.LicensePack_Energy, FunctionList.LicenseIndexList.LicensePack_Energy },
                { FC.IndexValues.InterLockControl, FunctionList.LicenseIndexList.InterLockControl },
                { FC.IndexValues.EControl, FunctionList.LicenseIndexList.EControl },
                { FC.IndexValues.SuperUser, FunctionList.LicenseIndexList.SuperUser },
                { FC.IndexValues.OutdoorDriveMonitor, FunctionList.LicenseIndexList.OutdoorDriveMonitor },
                { FC.IndexValues.ColdMeltouch, FunctionList.LicenseIndexList.ColdMeltouch },
                { FC.IndexValues.HighSensibleHeatControl, FunctionList.LicenseIndexList.HighSensibleHeatControl },
                { FC.IndexValues.NewWebBrowser, FunctionList.LicenseIndexList.NewWebBrowser },
                { FC.IndexValues.DTRConnect, FunctionList.LicenseIndexList.DTRConnect },
                { FC.IndexValues.HeatPumpWaterHeater, FunctionList.LicenseIndexList.HeatPumpWaterHeater },
                { FC.IndexValues.MaintenanceMonitor, FunctionList.LicenseIndexList.MaintenanceMonitor },
                { FC.IndexValues.LicensePack_RMI, FunctionList.LicenseIndexList.LicensePack_RMI },
                { FC.IndexValues.BrainCooler, FunctionList.LicenseIndexList.BrainCooler }
            };
        }

        /// <summary>ライセンスステータスクラス</summary>
        public static class LicenseStatusConverter
        {
            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static FunctionList.LicenseStatusList toModel(FC.StatusValues value)
            {
                // The four statuses map by name, so TRIAL returns Trial and RESERVED returns
                // Reserved. Other parser values throw KeyNotFoundException.
                return m_tbl[value];
            }

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static FC.StatusValues toParser(FunctionList.LicenseStatusList value)
            {
                // Trial is written as TRIAL. A model status outside the four throws
                // InvalidOperationException.
                return m_tbl.First(v => v.Value == value).Key;
            }

            /// <summary>変換用のDictionary</summary>
            static System.Collections.Generic.Dictionary<FC.StatusValues, FunctionList.LicenseStatusList> m_tbl = new System.Collections.Generic.Dictionary<FC.StatusValues, FunctionList.LicenseStatusList>
            {
                { FC.StatusValues.ENABLE, FunctionList.LicenseStatusList.Enable },
                { FC.StatusValues.DISABLE, FunctionList.LicenseStatusList.Disable },
                { FC.StatusValues.TRIAL, FunctionList.LicenseStatusList.Trial },
                { FC.StatusValues.RESERVED, FunctionList.LicenseStatusList.Reserved }
            };
        }

        /// <summary>ライセンス名変更用クラス</summary>
        public static class FunctionIDConverter
        {
            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static string toFunctionID(FC.IndexValues value)
            {
                // Returns the function ID text for an index. The text equals the enum member's
                // name in every entry. An index that is not listed throws KeyNotFoundException.
                return m_tbl[value];
            }

            /// <summary>変換用のDictionary</summary>
            static System.Collections.Generic.Dictionary<FC.IndexValues, string> m_tbl = new System.Collections.Generic.Dictionary<FC.IndexValues, string>
            {
                { FC.IndexValues.Web, "WebBrowse" },
                { FC.IndexValues.Schedule, "Schedule" },
                { FC.IndexValues.Account, "Account" },
                { FC.IndexValues.BeforeErrorData, "BeforeMal" },
                { FC.IndexValues.SendErrorMail, "SendMail" },
                { FC.IndexValues.SaveEnergyControl, "SaveEnergy" },
                { FC.IndexValues.Maintenance_Simple, "MainteTool" },
                { FC.IndexValues.IndividualBrowser, "UserWeb" },
                { FC.IndexValues.BACnet, "Bacnet" },
                { FC.IndexValues.Maintenance_Full, "MainteFull" },
                { FC.IndexValues.SaveEnergyControl_Peakcut, "PeakCut" },
                { FC.IndexValues.GeneralContactPLC, "PLCIo" },
                { FC.IndexValues.LicensePack_GB50A, "GB50LP" },
                { FC.IndexValues.OutdoorMeasurement, "OCMeasure" },
                { FC.IndexValues.LicensePack_AG150A, "AG150ALP" },
                { FC.IndexValues.LicensePack_Energy, "EnergyLP" },
                { FC.IndexValues.LicensePack_GB24A, "GB24LP" },
                { FC.IndexValues.InterLockControl, "Interlock" },
                { FC.IndexValues.TG2000, "TG2000" },
                { FC.IndexValues.LicensePack_GB50ADA, "GB50ADALP" },
                { FC.IndexValues.HeatPumpWaterHeater, "Ecocute" },
                { FC.IndexValues.EControl, "ETShiftLP" },
                { FC.IndexValues.ETShiftControl, "ETShift" },
                { FC.IndexValues.ETShiftSaveEnergy, "ETAccount" },
                { FC.IndexValues.SuperUser, "SuperUser" },
                { FC.IndexValues.OutdoorDriveMonitor, "OcMon" },
                { FC.IndexValues.EnergyMonitor, "EnergyMon" },
                { FC.IndexValues.MaintenanceMonitor, "MainteEB" },
                { FC.IndexValues.LicensePack_EB50GU, "EB50LP" },
                { FC.IndexValues.BACnet_AE, "BacnetAE" },
                { FC.IndexValues.ColdMeltouch, "COOL" },
                { FC.IndexValues.HighSensibleHeatControl, "SensibleCont" },
                { FC.IndexValues.NewWebBrowser, "AdvancedWEB" },
                { FC.IndexValues.TenantAdministrator, "TenantUser" },
                { FC.IndexValues.DTRConnect, "CCDTR" },
                { FC.IndexValues.FXConnect, "FXAHC" },
                { FC.IndexValues.LicensePack_RMI, "RMILP" },
                { FC.IndexValues.BrainCooler, "BrainCH" },
            };
        }

        /// <summary>高顕熱クラス</summary>
        public static class SensibleModeConverter
        {
            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static bool toModel(SE.SensibleModeValues value)
            {
                // Permit reads as true and Prohibit as false. Other parser values throw
                // KeyNotFoundException.
                return m_tbl[value];
            }

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static SE.SensibleModeValues toParser(bool value)
            {
                // true is written as On and false as Off.
                return m_tbl.First(v => v.Value == value).Key;
            }

            /// <summary>変換用のDictionary</summary>
            static System.Collections.Generic.Dictionary<SE.SensibleModeValues, bool> m_tbl = new System.Collections.Generic.Dictionary<SE.SensibleModeValues, bool>
            {
                { SE.SensibleModeValues.Permit, true },
                { SE.SensibleModeValues.Prohibit, false }
            };
        }

        /// <summary>高顕熱制御クラス</summary>
        public static class SensibleLevelConverter
        {
            /// <summary>モデル層の型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static SensibleCtrl.CtrlLevelList toModel(SE.SensibleLevelValues value)
            {
                // The parser's Off reads as the model's Auto, while Low and High keep their names.
                // A stored Off therefore appears as Auto in the model.
                return m_tbl[value];
            }

            /// <summary>パーサー型に変換するメソッド</summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static SE.SensibleLevelValues toParser(SensibleCtrl.CtrlLevelList value)
            {
                // Auto is written as Off, the reverse of the pairing above, so Auto round-trips
                // through Off. Low and High are written under their own names, and any other model
                // level throws InvalidOperationException.
                return m_tbl.First(v => v.Value == value).Key;
            }

            /// <summary>変換用のDictionary</summary>
            static System.Collections.Generic.Dictionary<SE.SensibleLevelValues, SensibleCtrl.CtrlLevelList> m_tbl = new System.Collections.Generic.Dictionary<SE.SensibleLevelValues, SensibleCtrl.CtrlLevelList>
            {
                { SE.SensibleLevelValues.Off, SensibleCtrl.CtrlLevelList.Auto },
                { SE.SensibleLevelValues.Low, SensibleCtrl.CtrlLevelList.Low },
                { SE.SensibleLevelValues.High, SensibleCtrl.CtrlLevelList.High }
            };
        }

        /// <summary>電力管理タイムソースクラス</summary>
        public static class TimeSourceConverter
        {
            /// <summary>
            /// モデル層の型に変換を行うメソッド
            /// </summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static EnergyManagementSetting.TimeSourceList toModel(EMC.TimeSourceValues value)
            {
                // Fan_On reads as FanOn, Thermo_On as ThermoOn and Save_Value as SaveValue. Other
                // parser values throw KeyNotFoundException.
                return m_tbl[value];
            }

            /// <summary>
            /// パーサー型に変換を行うメソッド
            /// </summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static EMC.TimeSourceValues toParser(EnergyManagementSetting.TimeSourceList value)
            {
                // ThermoOn is written as Thermo_On. A model value outside the three throws
                // InvalidOperationException.
                return m_tbl.First(v => v.Value == value).Key;
            }

            /// <summary>
            /// 変換用のDictionary
            /// </summary>
            static System.Collections.Generic.Dictionary<EMC.TimeSourceValues, EnergyManagementSetting.TimeSourceList> m_tbl = new System.Collections.Generic.Dictionary<EMC.TimeSourceValues, EnergyManagementSetting.TimeSourceList>
            {
                { EMC.TimeSourceValues.Fan_On, EnergyManagementSetting.TimeSourceList.FanOn },
                { EMC.TimeSourceValues.Thermo_On, EnergyManagementSetting.TimeSourceList.ThermoOn },
                { EMC.TimeSourceValues.Save_Value, EnergyManagementSetting.TimeSourceList.SaveValue }
            };
        }

        /// <summary>
        /// 計測ベースクラス
        /// </summary>
        public static class MeasurementConverter
        {
            /// <summary>
            /// モデル層変換を行うメソッド
            /// </summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static bool toModel(MEA.MeasurementValues value)
            {
                // Enable reads as true and Disable as false. Other parser values throw
                // KeyNotFoundException.
                return m_tbl[value];
            }

            /// <summary>
            /// パーサー型変換を行うメソッド
            /// </summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static MEA.MeasurementValues toParser(bool value)
            {
                // true is written as On and false as Off.
                return m_tbl.First(v => v.Value == value).Key;
            }

            /// <summary>
            /// 変換用のディクショナリ
            /// </summary>
            static System.Collections.Generic.Dictionary<MEA.MeasurementValues, bool> m_tbl = new System.Collections.Generic.Dictionary<MEA.MeasurementValues, bool>
                {
                    { MEA.MeasurementValues.Enable, true },
                    { MEA.MeasurementValues.Disable, false }
                };
        }

        /// <summary>
        /// メール表示時期クラス
        /// </summary>
        public static class MailTypeConverter
        {
            /// <summary>
            /// モデル層の型に変換を行うメソッド
            /// </summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static MailSetting.TypeList toModel(MEA.TypeValues value)
            {
                // The table holds only Temp. Any other parser value throws KeyNotFoundException.
                return m_tbl[value];
            }

            /// <summary>
            /// パーサ型に変換を行うメソッド
            /// </summary>
            /// <param name="value">変換元データ</param>
            /// <returns>変換先データ</returns>
            public static MEA.TypeValues toParser(MailSetting.TypeList value)
            {
                // Only Temp can be written. Any other model value throws
                // InvalidOperationException.
                return m_tbl.First(v => v.Value == value).Key;
            }

            /// <summary>
            /// 変換用のディクショナリ
            /// </summary>
            static System.Collections.Generic.Dictionary<MEA.TypeValues, MailSetting.TypeList> m_tbl = new System.Collections.Generic.Dictionary<MEA.TypeValues, MailSetting.TypeList>
                {
                    { MEA.TypeValues.Temp, MailSetting.TypeList.Temp }
                };
        }
    }
}
