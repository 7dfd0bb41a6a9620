/*
 * Edits two weekly core-time setting lists, one for the normal period and one for the seasonal
 * period, through a single shared core-time control. The caller fills both lists with initialize
 * before showing the dialog, and the control's Load handler then shows the normal list. Clicking a
 * period radio button first saves the control's contents into the list in view, then flips
 * m_isSeasonal and redraws from the other list. OK saves the list in view and closes with
 * DialogResult.OK; the caller then reads the two public properties.
 */
using static ISTool.GUI.FormData.PriceSettingData;
using ISTool.GUI.Resources;
using System;
using System.Windows.Forms;

namespace ISTool.GUI.Forms.PriceSetting
{
    /// <summary>
    /// 週ごと設定画面
    /// </summary>
    public partial class dlgWeeklyPriceSetting : Form
    {
        /// <summary>
        /// Filled through CopyFrom in initialize; after OK it holds the normal-period edits.
        /// </summary>
        public CoreTimeSettingTypedList<CoreWeekdayList> WeeklyNormalCoreTimeSetting { get; private set; } // 通常期間 時間帯設定情報
        public CoreTimeSettingTypedList<CoreWeekdayList> WeeklySeasonalCoreTimeSetting { get; private set; } // 季節期間 時間帯設定情報

        /// <summary>
        /// Decides which of the two lists dispData and savePriceTimeZone use; false means the
        /// normal list.
        /// </summary>
        private bool m_isSeasonal; // 季節期間

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public dlgWeeklyPriceSetting()
        {
            InitializeComponent();

            // 各種データ初期化
            this.WeeklyNormalCoreTimeSetting = new CoreTimeSettingTypedList<CoreWeekdayList>();
            // Both lists exist before initialize runs, so its CopyFrom calls always have a target.
            this.WeeklySeasonalCoreTimeSetting = new CoreTimeSettingTypedList<CoreWeekdayList>();

            // フォーム初期化
            this.uctWeeklyCoreTimeSetting.initFormSetting(CoreTimePatternType.Weekly);
        }

        #region 初期化

        /// <summary>
        /// データ受け渡し
        /// </summary>
        /// <param name="seasonalSpan"></param>
        /// <param name="weeklyNormalCoreTimeSettings"></param>
        /// <param name="weeklySeasonalCoreTimeSettings"></param>
        public void initialize
        (
            string seasonalSpan,
            CoreTimeSettingTypedList<CoreWeekdayList> weeklyNormalCoreTimeSettings,
            CoreTimeSettingTypedList<CoreWeekdayList> weeklySeasonalCoreTimeSettings
        )
        {
            // 季節期間
            this.lblSeasonPeriod.Text = seasonalSpan;

            this.WeeklyNormalCoreTimeSetting.CopyFrom(weeklyNormalCoreTimeSettings);
            this.WeeklySeasonalCoreTimeSetting.CopyFrom(weeklySeasonalCoreTimeSettings);
        }
        #endregion

        #region 画面操作

        /// <summary>
        /// 設定状態の表示
        /// </summary>
        private void dispData()
        {
            // The list is chosen by m_isSeasonal, so this must be read only after the flag is set
            // for the view being drawn.
            CoreTimeSettingTypedList<CoreWeekdayList> settingData = this.m_isSeasonal ? this.WeeklySeasonalCoreTimeSetting : this.WeeklyNormalCoreTimeSetting;
            
            // 週ごとに関する日付毎の設定状況と時間帯設定情報を画面に設定する
            this.uctWeeklyCoreTimeSetting.dispData<CoreWeekdayList>
            (
                settingData.TypedCoreTimeSettings
            );
        }

        /// <summary>
        /// 設定状態の保存
        /// </summary>
        private void savePriceTimeZone()
        {
            CoreTimeSettingTypedList<CoreWeekdayList> settingData = this.m_isSeasonal ? this.WeeklySeasonalCoreTimeSetting : this.WeeklyNormalCoreTimeSetting;

            // Writes the control's edited values into the list currently in view. It must run
            // before m_isSeasonal changes, or the edits would be stored in the other period's
            // list.
            this.uctWeeklyCoreTimeSetting.saveData<CoreWeekdayList>
            (
                settingData.TypedCoreTimeSettings
            );
        }

        /// <summary>
        /// RadioButtonのTabStopをすべて無効にする
        /// </summary>
        private void disableRadioCtrlTabStop()
        {
            // Called after every load and switch so that neither period button takes focus by the
            // Tab key.
            this.rdoNormal.TabStop = false;
            this.rdoSeason.TabStop = false;
        }

        /// <summary>
        /// 季節期間で表示切替
        /// </summary>
        /// <param name="toSeasonal"></param>
        private void switchView(bool toSeasonal)
        {
            // Clicking the button that is already selected does not save or redraw; it only resets
            // the tab stops.
            if (this.m_isSeasonal == toSeasonal)
            {
                this.disableRadioCtrlTabStop();
                return;
            }

            // Example: in the normal view, clicking the season button saves into
            // WeeklyNormalCoreTimeSetting, sets the flag to true, then shows
            // WeeklySeasonalCoreTimeSetting.
            this.savePriceTimeZone();

            this.m_isSeasonal = toSeasonal;
            
            this.dispData();
            this.disableRadioCtrlTabStop();
        }
        #endregion

        #region イベント
        /// <summary>
        /// The first view is always the normal period, whatever was shown before.
        /// </summary>
        private void uctWeeklyCoreTimeSetting_Load(object sender, EventArgs e)
        {
            this.rdoNormal.Checked = true;
            this.disableRadioCtrlTabStop();

            this.m_isSeasonal = false;
            
            // 週ごとに関する日付毎の設定状況と時間帯設定情報を画面に設定する
            this.dispData();

            this.ActiveControl = this.btnOK;
        }

        private void rdoNormal_Click(object sender, EventArgs e)
        {
            // 通常期間による表示切替
            this.switchView(false);
        }

        private void rdoSeason_Click(object sender, EventArgs e)
        {
            // 季節期間による表示切替
            this.switchView(true);
        }

        /// <summary>
        /// Only the list in view is saved here; the other list was saved when the view last
        /// switched away from it.
        /// </summary>
        private void btnOK_Click(object sender, EventArgs e)
        {
            this.savePriceTimeZone();

            this.DialogResult = DialogResult.OK;
        }
        #endregion
    }
}
