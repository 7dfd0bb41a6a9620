/*
 * Converts and bounds setpoint temperatures for the GUI, keeping every limit and default in
 * Celsius and handing it out in the unit chosen in AppSettings. The range and default properties
 * pick a Celsius constant by AppSettings.CountrySetting and, outside Japan, by the IsEOA flag.
 * They then pass it through getTempModeValue, which yields a whole Celsius degree or a Fahrenheit
 * integer looked up in the half-degree table. Besides the exact formulas, the class offers
 * table-based conversions, rounding to half degrees, deadband lookup and a coarse doubling/halving
 * scale for offsets shown on screen. Nothing is cached, so results follow any change to IsEOA or
 * to the AppSettings country or unit.
 */
using ISTool.GUI.Resources.StringResource;
using System;
using System.Collections.Generic;
using System.Linq;

namespace ISTool.GUI
{

    /// <summary>
    /// 温度情報クラス
    /// ※記号は、必ずenumから取得したものを使用してください。
    /// </summary>
    public static class Temperature
    {
        /// <summary>
        /// Maps Celsius setpoints in 0.5 steps from 4.5 to 90 to whole Fahrenheit degrees. The keys
        /// must stay multiples of 0.5 because CtoF_ByTable looks up rounded values. Several
        /// Fahrenheit values belong to two keys (7.5 and 8 both give 46, 19 and 19.5 both give 67),
        /// so a Fahrenheit value does not always lead back to a single Celsius key.
        /// </summary>
        private static Dictionary<decimal, int> m_tbl_Temp = new Dictionary<decimal, int>()
        { 
            { 4.5M, 40 }, { 5M, 41 }, { 5.5M, 42 }, { 6M , 43 }, { 6.5M, 44 }, { 7M, 45 }, { 8M , 46 }, 
            { 7.5M, 46 }, { 8.5M, 47 }, { 9M, 48 }, { 9.5M, 49 }, { 10M, 50 }, { 10.5M, 51 }, { 11M , 52 }, 
            { 12M , 53 }, { 11.5M, 53 }, { 12.5M, 54 }, { 13M, 55 }, { 13.5M, 56 }, { 14M, 57 }, { 14.5M, 58 }, 
            { 15M , 59 }, { 15.5M, 60 }, { 16M , 61 }, { 16.5M, 62 }, { 17M, 63 }, { 17.5M, 64 }, { 18M , 65 }, 
            { 18.5M, 66 }, { 19M , 67 }, { 19.5M, 67 }, { 20M, 68 }, { 20.5M, 68 }, { 21M , 69 }, { 21.5M, 70 }, 
            { 22M , 71 }, { 22.5M, 72 }, { 23M, 73 }, { 23.5M, 74 }, { 24M, 75 }, { 24.5M, 76 }, { 25M , 77 }, 
            { 25.5M, 78 }, { 26M , 79 }, { 26.5M, 80 }, { 27M , 81 }, { 27.5M, 82 }, { 28M , 83 }, { 28.5M, 84 }, 
            { 29M , 85 }, { 29.5M, 86 }, { 30M , 87 }, { 31M , 88 }, { 30.5M, 88 }, { 32M, 89 }, { 31.5M, 89 }, 
            { 32.5M, 90 }, { 33M , 91 }, { 33.5M, 92 }, { 34M , 93 }, { 34.5M, 94 }, { 35M, 95 }, { 35.5M, 96 }, 
            { 36M , 97 }, { 36.5M, 98 }, { 37M, 99 }, { 38M, 100 }, { 37.5M, 100 }, { 38.5M, 101 }, { 39M, 102 }, 
            { 39.5M, 103 }, { 40M, 104 }, { 40.5M, 105 }, { 41M , 106 }, { 41.5M, 107 }, { 42M, 108 }, { 43M, 109 }, 
            { 42.5M, 109 }, { 43.5M, 110 }, { 44M , 111 }, { 44.5M, 112 }, { 45M , 113 }, { 45.5M, 114 }, { 46M , 115 }, 
            { 46.5M, 116 }, { 47M , 117 }, { 48M , 118 }, { 47.5M, 118 }, { 48.5M, 119 }, { 49M , 120 }, { 49.5M, 121 }, 
            { 50M , 122 }, { 50.5M, 123 }, { 51M , 124 }, { 51.5M, 125 }, { 52M , 126 }, { 53M , 127 }, { 52.5M, 127 }, 
            { 53.5M, 128 }, { 54M , 129 }, { 54.5M, 130 }, { 55M , 131 }, { 55.5M, 132 }, { 56M , 133 }, { 56.5M, 134 }, 
            { 57M , 135 }, { 58M , 136 }, { 57.5M, 136 }, { 58.5M, 137 }, { 59M , 138 }, { 59.5M, 139 }, { 60M , 140 }, 
            { 60.5M, 141 }, { 61M , 142 }, { 61.5M, 143 }, { 62M , 144 }, { 63M , 145 }, { 62.5M, 145 }, { 63.5M, 146 }, 
            { 64M , 147 }, { 64.5M, 148 }, { 65M , 149 }, { 65.5M, 150 }, { 66M , 151 }, { 66.5M, 152 }, { 67M , 153 }, 
            { 68M , 154 }, { 67.5M, 154 }, { 68.5M, 155 }, { 69M , 156 }, { 69.5M, 157 }, { 70M , 158 }, { 70.5M, 159 }, 
            { 71M , 160 }, { 71.5M, 161 }, { 72M , 162 }, { 73M , 163 }, { 72.5M, 163 }, { 73.5M, 164 }, { 74M , 165 }, 
            { 74.5M, 166 }, { 75M , 167 }, { 75.5M, 168 }, { 76M , 169 }, { 76.5M, 170 }, { 77M , 171 }, { 78M , 172 }, 
            { 77.5M, 172 }, { 78.5M, 173 }, { 79M , 174 }, { 79.5M, 175 }, { 80M , 176 }, { 80.5M, 177 }, { 81M , 178 }, 
            { 81.5M, 179 }, { 82M , 180 }, { 83M , 181 }, { 82.5M, 181 }, { 83.5M, 182 }, { 84M , 183 }, { 84.5M, 184 }, 
            { 85M , 185 }, { 85.5M, 186 }, { 86M , 187 }, { 86.5M, 188 }, { 87M , 189 }, { 88M , 190 }, { 87.5M, 190 }, 
            { 88.5M, 191 }, { 89M , 192 }, { 89.5M, 193 }, { 90M , 194 }
        };
        
        #region 温度の設定値
        //温度(デッドバンド)
        private static readonly decimal DEADBAND_C = 1.5M;
        /// <summary>
        /// The Fahrenheit deadband is a whole number of degrees, while the Celsius one is 1.5 and
        /// may be rounded up to 2 in GetDeadBandValue.
        /// </summary>
        private static readonly decimal DEADBAND_F = 3;

        //日本用冷房温度
        private static readonly decimal CoolMin_JP = 8;
        private static readonly decimal CoolMax_JP = 30;

        //日本用暖房温度
        private static readonly decimal HeatMin_JP = 8;
        private static readonly decimal HeatMax_JP = 28;

        /// <summary>
        /// For Japan the two-value limits equal CoolMin_JP/CoolMax_JP and HeatMin_JP/HeatMax_JP,
        /// and no EOA variants exist, since the JA branches never read IsEOA.
        /// </summary>
        private static readonly decimal CoolMin_TwoValue_JP = 8;
        private static readonly decimal CoolMax_TwoValue_JP = 30;

        private static readonly decimal HeatMin_TwoValue_JP = 8;
        private static readonly decimal HeatMax_TwoValue_JP = 28;

        /// <summary>
        /// The single-setpoint range for Japan, 8 to 28, is the overlap of the cooling range 8 to
        /// 30 and the heating range 8 to 28.
        /// </summary>
        private static readonly decimal OneValueMin_JP = 8;
        private static readonly decimal OneValueMax_JP = 28;


        //一般冷房温度
        private static readonly decimal CoolMin = 4.5M; 
        private static readonly decimal CoolMax = 35;

        //一般暖房温度
        private static readonly decimal HeatMin = 4.5M;
        private static readonly decimal HeatMax = 35;

        private static readonly decimal CoolMin_TwoValue = 4.5M;
        private static readonly decimal CoolMax_TwoValue = 35;

        private static readonly decimal HeatMin_TwoValue = 4.5M;
        private static readonly decimal HeatMax_TwoValue = 35;

        private static readonly decimal OneValueMin = 4.5M;
        private static readonly decimal OneValueMax = 35;


        //ＥＯＡ冷房設定温度
        private static readonly decimal CoolMin_EOA = 10;
        /// <summary>
        /// 24.5 has no whole-degree Celsius form, so in Celsius mode ConvIntegerTempC truncates
        /// this limit to 24, while in Fahrenheit mode the table turns it into 76.
        /// </summary>
        private static readonly decimal CoolMax_EOA = 24.5M;

        //ＥＯＡ暖房設定温度
        private static readonly decimal HeatMin_EOA = 17;
        private static readonly decimal HeatMax_EOA = 35;

        private static readonly decimal CoolMin_TwoValue_EOA = 10;
        private static readonly decimal CoolMax_TwoValue_EOA = 24.5M;

        private static readonly decimal HeatMin_TwoValue_EOA = 17;
        private static readonly decimal HeatMax_TwoValue_EOA = 35;

        /// <summary>
        /// Likewise, the EOA single range 17 to 24.5 is the overlap of the EOA cooling range 10 to
        /// 24.5 and the EOA heating range 17 to 35.
        /// </summary>
        private static readonly decimal OneValueMin_EOA = 17;
        private static readonly decimal OneValueMax_EOA = 24.5M;


        /// <summary>温度の初期値</summary>
        private enum tempDefault
        {
            /// <summary>冷房温度の初期値</summary>
            Cool = 24,
            /// <summary>暖房温度の初期値</summary>
            Heat = 19,
            /// <summary>シングルの初期値</summary>
            OneValue = 24,
        }
        #endregion

        #region インターフェース
        /// <summary>
        /// Backing flag for IsEOA. It starts false and is read only inside this class, since the
        /// property getter is private. It must be set before the range properties are read for it
        /// to affect non-Japan limits.
        /// </summary>
        private static bool isEOA;
        /// <summary>EOA機能の有無</summary>
        public static bool IsEOA
        {
            private get { return isEOA; }
            set { isEOA = value; }
        }

        /// <summary>冷房温度範囲(Min)</summary>
        public static int OneValue_Cool_Min
        {
            get
            {
                decimal value;
                // Japan always uses the JP constants. Every other country, including any unlisted
                // value, takes the EOA or general constant depending on IsEOA; every range getter
                // below follows this same pattern.
                switch (AppSettings.CountrySetting)
                {
                    case AppSettings.Country.JA:
                        value = CoolMin_JP;
                        break;
                    default:
                        value = (IsEOA) ? CoolMin_EOA : CoolMin;
                        break;
                }
                // For example, the JP cooling minimum 8 comes back as 8 in Celsius mode and as 46
                // in Fahrenheit mode.
                return getTempModeValue(value);
            }
        }
        /// <summary>冷房温度範囲(Max)</summary>
        public static int OneValue_Cool_Max
        {
            get
            {
                decimal value;
                switch (AppSettings.CountrySetting)
                {
                    case AppSettings.Country.JA:
                        value = CoolMax_JP;
                        break;
                    default:
                        // Outside Japan with EOA on, 24.5 yields 24 in Celsius or 76 in
                        // Fahrenheit; without EOA, 35 yields 35 or 95.
                        value = (IsEOA) ? CoolMax_EOA : CoolMax;
                        break;
                }
                return getTempModeValue(value);
            }
        }
        /// <summary>暖房温度範囲(Min)</summary>
        public static int OneValue_Heat_Min
        {
            get
            {
                decimal value;
                switch (AppSettings.CountrySetting)
                {
                    case AppSettings.Country.JA:
                        value = HeatMin_JP;
                        break;
                    default:
                        value = (IsEOA) ? HeatMin_EOA : HeatMin;
                        break;
                }
                return getTempModeValue(value);
            }
        }
        /// <summary>暖房温度範囲(Max)</summary>
        public static int OneValue_Heat_Max
        {
            get
            {
                decimal value;
                switch (AppSettings.CountrySetting)
                {
                    case AppSettings.Country.JA:
                        value = HeatMax_JP;
                        break;
                    default:
                        value = (IsEOA) ? HeatMax_EOA : HeatMax;
                        break;
                }
                return getTempModeValue(value);
            }
        }

        /// <summary>冷房温度範囲(Min 共存)</summary>
        public static int TwoValue_Cool_Min
        {
            get
            {
                decimal value;
                switch (AppSettings.CountrySetting)
                {
                    case AppSettings.Country.JA:
                        value = CoolMin_TwoValue_JP;
                        break;
                    default:
                        value = (IsEOA) ? CoolMin_TwoValue_EOA : CoolMin_TwoValue;
                        break;
                }
                return getTempModeValue(value);
            }
        }
        /// <summary>冷房温度範囲(Max 共存)</summary>
        public static int TwoValue_Cool_Max
        {
            get
            {
                decimal value;
                switch (AppSettings.CountrySetting)
                {
                    case AppSettings.Country.JA:
                        value = CoolMax_TwoValue_JP;
                        break;
                    default:
                        value = (IsEOA) ? CoolMax_TwoValue_EOA : CoolMax_TwoValue;
                        break;
                }
                return getTempModeValue(value);
            }
        }
        /// <summary>暖房温度範囲(Min 共存)</summary>
        public static int TwoValue_Heat_Min
        {
            get
            {
                decimal value;
                switch (AppSettings.CountrySetting)
                {
                    case AppSettings.Country.JA:
                        value = HeatMin_TwoValue_JP;
                        break;
                    default:
                        value = (IsEOA) ? HeatMin_TwoValue_EOA : HeatMin_TwoValue;
                        break;
                }
                return getTempModeValue(value);
            }
        }
        /// <summary>暖房温度範囲(Max 共存)</summary>
        public static int TwoValue_Heat_Max
        {
            get
            {
                decimal value;
                switch (AppSettings.CountrySetting)
                {
                    case AppSettings.Country.JA:
                        value = HeatMax_TwoValue_JP;
                        break;
                    default:
                        value = (IsEOA) ? HeatMax_TwoValue_EOA : HeatMax_TwoValue;
                        break;
                }
                return getTempModeValue(value);
            }
        }

        /// <summary>シングル温度範囲(Min)</summary>
        public static int OneValue_Min
        {
            get
            {
                decimal value;
                switch (AppSettings.CountrySetting)
                {
                    case AppSettings.Country.JA:
                        value = OneValueMin_JP;
                        break;
                    default:
                        value = (IsEOA) ? OneValueMin_EOA : OneValueMin;
                        break;
                }
                return getTempModeValue(value);
            }
        }
        /// <summary>シングル温度範囲(Max)</summary>
        public static int OneValue_Max
        {
            get
            {
                decimal value;
                switch (AppSettings.CountrySetting)
                {
                    case AppSettings.Country.JA:
                        value = OneValueMax_JP;
                        break;
                    default:
                        value = (IsEOA) ? OneValueMax_EOA : OneValueMax;
                        break;
                }
                return getTempModeValue(value);
            }
        }

        /// <summary>冷房設定温度初期値(共存)</summary>
        public static int TwoValue_Cool_Default
        {
            get {

                // Defaults are fixed Celsius values independent of country and EOA. In Fahrenheit
                // mode the table turns 24 into 75 and 19 into 67.
                int value = (int)tempDefault.Cool;
                return getTempModeValue(value);
            }
        }

        /// <summary>暖房設定温度初期値(共存)</summary>
        public static int TwoValue_Heat_Default
        {
            get {
                int value = (int)tempDefault.Heat;
                return getTempModeValue(value);
            }
        }

        /// <summary>シングル設定温度初期値</summary>
        public static int OneValue_Default
        {
            get {
                int value = (int)tempDefault.OneValue;
                return getTempModeValue(value);
            }
        }
        #endregion

        #region 温度調整
        /// <summary>
        /// 摂氏→華氏変換
        /// </summary>
        public static decimal CtoF(decimal c)
        {
            // Exact conversion: it scales by 1.8 through CtoFOffset and adds the 32 offset, so 25
            // becomes 77.0.
            return CtoFOffset(c) + 32.0M;
        }
        public static decimal CtoFOffset(decimal c)
        {
            // Scaling without the 32 offset converts a temperature difference rather than a
            // reading; for example, a 1.5 Celsius span becomes 2.70 Fahrenheit.
            return c * (1.8M);
        }

        /// <summary>
        /// 華氏→摂氏変換
        /// </summary>
        public static decimal FtoC(decimal f)
        {
            // Exact inverse of CtoF. Decimal division can yield long fractions (75 gives
            // 23.888...), so callers must round if they need setpoint steps.
            return (f - 32.0M) / (1.8M);
        }
        public static decimal FtoCOffset(decimal f)
        {
            // Difference counterpart of FtoC, without the 32 offset.
            return f / (1.8M);
        }

        /// <summary>
        /// 摂氏→華氏変換（テーブル比較）
        /// </summary>
        public static int CtoF_ByTable(decimal value)
        {
            // Rounds to the nearest half degree before the lookup, so 24.3 becomes 24.5 and
            // returns 76. Input that rounds below 4.5 or above 90 has no key, and the dictionary
            // indexer throws KeyNotFoundException.
            return m_tbl_Temp[Temperature.ConvTempTableValue(value)];
        }

        /// <summary>
        /// 華氏→摂氏変換（テーブル比較）
        /// </summary>
        public static decimal FtoC_ByTable(int value)
        {
            // Returns the first Celsius key whose Fahrenheit value matches. For values shared by
            // two keys (46 belongs to both 7.5 and 8), which key is returned depends on the
            // dictionary's enumeration order. A value with no entry, such as any below 40 or above
            // 194, makes First throw InvalidOperationException.
            return m_tbl_Temp.First(v => v.Value == value).Key;
        }


        /// <summary>
        /// 摂氏を0.5刻みに丸めて返す。
        /// </summary>
        public static decimal ConvTempTableValue(decimal value)
        {
            // Math.Round on decimal rounds halves to even by default. After doubling, 24.25 (48.5)
            // goes to 48 and returns 24.0, while 24.75 (49.5) goes to 50 and returns 25.0.
            return System.Math.Round(value * 2M) / 2M;
        }

        /// <summary>
        /// 整数の摂氏を返す
        /// </summary>
        public static int ConvIntegerTempC(decimal value)
        {
            // Truncation drops any fraction, so 24.5 becomes 24 and 17.9 becomes 17.
            int result = (int)System.Math.Truncate(value);

            //テーブルの最小値を下回る場合は切り上げる
            if (result < m_tbl_Temp.Keys.Min())
            {
                // Only results under the table minimum 4.5 are raised. The lowest constant, 4.5,
                // truncates to 4, which would fall below the table, so it is rounded up to 5
                // instead.
                result = (int)Math.Ceiling(value);
            }
            return result;
        }

        /// <summary>
        /// 単位文字列取得
        /// </summary>
        public static string GetTempUnitString()
        {
            // Any unit setting other than F falls back to the Celsius unit string.
            switch (AppSettings.TempUnitSettting)
            {
                case AppSettings.TempUnit.F:
                    return Resources_Etc.Unit_TempF;
                default:
                    return Resources_Etc.Unit_TempC;
            }
        }

        /// <summary>
        /// デッドバンド取得
        /// ※引数：切りあげ有無
        /// </summary>
        public static decimal GetDeadBandValue(bool isCeiling)
        {
            decimal result;
            switch (AppSettings.TempUnitSettting)
            {
                case AppSettings.TempUnit.F:
                    result = DEADBAND_F;
                    break;
                default:
                    // With isCeiling set, the Celsius deadband 1.5 becomes 2. The Fahrenheit
                    // deadband 3 is already whole and ignores the flag.
                    result = (isCeiling) ? Math.Ceiling(DEADBAND_C) : DEADBAND_C;
                    break;
            }
            return result;
        }



        #region 共通関数

        /// <summary>
        /// 温度種別に合わせた数値返却
        /// </summary>
        private static int getTempModeValue(decimal value)
        {
            // Selects the integer form of a Celsius value for the active unit: the half-degree
            // table in Fahrenheit mode, whole-degree truncation in Celsius mode. The table path
            // throws for values outside 4.5 to 90, so every constant passed here must lie in that
            // span.
            if (AppSettings.TempUnitSettting == AppSettings.TempUnit.F){
                //華氏の場合
                return Temperature.CtoF_ByTable(value);
            }
            else {
                //整数値を返す
                return Temperature.ConvIntegerTempC(value);            
            }
        }

        /// <summary>
        /// 設定温度変換表示用オフセット値計算
        /// </summary>
        public static decimal CtoDispValueOffset(decimal value)
        {
            // The value is first snapped to half degrees, so 1.3 becomes 1.5, which turns into 3.0
            // in Fahrenheit mode; in Celsius mode the snapped value is returned as is.
            value = Temperature.ConvTempTableValue(value);
            if(AppSettings.TempUnitSettting == AppSettings.TempUnit.F){
                return Temperature.CtoFOffset_About(value);
            }else{
                return value;
            }
        }

        /// <summary>
        /// 表示値からオフセット値計算
        /// </summary>
        public static decimal DispValuetoCOffset(decimal value)
        {
            if (AppSettings.TempUnitSettting == AppSettings.TempUnit.F)
            {
                // Unlike CtoDispValueOffset, no rounding is applied here. A displayed Fahrenheit
                // offset of 3 returns 1.5, and an odd value such as 5 returns 2.5.
                return Temperature.FtoCOffset_About(value);
            }
            else
            {
                return value;
            }
        }

        /// <summary>
        /// 摂氏→華氏変換 室内機の設定温度刻みに合わせた概算
        /// </summary>
        public static decimal CtoFOffset_About(decimal c)
        {
            // Uses a factor of 2 instead of 1.8, so one table step of 0.5 Celsius maps to exactly
            // 1 Fahrenheit. For example, 1.5 gives 3.0, the same figure as DEADBAND_F, whereas
            // CtoFOffset gives 2.70.
            return c * (2.0M);
        }

        /// <summary>
        /// 華氏→摂氏変換 室内機の設定温度刻みに合わせた概算
        /// </summary>
        public static decimal FtoCOffset_About(decimal f)
        {
            // Halves the value, exactly reversing CtoFOffset_About.
            return f / (2.0M);
        }
        #endregion 

        #endregion 温度関連
    }
}
