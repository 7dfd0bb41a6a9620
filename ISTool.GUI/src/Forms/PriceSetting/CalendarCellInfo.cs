using System;
using static ISTool.GUI.FormData.PriceSettingData;


namespace ISTool.GUI.Forms.PriceSetting
{
    /// <summary>
    /// カレンダーセル情報クラス
    /// </summary>
    public class CalendarCellInfo
    {
        /// <summary>
        /// 表示日を取得または設定します。
        /// </summary>
        public int Day
        {
            // Day, DayOfWeek, Enabled, X and Y are fixed at construction, and only Pattern can
            // change afterwards. With the parameterless constructor they stay at 0, Sunday and
            // false.
            get;
            private set;
        }

        /// <summary>
        /// 曜日を取得または設定します。
        /// </summary>
        public DayOfWeek DayOfWeek
        {
            get;
            private set;
        }

        /// <summary>
        /// 有効性を取得または設定します。
        /// </summary>
        public bool Enabled
        {
            get;
            private set;
        }

        /// <summary>
        /// X座標を取得または設定します。
        /// </summary>
        public int X
        {
            get;
            private set;
        }

        /// <summary>
        /// Y座標を取得または設定します。
        /// </summary>
        public int Y
        {
            get;
            private set;
        }

        /// <summary>
        /// 設定パタンを取得または設定します。
        /// </summary>
        public CorePatternList Pattern
        {
            get;
            set;
        }

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public CalendarCellInfo()
        {
            // Both constructors start with no pattern assigned, because the full constructor
            // chains here.
            Pattern = CorePatternList.None;
        }

        /// <summary>
        /// すべてのパラメータを明示的に指定して、インスタンスを初期化します。
        /// </summary>
        /// <param name="day">表示日</param>
        /// <param name="dayOfWeek">曜日</param>
        /// <param name="enabled">有効性</param>
        /// <param name="xPos">X座標</param>
        /// <param name="yPos">Y座標</param>
        public CalendarCellInfo(int day, DayOfWeek dayOfWeek, bool enabled, int xPos, int yPos)
            : this()
        {
            // this() has already run, so Pattern is None here.
            Day = day;
            DayOfWeek = dayOfWeek;
            Enabled = enabled;
            X = xPos;
            Y = yPos;
        }
    }
}
