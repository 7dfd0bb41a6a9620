/*
 * Assigns date patterns A to E to calendar days across three consecutive months and edits the
 * core-time settings for each pattern. initialize supplies a reference date, the date-pattern list
 * and the time settings. On Load, pattern A is checked and dispData fills the calendars starting
 * at the reference month, along with the core-time control and the count label. A click on a day
 * in any calendar goes to addPattern, which maps the checked radio button to a pattern, adds or
 * removes that day in YearCoreDateList, then paints the day. The arrow buttons shift the
 * three-month window between the reference month and 24 months after it. OK writes the core-time
 * control back into YearlyCoreTimeSetting.
 */
using CcModel;
using static ISTool.GUI.FormData.PriceSettingData;
using ISTool.GUI.Resources;
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;

namespace ISTool.GUI.Forms.PriceSetting
{
    /// <summary>
    /// 年間時間帯設定画面
    /// </summary>
    public partial class dlgYearlyPriceSetting : Form
    {
        /// <summary>
        /// ラジオボタン種別
        /// </summary>
        public enum RadioPattern
        {
            /// <summary>
            /// The value order must match rdoPatterns, because addPattern builds the value by
            /// counting buttons: A is 0 and None is 5.
            /// </summary>
            A,
            B,
            C,
            D,
            E,
            None,
        }

        /// <summary>
        /// ラジオボタン変換テーブル
        /// </summary>
        private static Dictionary<RadioPattern, CorePatternList> m_tbl_DatePattern
                        = new Dictionary<RadioPattern, CorePatternList>()
        {
            //ラジオボタンパターン, コア評価指標設定ファイルパターン
            {RadioPattern.A, CorePatternList.PatternA},
            {RadioPattern.B, CorePatternList.PatternB},
            {RadioPattern.C, CorePatternList.PatternC},
            {RadioPattern.D, CorePatternList.PatternD},
            {RadioPattern.E, CorePatternList.PatternE},
        };

        /// <summary>
        /// Updated on every calendar click, and cleared by the all-clear button.
        /// </summary>
        public CoreDateSettingList YearCoreDateList { get; private set; } // 年間日付設定リスト
        public CoreTimeSettingTypedList<CorePatternList> YearlyCoreTimeSetting { get; private set; } // 年間時間帯設定

        /// <summary>
        /// Order A, B, C, D, E, None, matching RadioPattern index by index.
        /// </summary>
        public RadioButton[] rdoPatterns { get; private set; }
        /// <summary>
        /// Order left, center, right; index i shows the month i months after the left calendar.
        /// </summary>
        public uctPatternCalendar[] uctCalendars { get; private set; }

        /// <summary>
        /// ラジオボタン種別をコアパターンに変換する
        /// </summary>
        /// <param name="value"></param>
        /// <param name="corePattern"></param>
        /// <returns></returns>
        private bool toCorePattern_RadioPattern(RadioPattern value, out CorePatternList corePattern)
        {
            // Returns false for None, because the table has no entry for it, and for any value
            // outside the table; addPattern treats false as removal.
            return m_tbl_DatePattern.TryGetValue(value, out corePattern);
        }

        /// <summary>
        /// Replaced by initialize. Its year and month set the first left calendar and the
        /// navigation limits, and it is also passed to each calendar.
        /// </summary>
        private DateTime DateFormDataLoaded = DateTime.Now;

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public dlgYearlyPriceSetting()
        {
            // Must run first, because initFormSetting and the event wiring below use the
            // designer's controls.
            InitializeComponent();

            this.YearCoreDateList = new CoreDateSettingList();
            this.YearlyCoreTimeSetting = new CoreTimeSettingTypedList<CorePatternList>();

            // カレンダークリックイベント
            this.uctPatternCalendarLeft.MouseClickEvent += (ctl, day) => addPattern(ctl, day);
            // All three calendars share one handler; ctl identifies which one was clicked, so its
            // month is used for the date.
            this.uctPatternCalendarCenter.MouseClickEvent += (ctl, day) => addPattern(ctl, day);
            this.uctPatternCalendarRight.MouseClickEvent += (ctl, day) => addPattern(ctl, day);

            this.initFormSetting();
        }

        #region 初期化

        /// <summary>
        /// データ受け渡し
        /// 
        /// memo. ファイルから設定したものをappendするのではなく、直接入れ直す
        /// </summary>
        public void initialize
        (
            DateTime dateFormDataLoaded,
            CoreDateSettingList yearCoreDateList, 
            CoreTimeSettingTypedList<CorePatternList> yearlyCoreTimeSetting
        )
        {
            // The reference date must be set before Load, since dispData reads it for the starting
            // month.
            this.DateFormDataLoaded = dateFormDataLoaded;
            
            this.YearCoreDateList.CopyFrom(yearCoreDateList);
            this.YearlyCoreTimeSetting.CopyFrom(yearlyCoreTimeSetting);
        }

        /// <summary>
        /// 初期化
        /// </summary>
        private void initFormSetting()
        {
            // Built once; addPattern relies on this order to turn the checked button into a
            // RadioPattern.
            this.rdoPatterns = new RadioButton[]
            {
                this.rdoPatternA,
                this.rdoPatternB,
                this.rdoPatternC,
                this.rdoPatternD,
                this.rdoPatternE,
                this.rdoPatternNone
            };

            this.uctCalendars = new uctPatternCalendar[]
            {
                this.uctPatternCalendarLeft,
                this.uctPatternCalendarCenter,
                this.uctPatternCalendarRight,
            };

            // RadioButtonのフラグ変更イベント
            foreach (RadioButton rdo in this.rdoPatterns)
            {
                // Every pattern button drops out of the Tab order whenever its checked state
                // changes.
                rdo.CheckedChanged += this.rdoButton_CheckedChanged;
                rdo.TabStop = false;
            }

            // 年間の時間帯設定を初期化する
            this.uctYearlyCoreTimeSetting.initFormSetting(CoreTimePatternType.Yearly);
        }
        #endregion

        #region 画面操作

        /// <summary>
        /// 設定状態の表示
        /// </summary>
        private void dispData()
        {
            // カレンダー設定
            this.dispCalendars
            (
                this.DateFormDataLoaded.Year,
                this.DateFormDataLoaded.Month
            );

            // 年間に関する日付毎の設定状況と時間帯設定情報を画面に設定する
            this.uctYearlyCoreTimeSetting.dispData<CorePatternList>
            (
                this.YearlyCoreTimeSetting.TypedCoreTimeSettings
            );

            // 割当数を更新する
            this.updateAllocationCount();
        }

        /// <summary>
        /// カレンダー表示を設定されている月で表示する
        /// </summary>
        private void dispCalendars(int leftCalendarYear, int leftCalendarMonth)
        {
            // Day 1 keeps AddMonths from clamping days. Example: a left month of November 2024
            // shows November, December and January 2025.
            DateTime leftCalendarDate = new DateTime(leftCalendarYear, leftCalendarMonth, 1);

            // 左側カレンダーから逐次設定
            for (int i = 0; i < this.uctCalendars.Length; i++)
            {
                var uctCalendar = this.uctCalendars[i];

                var calendarDate = leftCalendarDate.AddMonths(i);

                // 設定を取得
                Dictionary<int, CorePatternList> dictionary = new Dictionary<int, CorePatternList>();
                foreach (var datePattern in this.YearCoreDateList.GetData(calendarDate.Year, calendarDate.Month))
                {
                    // If the list returns more than one entry for the same day, only the first is
                    // shown.
                    if (!dictionary.ContainsKey(datePattern.Day))
                    {
                        dictionary.Add(datePattern.Day, datePattern.Pattern);
                    }
                }

                // データが入っていた場合は検索して表示
                uctCalendar.Initialize
                (
                    this.DateFormDataLoaded,
                    calendarDate.Year,
                    calendarDate.Month,
                    dictionary
                );
            }

            // 左ボタンは、設定年月の前月以前表示しない
            var workingDate = this.DateFormDataLoaded;
            // Left is disabled once the left calendar is at or before the reference month.
            // Example: with reference May 2024, a left month of May 2024 disables it, while June
            // 2024 enables it.
            if (leftCalendarDate.Year < workingDate.Year ||
                (leftCalendarDate.Year == workingDate.Year && leftCalendarDate.Month <= workingDate.Month))
            {
                this.btnMoveLeft.Enabled = false;
            }
            else
            {
                this.btnMoveLeft.Enabled = true;
            }

            // 右ボタンは、設定年月+24か月以後は表示しない
            var rightCalendarDate = leftCalendarDate.AddMonths(2);

            // Only year and month are compared. Example: with reference May 2024 the target is May
            // 2026; a left month of March 2026 puts the right calendar on May 2026 and disables
            // the button.
            var targetDate = workingDate.AddMonths(24);
            if ((rightCalendarDate.Year > targetDate.Year) ||
                (rightCalendarDate.Year == targetDate.Year && rightCalendarDate.Month >= targetDate.Month))
            {
                this.btnMoveRight.Enabled = false;
            }
            else
            {
                this.btnMoveRight.Enabled = true;
            }
        }

        /// <summary>
        /// パターン追加
        /// </summary>
        /// <param name="ctl"></param>
        /// <param name="day"></param>
        private void addPattern(uctPatternCalendar ctl, int day)
        {
            // 今押されているラジオボタンを特定
            RadioPattern radio = RadioPattern.A;
            // Counts the unchecked buttons before the checked one. If none is checked, the count
            // reaches 6, which has no table entry, so it is handled like None.
            foreach (RadioButton rdo in this.rdoPatterns)
            {
                //選択状態のラジオボタンを見つけた状態で終了し、radioにfindlabelを入れる
                if (rdo.Checked)
                {
                    break;
                }

                radio++;
            }

            // フォームに表示しているカレンダーの月を取得。
            var calendarMonth = ctl.CalendarMonth;

            // ラジオボタンにより指定されたパターンを取得する
            CorePatternList selectedPattern;
            // The None path removes the day's setting and paints it as None; this always succeeds
            // and changes the count.
            if (!toCorePattern_RadioPattern(radio, out selectedPattern))
            {
                // None状態（キーが無いとき）の場合、パターン削除状態とする
                selectedPattern = CorePatternList.None;

                // パターンを削除
                this.YearCoreDateList.RemoveSetting(calendarMonth.Year, calendarMonth.Month, day);
            }
            else
            {
                // パターンを追加する

                // Noneではない。つまりパターンを指定する場合
                // 年間コア指標設定オーバーフローチェック
                if (!this.YearCoreDateList.AddSetting(selectedPattern, calendarMonth.Year, calendarMonth.Month, day))
                {
                    // オーバーフローの場合
                    DisplayMessage.ShowWngMsg(StringResource.Resources_Msg.Msg_PriceSetting_Warn_PatternCountOver);

                    // 追加しない
                    return;
                }
            }

            // 画面に反映
            ctl.AddPattern(day, selectedPattern);

            // 割当数を更新
            this.updateAllocationCount();            
        }

        /// <summary>
        /// 設定状態の保存
        /// </summary>
        private void savePriceTimeZone()
        {
            this.uctYearlyCoreTimeSetting.saveData<CorePatternList>(this.YearlyCoreTimeSetting.TypedCoreTimeSettings);
        }

        /// <summary>
        /// 割当数を更新
        /// </summary>
        private void updateAllocationCount()
        {
            // Shows the number of entries in YearCoreDateList; called after each add, remove,
            // clear and redisplay.
            this.lblAllocationCount.Text = this.YearCoreDateList.Count.ToString();
        }
        #endregion

        #region イベント

        /// <summary>
        /// Pattern A is checked before the first click can reach addPattern.
        /// </summary>
        private void dlgYearlyPriceSetting_Load(object sender, EventArgs e)
        {
            //画面遷移時、一番最初に選択されているラジオボタンをあらかじめ定めておく
            this.rdoPatternA.Checked = true;

            // 設定状態の表示
            this.dispData();
            this.ActiveControl = this.btnOK;
        }

        private void btnPatternAllClear_Click(object sender, EventArgs e)
        {
            // オールクリア確認メッセージ
            var dialogResult = DisplayMessage.ShowQueMsg(StringResource.Resources_Msg.Msg_PriceSetting_Confirm_DeleteAllPattern);
            // Any answer other than OK leaves the calendars and the list unchanged.
            if (dialogResult != DialogResult.OK) return;

            // カレンダー表示をクリア
            foreach (var uctCalendar in this.uctCalendars)
            {
                // Clears the calendar display and the date list together; the core-time settings
                // are not touched.
                uctCalendar.Clear();
            }

            // 年間日付設定リストをクリア
            this.YearCoreDateList.ClearSetting();

            // 割当数を更新
            this.updateAllocationCount();
        }

        private void btnMoveLeft_Click(object sender, EventArgs e)
        {
            // 画面に表示してあるカレンダー年月の前月を表示する
            var nowCalendarMonth = this.uctPatternCalendarLeft.CalendarMonth;
            // Moves back one month. dispCalendars rechecks both limits, so a disabled button
            // cannot be overrun by a later redraw.
            var leftCalendarMonth = nowCalendarMonth.AddMonths(-1);

            // カレンダー表示
            this.dispCalendars(leftCalendarMonth.Year, leftCalendarMonth.Month);
        }

        private void btnMoveRight_Click(object sender, EventArgs e)
        {
            // 画面に表示してあるカレンダー年月の翌月を表示する
            var nowCalendarMonth = this.uctPatternCalendarLeft.CalendarMonth;
            var rightCalendarMonth = nowCalendarMonth.AddMonths(1);

            // カレンダー表示
            this.dispCalendars(rightCalendarMonth.Year, rightCalendarMonth.Month);
        }

        /// <summary>
        /// Only the core-time control needs saving here, because each calendar click already
        /// updated YearCoreDateList.
        /// </summary>
        private void btnOK_Click(object sender, EventArgs e)
        {
            // 保存する
            savePriceTimeZone();

            this.DialogResult = DialogResult.OK;
        }

        /// <summary>
        /// Public, and attached to every pattern button in initFormSetting.
        /// </summary>
        public void rdoButton_CheckedChanged(object sender, EventArgs e)
        {
            (sender as RadioButton).TabStop = false;
        }
        #endregion        
    }
}
