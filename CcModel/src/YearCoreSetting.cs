/*
 * Describes the yearly core-time schedule in two parts. The first is a sorted set of dated
 * entries, each tagged with a CorePattern. The second is a table holding one CoreTimeMasterSetting
 * per pattern. Both parts are created once in the constructor and never replaced. YearCoreDate
 * sorts by year, month and day only, so the set holds at most one entry per calendar day, whatever
 * its pattern.
 */
using System;
using System.Collections.Generic;

namespace CcModel
{
    /// <summary>
    /// 年間スケジュール コア時間情報
    /// </summary>
    [System.Serializable]
    public class YearCoreSetting
    {
        #region Property

        /// <summary>
        /// 年月日情報
        /// </summary>
        public YearCoreDateSetting DateSetting { get; private set; }

        /// <summary>
        /// コア時間情報
        /// </summary>
        public YearCoreTimeSetting CoreTimeSetting { get; private set; }

        #endregion

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public YearCoreSetting()
        {
            DateSetting = new YearCoreDateSetting();
            CoreTimeSetting = new YearCoreTimeSetting();
        }

        /// <summary>
        /// 年間スケジュールの年月日情報本体
        /// </summary>
        [System.Serializable]
        public class YearCoreDateSetting
        {
            #region Property

            /// <summary>
            /// 年月日情報
            /// </summary>
            public IEnumerable<YearCoreDate> Settings
            {
                // Enumerates in date order, because the set sorts with YearCoreDate.CompareTo.
                get { return m_settings; }
            }

            #endregion

            /// <summary>
            /// 年月日情報
            /// </summary>
            private SortedSet<YearCoreDate> m_settings = new SortedSet<YearCoreDate>();

            public YearCoreDateSetting()
            {
            }

            /// <summary>
            /// 年月日情報を追加する
            /// </summary>
            /// <param name="pattern">パターン番号</param>
            /// <param name="year">年</param>
            /// <param name="month">月</param>
            /// <param name="day">日</param>
            /// <returns>情報を追加できた場合はインスタンス、失敗した場合はnull</returns>
            public YearCoreDate Add(CorePattern pattern, int year, int month, int day)
            {
                YearCoreDate d = new YearCoreDate(pattern, year, month, day);

                // SortedSet uses CompareTo, which ignores Pattern. Adding a year, month and day
                // already present therefore returns null even with a different pattern, and the
                // stored entry keeps its old pattern.
                if (!m_settings.Add(d))
                {
                    return null;
                }

                return d;
            }

            /// <summary>
            /// 年月日情報を全削除する
            /// </summary>
            public void RemoveAll()
            {
                // Clears the dates only; the per-pattern core-time table is not touched.
                m_settings.Clear();
            }
        }

        /// <summary>
        /// Year, month and day are fixed after construction. Pattern can still be changed, and
        /// changing it does not move the entry within the sorted set.
        /// </summary>
        [System.Serializable]
        public class YearCoreDate : IComparable<YearCoreDate>, IEquatable<YearCoreDate>
        {
            #region Property

            /// <summary>
            /// 年
            /// </summary>
            public int Year { get; private set; }

            /// <summary>
            /// 月
            /// </summary>
            public int Month { get; private set; }

            /// <summary>
            /// 日
            /// </summary>
            public int Day { get; private set; }

            /// <summary>
            /// パターン
            /// </summary>
            public CorePattern Pattern { get; set; }

            #endregion

            /// <summary>
            /// コンストラクタ
            /// </summary>
            /// <param name="pattern">パターン番号</param>
            /// <param name="year">年</param>
            /// <param name="month">月</param>
            /// <param name="day">日</param>
            public YearCoreDate(CorePattern pattern, int year, int month, int day)
            {
                Pattern = pattern;
                Year = year;
                Month = month;
                Day = day;
            }

            /// <summary>
            /// CompareTo
            /// </summary>
            /// <param name="other">比較対象のインスタンス</param>
            /// <returns>年月日と時系列を比較して結果を返す</returns>
            public int CompareTo(YearCoreDate other)
            {
                // Compares year, then month, then day by subtraction; month 3 against month 11 in
                // the same year gives -8, so the first entry sorts earlier.
                if (this.Year != other.Year)
                {
                    return this.Year - other.Year;
                }

                if (this.Month != other.Month)
                {
                    return this.Month - other.Month;
                }

                return (this.Day - other.Day);
            }

            /// <summary>
            /// Equals
            /// </summary>
            /// <param name="other">比較対象のインスタンス</param>
            /// <returns>等しい場合：true、等しくない場合：false</returns>
            public bool Equals(YearCoreDate other)
            {
                if (!Year.Equals(other.Year))
                {
                    return false;
                }
                if (!Month.Equals(other.Month))
                {
                    return false;
                }
                if (!Day.Equals(other.Day))
                {
                    return false;
                }
                // Unlike CompareTo, Equals also requires the same Pattern, so two entries for one
                // day with different patterns are not equal.
                if (!Pattern.Equals(other.Pattern))
                {
                    return false;
                }

                return true;
            }
        }

        /// <summary>
        /// 年間スケジュールのコア時間情報本体
        /// </summary>
        [System.Serializable]
        public class YearCoreTimeSetting
        {
            /// <summary>
            /// パターン別にコア時間情報を保持
            /// </summary>
            private Dictionary<CorePattern, CoreTimeMasterSetting> m_settings = new Dictionary<CorePattern, CoreTimeMasterSetting>();

            public YearCoreTimeSetting()
            {
                // Creates one entry for every CorePattern value, so the indexer finds any defined
                // pattern.
                foreach (CorePattern pattern in Enum.GetValues(typeof(CorePattern)))
                {
                    m_settings[pattern] = new CoreTimeMasterSetting();
                }
            }

            /// <summary>
            /// 指定したパターンのコア時間情報を返却する
            /// </summary>
            /// <param name="pattern">パターン</param>
            /// <returns>コア時間情報</returns>
            public CoreTimeMasterSetting this[CorePattern pattern]
            {
                // Throws KeyNotFoundException for a value outside the CorePattern enum.
                get { return m_settings[pattern]; }
            }
        }
    }
}
