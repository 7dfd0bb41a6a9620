/*
 * Holds an editable copy of one CC's charge settings for a form: the account period, the seasonal
 * period, the weekly peak/core times for normal and seasonal periods, the dated yearly core days,
 * and the yearly core-time patterns. LoadFromModel finds the CC in the shared CcData and copies
 * its values into these properties and the nested list classes, turning model enums into display
 * enums through the static tables. SaveToModel writes them back in the same shape, and
 * IsDataChanged builds a second copy from the model and compares the two. LoadFromModel must run
 * first, because it sets the CC reference that the save and compare paths use.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace ISTool.GUI.FormData
{
    /// <summary> 価格設定 GUIデータ
    /// </summary>
    public class PriceSettingData
    {
        // 内部データ参照
        CcModel.CcData DataModel;
        /// <summary>
        /// The CC found by LoadFromModel; SaveToModel writes into it and IsDataChanged reads its
        /// ID, so both depend on a prior load.
        /// </summary>
        CcModel.CC ccData;

        // 指定日の有効な最小値
        public const int MIN_SPECIFIED_DAY = 1;

        // 指定日の有効な最大値
        public const int MAX_SPECIFIED_DAY = 28;

        // 年指定ピーク・コアタイムパターンの最大設定個数
        public const int MAX_PATTERN_NUM = 50;

        // 季節期間の有無フラグ
        public bool EnableSeasonalPeriod { get; set; }

        // 季節期間設定の開始月（1～12）
        public int StartMonth { get; set; }

        // 季節期間設定の開始日（1～28）
        public int StartDay { get; set; }

        // 季節期間設定の終了月（1～12）
        public int EndMonth { get; set; }

        // 季節期間設定の終了日（1～28）
        public int EndDay { get; set; }

        // アカウント期間
        public AccountDayKindList AccountDayKind { get; set; }

        // アカウント発行日（アカウント期間が指定日の場合有効）
        public int AccountDay { get; set; }

        // 通常期間週間ピーク・コアタイム設定
        public CoreTimeSettingTypedList<CoreWeekdayList> WeeklyNormalCoreTimeSetting { get; set; }

        // 季節期間週間ピーク・コアタイム設定
        public CoreTimeSettingTypedList<CoreWeekdayList> WeeklySeasonalCoreTimeSetting { get; set; }

        // 年ピーク・コアタイム日設定
        public CoreDateSettingList YearCoreDateList { get; set; }

        // 年ピーク・コアタイムパターン設定
        public CoreTimeSettingTypedList<CorePatternList> YearlyCoreTimeSetting { get; set; }

        /// <summary> 現在日付のロード
        /// </summary>
        public DateTime DateLoaded { get; private set; }

        #region T→TL変換テーブル

        // アカウント期間設定
        static  Dictionary<AccountDayKindList, CcModel.AccountKind> m_tbl_AccountDayKind = new Dictionary<AccountDayKindList, CcModel.AccountKind>()
        {
                 { AccountDayKindList.EndOfMonth,       CcModel.AccountKind.EndOfMonth },
                 { AccountDayKindList.SpecifiedDay,     CcModel.AccountKind.SpecifiedDay },
        };

        // ピーク・コアタイム変更種別
        static  Dictionary<CoreTimeKindList, CcModel.CoreTimeKind> m_tbl_CoreTimeKind = new Dictionary<CoreTimeKindList, CcModel.CoreTimeKind>()
        {
                 { CoreTimeKindList.Pattern1,           CcModel.CoreTimeKind.Kind1 },
                 { CoreTimeKindList.Pattern2,           CcModel.CoreTimeKind.Kind2 },
                 { CoreTimeKindList.Pattern3,           CcModel.CoreTimeKind.Kind3 },
                 { CoreTimeKindList.Pattern4,           CcModel.CoreTimeKind.Kind4 },
                 { CoreTimeKindList.Pattern5,           CcModel.CoreTimeKind.Kind5 },
        };

        // 週間ピーク・コアタイム曜日設定
        static  Dictionary<CoreWeekdayList, CcModel.CoreWeekday> m_tbl_CoreWeekday = new Dictionary<CoreWeekdayList, CcModel.CoreWeekday>()
        {
                 { CoreWeekdayList.Monday,   CcModel.CoreWeekday.Monday },
                 { CoreWeekdayList.Tuesday,  CcModel.CoreWeekday.Tuesday },
                 { CoreWeekdayList.Wednesday,CcModel.CoreWeekday.Wednesday },
                 { CoreWeekdayList.Thursday, CcModel.CoreWeekday.Thursday },
                 { CoreWeekdayList.Friday,   CcModel.CoreWeekday.Friday },
                 { CoreWeekdayList.Saturday, CcModel.CoreWeekday.Saturday },
                 { CoreWeekdayList.Sunday,   CcModel.CoreWeekday.Sunday },
        };

        // 年ピーク・コアタイムパターン
        static  Dictionary<CorePatternList, CcModel.CorePattern> m_tbl_CorePattern = new Dictionary<CorePatternList, CcModel.CorePattern>()
        {
                 { CorePatternList.PatternA,           CcModel.CorePattern.A },
                 { CorePatternList.PatternB,           CcModel.CorePattern.B },
                 { CorePatternList.PatternC,           CcModel.CorePattern.C },
                 { CorePatternList.PatternD,           CcModel.CorePattern.D },
                 { CorePatternList.PatternE,           CcModel.CorePattern.E },
        };
        #endregion

        /// <summary> アカウント期間設定変換
        /// </summary>
        AccountDayKindList toForm_AccountKind(
            CcModel.AccountKind value
        )
        {
            // Reverse lookup by linear search over the table's values; First throws
            // InvalidOperationException if no entry maps to the given model value.
            return m_tbl_AccountDayKind.Where(v => v.Value == value).First().Key;
        }

        /// <summary> ピーク・コアタイム変更種別の変換
        /// </summary>
        public static CoreTimeKindList toForm_CoreTimeKind(
            CcModel.CoreTimeKind    value
        )
        {
            // Same reverse search as the account kind; a model kind with no table entry makes
            // First throw instead of returning None.
            return m_tbl_CoreTimeKind.Where(v => v.Value == value).First().Key;
        }

        /// <summary> 週間ピーク・コアタイム曜日設定変換
        /// </summary>
        public static CoreWeekdayList toForm_CoreWeekday(
            CcModel.CoreWeekday value
        )
        {
            // All seven weekdays are in the table, so any weekday the model defines among them
            // maps back to its display value.
            return m_tbl_CoreWeekday.Where(v => v.Value == value).First().Key;
        }

        /// <summary> 年ピーク・コアタイムパターン設定変換
        /// </summary>
        public static CorePatternList toForm_CorePattern(
            CcModel.CorePattern value
        )
        {
            // A model pattern outside A–E has no entry and makes First throw.
            return m_tbl_CorePattern.Where(v => v.Value == value).First().Key;
        }

        /// <summary> アカウント期間設定変換
        /// </summary>
        CcModel.AccountKind toModel_AccountKind(
            AccountDayKindList value
        )
        {
            // Direct dictionary index, so a value missing from the table throws
            // KeyNotFoundException.
            return m_tbl_AccountDayKind[value];
        }

        /// <summary> ピーク・コアタイム変更種別の変換
        /// </summary>
        public static CcModel.CoreTimeKind toModel_CoreTimeKind(
            CoreTimeKindList    value
        )
        {
            // CoreTimeKindList.None (-1) is not a key, so passing None throws KeyNotFoundException
            // here.
            return m_tbl_CoreTimeKind[value];
        }
        /// <summary> 週間ピーク・コアタイム曜日設定変換
        /// </summary>
        public static CcModel.CoreWeekday toModel_CoreWeekday(
            CoreWeekdayList value
        )
        {
            // Every CoreWeekdayList value is a key, so this lookup succeeds for all defined
            // weekdays.
            return m_tbl_CoreWeekday[value];
        }

        /// <summary> 年ピーク・コアタイムパターン設定変換
        /// </summary>
        public static bool toModel_CorePattern(
            CorePatternList         value,
            out CcModel.CorePattern pattern
        )
        {
            // Unlike the other model conversions this one does not throw; for CorePatternList.None
            // it returns false, and callers use that to skip the entry.
            return  m_tbl_CorePattern.TryGetValue(value, out pattern);
        }
        /// <summary> コンストラクタ
        /// </summary>
        public PriceSettingData(
            CcModel.CcData      data,
            DateTime            dateLoaded
        )
        {
            // Kept so LoadFromModel can look up the CC and IsDataChanged can reload an unmodified
            // copy from the same model.
            DataModel = data;

            // The lists start empty and are filled by LoadFromModel; each typed list picks its
            // weekly or yearly mode from its type argument in its own constructor.
            WeeklyNormalCoreTimeSetting = new CoreTimeSettingTypedList<CoreWeekdayList>();
            WeeklySeasonalCoreTimeSetting = new CoreTimeSettingTypedList<CoreWeekdayList>();
            YearCoreDateList = new CoreDateSettingList();
            YearlyCoreTimeSetting = new CoreTimeSettingTypedList<CorePatternList>();
            // Fixed for the object's lifetime and passed to both load and save of the dated list,
            // so the same date window filters in both directions.
            DateLoaded = dateLoaded;
        }

        /// <summary> 内部データのロード
        /// </summary>
        public void LoadFromModel(
            CcModel.CcID        ccNo
        )
        {
            // CC情報を取得
            ccData = DataModel.FindCC(ccNo);

            // アカウント期間
            AccountDayKind = toForm_AccountKind(ccData.Charge.AccountDayKind);
            // Copied whatever the account kind is, so the day value survives a switch to end of
            // month and back.
            AccountDay = ccData.Charge.AccountDay;

            // 週間ピーク・コアタイム設定 を取得
            var weekSetting = ccData.Charge.CoreSetting.WeekSetting;
            // The start and end fields are copied even when the seasonal period is disabled, so
            // they keep their model values for display.
            EnableSeasonalPeriod = weekSetting.EnableSeasonalPeriod;
            StartMonth = weekSetting.StartMonth;
            StartDay = weekSetting.StartDay;
            EndMonth = weekSetting.EndMonth;
            EndDay = weekSetting.EndDay;
            // The weekly lists are rebuilt with one entry per weekday from the model's per-weekday
            // settings.
            WeeklyNormalCoreTimeSetting.LoadFromModel(weekSetting.NormalCoreTimeSetting);
            WeeklySeasonalCoreTimeSetting.LoadFromModel(weekSetting.SeasonalCoreTimeSetting);

            // 年ピーク・コアタイム設定 を取得
            var yearSetting = ccData.Charge.CoreSetting.YearSetting;

            // Only dates after the load moment and within the 24-month window are loaded; other
            // dates in the model are left out of this copy.
            YearCoreDateList.LoadFromModel(DateLoaded, yearSetting.DateSetting.Settings);
            YearlyCoreTimeSetting.LoadFromModel(yearSetting.CoreTimeSetting);
        }

        /// <summary> 内部データのセーブ
        /// </summary>
        public void SaveToModel()
        {
            // Throws if AccountDayKind holds a value not in the conversion table.
            ccData.Charge.AccountDayKind = toModel_AccountKind(AccountDayKind);
            ccData.Charge.AccountDay = AccountDay;

            // 週間ピーク・コアタイム設定 を取得
            var weekSetting = ccData.Charge.CoreSetting.WeekSetting;
            // 季節期間
            if( EnableSeasonalPeriod )
            {
                // The four start and end values go to the model only when the period is enabled.
                weekSetting.SetEnableSeasonalPeriod( StartMonth, StartDay, EndMonth, EndDay );
            }
            else
            {
                // When disabled, the start and end fields on this object are not passed to the
                // model.
                weekSetting.SetDisableSeasonalPeriod();
            }
            // Requires every weekday key to be present in the typed list, as LoadFromModel or
            // CopyFrom leaves it.
            WeeklyNormalCoreTimeSetting.SaveToModel(weekSetting.NormalCoreTimeSetting);
            WeeklySeasonalCoreTimeSetting.SaveToModel(weekSetting.SeasonalCoreTimeSetting);

            // 年ピーク・コアタイム設定 を取得
            var yearSetting = ccData.Charge.CoreSetting.YearSetting;
            {
                var dateSetting = yearSetting.DateSetting;
                // The model's date list is emptied and refilled; entries with pattern None or a
                // date outside the window are not written.
                YearCoreDateList.SaveToModel( DateLoaded, dateSetting );
            }
            // Writes only the five patterns that convert; the None key is never present in the
            // typed list.
            YearlyCoreTimeSetting.SaveToModel(yearSetting.CoreTimeSetting);
        }

        /// <summary> ピーク・コア設定の変更を検知
        /// </summary>
        public bool IsDataChanged()
        {
            // Uses the same model and load date, so the reloaded copy applies the same date filter
            // as this one and the comparison is like for like.
            var orgData = new PriceSettingData( DataModel, DateLoaded );
            // Reloads by the current CC's ID, which needs a prior LoadFromModel on this object.
            orgData.LoadFromModel( ccData.ID );

            // Compare returns true when everything matches, so it is negated to report a change.
            return !Compare( orgData );
        }

        /// <summary> 比較
        /// 
        /// <remarks>
        /// WeeklyNormalCoreTimeSetting       ,
        /// WeeklySeasonalCoreTimeSetting     ,
        /// YearCoreDateList                  ,
        /// YearlyCoreTimeSetting             をチェック
        /// </remarks>
        /// </summary>
        bool Compare(
            PriceSettingData    orgData
        )
        {
            // The scalar fields are compared before the lists, so the cheaper checks fail first.
            if( !AccountDayKind.Equals( orgData.AccountDayKind )) return false;
            if (!AccountDay.Equals(orgData.AccountDay)) return false;
            if (!EnableSeasonalPeriod.Equals(orgData.EnableSeasonalPeriod)) return false;
            if (!StartMonth.Equals(orgData.StartMonth)) return false;
            if (!StartDay.Equals(orgData.StartDay)) return false;
            if (!EndMonth.Equals(orgData.EndMonth)) return false;
            if (!EndDay.Equals(orgData.EndDay)) return false;

            // Each typed comparison indexes the original by this object's keys, which holds
            // because both sides were filled by LoadFromModel for the same types.
            if (!WeeklyNormalCoreTimeSetting.Compare(orgData.WeeklyNormalCoreTimeSetting)) return false;
            if (!WeeklySeasonalCoreTimeSetting.Compare(orgData.WeeklySeasonalCoreTimeSetting)) return false;
            if (!YearCoreDateList.Compare(orgData.YearCoreDateList)) return false;
            if (!YearlyCoreTimeSetting.Compare(orgData.YearlyCoreTimeSetting)) return false;

            return true;
        }

        /// <summary> ピーク・コアタイム情報
        /// </summary>
        public class CoreTimeSetting
        {
            // ピーク・コアタイム変更種別
            public CoreTimeKindList TimeKind { get; set; }

            // 開始 時[0~23]
            public int StartHour { get; set; }

            // 開始 分[0~59]
            public int StartMinute { get; set; }

            // 終了 時[0~23]
            public int EndHour { get; set; }

            // 終了 分[0~59]
            public int EndMinute { get; set; }

            /// <summary>
            /// Used with object initializers; all fields keep their default values, so TimeKind
            /// starts at Pattern1 (0) and not at None.
            /// </summary>
            public CoreTimeSetting()
            {
                // nop
            }
            /// <summary>
            /// Builds a new element so a copied list does not share CoreTimeSetting objects with
            /// its source.
            /// </summary>
            public CoreTimeSetting(
                CoreTimeSetting    coreTimeSetting
            )
            {
                // Only TimeKind and the start time are copied, the same three fields that Equals
                // checks.
                TimeKind = coreTimeSetting.TimeKind;
                StartHour = coreTimeSetting.StartHour;
                StartMinute = coreTimeSetting.StartMinute;
            }

            /// <summary> 比較
            /// 
            /// <remarks>
            /// TimeKind          、
            /// StartHour         、
            /// StartMinute       をチェック
            /// </remarks>
            /// </summary>
            public bool Equals(
                CoreTimeSetting obj
            )
            {
                // A null argument counts as unequal rather than throwing.
                if (obj == null) return false;
                if (!TimeKind.Equals(obj.TimeKind)) return false;
                if (!StartHour.Equals(obj.StartHour)) return false;
                if (!StartMinute.Equals(obj.StartMinute)) return false;

                return true;
            }
        }

        /// <summary> ピーク・コアタイム情報リスト
        /// </summary>
        public class CoreTimeSettingList
        {
            /// <summary>
            /// Element order follows insertion or model order, and SaveToModel numbers the spans in
            /// this order.
            /// </summary>
            public List<CoreTimeSetting> CoreTimeSettings { get; set; }

            /// <summary> コンストラクタ
            /// </summary>
            public CoreTimeSettingList()
            {
                // Created here so the copy constructor, which chains to this one, can add to it
                // straight away.
                CoreTimeSettings = new List<CoreTimeSetting>();
            }
            public CoreTimeSettingList(
                CoreTimeSettingList coreTimeSettingList
            ) : this()
            {
                // Each element is copied, so editing the copy does not change the source list's
                // elements.
                foreach (var setting in coreTimeSettingList.CoreTimeSettings)
                {
                    CoreTimeSettings.Add(new CoreTimeSetting(setting));
                }
            }
            /// <summary> 内部データのロード
            /// </summary>
            public void LoadFromModel(
                IEnumerable<CcModel.CoreTimeSpan>   modelCoreTimeSpans
            )
            {
                // Cleared first, so a repeated load replaces the contents instead of appending.
                CoreTimeSettings.Clear();

                foreach (var span in modelCoreTimeSpans)
                {
                    // The model span gives only a kind and a start time, so the end hour and
                    // minute are set to 0.
                    var    setting = new CoreTimeSetting()
                    {
                        TimeKind = toForm_CoreTimeKind(span.CoreKind),
                        StartHour = span.StartHour,
                        StartMinute = span.StartMinute,
                        EndHour = 0,
                        EndMinute = 0,
                    };
                    CoreTimeSettings.Add(setting);
                }
            }

            /// <summary> 内部データのセーブ
            /// </summary>
            public void SaveToModel(
                CcModel.CoreTimeMasterSetting coreTimeMasterSetting
            )
            {
                // Sequence numbers start at 0 and follow list order; for three settings the spans
                // get 0, 1 and 2.
                int seqNo = 0;

                // The spans are added between StartConstruct and EndConstruct on the model
                // setting.
                coreTimeMasterSetting.StartConstruct();
                foreach (var setting in CoreTimeSettings)
                {
                    // toModel_CoreTimeKind throws if an element's TimeKind is None.
                    coreTimeMasterSetting.AddCoreTimeSpan(seqNo++, toModel_CoreTimeKind(setting.TimeKind)
                        , setting.StartHour, setting.StartMinute);
                }
                coreTimeMasterSetting.EndConstruct();
            }

            /// <summary> 追加
            /// </summary>
            public void AddSetting(CoreTimeSetting setting)
            {
                // Uniqueness is by start time only: a setting whose hour and minute match an
                // existing one is dropped silently, even if its TimeKind differs.
                if (CoreTimeSettings.FindIndex(
                    c => c.StartHour == setting.StartHour && c.StartMinute == setting.StartMinute
                ) < 0)
                {
                    CoreTimeSettings.Add(setting);
                }
            }

            /// <summary> 設定削除
            /// </summary>
            public void ClearSetting()
            {
                // Empties the list; SaveToModel then writes an empty span set for this key.
                CoreTimeSettings.Clear();
            }

            /// <summary> 比較
            /// </summary>
            public bool Compare(
                CoreTimeSettingList orgData
            )
            {
                // A count mismatch is an early false before any element search.
                if (CoreTimeSettings.Count != orgData.CoreTimeSettings.Count) return false;

                foreach (var setting in CoreTimeSettings)
                {
                    // Order is ignored: each element only has to find an Equals match somewhere in
                    // the original.
                    if (orgData.CoreTimeSettings.FirstOrDefault(c => c.Equals(setting)) == null)
                    {
                        return false;
                    }
                }
                return true;
            }
        }

        /// <summary> 型指定ピーク・コアタイム情報リスト
        /// </summary>
        public class CoreTimeSettingTypedList<TypePattern>
        {
            /// <summary>
            /// One CoreTimeSettingList per enum value; LoadFromModel fills seven weekday keys or
            /// five pattern keys, with None left out.
            /// </summary>
            public Dictionary<TypePattern, CoreTimeSettingList> TypedCoreTimeSettings { get; set; }

            // PatternはWeeklyかYearlyのどちらかの種別しかない、初期値は[Weekly(type)] = CoreTimeSettingListになる
            public CoreTimePatternType Pattern { get; set; }

            /// <summary> コンストラクタ
            /// </summary>
            public CoreTimeSettingTypedList()
            {
                // The dictionary starts empty, so SaveToModel and Compare need a LoadFromModel or
                // CopyFrom first.
                TypedCoreTimeSettings = new Dictionary<TypePattern, CoreTimeSettingList>();
                Pattern = CoreTimePatternType.Weekly;

                // The mode is decided once from the type argument: CorePatternList gives Yearly
                // and any other type, such as CoreWeekdayList, gives Weekly.
                if (typeof(TypePattern) == typeof(CorePatternList))
                {
                    Pattern = CoreTimePatternType.Yearly;
                }
            }

            /// <summary> コピー
            /// </summary>
            public void CopyFrom(
                CoreTimeSettingTypedList<TypePattern> coreTimeSettingTypedList
            )
            {
                // Replaces the whole contents, so keys missing from the source do not stay behind.
                TypedCoreTimeSettings.Clear();

                // to copy
                foreach (var setting in coreTimeSettingTypedList.TypedCoreTimeSettings)
                {
                    // Deep copy through the list copy constructor, so the two typed lists do not
                    // share settings.
                    TypedCoreTimeSettings.Add(setting.Key, new CoreTimeSettingList(setting.Value));
                }
            }
            /// <summary> 内部データのロード
            /// </summary>
            public void LoadFromModel<T>(
                T           coreTimeSetting 
            )
            {
                // Cleared so a reload does not hit a duplicate key in Add below.
                TypedCoreTimeSettings.Clear();
                // Enum.GetValues lists every defined value, including None for CorePatternList, so
                // the branches must cope with values that have no model counterpart.
                foreach ( TypePattern pattern in Enum.GetValues(typeof( TypePattern )))
                {
                    // The loop variable is generic, so it is made dynamic to let the conversion
                    // call bind at runtime to the overload for the concrete enum type.
                    dynamic dynamicPattern = Enum.ToObject(typeof(TypePattern), pattern);

                    var    typedCoreTimeSettings = new CoreTimeSettingList();

                    // 週平均時
                    if ( Pattern == CoreTimePatternType.Weekly
                        && (coreTimeSetting is CcModel.WeekCoreSetting.WeekCoreTimeSetting))
                    {
                        var    setting = coreTimeSetting as CcModel.WeekCoreSetting.WeekCoreTimeSetting;
                        // Every CoreWeekdayList value converts, so the weekly mode always ends up
                        // with seven keys.
                        var    weekday = toModel_CoreWeekday(dynamicPattern);

                        typedCoreTimeSettings.LoadFromModel(
                            setting[weekday].Settings
                        );
                        // A key is added only inside a branch, so if T does not match the mode,
                        // the dictionary stays empty.
                        TypedCoreTimeSettings.Add(pattern, typedCoreTimeSettings);
                    }
                    // 年指定時
                    else if ( Pattern == CoreTimePatternType.Yearly 
                            && ( coreTimeSetting is CcModel.YearCoreSetting.YearCoreTimeSetting ))
                    {
                        // The yearly branch runs only when the mode is Yearly and the argument is
                        // a year core-time setting.
                        var           setting = coreTimeSetting as CcModel.YearCoreSetting.YearCoreTimeSetting;
                        // Receives the converted pattern; TryGetValue leaves it at its default
                        // when the conversion fails.
                        CcModel.CorePattern    corePattern;

                        // 変換
                        if ( toModel_CorePattern( dynamicPattern, out corePattern))
                        {
                            // Reached only for PatternA–E; None fails the conversion above and
                            // gets no key.
                            typedCoreTimeSettings.LoadFromModel(
                                setting[corePattern].Settings
                            );
                            TypedCoreTimeSettings.Add(pattern, typedCoreTimeSettings);
                        }
                    }
                }
            }

            /// <summary> 内部データのセーブ
            /// </summary>
            public void SaveToModel<T>(
                T           coreTimeSetting 
            )
            {
                // Walks the same enum values as the load, so each value given a key on load is
                // written back.
                foreach ( TypePattern pattern in Enum.GetValues(typeof( TypePattern )))
                {
                    // Made dynamic for the same runtime overload binding as in LoadFromModel.
                    dynamic dynamicPattern = Enum.ToObject(typeof(TypePattern), pattern);

                    // 週平均時
                    if (Pattern == CoreTimePatternType.Weekly
                        && (coreTimeSetting is CcModel.WeekCoreSetting.WeekCoreTimeSetting))
                    {
                        var    setting = coreTimeSetting as CcModel.WeekCoreSetting.WeekCoreTimeSetting;
                        // Maps each display weekday to the model weekday whose slot receives the
                        // list.
                        var    weekday = toModel_CoreWeekday(dynamicPattern);

                        // Indexing throws KeyNotFoundException if this weekday was never loaded or
                        // copied in.
                        TypedCoreTimeSettings[pattern].SaveToModel(
                            setting[weekday]
                        );
                    }
                    // 年指定時
                    else if (Pattern == CoreTimePatternType.Yearly
                        && (coreTimeSetting is CcModel.YearCoreSetting.YearCoreTimeSetting))
                    {
                        var             setting = coreTimeSetting as CcModel.YearCoreSetting.YearCoreTimeSetting;
                        CcModel.CorePattern    corePattern;

                        // 変換。
                        if (toModel_CorePattern(dynamicPattern, out corePattern))
                        {
                            // Only patterns that convert reach here, matching the keys that
                            // LoadFromModel created.
                            TypedCoreTimeSettings[pattern].SaveToModel(
                                setting[corePattern]
                            );
                        }
                    }
                }
            }
            /// <summary> 比較
            /// </summary>
            public bool Compare(
                CoreTimeSettingTypedList<TypePattern> orgData
            )
            {
                // Dictionaryなので、TypedCoreTimeSettings.Countのチェック省略
                foreach (var setting in TypedCoreTimeSettings)
                {
                    // Throws KeyNotFoundException if the original lacks a key that this list has.
                    if (!setting.Value.Compare(orgData.TypedCoreTimeSettings[setting.Key]))
                    {
                        return false;
                    }
                }
                return true;
            }
        }

        /// <summary> 日付型ピーク・コアタイム情報
        /// </summary>
        public class CoreDateSetting
        {
            /// <summary>
            /// Read-only from outside, so an entry's date cannot change; AddSetting changes only
            /// the pattern of an existing date.
            /// </summary>
            public int Year { get; private set; }             // 年[2014~2099]
            public int Month { get; private set; }            // 月[1~12]
            public int Day { get; private set; }              // 日[1~31]

            /// <summary>
            /// Settable so AddSetting can switch the pattern of an existing date in place.
            /// </summary>
            public CorePatternList Pattern { get; set; }              // ピーク・コアタイムパターン種別

            /// <summary> コンストラクタ
            /// </summary>
            public CoreDateSetting(
                CorePatternList pattern,
                int year, int month, int day
            )
            {
                // No range checks here; IsValidCoreDate filters impossible or out-of-window dates
                // on load and save.
                Pattern = pattern;
                Year = year;
                Month = month;
                Day = day;
            }

            /// <summary> 比較
            /// 
            /// <remarks>
            /// Year              、
            /// Month             、
            /// Day               、
            /// Pattern           をチェック
            /// </remarks>
            /// </summary>
            public bool Equals(
                CoreDateSetting obj
            )
            {
                // Null compares as unequal, which Compare relies on through FirstOrDefault.
                if (obj == null) return false;
                if (!Year.Equals(obj.Year)) return false;
                if (!Month.Equals(obj.Month)) return false;
                if (!Day.Equals(obj.Day)) return false;
                if (!Pattern.Equals(obj.Pattern)) return false;

                return true;
            }
        }

        /// <summary> 日付型ピーク・コアタイム情報リスト
        /// </summary>
        public class CoreDateSettingList
        {
            /// <summary>
            /// At most one entry per calendar day when filled through AddSetting, and at most
            /// MAX_PATTERN_NUM new dates added that way.
            /// </summary>
            public List<CoreDateSetting> CoreDateSettings { get; set; }

            /// <summary>
            /// Used by AddSetting for the MAX_PATTERN_NUM limit.
            /// </summary>
            public  int     Count { get { return CoreDateSettings.Count; } }

            /// <summary> コンストラクタ
            /// </summary>
            public CoreDateSettingList()
            {
                CoreDateSettings = new List<CoreDateSetting>();
            }

            /// <summary> コピー
            /// </summary>
            public void CopyFrom(
                CoreDateSettingList coreDateSettingList
            )
            {
                // Clears first, then creates new CoreDateSetting objects, so later pattern edits
                // do not reach the source.
                CoreDateSettings.Clear();

                // to copy
                foreach (var setting in coreDateSettingList.CoreDateSettings)
                {
                    CoreDateSettings.Add(
                       new CoreDateSetting(
                           setting.Pattern,
                           setting.Year, setting.Month, setting.Day
                       )
                    );
                }
            }
            /// <summary> 内部データのロード
            /// </summary>
            public void LoadFromModel(
                // 現在日付
                DateTime    dateLoaded,
                // コア日付設定
                IEnumerable<CcModel.YearCoreSetting.YearCoreDate>   modelCoreDates
            )
            {
                // Cleared first, so reloading replaces the list rather than appending to it.
                CoreDateSettings.Clear();
                foreach (var date in modelCoreDates)
                {
                    // 現在（DataLoaded）時刻から、2年以上後になっている場合は無視することにした
                    if (IsValidCoreDate(dateLoaded, date.Year, date.Month, date.Day))
                    {
                        // toForm_CorePattern throws if the model date carries a pattern outside
                        // A–E.
                        CoreDateSettings.Add(
                            new CoreDateSetting(
                                toForm_CorePattern(date.Pattern),
                                date.Year, date.Month, date.Day
                            )
                        );
                    }
                }
            }

            /// <summary> 内部データのセーブ
            /// </summary>
            public void SaveToModel(
                DateTime    dateLoaded,
                CcModel.YearCoreSetting.YearCoreDateSetting  coreDateSetting
            )
            {
                // The model list is emptied before re-adding, so any date removed here, or now
                // outside the window, disappears from the model.
                coreDateSetting.RemoveAll();
                foreach (var date in CoreDateSettings)
                {
                    CcModel.CorePattern pattern;
                    // Both checks must pass: pattern None fails the conversion and a past date
                    // fails the window, and either one drops the entry.
                    if (toModel_CorePattern(date.Pattern, out pattern)
                        && IsValidCoreDate(dateLoaded, date.Year, date.Month, date.Day)
                    )
                    {
                        coreDateSetting.Add(pattern, date.Year, date.Month, date.Day);
                    }
                }
            }

            /// <summary> 設定取得
            /// </summary>
            public List<CoreDateSetting> GetData(
                int year,
                int month
            )
            {
                // FindAll returns a new list holding the same CoreDateSetting objects, so changing
                // an element's Pattern changes this list too.
                return CoreDateSettings.FindAll(
                    v => (v.Year == year) && (v.Month == month)
                );
            }

            /// <summary> 追加
            /// </summary>
            public bool AddSetting(
                 CorePatternList pattern,
                 int year,
                 int month,
                 int day
            )
            {
                // Stays false only when the date is new and the list is already full.
                bool    rsltOk = false;

                // search
                var    search = CoreDateSettings.FirstOrDefault( v => ( v.Year == year )
                                        && (v.Month == month )
                                        && (v.Day == day ) );
                // New dates are subject to the limit, while existing dates are updated even when
                // the list is full.
                if ( search == null )
                {
                    // max 50
                    if (Count < MAX_PATTERN_NUM)
                    {
                        var    setting = new CoreDateSetting(pattern, year, month, day);
                        CoreDateSettings.Add(setting);
                        rsltOk = true;
                    }
                }
                else
                {
                    // Matches on the calendar day only, so adding an existing date replaces its
                    // pattern instead of making a duplicate.
                    search.Pattern  = pattern;
                    rsltOk = true;
                }

                return rsltOk;
            }

            /// <summary> 削除
            /// </summary>
            public void RemoveSetting(
                int year,
                int month,
                int day
            )
            {
                // A date that is not present is a no-op; no error is raised.
                var setting = CoreDateSettings.FirstOrDefault(
                    v => ( v.Year == year)
                        &&(v.Month == month)
                        &&(v.Day == day )
                );
                if ( setting != null )
                {
                    CoreDateSettings.Remove( setting );
                }
            }

            /// <summary> 設定削除
            /// </summary>
            public void ClearSetting()
            {
                CoreDateSettings.Clear();
            }


            /// <summary> 比較
            /// </summary>
            public bool Compare(
                CoreDateSettingList  orgData
            )
            {
                // A count mismatch is an early false, and order does not matter in the loop below.
                if (CoreDateSettings.Count != orgData.CoreDateSettings.Count) return false;

                foreach (var setting in CoreDateSettings)
                {
                    // Each element must find an Equals match of year, month, day and pattern in
                    // the original.
                    if (orgData.CoreDateSettings.FirstOrDefault(c => c.Equals(setting)) == null)
                    {
                        return false;
                    }
                }

                return true;
            }

            /// <summary> 指定日が有効なピーク・コアタイム設定であることを判定
            /// </summary>
            bool IsValidCoreDate(
                DateTime dateLoaded,
                int coreDateYear, int coreDateMonth, int coreDateDay
            )
            {
                // A date is valid only if it is strictly after the load moment and no later than
                // the end of the month 24 months ahead.
                DateTime coreDate;

                try
                {
                    // The time 23:59:59 makes the load day itself count as after the load moment,
                    // unless the load time is exactly 23:59:59.
                    coreDate = new DateTime(coreDateYear, coreDateMonth, coreDateDay, 23, 59, 59);
                }
                catch
                {
                    // Impossible dates such as the 30th of February make the DateTime constructor
                    // throw, and they are treated as invalid.
                    return false;       // 実在しない割当不可
                }
                // The window is taken from the load date, not from the current clock.
                var    limitDate = dateLoaded.AddMonths(24);
                int    monthDays = DateTime.DaysInMonth(limitDate.Year, limitDate.Month);
                // The limit moves to the last day of the month it falls in; for a load on the
                // 15th, it is the month-end 24 months later at 23:59:59.
                limitDate = new DateTime(limitDate.Year, limitDate.Month, monthDays, 23, 59, 59);

                // Strictly after the load moment, so past dates and those equal to it are
                // rejected.
                if (DateTime.Compare(dateLoaded, coreDate) < 0)
                {
                    // Inclusive upper bound, so a date on the limit day itself is still valid.
                    if (DateTime.Compare(limitDate, coreDate) >= 0)
                    {
                        return true;                // 有効
                    }
                }
                return false;
            }
        }



        #region 列挙型　（表示用）

        // 料金アカウント開始日
        public enum AccountDayKindList
        {
            /// <summary>
            /// The order matches the account-kind table; a model kind outside it cannot be shown.
            /// </summary>
            EndOfMonth,                                    // 月末日
            SpecifiedDay,                                   // 指定日
        }

        // ピーク・コアタイム変更種別
        public enum CoreTimeKindList
        {
            /// <summary>
            /// None is not in the conversion table, so it cannot be converted to a model kind.
            /// </summary>
            None = -1,
            Pattern1,                                       // ピーク・コアタイム変更種別 パターン１
            Pattern2,                                       // ピーク・コアタイム変更種別 パターン２
            Pattern3,                                       // ピーク・コアタイム変更種別 パターン３
            Pattern4,                                       // ピーク・コアタイム変更種別 パターン４
            Pattern5,                                       // ピーク・コアタイム変更種別 パターン５
        }

        // 週間ピーク・コアタイム曜日設定
        public enum CoreWeekdayList
        {
            Monday,                                         // 月曜日
            Tuesday,                                        // 火曜日
            Wednesday,                                      // 水曜日
            Thursday,                                       // 木曜日
            Friday,                                         // 金曜日
            Saturday,                                       // 土曜日
            Sunday,                                         // 日曜日
        }

        // 年ピーク・コアタイムパターン
        public enum CorePatternList
        {
            /// <summary>
            /// None has no model counterpart; toModel_CorePattern returns false for it, and the
            /// typed list and date save skip it.
            /// </summary>
            None = -1,
            PatternA,                                       // パターンA
            PatternB,                                       // パターンB
            PatternC,                                       // パターンC
            PatternD,                                       // パターンD
            PatternE,                                       // パターンE
        }

        // ピーク・コアタイム設定種別
        public enum CoreTimePatternType
        {
            /// <summary>
            /// Chosen by the typed list's constructor from its type argument, not set by callers.
            /// </summary>
            Weekly,                                         // 週間ピーク・コアタイム設定
            Yearly,                                         // 年ピーク・コアタイム設定
        }
        #endregion
    }
}
