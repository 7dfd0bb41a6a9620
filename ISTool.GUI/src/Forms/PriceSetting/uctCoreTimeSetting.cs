/*
 * Hosts seven time-bar controls and binds them by key either to weekdays or to five patterns,
 * depending on the type given to initFormSetting. initFormSetting must run first, because it
 * builds the key-to-bar dictionary that dispData, saveData, the copy dialog and the selection
 * handlers all use. Settings flow in through dispData and out through saveData, each routed by key
 * to its bar. Selecting a bar opens a shared edit dialog whose OK button validates the times
 * before closing, and the accepted values go back to the bar through the event arguments.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using static ISTool.GUI.FormData.PriceSettingData;
using ISTool.GUI.Resources.StringResource;

namespace ISTool.GUI.Forms.PriceSetting
{
    public partial class uctCoreTimeSetting : UserControl
    {
        #region インスタンス変数・プロパティ

        /// <summary>
        /// Keys are CoreWeekdayList or CorePatternList values stored as object. The field is null
        /// until initFormSetting runs, so dispData, saveData and the copy handler cannot be used
        /// before then.
        /// </summary>
        private Dictionary<object, uctTimeBarControl> TimeBarControls;

        private dlgCopyParttern m_dlgCopyParttern;

        private dlgPriceTimeZoneSetting m_dlgPriceTimeZoneSetting;

        #endregion

        #region メソッド

        /// <summary>
        /// コンストラクタ
        /// デザイナ上でのコンストラクタ。
        /// </summary>
        public uctCoreTimeSetting()
        {
            InitializeComponent();

            // Both dialogs are created once and reused for every copy and every edit, so per-use
            // state such as the OK handler has to be attached and detached around each display.
            m_dlgCopyParttern = new dlgCopyParttern();
            m_dlgPriceTimeZoneSetting = new dlgPriceTimeZoneSetting();
        }

        /// <summary>
        /// TimeBarControlをタイプによって、初期化します。
        /// </summary>
        /// <param name="type">タイプ</param>
        public void initFormSetting(CoreTimePatternType type)
        {
            // Any type other than Weekly takes the pattern layout, which uses only bars 1 to 5 and
            // shrinks the panel by the height of bars 6 and 7.
            if (type == CoreTimePatternType.Weekly)
            {
                // コアタイム決定方法が年間の表示
                TimeBarControls = new Dictionary<object, uctTimeBarControl>
                {
                    { CoreWeekdayList.Monday,    uctTimeBarControl1 },
                    { CoreWeekdayList.Tuesday,   uctTimeBarControl2 },
                    { CoreWeekdayList.Wednesday, uctTimeBarControl3 },
                    { CoreWeekdayList.Thursday,  uctTimeBarControl4 },
                    { CoreWeekdayList.Friday,    uctTimeBarControl5 },
                    { CoreWeekdayList.Saturday,  uctTimeBarControl6 },
                    { CoreWeekdayList.Sunday,    uctTimeBarControl7 },
                };
                uctTimeBarControl1.Caption = Resources_Etc.DayOfWeek_Monday;
                uctTimeBarControl2.Caption = Resources_Etc.DayOfWeek_Tuesday;
                uctTimeBarControl3.Caption = Resources_Etc.DayOfWeek_Wednesday;
                uctTimeBarControl4.Caption = Resources_Etc.DayOfWeek_Thursday;
                uctTimeBarControl5.Caption = Resources_Etc.DayOfWeek_Friday;
                uctTimeBarControl6.Caption = Resources_Etc.DayOfWeek_Saturday;
                uctTimeBarControl7.Caption = Resources_Etc.DayOfWeek_Sunday;
            }
            else
            {
                // コアタイム決定方法がカレンダーの表示
                TimeBarControls = new Dictionary<object, uctTimeBarControl>
                {
                    { CorePatternList.PatternA, uctTimeBarControl1 },
                    { CorePatternList.PatternB, uctTimeBarControl2 },
                    { CorePatternList.PatternC, uctTimeBarControl3 },
                    { CorePatternList.PatternD, uctTimeBarControl4 },
                    { CorePatternList.PatternE, uctTimeBarControl5 }
                };
                // Captions are replaced here, overriding the designer values, and
                // initCopyPatternDlg later reads them as the names shown in the copy dialog.
                uctTimeBarControl1.Caption = Resources_Etc.Pattern_A;
                uctTimeBarControl2.Caption = Resources_Etc.Pattern_B;
                uctTimeBarControl3.Caption = Resources_Etc.Pattern_C;
                uctTimeBarControl4.Caption = Resources_Etc.Pattern_D;
                uctTimeBarControl5.Caption = Resources_Etc.Pattern_E;

                // 6、7が表示されない分の高さを調整する。
                pnlPriceSetting.Height = pnlPriceSetting.Height - (uctTimeBarControl6.Height + uctTimeBarControl7.Height);
            }

            // コアタイムの設定変更された際のイベントハンドラ登録
            foreach (KeyValuePair<object, uctTimeBarControl> item in TimeBarControls)
            {
                // Only bars in the dictionary get the handler, so in pattern mode bars 6 and 7
                // never open the edit dialog.
                item.Value.OnTimeBarSelected += new EventHandler<uctTimeBarControl.TimeBarSelectedEventArgs>(onTimeBarSelected);
            }

            // Pattern Copyの初期化
            if (type == CoreTimePatternType.Weekly)
            {
                // The copy dialog's mode follows the same type as the dictionary, and is set
                // before initCopyPatternDlg passes the keys and captions.
                m_dlgCopyParttern.DisplayPattern = dlgCopyParttern.DisplayPatternList.WeekCopy;
            }
            else
            {
                m_dlgCopyParttern.DisplayPattern = dlgCopyParttern.DisplayPatternList.PatternCopy;
            }
            initCopyPatternDlg();
        }

        /// <summary>
        /// 単価設定情報を内部情報に転送します。
        /// </summary>
        /// <param name="coreTimeSettings">単価設定情報</param>
        public void dispData<T>(Dictionary<T, CoreTimeSettingList> coreTimeSettings)
        {
            // 単価設定情報配列から値を取得する。
            foreach (KeyValuePair<T, CoreTimeSettingList> item in coreTimeSettings)
            {
                // The generic key is boxed and looked up in a dictionary of boxed enums, so T must
                // be the enum type chosen in initFormSetting. For example, passing
                // CoreWeekdayList.Monday after pattern mode finds no key and throws
                // KeyNotFoundException.
                TimeBarControls[item.Key].dispData(item.Value);
            }
        }

        /// <summary>
        /// 内部情報を単価設定情報に転送します。
        /// </summary>
        /// <param name="coreTimeSettings">単価設定情報</param>
        public void saveData<T>(Dictionary<T, CoreTimeSettingList> coreTimeSettings)
        {
            // 判定用の配列要素を取得する。
            foreach (KeyValuePair<T, CoreTimeSettingList> item in coreTimeSettings)
            {
                // Same key rule as dispData; only entries present in the argument are filled, each
                // by its own bar.
                TimeBarControls[item.Key].saveData(item.Value);
            }
        }

        /// <summary>
        /// PatternCopyダイアログの初期化
        /// </summary>
        void initCopyPatternDlg()
        {
            var copyElements = new Dictionary<object, string>();
            foreach (KeyValuePair<object, uctTimeBarControl> item in TimeBarControls)
            {
                // Each key is paired with the caption set in initFormSetting, so the dialog can
                // hand back the chosen keys as SrcIndex and DstIndex.
                copyElements.Add(item.Key, item.Value.Caption);
            }

            m_dlgCopyParttern.Initialize(copyElements);
        }

        /// <summary>
        /// 入力エラーのチェック
        /// </summary>
        bool checkInputError(dlgPriceTimeZoneSetting ctl, uctTimeBar timeBar, bool isAdd)
        {
            // 時刻選択が未選択
            if (!ctl.StartHour.HasValue || !ctl.StartMinute.HasValue || !ctl.EndHour.HasValue || !ctl.EndMinute.HasValue)
            {
                // Focus goes to the first missing field, checked in the order start hour, start
                // minute, end hour, end minute.
                DisplayMessage.ShowWngMsg(Resources_Msg.Msg_PriceSetting_Warn_NotSetTime);
                if (!ctl.StartHour.HasValue)
                {
                    ctl.SetFocusToStartTime(true);
                }
                else if (!ctl.StartMinute.HasValue)
                {
                    ctl.SetFocusToStartTime(false);
                }
                else if (!ctl.EndHour.HasValue)
                {
                    ctl.SetFocusToEndTime(true);
                }
                else if (!ctl.EndMinute.HasValue)
                {
                    ctl.SetFocusToEndTime(false);
                }
                return false;
            }

            int startHour = ctl.StartHour.Value;
            int startMinute = ctl.StartMinute.Value;
            int endHour = ctl.EndHour.Value;
            int endMinute = ctl.EndMinute.Value;

            // 終了時間が00:00、24:xx
            if ((endHour == 0 && endMinute == 0) || (endHour == 24 && endMinute > 0))
            {
                // An end time of 00:00 is rejected, and hour 24 is accepted only as 24:00. For
                // example, 23:30 to 24:00 passes, while an end of 24:15 fails here.
                DisplayMessage.ShowWngMsg(Resources_Msg.Msg_PriceSetting_Warn_InvalidEndTime);
                ctl.SetFocusToEndTime(true);
                return false;
            }

            // 開始時間が終了時間より大きいもしくは開始時間と終了時間が同じ
            if ((startHour > endHour) || (startHour == endHour && startMinute >= endMinute))
            {
                // Hours are compared first, then minutes. 10:30 to 10:30 fails because the minutes
                // are equal, 10:45 to 10:30 fails, and 9:50 to 10:10 passes because 9 < 10.
                DisplayMessage.ShowWngMsg(Resources_Msg.Msg_PriceSetting_Warn_InvalidCoreTime);
                ctl.SetFocusToStartTime(true);
                return false;
            }

            // 設定可能なコアタイム時間帯を超えていないか
            if (isAdd && !timeBar.CanAddTimeZone(startHour, startMinute, endHour, endMinute, ctl.CoreTimeKind))
            {
                // The capacity check runs only when a zone is being added; editing an existing
                // zone skips it.
                DisplayMessage.ShowWngMsg(Resources_Msg.Msg_PriceSetting_Warn_CoreTimeCountOver);
                ctl.SetFocusToStartTime(true);
                return false;
            }
            // The OK handler closes the dialog only on true, so any failure above leaves it open
            // with focus on the offending field.
            return true;
        }

        #endregion

        #region イベントハンドラ

        /// <summary>
        /// Copyボタンクリック時のイベントハンドラ
        /// </summary>
        void btnCopy_Click(object sender, EventArgs e)
        {
            if (m_dlgCopyParttern.ShowDialog() == DialogResult.OK)
            {
                object srcIndex = m_dlgCopyParttern.SrcIndex;
                object dstIndex = m_dlgCopyParttern.DstIndex;

                // コピー元とコピー先が違う場合のみ
                if (srcIndex != dstIndex)
                {
                    // The destination bar takes its data from the source bar through copyData.
                    TimeBarControls[dstIndex].copyData(TimeBarControls[srcIndex]);
                }
            }
        }

        /// <summary>
        /// TimeBarコントロールの選択時の処理
        /// </summary>
        void onTimeBarSelected(object sender, uctTimeBarControl.TimeBarSelectedEventArgs e)
        {
            // The handler captures this selection's sender and e. It is attached just before the
            // dialog is shown and removed right after, so the shared dialog never runs a handler
            // left over from an earlier bar. DialogResult is set only when validation passes,
            // which keeps the modal dialog open on error.
            dlgPriceTimeZoneSetting.OKButtonClickEventHandler onOKButtonClickEventHandler = (ctl) =>
                {
                    // 入力エラーのチェック
                    uctTimeBarControl senderTimeBar = sender as uctTimeBarControl;

                    if (checkInputError(ctl, senderTimeBar.TimeBar, e.IsAdd))
                    {
                        ctl.DialogResult = DialogResult.OK;
                    }
                };

            // OKが押下された際のイベント
            m_dlgPriceTimeZoneSetting.OKButtonClickEvent += onOKButtonClickEventHandler;

            // 編集ダイアログの表示
            var result = m_dlgPriceTimeZoneSetting.ShowDialog(this, e.StartHour, e.StartMinute, e.EndHour, e.EndMinute, e.TimeKind);

            // イベントハンドラの削除
            m_dlgPriceTimeZoneSetting.OKButtonClickEvent -= onOKButtonClickEventHandler;

            // Cancel is reported back through e.Cancel. Any other result writes the dialog's four
            // times and time kind into e, and the .Value reads depend on validation having
            // confirmed that each of them has a value.
            if (result == DialogResult.Cancel)
            {
                // キャンセルの場合
                e.Cancel = true;
            }
            else
            {
                e.StartHour = m_dlgPriceTimeZoneSetting.StartHour.Value;
                e.StartMinute = m_dlgPriceTimeZoneSetting.StartMinute.Value;
                e.EndHour = m_dlgPriceTimeZoneSetting.EndHour.Value;
                e.EndMinute = m_dlgPriceTimeZoneSetting.EndMinute.Value;
                e.TimeKind = m_dlgPriceTimeZoneSetting.CoreTimeKind;
            }
        }
    }
        #endregion
}
