/*
 * Holds one controller's system-wide display, unit and operation settings as plain read-write
 * properties, with nested enums giving the choices for each setting. The constructor fills every
 * property, taking several defaults from the parent CC's Country. Nothing reads the country again
 * afterwards, so a later change of country leaves these values as they were. VersionNumber is the
 * only derived member; it converts the Version text on each read.
 */
using System;

namespace CcModel
{
    [Serializable]
    /// <summary>
    /// システム情報を格納するクラス
    /// </summary>
    public class SystemData 
    {
        #region Enum宣言
        /// <summary>
        /// Each enum gives its first member the value 0, which is also the enum's default value; in
        /// the On/Off enums that member is On, so an Off default has to be set explicitly.
        /// </summary>
        public enum TempUnitList
        {
            C = 0,
            F,
        };
        public enum PressUnitList
        {
            MPA = 0,
            PSI,
            KGF,
        };
        public enum DateFormatList
        {
            DDMMYYYY = 0,
            MMDDYYYY,
            YYYYMMDD,
        };
        public enum TimeFormatList
        {
            H12 = 0,
            H24,
        };
        public enum ShortNameList
        {
            On = 0,
            Off,
        }
        public enum DecimalPointList
        {
            Dot = 0,
            Comma,
        };
        public enum CSVSeperaterList
        {
            Comma = 0,
            Semicolon,
        };
        public enum FilterSignList
        {
            On = 0,
            Off,
        };
        
        /// <summary>
        /// RoomTemp 表示及再起動後の運転／停止状態
        /// </summary>
        public enum RoomTempList
        {
            Hide = 0,
            Driving,
            Always,
            SetTemp,
            BothAlw,
            BothDrv,
        };
        public enum OccupancyList
        {
            OccupiedOnly = 0,
            VacantOnly,
            Both,
            Off,
        };
        public enum BrightnessList
        {
            BrightOnly = 0,
            DarkOnly,
            Both,
            Off,
        };
        public enum RoomHumidityList
        {
            On = 0,
            Off,
        };
        public enum ProhibitList
        {
            ScAll = 0,
            RcOnly,
        };
        public enum ExternalList
        {
            WithOut =0,
            Emergency,
            OnOff,
            All,
            Restore,
            Alarm,
            LowTempStop,
            External_Input_Release,
            External_Input_Stop,
        };
        public enum ExOutputList
        {
            Pattern1 = 0,
            Pattern2,
        };
        public enum TimeMasterList
        {
            Master = 0,
            Sub,
            Alone,
        }
        public enum HoldTypeList 
        {
            Normal = 0,
            Force,
        }
        public enum OldTypeModeList
        {
            On = 0,
            Off,
        }
        #endregion

        /// <summary>
        /// The constructor sets the text properties to empty strings rather than leaving them null,
        /// and no setter checks format or length.
        /// </summary>
        public string IPAddress { get; set; }
        public string Name { get; set; }
        public string LocationID { get; set; }
        public string Number { get; set; }
        public string Version { get; set; }
        public string VersionIF { get; set; }
        /// <summary>
        /// Starts at 0 from the constructor; nothing here limits the range of values that can be
        /// assigned.
        /// </summary>
        public int MnetAdrs { get; set; }
        public TempUnitList TempUnit { get; set; }
        public PressUnitList PressUnit { get; set; }
        public FilterSignList FilterSign { get; set; }
        public ShortNameList ShortName { get; set; }
        public DecimalPointList DecimalPoint { get; set; }
        public CSVSeperaterList CSVSeperater { get; set; }
        public DateFormatList DateFormat { get; set; }
        public TimeFormatList TimeFormat { get; set; }
        public RoomTempList RoomTemp { get; set; }
        public OccupancyList Occupancy { get; set; }
        public BrightnessList Brightness { get; set; }
        public RoomHumidityList RoomHumidity { get; set; }
        public ProhibitList Prohibit { get; set; }
        public ExternalList External { get; set; }
        public ExOutputList ExOutput { get; set; }
        public TimeMasterList TimeMaster { get; set; }
        public HoldTypeList HoldType { get; set; }
        public OldTypeModeList OldTypeMode { get; set; }

        /// <summary>
        /// バージョン情報
        /// </summary>
        public double VersionNumber {
            // A version string that cannot be converted yields 0 instead of throwing.
            get {
                // The conversion runs again on every read, so a changed Version shows at once; the
                // bare catch absorbs any exception, whether from the conversion or from the cast
                // to double.
                try {
                    return (double)Converter.NumberConverter.toNumber(this.Version);
                } catch {
                    return 0;
                }
            }
        }

        /// <summary>
        /// パラメータデフォルト値で初期化を行う
        /// </summary>
        public SystemData(CC parent) {
            // Country-dependent defaults follow: NA uses °F, psi, month-first dates and 12-hour
            // time; JA uses year-first dates, short names on and room humidity off; all others use
            // °C, MPa, day-first dates and 24-hour time.
            this.IPAddress = "";
            this.Name = "";
            // Held as text, so the leading zeros of this default are kept.
            this.LocationID = "000001";
            this.Number = "";
            this.Version = "";
            this.VersionIF = "";

            if (parent.Country == CountryList.NA) {
                TempUnit = TempUnitList.F;
            } else {
                TempUnit = TempUnitList.C;
            }

            if (parent.Country == CountryList.NA) {
                PressUnit = PressUnitList.PSI;
            } else {
                PressUnit = PressUnitList.MPA;
            }

            // For example, JA gives YYYYMMDD and NA gives MMDDYYYY; any other Country value takes
            // the default branch and gets DDMMYYYY.
            switch (parent.Country) {
                case CountryList.JA:
                    DateFormat = DateFormatList.YYYYMMDD;
                    break;
                case CountryList.NA:
                    DateFormat = DateFormatList.MMDDYYYY;
                    break;
                default:
                    DateFormat = DateFormatList.DDMMYYYY;
                    break;
            }

            if (parent.Country == CountryList.NA) {
                // Only NA gets the 12-hour clock; JA keeps 24-hour even though its date format
                // also differs from the default.
                TimeFormat = TimeFormatList.H12;
            } else {
                TimeFormat = TimeFormatList.H24;
            }

            if (parent.Country == CountryList.JA) {
                ShortName = ShortNameList.On;
            } else {
                ShortName = ShortNameList.Off;
            }
            // From here to the end the defaults are the same for every country, except
            // RoomHumidity, which the JA test switches off.
            DecimalPoint = DecimalPointList.Dot;
            CSVSeperater = CSVSeperaterList.Comma;
            FilterSign = FilterSignList.On;
            RoomTemp = RoomTempList.Always;
            Occupancy = OccupancyList.OccupiedOnly;
            // Brightness starts at Off, its last member, while Occupancy takes its 0 member,
            // OccupiedOnly.
            Brightness = BrightnessList.Off;
            if (parent.Country == CountryList.JA) {
                RoomHumidity = RoomHumidityList.Off;
            } else {
                RoomHumidity = RoomHumidityList.On;
            }
            MnetAdrs = 0;
            Prohibit = ProhibitList.ScAll;
            External = ExternalList.WithOut;
            ExOutput = ExOutputList.Pattern1;
            TimeMaster = TimeMasterList.Master;
            HoldType = HoldTypeList.Normal;
            // Off is set explicitly because On is this enum's 0 value.
            OldTypeMode = OldTypeModeList.Off;
        }
    }
}
