/*
 * Edits one CC's price-plan settings on a uctBase screen: whether a seasonal period is used and
 * its start and end dates, how the closing day is set, and, through two dialogs, the weekly and
 * yearly core-time settings. loadData creates a PriceSettingData for today's date. dispData loads
 * the selected CC into it and fills the controls. setData copies the controls back into that same
 * object, and decideData calls setData before SaveToModel. The weekly and yearly buttons open
 * dialogs created once in the constructor, and their OK results are written onto formData's own
 * setting objects with CopyFrom.
 */
using ISTool.GUI.FormData;
using ISTool.GUI.Forms;
using ISTool.GUI.Forms.Controls;
using ISTool.GUI.Resources.StringResource;
using System;
using System.ComponentModel;
using System.Windows.Forms;

namespace ISTool.GUI.Forms.PriceSetting {
    /// <summary>制度参画プラン価格設定の統合画面クラス</summary>
    public class frmPriceSetting : uctBase {
        /// <summary>画面データ</summary>
        private PriceSettingData formData;
        /// <summary>週間コア時間参画プラン価格設定ダイアログ</summary>
        private dlgWeeklyPriceSetting m_dlgWeeklyPriceSetting;
        /// <summary>年間プラン価格設定ダイアログ</summary>
        private dlgYearlyPriceSetting m_dlgYearlyPriceSetting;

        private System.ComponentModel.IContainer components = null;
        private System.Windows.Forms.Label lblSeasonPriceSetting;
        private System.Windows.Forms.Label lblWeeklyPriceSetting;
        private System.Windows.Forms.Button btnWeeklyPriceSetting;
        private System.Windows.Forms.Button btnYearlyPriceSetting;
        private System.Windows.Forms.Label lblAccountDaySetting;
        private System.Windows.Forms.Label lblYearlyPriceSetting;
        private System.Windows.Forms.Panel pnlAccountDaySetting;
        /// <summary>
        /// The two radio pairs sit in different panels: rdoSpecified and rdoEndOfMonth in
        /// pnlAccountDaySetting, rdoEnabled and rdoDisabled in pnlSeasonPriceSetting. Because of
        /// that, each pair is mutually exclusive only within itself.
        /// </summary>
        private System.Windows.Forms.RadioButton rdoSpecified;
        private System.Windows.Forms.RadioButton rdoEndOfMonth;
        private System.Windows.Forms.Panel pnlSeasonPriceSetting;
        private System.Windows.Forms.RadioButton rdoEnabled;
        private System.Windows.Forms.RadioButton rdoDisabled;
        private System.Windows.Forms.Label lblAccountDay;
        private System.Windows.Forms.Label lblTo;
        private System.Windows.Forms.Label lblSeasonEndMonth;
        private System.Windows.Forms.Label lblSeasonStartMonth;
        /// <summary>
        /// InitializeComponent sets all five NumericTextBox fields the same way: AllowMinus false,
        /// Decimals 0, Disits 2, and Value null at start.
        /// </summary>
        private NumericTextBox tbxSeasonStartMonth;
        private NumericTextBox tbxSeasonStartDay;
        private NumericTextBox tbxAccountDay;
        private NumericTextBox tbxSeasonEndDay;
        private NumericTextBox tbxSeasonEndMonth;
        private System.Windows.Forms.Label lblSeasonalPeriodInputNote;

        /// <summary>コンストラクタ</summary>
        public frmPriceSetting() {
            // InitializeComponent also configures members inherited from uctBase, such as
            // pnlContents and btnDecision, so it must run before any of those are used.
            InitializeComponent();

            // Both dialogs are created once and reused on every button press. Each press calls
            // initialize before ShowDialog.
            m_dlgWeeklyPriceSetting = new dlgWeeklyPriceSetting();
            m_dlgYearlyPriceSetting = new dlgYearlyPriceSetting();
        }

        /// <summary>初期データ取得処理</summary>
        /// <param name="model">データモデル</param>
        protected override void loadData(Controller.ctlModel model) {
            DateTime now = DateTime.Now;
            // The time of day is dropped so PriceSettingData gets only the calendar date; for
            // example, 14:35 on a given day becomes 00:00 on that same day.
            DateTime today = new DateTime(now.Year, now.Month, now.Day, 0, 0, 0);
            // A new PriceSettingData replaces any earlier one on each call, so data loaded for a
            // previous CC does not carry over.
            this.formData = new PriceSettingData(model.DataModel, today);
        }

        /// <summary>選択可能なCC№リスト取得処理</summary>
        /// <param name="model">データモデル</param>
        /// <returns>選択可能なCC№リスト</returns>
        protected override ComboBoxData[] getSelectableCcs(Controller.ctlModel model) {
            // The model's list of account CCs is passed through as is.
            return model.EnumerateAccountCCs();
        }

        /// <summary>データ確定処理</summary>
        protected override void decideData() {
            // setData must run first so SaveToModel stores what is on screen rather than the
            // values loaded by dispData.
            setData();
            this.formData.SaveToModel();
        }

        /// <summary>画面表示処理</summary>
        /// <param name="ccNo">CC№</param>
        protected override void dispData(Controller.CcID_form ccNo) {
            // With no CC selected, the settings are hidden and nothing is loaded. isDataChanged
            // then reports no change.
            if (ccNo == null) {
                this.SettingVisible = false;
                return;
            }

            this.SettingVisible = true;

            // The selected CC is loaded into formData before any control is set, because the
            // branches below read formData's fields.
            this.formData.LoadFromModel(ccNo);

            // Only the enabled branch fills the period boxes. Checking rdoDisabled raises
            // rdoDisabled_CheckedChanged when the state actually changes, and that handler
            // disables and clears the boxes.
            if (this.formData.EnableSeasonalPeriod) {
                // The radio is checked before the text is written. The handler it may raise clears
                // the boxes only when disabling, so the loaded values stay in place.
                this.rdoEnabled.Checked = true;
                this.tbxSeasonStartMonth.Text = this.formData.StartMonth.ToString();
                this.tbxSeasonStartDay.Text = this.formData.StartDay.ToString();
                this.tbxSeasonEndMonth.Text = this.formData.EndMonth.ToString();
                this.tbxSeasonEndDay.Text = this.formData.EndDay.ToString();
            } else {
                this.rdoDisabled.Checked = true;
            }

            // Any AccountDayKind other than SpecifiedDay is shown as month-end closing.
            if (this.formData.AccountDayKind == PriceSettingData.AccountDayKindList.SpecifiedDay) {
                this.rdoSpecified.Checked = true;
                this.tbxAccountDay.Text = this.formData.AccountDay.ToString();
            } else {
                this.rdoEndOfMonth.Checked = true;
            }

        }

        /// <summary>画面データ設定</summary>
        private void setData() {
            // A disabled period, or text that does not parse, stores 0. For example, an empty
            // start month gives StartMonth 0, and month-end closing gives AccountDay 0.
            int tryValue = 0;
            // EnableSeasonalPeriod is written first because the next four lines read it to decide
            // between the parsed value and 0.
            this.formData.EnableSeasonalPeriod = this.rdoEnabled.Checked;
            this.formData.StartMonth = this.formData.EnableSeasonalPeriod && Int32.TryParse(this.tbxSeasonStartMonth.Text, out tryValue) ? tryValue : 0;
            this.formData.StartDay = this.formData.EnableSeasonalPeriod && Int32.TryParse(this.tbxSeasonStartDay.Text, out tryValue) ? tryValue : 0;
            this.formData.EndMonth = this.formData.EnableSeasonalPeriod && Int32.TryParse(this.tbxSeasonEndMonth.Text, out tryValue) ? tryValue : 0;
            this.formData.EndDay = this.formData.EnableSeasonalPeriod && Int32.TryParse(this.tbxSeasonEndDay.Text, out tryValue) ? tryValue : 0;
            // Any state other than rdoEndOfMonth being checked is treated as SpecifiedDay.
            this.formData.AccountDayKind = this.rdoEndOfMonth.Checked ? PriceSettingData.AccountDayKindList.EndOfMonth : PriceSettingData.AccountDayKindList.SpecifiedDay;
            // AccountDayKind must already be set, since this line tests it. With rdoSpecified
            // checked and "15" typed, AccountDay becomes 15.
            this.formData.AccountDay = this.formData.AccountDayKind == PriceSettingData.AccountDayKindList.SpecifiedDay && Int32.TryParse(this.tbxAccountDay.Text, out tryValue) ? tryValue : 0;
        }

        /// <summary>入力チェック</summary>
        /// <returns>不正な入力値があればtrue</returns>
        protected override bool checkInputErr() {
            // Empty fields are checked in screen order: start month, start day, end month, end
            // day, then the closing day. Only the first empty one gets the message and focus.
            NumericTextBox firstErrorControl = null;

            // When the seasonal period is off, none of the four period boxes is checked.
            if (this.rdoEnabled.Checked) {
                if (this.tbxSeasonStartMonth.Value == null) {
                    firstErrorControl = this.tbxSeasonStartMonth;

                } else if (this.tbxSeasonStartDay.Value == null) {
                    firstErrorControl = this.tbxSeasonStartDay;

                } else if (this.tbxSeasonEndMonth.Value == null) {
                    firstErrorControl = this.tbxSeasonEndMonth;

                } else if (this.tbxSeasonEndDay.Value == null) {
                    firstErrorControl = this.tbxSeasonEndDay;

                }
            }

            // The closing day is checked only when no seasonal field was found empty, so at most
            // one control is reported.
            if (firstErrorControl == null && this.rdoSpecified.Checked) {
                if (this.tbxAccountDay.Value == null) {
                    firstErrorControl = this.tbxAccountDay;
                }
            }

            // true tells the caller that input is invalid.
            if (firstErrorControl != null) {
                DisplayMessage.ShowWngMsg(Resources_Msg.Msg_PriceSetting_Warn_NotSetValue);
                firstErrorControl.Focus();
                return true;
            }

            // The date check runs only after every field is filled, so a date is never tested with
            // a blank part.
            if (this.rdoEnabled.Checked && (!this.isValidSeasonalDate(this.tbxSeasonStartMonth.Text, this.tbxSeasonStartDay.Text) || !this.isValidSeasonalDate(this.tbxSeasonEndMonth.Text, this.tbxSeasonEndDay.Text))) {
                DisplayMessage.ShowWngMsg(Resources_Msg.Msg_PriceSetting_Warn_DateNotExist);
                // Start validity is evaluated again to choose the focus target: the start month if
                // the start date is invalid, otherwise the end month.
                firstErrorControl = (!this.isValidSeasonalDate(this.tbxSeasonStartMonth.Text, this.tbxSeasonStartDay.Text)) ? this.tbxSeasonStartMonth : this.tbxSeasonEndMonth;
                firstErrorControl.Focus();
                return true;
            }

            // Reached only when no field is blank and both seasonal dates are real dates.
            if (this.rdoSpecified.Checked) {
                int tryValue = 0;
                // The range 1–28 keeps the closing day inside every month, February included. Text
                // that does not parse fails the same way as a value out of range.
                if (!Int32.TryParse(this.tbxAccountDay.Text, out tryValue) || tryValue < 1 || tryValue > 28) {
                    // The limits 1 and 28 are passed with the message so it can show the allowed
                    // range.
                    DisplayMessage.ShowWngMsg(Resources_Msg.Msg_PriceSetting_Warn_DayOutRange, 1, 28);
                    this.tbxAccountDay.Focus();
                    return true;
                }
            }

            // false means every check passed.
            return false;
        }

        /// <summary>データ変更チェック</summary>
        /// <returns>true:変更あり/false:変更なし</returns>
        protected override bool isDataChanged() {
            // While the settings are hidden (no CC selected), formData is neither updated nor
            // compared.
            if (!this.SettingVisible) {
                return false;
            }

            // setData writes the screen values into formData as a side effect, so a change check
            // also updates the form data.
            this.setData();
            // The comparison itself is done by PriceSettingData.
            return this.formData.IsDataChanged();
        }

        /// <summary>季節料金設定情報のコントローラの有効/無効を更新する</summary>
        /// <param name="enabled">true:有効/false:無効</param>
        private void updateSeasonalPeriodControls(bool enabled) {
            // All four period boxes always share one enabled state.
            this.tbxSeasonStartMonth.Enabled = enabled;
            this.tbxSeasonStartDay.Enabled = enabled;
            this.tbxSeasonEndMonth.Enabled = enabled;
            this.tbxSeasonEndDay.Enabled = enabled;

            // Text is cleared only when disabling. After re-enabling, the boxes stay blank until
            // the user types again. For example, 4/1 to 9/30 is lost after switching off and back
            // on.
            if (!enabled) {
                this.tbxSeasonStartMonth.Text = String.Empty;
                this.tbxSeasonStartDay.Text = String.Empty;
                this.tbxSeasonEndMonth.Text = String.Empty;
                this.tbxSeasonEndDay.Text = String.Empty;
            }
        }

        /// <summary>締日情報のコントローラの有効/無効を更新する</summary>
        /// <param name="accountKind">締日情報の締日種別</param>
        private void updateAccountDayControls(PriceSettingData.AccountDayKindList accountKind) {
            // The closing-day box can be edited only for SpecifiedDay.
            this.tbxAccountDay.Enabled = (accountKind == PriceSettingData.AccountDayKindList.SpecifiedDay);
            if (accountKind == PriceSettingData.AccountDayKindList.EndOfMonth) {
                this.tbxAccountDay.Text = String.Empty;
            }
        }

        /// <summary>日付の組み合わせチェック</summary>
        /// <param name="month">月</param>
        /// <param name="day">日</param>
        /// <returns>日付が不正な場合はfalse</returns>
        private bool isValidSeasonalDate(string month, string day) {
            // The values are parsed with Int32.TryParse, so "04" reads as month 4.
            int monthInt = 0;
            int dayInt = 0;

            // Non-numeric month or day text fails before any date is built.
            if (!Int32.TryParse(month, out monthInt) || !Int32.TryParse(day, out dayInt)) {
                return false;
            }

            try {
                // 2012 is a leap year, so 2/29 is accepted. 2/30, 4/31, month 0 or month 13 make
                // the DateTime constructor throw, which yields false.
                new DateTime(2012, monthInt, dayInt);
            } catch {
                return false;
            }
            
            return true;
        }

        /// <summary>先頭の0を埋めた2桁数値文字列を取得する</summary>
        /// <param name="orgString">変換元文字列</param>
        /// <returns>先頭に0を埋めた2桁数値文字列</returns>
        private string getTwoDigitsZeroFillString(string orgString) {
            // Whitespace-only input also counts as blank here, so "  " is returned unchanged.
            string retString = orgString;

            // Blank input is returned unchanged rather than as "00". "3" becomes "03", and strings
            // of two or more characters are unchanged.
            if (!String.IsNullOrWhiteSpace(orgString)) {
                retString = orgString.PadLeft(2, '0');
            }

            return retString;
        }

        /// <summary>季節別料金設定/季節別料金設定なしの変更イベントハンドラ</summary>
        /// <param name="sender">event sender</param>
        /// <param name="e">event parameter</param>
        private void rdoDisabled_CheckedChanged(object sender, EventArgs e) {
            // The state is read from rdoEnabled rather than from sender, so the result is the same
            // whichever button's change raised the event.
            bool enabled = this.rdoEnabled.Checked;
            this.updateSeasonalPeriodControls(enabled);
            // Both radio buttons are taken out of the tab order after every change, like the other
            // controls here that have TabStop false.
            this.rdoEnabled.TabStop = false;
            this.rdoDisabled.TabStop = false;
        }

        /// <summary>週間コア時間設定クリックイベントハンドラ</summary>
        /// <param name="sender">event sender</param>
        /// <param name="e">event parameter</param>
        private void btnWeeklyPriceSetting_Click(object sender, EventArgs e) {
            // This placeholder is shown when the seasonal period is off. When it is on, 4/1 to
            // 9/30 shows as "04/01  -  09/30".
            string seasonalPeriodInfo = "--/--  -  --/--";
            // The label is built from the raw text in the boxes, not from formData, so edits not
            // yet saved show up. The text is not validated here: month "13" appears as "13".
            if (this.rdoEnabled.Checked) {
            	seasonalPeriodInfo = String.Format("{0}/{1}  -  {2}/{3}", 
                                                    this.getTwoDigitsZeroFillString(this.tbxSeasonStartMonth.Text), 
                                                    this.getTwoDigitsZeroFillString(this.tbxSeasonStartDay.Text),
                                                    this.getTwoDigitsZeroFillString(this.tbxSeasonEndMonth.Text), 
                                                    this.getTwoDigitsZeroFillString(this.tbxSeasonEndDay.Text));
            }

            // The dialog receives formData's current weekly setting objects and the period label.
            this.m_dlgWeeklyPriceSetting.initialize(seasonalPeriodInfo, this.formData.WeeklyNormalCoreTimeSetting, this.formData.WeeklySeasonalCoreTimeSetting);
            // Values are copied back only on OK. Cancel leaves formData as it was.
            if (this.m_dlgWeeklyPriceSetting.ShowDialog() == System.Windows.Forms.DialogResult.OK) {
                // Results are written onto formData's existing objects with CopyFrom instead of
                // replacing the references.
                this.formData.WeeklyNormalCoreTimeSetting.CopyFrom(this.m_dlgWeeklyPriceSetting.WeeklyNormalCoreTimeSetting);
                this.formData.WeeklySeasonalCoreTimeSetting.CopyFrom(this.m_dlgWeeklyPriceSetting.WeeklySeasonalCoreTimeSetting);
            }
        }

        /// <summary>年間プラン設定クリックイベントハンドラ</summary>
        /// <param name="sender">event sender</param>
        /// <param name="e">event parameter</param>
        private void btnYearlyPriceSetting_Click(object sender, EventArgs e) {
            // The yearly dialog receives formData's DateLoaded together with the current core-date
            // list and yearly setting.
            this.m_dlgYearlyPriceSetting.initialize(this.formData.DateLoaded, this.formData.YearCoreDateList, this.formData.YearlyCoreTimeSetting);
            if (this.m_dlgYearlyPriceSetting.ShowDialog() == System.Windows.Forms.DialogResult.OK) {
                // Applied only on OK, and with CopyFrom onto formData's existing objects, the same
                // way as the weekly dialog.
                this.formData.YearCoreDateList.CopyFrom(this.m_dlgYearlyPriceSetting.YearCoreDateList);
                this.formData.YearlyCoreTimeSetting.CopyFrom(this.m_dlgYearlyPriceSetting.YearlyCoreTimeSetting);
            }
        }

        /// <summary>締日指定なし/締日指定ありの変更イベントハンドラ</summary>
        /// <param name="sender">event sender</param>
        /// <param name="e">event parameter</param>
        private void rdoEndOfMonth_CheckedChanged(object sender, EventArgs e) {
            // This handler is attached only to rdoEndOfMonth. It still covers both buttons,
            // because checking one clears the other and raises this event.
            PriceSettingData.AccountDayKindList accountKind = this.rdoSpecified.Checked ? PriceSettingData.AccountDayKindList.SpecifiedDay : PriceSettingData.AccountDayKindList.EndOfMonth;
            // rdoSpecified checked gives SpecifiedDay. Anything else, including neither button
            // checked, gives EndOfMonth and clears the closing-day box.
            this.updateAccountDayControls(accountKind);
            this.rdoEndOfMonth.TabStop = false;
            this.rdoSpecified.TabStop = false;
        }

        /// <summary>使用中のリソースをすべてクリーンアップします。</summary>
        /// <param name="disposing">マネージ リソースを破棄する場合はtrue</param>
        protected override void Dispose(bool disposing) {
            // Managed resources are released only when disposing is true. The base class is always
            // called afterwards.
            if (disposing && (components != null)) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>画面部品の初期化</summary>
        private void InitializeComponent() {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmPriceSetting));
            this.lblSeasonPriceSetting = new System.Windows.Forms.Label();
            this.lblWeeklyPriceSetting = new System.Windows.Forms.Label();
            this.lblYearlyPriceSetting = new System.Windows.Forms.Label();
            this.lblAccountDaySetting = new System.Windows.Forms.Label();
            this.btnYearlyPriceSetting = new System.Windows.Forms.Button();
            this.btnWeeklyPriceSetting = new System.Windows.Forms.Button();
            this.pnlSeasonPriceSetting = new System.Windows.Forms.Panel();
            this.lblSeasonalPeriodInputNote = new System.Windows.Forms.Label();
            this.tbxSeasonEndDay = new NumericTextBox();
            this.tbxSeasonEndMonth = new NumericTextBox();
            this.tbxSeasonStartDay = new NumericTextBox();
            this.tbxSeasonStartMonth = new NumericTextBox();
            this.lblTo = new System.Windows.Forms.Label();
            this.lblSeasonEndMonth = new System.Windows.Forms.Label();
            this.lblSeasonStartMonth = new System.Windows.Forms.Label();
            this.rdoEnabled = new System.Windows.Forms.RadioButton();
            this.rdoDisabled = new System.Windows.Forms.RadioButton();
            this.pnlAccountDaySetting = new System.Windows.Forms.Panel();
            this.tbxAccountDay = new NumericTextBox();
            this.lblAccountDay = new System.Windows.Forms.Label();
            this.rdoSpecified = new System.Windows.Forms.RadioButton();
            this.rdoEndOfMonth = new System.Windows.Forms.RadioButton();
            this.pnlContents.SuspendLayout();
            this.pnlSeasonPriceSetting.SuspendLayout();
            this.pnlAccountDaySetting.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlContents
            // 
            resources.ApplyResources(this.pnlContents, "pnlContents");
            this.pnlContents.Controls.Add(this.pnlAccountDaySetting);
            this.pnlContents.Controls.Add(this.pnlSeasonPriceSetting);
            this.pnlContents.Controls.Add(this.btnWeeklyPriceSetting);
            this.pnlContents.Controls.Add(this.btnYearlyPriceSetting);
            this.pnlContents.Controls.Add(this.lblAccountDaySetting);
            this.pnlContents.Controls.Add(this.lblYearlyPriceSetting);
            this.pnlContents.Controls.Add(this.lblWeeklyPriceSetting);
            this.pnlContents.Controls.Add(this.lblSeasonPriceSetting);
            // 
            // btnDecision
            // 
            resources.ApplyResources(this.btnDecision, "btnDecision");
            // 
            // btnReturn
            // 
            resources.ApplyResources(this.btnReturn, "btnReturn");
            // 
            // lblSetTitle
            // 
            resources.ApplyResources(this.lblSetTitle, "lblSetTitle");
            // 
            // btnAcquisition
            // 
            resources.ApplyResources(this.btnAcquisition, "btnAcquisition");
            // 
            // lblSeasonPriceSetting
            // 
            resources.ApplyResources(this.lblSeasonPriceSetting, "lblSeasonPriceSetting");
            this.lblSeasonPriceSetting.Name = "lblSeasonPriceSetting";
            // 
            // lblWeeklyPriceSetting
            // 
            resources.ApplyResources(this.lblWeeklyPriceSetting, "lblWeeklyPriceSetting");
            this.lblWeeklyPriceSetting.Name = "lblWeeklyPriceSetting";
            // 
            // lblYearlyPriceSetting
            // 
            resources.ApplyResources(this.lblYearlyPriceSetting, "lblYearlyPriceSetting");
            this.lblYearlyPriceSetting.Name = "lblYearlyPriceSetting";
            // 
            // lblAccountDaySetting
            // 
            resources.ApplyResources(this.lblAccountDaySetting, "lblAccountDaySetting");
            this.lblAccountDaySetting.Name = "lblAccountDaySetting";
            // 
            // btnYearlyPriceSetting
            // 
            resources.ApplyResources(this.btnYearlyPriceSetting, "btnYearlyPriceSetting");
            this.btnYearlyPriceSetting.Name = "btnYearlyPriceSetting";
            this.btnYearlyPriceSetting.TabStop = false;
            this.btnYearlyPriceSetting.UseVisualStyleBackColor = true;
            this.btnYearlyPriceSetting.Click += new System.EventHandler(this.btnYearlyPriceSetting_Click);
            // 
            // btnWeeklyPriceSetting
            // 
            resources.ApplyResources(this.btnWeeklyPriceSetting, "btnWeeklyPriceSetting");
            this.btnWeeklyPriceSetting.Name = "btnWeeklyPriceSetting";
            this.btnWeeklyPriceSetting.TabStop = false;
            this.btnWeeklyPriceSetting.UseVisualStyleBackColor = true;
            this.btnWeeklyPriceSetting.Click += new System.EventHandler(this.btnWeeklyPriceSetting_Click);
            // 
            // pnlSeasonPriceSetting
            // 
            resources.ApplyResources(this.pnlSeasonPriceSetting, "pnlSeasonPriceSetting");
            this.pnlSeasonPriceSetting.Controls.Add(this.lblSeasonalPeriodInputNote);
            this.pnlSeasonPriceSetting.Controls.Add(this.tbxSeasonEndDay);
            this.pnlSeasonPriceSetting.Controls.Add(this.tbxSeasonEndMonth);
            this.pnlSeasonPriceSetting.Controls.Add(this.tbxSeasonStartDay);
            this.pnlSeasonPriceSetting.Controls.Add(this.tbxSeasonStartMonth);
            this.pnlSeasonPriceSetting.Controls.Add(this.lblTo);
            this.pnlSeasonPriceSetting.Controls.Add(this.lblSeasonEndMonth);
            this.pnlSeasonPriceSetting.Controls.Add(this.lblSeasonStartMonth);
            this.pnlSeasonPriceSetting.Controls.Add(this.rdoEnabled);
            this.pnlSeasonPriceSetting.Controls.Add(this.rdoDisabled);
            this.pnlSeasonPriceSetting.Name = "pnlSeasonPriceSetting";
            // 
            // lblSeasonalPeriodInputNote
            // 
            resources.ApplyResources(this.lblSeasonalPeriodInputNote, "lblSeasonalPeriodInputNote");
            this.lblSeasonalPeriodInputNote.Name = "lblSeasonalPeriodInputNote";
            // 
            // tbxSeasonEndDay
            // 
            resources.ApplyResources(this.tbxSeasonEndDay, "tbxSeasonEndDay");
            this.tbxSeasonEndDay.AllowMinus = false;
            this.tbxSeasonEndDay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.tbxSeasonEndDay.Decimals = 0;
            this.tbxSeasonEndDay.Disits = 2;
            this.tbxSeasonEndDay.Name = "tbxSeasonEndDay";
            this.tbxSeasonEndDay.TabStop = false;
            this.tbxSeasonEndDay.Value = null;
            // 
            // tbxSeasonEndMonth
            // 
            resources.ApplyResources(this.tbxSeasonEndMonth, "tbxSeasonEndMonth");
            this.tbxSeasonEndMonth.AllowMinus = false;
            this.tbxSeasonEndMonth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.tbxSeasonEndMonth.Decimals = 0;
            this.tbxSeasonEndMonth.Disits = 2;
            this.tbxSeasonEndMonth.Name = "tbxSeasonEndMonth";
            this.tbxSeasonEndMonth.TabStop = false;
            this.tbxSeasonEndMonth.Value = null;
            // 
            // tbxSeasonStartDay
            // 
            resources.ApplyResources(this.tbxSeasonStartDay, "tbxSeasonStartDay");
            this.tbxSeasonStartDay.AllowMinus = false;
            this.tbxSeasonStartDay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.tbxSeasonStartDay.Decimals = 0;
            this.tbxSeasonStartDay.Disits = 2;
            this.tbxSeasonStartDay.Name = "tbxSeasonStartDay";
            this.tbxSeasonStartDay.TabStop = false;
            this.tbxSeasonStartDay.Value = null;
            // 
            // tbxSeasonStartMonth
            // 
            resources.ApplyResources(this.tbxSeasonStartMonth, "tbxSeasonStartMonth");
            this.tbxSeasonStartMonth.AllowMinus = false;
            this.tbxSeasonStartMonth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.tbxSeasonStartMonth.Decimals = 0;
            this.tbxSeasonStartMonth.Disits = 2;
            this.tbxSeasonStartMonth.Name = "tbxSeasonStartMonth";
            this.tbxSeasonStartMonth.TabStop = false;
            this.tbxSeasonStartMonth.Value = null;
            // 
            // lblTo
            // 
            resources.ApplyResources(this.lblTo, "lblTo");
            this.lblTo.Name = "lblTo";
            // 
            // lblSeasonEndMonth
            // 
            resources.ApplyResources(this.lblSeasonEndMonth, "lblSeasonEndMonth");
            this.lblSeasonEndMonth.Name = "lblSeasonEndMonth";
            // 
            // lblSeasonStartMonth
            // 
            resources.ApplyResources(this.lblSeasonStartMonth, "lblSeasonStartMonth");
            this.lblSeasonStartMonth.Name = "lblSeasonStartMonth";
            // 
            // rdoEnabled
            // 
            resources.ApplyResources(this.rdoEnabled, "rdoEnabled");
            this.rdoEnabled.Name = "rdoEnabled";
            this.rdoEnabled.UseVisualStyleBackColor = true;
            // 
            // rdoDisabled
            // 
            resources.ApplyResources(this.rdoDisabled, "rdoDisabled");
            this.rdoDisabled.Name = "rdoDisabled";
            this.rdoDisabled.UseVisualStyleBackColor = true;
            this.rdoDisabled.CheckedChanged += new System.EventHandler(this.rdoDisabled_CheckedChanged);
            // 
            // pnlAccountDaySetting
            // 
            resources.ApplyResources(this.pnlAccountDaySetting, "pnlAccountDaySetting");
            this.pnlAccountDaySetting.Controls.Add(this.tbxAccountDay);
            this.pnlAccountDaySetting.Controls.Add(this.lblAccountDay);
            this.pnlAccountDaySetting.Controls.Add(this.rdoSpecified);
            this.pnlAccountDaySetting.Controls.Add(this.rdoEndOfMonth);
            this.pnlAccountDaySetting.Name = "pnlAccountDaySetting";
            // 
            // tbxAccountDay
            // 
            resources.ApplyResources(this.tbxAccountDay, "tbxAccountDay");
            this.tbxAccountDay.AllowMinus = false;
            this.tbxAccountDay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.tbxAccountDay.Decimals = 0;
            this.tbxAccountDay.Disits = 2;
            this.tbxAccountDay.Name = "tbxAccountDay";
            this.tbxAccountDay.TabStop = false;
            this.tbxAccountDay.Value = null;
            // 
            // lblAccountDay
            // 
            resources.ApplyResources(this.lblAccountDay, "lblAccountDay");
            this.lblAccountDay.Name = "lblAccountDay";
            // 
            // rdoSpecified
            // 
            resources.ApplyResources(this.rdoSpecified, "rdoSpecified");
            this.rdoSpecified.Name = "rdoSpecified";
            this.rdoSpecified.UseVisualStyleBackColor = true;
            // 
            // rdoEndOfMonth
            // 
            resources.ApplyResources(this.rdoEndOfMonth, "rdoEndOfMonth");
            this.rdoEndOfMonth.Name = "rdoEndOfMonth";
            this.rdoEndOfMonth.UseVisualStyleBackColor = true;
            this.rdoEndOfMonth.CheckedChanged += new System.EventHandler(this.rdoEndOfMonth_CheckedChanged);
            // 
            // frmPriceSetting
            // 
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Name = "frmPriceSetting";
            this.pnlContents.ResumeLayout(false);
            this.pnlContents.PerformLayout();
            this.pnlSeasonPriceSetting.ResumeLayout(false);
            this.pnlSeasonPriceSetting.PerformLayout();
            this.pnlAccountDaySetting.ResumeLayout(false);
            this.pnlAccountDaySetting.PerformLayout();
            this.ResumeLayout(false);
        }
    }
}
