/*
 * Holds process-wide settings as static read-only flags derived from Settings.Default. The static
 * constructor attaches an empty handler and then calls LoadSetting. LoadSetting maps the stored
 * country string to a fixed set of feature flags and parses the temperature unit and log level,
 * falling back to defaults on unrecognised values. Only the temperature unit can be changed from
 * outside. Its setter writes the value back, saves it and raises AppSettingChangedEvent, as
 * LoadSetting also does after each reload, so listeners can refresh on either path.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using System.Threading;
using System.Globalization;
using ISTool.GUI.Properties;

namespace ISTool.GUI
{
     public static class AppSettings
     {
        /// <summary>
        /// Compared with each command-line argument using case-sensitive Equals, so "/measureoc"
        /// does not enable EnableMeasureOC.
        /// </summary>
        private const string PARAM_MEASUREOC = "/MeasureOC";
        
        public enum Country
        {
            JA = 0,
            NA,
            OTHER
        }

        public enum LogLevel
        {
            Debug = 0,
            Standard,
            None
        }

        public enum TempUnit
        {
            C,
            F
        }

        /// <summary>
        /// Backing field for TempUnitSettting; LoadSetting assigns it directly, bypassing the
        /// setter's save and event.
        /// </summary>
        private static TempUnit m_tempUnit;

        #region プロパティ

        public static string LanguageCulture { get; private set; }
        public static Country CountrySetting { get; private set; }
        public static bool EnableHWHP { get; private set; }
        public static bool EnablePWFY { get; private set; }
        public static bool EnableAHC { get; private set; }
        public static bool EnableDTR { get; private set; }
        public static bool EnableESeries { get; private set; }
        public static bool EnableExOutput { get; private set; }
        public static bool EnableRestore { get; private set; }
        public static bool EnableAlarm { get; private set; }
        public static bool EnableLowTempStop { get; private set; }
        public static bool EnableHoldType { get; private set; }

        public static LogLevel LogLevelSetting { get; private set; }

        public static bool EnableAccount { get; private set; }

        public static bool EnableSetBack { get; private set; }

        public static bool EnableDefrostStatus { get; private set; }

        public static bool EnableSensibleCtrl { get; private set; }

        public static bool EnableMeasureOC { get; private set; }
        public static bool EnableEOA { get; private set; }
        public static bool EnablePumpUnit { get; private set; }

        public static TempUnit TempUnitSettting
        {
            get
            {
                return m_tempUnit;
            }
            set
            {
                // The stored string is always exactly "C" or "F", which LoadSetting parses back
                // case-insensitively.
                m_tempUnit = value;
                if(TempUnit.C == m_tempUnit)
                {
                    Settings.Default.TempUnit = "C";
                }
                else
                {
                    Settings.Default.TempUnit = "F";
                }
                // The value is persisted before listeners are notified, so a throwing handler
                // cannot prevent the save.
                SaveSetting();
                AppSettingChangedEvent();
            }
        }

        #endregion

        #region パブリックメソッド

        static AppSettings()
        {
            // An empty handler is attached first so raising AppSettingChangedEvent, including
            // inside the LoadSetting call that follows, never invokes a null delegate when nothing
            // has subscribed.
            AppSettingChangedEvent = delegate { };
            LoadSetting();
        }

        /// <summary>
        /// Can be called again to re-read Settings.Default; each country branch reassigns all
        /// sixteen feature flags, so no value from a previous country survives.
        /// </summary>
        public static void LoadSetting()
        {
            LanguageCulture = Settings.Default.Language;

            // Matching here is case-sensitive, unlike the two switches below, so "JA" or any
            // unknown string falls through to Country.OTHER.
            switch (Settings.Default.Country)
            {
                case "ja":
                    CountrySetting = Country.JA;
                    EnableHWHP = true;
                    EnablePWFY = false;
                    EnableAHC = false;
                    EnableRestore = true;
                    EnableAlarm = true;
                    EnableHoldType = false;
                    EnableDTR = true;
                    EnableExOutput = true;
                    EnableESeries = false;
                    EnableSetBack = false;
                    EnableLowTempStop = true;
                    EnableDefrostStatus = true;
                    EnableSensibleCtrl = true;
                    EnableMeasureOC = false;
                    EnableEOA = false;
                    EnablePumpUnit = false;
                    break;
                case "na":
                    CountrySetting = Country.NA;
                    EnableHWHP = true;
                    EnablePWFY = true;
                    EnableAHC = true;
                    EnableRestore = false;
                    EnableAlarm = false;
                    EnableHoldType = true;
                    EnableDTR = false;
                    EnableExOutput = false;
                    EnableESeries = true;
                    EnableSetBack = true;
                    EnableLowTempStop = false;
                    EnableDefrostStatus = false;
                    EnableSensibleCtrl = false;
                    // EnableMeasureOC is opt-in per run: for NA and OTHER it is true only when the
                    // process was started with the /MeasureOC argument, while JA always turns it
                    // off.
                    EnableMeasureOC = Environment.GetCommandLineArgs().ToList().Any(p => p.Equals(PARAM_MEASUREOC));
                    EnableEOA = true;
                    EnablePumpUnit = true;
                    break;
                case "other":
                // OTHER differs from NA only in turning off HoldType, SetBack and EOA.
                default:
                    CountrySetting = Country.OTHER;
                    EnableHWHP = true;
                    EnablePWFY = true;
                    EnableAHC = true;
                    EnableRestore = false;
                    EnableAlarm = false;
                    EnableHoldType = false;
                    EnableDTR = false;
                    EnableExOutput = false;
                    EnableESeries = true;
                    EnableSetBack = false;
                    EnableLowTempStop = false;
                    EnableDefrostStatus = false;
                    EnableSensibleCtrl = false;
                    EnableMeasureOC = Environment.GetCommandLineArgs().ToList().Any(p => p.Equals(PARAM_MEASUREOC));
                    EnableEOA = false;
                    EnablePumpUnit = true;
                    break;

            }
            EnableAccount = Settings.Default.SetCharge;

            // Upper-casing first lets "f" select Fahrenheit; any other value, such as "K", falls
            // back to Celsius.
            switch (Settings.Default.TempUnit.ToUpper())
            {
                case "F":
                    m_tempUnit = TempUnit.F;
                    break;
                case "C":                
                default:
                    m_tempUnit = TempUnit.C;
                    break;
            }

            // Unrecognised values fall back to None, so a mistyped level such as "Verbose" turns
            // logging off rather than failing.
            switch (Settings.Default.LogLevel.ToUpper())
            {
                case "DEBUG":
                    LogLevelSetting = LogLevel.Debug;
                    break;
                case "STANDARD":
                    LogLevelSetting = LogLevel.Standard;
                    break;
                case "NONE":
                default:
                    LogLevelSetting = LogLevel.None;
                    break;
            }

            // Raised once after every property has its new value, so handlers never run against a
            // partly loaded state.
            AppSettingChangedEvent();
        }

        public static void SaveSetting()
        {
            // Saves all of Settings.Default, not only the temperature unit.
            Settings.Default.Save();
        }

        /// <summary>
        /// 日本語かどうか
        /// </summary>
        public static bool IsJapanese()
        {
            bool _ret = false;

            // Uses the current thread's UI culture rather than LanguageCulture or CountrySetting;
            // for example a ja-JP culture yields TwoLetterISOLanguageName "ja" and returns true.
            CultureInfo _ci = Thread.CurrentThread.CurrentUICulture;

            if ("ja" == _ci.TwoLetterISOLanguageName.ToLower())
            {
                _ret = true;
            }

            return _ret;
        }

        #endregion

        #region イベント

        /// <summary>
        /// Raised with no arguments by LoadSetting and the TempUnitSettting setter; handlers run
        /// synchronously on the calling thread.
        /// </summary>
        public static event AppSettingChangedEventHandler AppSettingChangedEvent;

        #endregion
    }
}
