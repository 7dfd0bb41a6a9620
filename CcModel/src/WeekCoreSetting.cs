/*
 * Describes the weekly core-time schedule as two per-weekday tables, one for the normal period and
 * one for the seasonal period, plus an optional seasonal date range. The range changes only
 * through SetEnableSeasonalPeriod and SetDisableSeasonalPeriod, which set all five period fields
 * together. Disabling resets the month and day values to zero. Both tables are filled for every
 * CoreWeekday value at construction, so the indexer finds every defined weekday.
 */
using System;
using System.Collections.Generic;

namespace CcModel
{
    /// <summary>
    /// 週間スケジュール コア時間情報
    /// </summary>
    [System.Serializable]
    public class WeekCoreSetting
    {
        #region Property

        /// <summary>
        /// 期間設定(期間あり/期間なし)
        /// </summary>
        public bool EnableSeasonalPeriod { get; private set; }

        /// <summary>
        /// 期間設定(自月)
        /// </summary>
        public int StartMonth { get; private set; }

        /// <summary>
        /// 期間設定(自日)
        /// </summary>
        public int StartDay { get; private set; }

        /// <summary>
        /// 期間設定(至月)
        /// </summary>
        public int EndMonth { get; private set; }

        /// <summary>
        /// 期間設定(至日)
        /// </summary>
        public int EndDay { get; private set; }

        /// <summary>
        /// 通常期間のコア時間情報
        /// </summary>
        public WeekCoreTimeSetting NormalCoreTimeSetting { get; private set; }

        /// <summary>
        /// 季節設定期間のコア時間情報
        /// </summary>
        public WeekCoreTimeSetting SeasonalCoreTimeSetting { get; private set; }

        #endregion

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public WeekCoreSetting()
        {
            // Both tables are created before the period is reset and are never reassigned, so
            // neither property is null after construction.
            NormalCoreTimeSetting = new WeekCoreTimeSetting();
            SeasonalCoreTimeSetting = new WeekCoreTimeSetting();
            SetDisableSeasonalPeriod();
        }

        /// <summary>
        /// 期間なしに設定する
        /// </summary>
        public void SetDisableSeasonalPeriod()
        {
            EnableSeasonalPeriod = false;
            StartMonth = 0;
            StartDay = 0;
            EndMonth = 0;
            EndDay = 0;
        }

        /// <summary>
        /// 期間ありに設定する
        /// </summary>
        /// <param name="startMonth">開始月</param>
        /// <param name="startDay">開始日</param>
        /// <param name="endMonth">終了月</param>
        /// <param name="endDay">終了日</param>
        public void SetEnableSeasonalPeriod(int startMonth, int startDay, int endMonth, int endDay)
        {
            // Values are stored exactly as given with no range check; a start of 12/1 and an end
            // of 2/28, for example, are kept as they are.
            EnableSeasonalPeriod = true;
            StartMonth = startMonth;
            StartDay = startDay;
            EndMonth = endMonth;
            EndDay = endDay;
        }

        /// <summary>
        /// 週間コア時間情報本体
        /// </summary>
        [System.Serializable]
        public class WeekCoreTimeSetting
        {
            /// <summary>
            /// 曜日別にコア時間情報を保持
            /// </summary>
            private Dictionary<CoreWeekday, CoreTimeMasterSetting> m_settings = new Dictionary<CoreWeekday, CoreTimeMasterSetting>();

            internal WeekCoreTimeSetting()
            {
                // Adds one entry for each defined CoreWeekday value, each a new
                // CoreTimeMasterSetting.
                foreach (CoreWeekday weekday in Enum.GetValues(typeof(CoreWeekday)))
                {
                    m_settings[weekday] = new CoreTimeMasterSetting();
                }
            }

            /// <summary>
            /// 指定した曜日のコア時間情報を返却する
            /// </summary>
            /// <param name="weekday">曜日</param>
            /// <returns>コア時間情報</returns>
            public CoreTimeMasterSetting this[CoreWeekday weekday]
            {
                // A CoreWeekday value that is not defined in the enum throws KeyNotFoundException.
                get { return m_settings[weekday]; }
            }
        }
    }
}
