/*
 * Edits one outdoor unit's sensible control settings, or several selected ones at once. Setting
 * IsBatch switches between the two modes by calling setDisplay. Load fills the controls from
 * FormData, or leaves them blank in batch mode, and copies the six address lists into private
 * working lists. The four address buttons reuse one dlgSelSensibleUnit to edit those lists. OK
 * hands the controls and lists to updateFormdata, which writes them into the info for each target
 * address.
 */
using ISTool.GUI.FormData;
using ISTool.GUI.Forms.Controls;
using ISTool.GUI.Utility;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace ISTool.GUI.Forms
{
    /// <summary>
    /// 顕熱コントロールの設定ダイアログ
    /// </summary>
    public partial class dlgSetSensibleCtrl : Form
    {
        /// <summary>
        /// 入力データ
        /// </summary>
        public SensibleCtrlData FormData { private get; set; }

        /// <summary>
        /// 設定対象のOCアドレス
        /// </summary>
        public int OCAdrNo { private get; set; }

        /// <summary>
        /// Backing field for IsBatch. It defaults to single-unit mode.
        /// </summary>
        private bool m_isBatch = false;
        /// <summary>
        /// 選択したユニットアドレスに一括で設定する場合はTrue
        /// </summary>
        public bool IsBatch
        {
            set
            {
                m_isBatch = value;
                // Applies the layout straight away. In single mode setDisplay reads
                // FormData.IsAdrsSetting, so FormData must be assigned before IsBatch is set to
                // false.
                setDisplay();
            }
            private get { return m_isBatch; }
        }
        /// <summary>
        /// アドレス選択時の使用可能判定処理を外部から設定する
        /// </summary>
        public Func<int, bool> EnableAdrsChecker
        {
            // Nothing is stored here; the predicate goes straight to the selection grid, which
            // uses it to decide which numbers can be picked in batch mode.
            set { uctSelNo.SetEnableChecker(value); }
        }
        /// <summary>
        /// ユニット選択ダイアログ
        /// </summary>
        dlgSelSensibleUnit SelSensibleUnitDlg;
        /// <summary>
        /// 室温制御-温度計測室内機アドレスリスト
        /// </summary>
        List<int> tempInAdrs;
        /// <summary>
        /// 室温制御-温度計測除外室内機アドレスリスト
        /// </summary>
        List<int> tempExcAdrs;
        /// <summary>
        /// 室温制御-出力室内機アドレスリスト
        /// </summary>
        List<int> tempOutAdrs;
        /// <summary>
        /// 湿度制御-湿度計測室内機アドレスリスト
        /// </summary>
        List<int> humidInAdrs;
        /// <summary>
        /// 湿度制御-湿度計測除外室内機アドレスリスト
        /// </summary>
        List<int> humidExcAdrs;
        /// <summary>
        /// 湿度制御-出力アドレスリスト
        /// </summary>
        List<int> humidOutAdrs;

        /// <summary>
        /// コントロール状態のRadioButton配列
        /// </summary>
        RadioButton[] rdoCtrlLevel;

        /// <summary>
        /// 最大行表示時のフォーム
        /// </summary>
        int formHeight;

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public dlgSetSensibleCtrl()
        {
            InitializeComponent();
            uctTempDiff.ValueChangedEvent += uctTempDiff_ValueChanged;
            uctHumidDiff.ValueChangedEvent += uctHumidDiff_ValueChanged;
            uctHumidRC.ValueChangedEvent += uctHumidRC_ValueChanged;
            // Taken before any hiding, so it is the full height with pnlAddress included.
            // setDisplay later subtracts the panel height from it in single mode.
            formHeight = this.Height;
            // The array order Auto, Low, High is used as the CtrlLevel value in both directions
            // (index = (int)CtrlLevel), so it must match the enum order.
            rdoCtrlLevel = new RadioButton[] { rdoAuto, rdoLow, rdoHigh };
            // One selection dialog is created here and reused by all four address buttons. Each
            // handler resets the properties it relies on before showing it.
            SelSensibleUnitDlg = new dlgSelSensibleUnit();
        }

        /// <summary>
        /// ロード
        /// </summary>
        private void dlgSetSensibleCtrl_Load(object sender, EventArgs e)
        {
            // The working lists are recreated on every Load. In batch mode they stay empty.
            tempInAdrs = new List<int>();
            tempExcAdrs = new List<int>();
            tempOutAdrs = new List<int>();
            humidInAdrs = new List<int>();
            humidExcAdrs = new List<int>();
            humidOutAdrs = new List<int>();

            // アドレス関連以外の表示内容を更新
            uctTempDiff.Minimum = Temperature.CtoDispValueOffset(SensibleCtrlData.TEMP_DIFF_MIN);
            // These bounds replace the designer's limits with display-unit values derived from the
            // SensibleCtrlData constants, so they follow the current temperature unit.
            uctTempDiff.Maximum = Temperature.CtoDispValueOffset(SensibleCtrlData.TEMP_DIFF_MAX);
            uctTempDiff.FluctValue = Temperature.CtoDispValueOffset(SensibleCtrlData.TEMP_DIFF_FLUCT);
            lblTempDiffUnit.Text = Temperature.GetTempUnitString();
            if (IsBatch)
            {
                // 一括設定時はすべて空欄
                rdoEnable.Checked = false;
                // Leaving every radio button unchecked and every numeric input empty marks each
                // field as "no change"; updateFormdata then skips it for every selected unit.
                rdoDisable.Checked = false;
                rdoAuto.Checked = false;
                rdoLow.Checked = false;
                rdoHigh.Checked = false;
                uctTempDiff.SetValue(null);
                uctHumidDiff.SetValue(null);
                uctHumidRC.SetValue(null);
                // Starts the batch address grid with nothing selected.
                uctSelNo.SetSelected((int?)null);
            }
            else
            {
                // フォームデータから設定状態を抽出
                SensibleCtrlData.SensibleCtrlInfo info = FormData.GetSensibleCtrlInfo(OCAdrNo);
                if (info.IsActive)
                {
                    rdoEnable.Checked = true;
                }
                else
                {
                    rdoDisable.Checked = true;
                }
                // Selects Auto, Low or High by enum value; this assumes the value is 0–2.
                rdoCtrlLevel[(int)info.CtrlLevel].Checked = true;
                uctTempDiff.SetValue(Temperature.CtoDispValueOffset(info.TempDiff));
                lblTempInAdrs.Text = StringCreator.CreateAdrsString(info.TempInAdrs, 10, true);
                lblTempExcAdrs.Text = StringCreator.CreateAdrsString(info.TempExcAdrs, 10, true);
                lblTempOutAdrs.Text = StringCreator.CreateAdrsString(info.TempOutAdrs, 10, true);
                uctHumidDiff.SetValue(info.HumidDiff);
                // The stored relative humidity goes through ConvHumidRCSettingValue before
                // display, whereas updateFormdata writes the input value back without conversion.
                uctHumidRC.SetValue(SensibleCtrlData.ConvHumidRCSettingValue(info.HumidRC));
                lblHumidInAdrs.Text = StringCreator.CreateAdrsString(info.HumidInAdrs, 10, true);
                lblHumidExcAdrs.Text = StringCreator.CreateAdrsString(info.HumidExcAdrs, 10, true);
                // Each address list is shown through CreateAdrsString with the arguments 10 and
                // true.
                lblHumidOutAdrs.Text = StringCreator.CreateAdrsString(info.HumidOutAdrs, 10, true);
                // 処理中データを保存
                tempInAdrs.AddRange(info.TempInAdrs);
                // The lists are copied, so editing them does not touch info until OK is pressed.
                tempExcAdrs.AddRange(info.TempExcAdrs);
                tempOutAdrs.AddRange(info.TempOutAdrs);
                humidInAdrs.AddRange(info.HumidInAdrs);
                humidExcAdrs.AddRange(info.HumidExcAdrs);
                humidOutAdrs.AddRange(info.HumidOutAdrs);
            }

            // フォーム表示を最前面に表示させるため
            Visible = true;

            // フォーカス先を最初の項目に移すため
            this.SelectNextControl(this, true, true, true, true);
        }

        /// <summary>
        /// [室温制御] 温度計測室内機アドレス設定ボタン
        /// </summary>
        private void btnSelTempInAdrs_Click(object sender, EventArgs e)
        {
            SelSensibleUnitDlg.IsTemp = true;
            SelSensibleUnitDlg.IsInRefSystem = true;
            SelSensibleUnitDlg.SelectedIndoorAdrs = tempInAdrs;
            // For measurement (In) units the checker is called with flags (temperature=true,
            // in=true). The other three handlers vary these flags.
            SelSensibleUnitDlg.EnableIndoorAdrsChecker = adr => FormData.IsEnableIndoorUnit(OCAdrNo, adr, true, true);
            SelSensibleUnitDlg.DispInit();
            // Cancel leaves the working lists and labels unchanged.
            if (SelSensibleUnitDlg.ShowDialog() == DialogResult.Cancel)
            {
                return;
            }
            tempInAdrs.Clear();
            tempInAdrs.AddRange(SelSensibleUnitDlg.SelectedIndoorAdrs.ToList());
            tempExcAdrs.Clear();
            // The exclusion list is recomputed from the new measurement list every time, so it is
            // never edited directly.
            tempExcAdrs.AddRange(FormData.GetExcAddressList(OCAdrNo, tempInAdrs, true));
            lblTempInAdrs.Text = StringCreator.CreateAdrsString(tempInAdrs, 10, true);
            lblTempExcAdrs.Text = StringCreator.CreateAdrsString(tempExcAdrs, 10, true);
        }

        /// <summary>
        /// [室温制御] 出力室内機アドレス設定ボタン
        /// </summary>
        private void btnSelTempOutAdrs_Click(object sender, EventArgs e)
        {
            SelSensibleUnitDlg.IsTemp = true;
            SelSensibleUnitDlg.IsInRefSystem = false;
            SelSensibleUnitDlg.OutTotalCnt = SensibleCtrlData.MAX_CNT_OUTUNIT;
            // The output limit counts outputs from outside this dialog plus the humidity outputs
            // chosen here. For example, 3 other outputs and 2 humidity outputs give
            // OutOtherAdrsCnt 5 against MAX_CNT_OUTUNIT.
            SelSensibleUnitDlg.OutOtherAdrsCnt = FormData.GetOtherOutAdrsCnt(OCAdrNo) + humidOutAdrs.Count;
            SelSensibleUnitDlg.SelectedIndoorAdrs = tempOutAdrs;
            SelSensibleUnitDlg.EnableIndoorAdrsChecker = adr => FormData.IsEnableIndoorUnit(OCAdrNo, adr, true, false);
            SelSensibleUnitDlg.DispInit();
            if (SelSensibleUnitDlg.ShowDialog() == DialogResult.Cancel)
            {
                return;
            }
            tempOutAdrs.Clear();
            tempOutAdrs.AddRange(SelSensibleUnitDlg.SelectedIndoorAdrs.ToList());
            // Output selection does not change any exclusion list.
            lblTempOutAdrs.Text = StringCreator.CreateAdrsString(tempOutAdrs, 10, true);
        }

        /// <summary>
        /// [湿度制御] 湿度計測室内機アドレス設定ボタン
        /// </summary>
        private void btnSelHumidInAdrs_Click(object sender, EventArgs e)
        {
            SelSensibleUnitDlg.IsTemp = false;
            SelSensibleUnitDlg.IsInRefSystem = true;
            SelSensibleUnitDlg.SelectedIndoorAdrs = humidInAdrs;
            SelSensibleUnitDlg.EnableIndoorAdrsChecker = adr => FormData.IsEnableIndoorUnit(OCAdrNo, adr, false, true);
            SelSensibleUnitDlg.DispInit();
            if (SelSensibleUnitDlg.ShowDialog() == DialogResult.Cancel)
            {
                return;
            }
            humidInAdrs.Clear();
            humidInAdrs.AddRange(SelSensibleUnitDlg.SelectedIndoorAdrs.ToList());
            humidExcAdrs.Clear();
            // Same as the temperature measurement handler but with false, so humidity exclusions
            // are derived separately.
            humidExcAdrs.AddRange(FormData.GetExcAddressList(OCAdrNo, humidInAdrs, false));
            lblHumidInAdrs.Text = StringCreator.CreateAdrsString(humidInAdrs, 10, true);
            lblHumidExcAdrs.Text = StringCreator.CreateAdrsString(humidExcAdrs, 10, true);
        }

        /// <summary>
        /// [湿度制御] 出力アドレス設定ボタン
        /// </summary>
        private void btnSelHumidOutAdrs_Click(object sender, EventArgs e)
        {
            SelSensibleUnitDlg.IsTemp = false;
            SelSensibleUnitDlg.IsInRefSystem = false;
            SelSensibleUnitDlg.OutTotalCnt = SensibleCtrlData.MAX_CNT_OUTUNIT;
            // Mirrors the temperature output handler: temperature outputs count toward the same
            // shared limit.
            SelSensibleUnitDlg.OutOtherAdrsCnt = FormData.GetOtherOutAdrsCnt(OCAdrNo) + tempOutAdrs.Count;
            // humidOutAdrs mixes indoor-unit addresses and RC addresses. These two filters split
            // it by the SensibleCtrlData ranges; addresses outside both ranges are dropped from
            // what the dialog is shown.
            SelSensibleUnitDlg.SelectedIndoorAdrs = humidOutAdrs.Where(a => SensibleCtrlData.MIN_INDOOR_ADR <= a && a <= SensibleCtrlData.MAX_INDOOR_ADR).ToList();
            SelSensibleUnitDlg.SelectedRCAdrs = humidOutAdrs.Where(a => SensibleCtrlData.MIN_RC_ADR <= a && a <= SensibleCtrlData.MAX_RC_ADR).ToList();
            SelSensibleUnitDlg.EnableIndoorAdrsChecker = adr => FormData.IsEnableIndoorUnit(OCAdrNo, adr, false, false);
            // Remote controller availability does not depend on OCAdrNo, so the FormData method is
            // passed directly.
            SelSensibleUnitDlg.EnableRCAdrsChecker = FormData.IsEnableRCUnit;
            SelSensibleUnitDlg.DispInit();
            if (SelSensibleUnitDlg.ShowDialog() == DialogResult.Cancel)
            {
                return;
            }
            humidOutAdrs.Clear();
            humidOutAdrs.AddRange(SelSensibleUnitDlg.SelectedIndoorAdrs.ToList());
            // Rebuilt with all indoor addresses first, then all RC addresses, whatever the earlier
            // order.
            humidOutAdrs.AddRange(SelSensibleUnitDlg.SelectedRCAdrs.ToList());
            lblHumidOutAdrs.Text = StringCreator.CreateAdrsString(humidOutAdrs, 10, true);
        }

        /// <summary>
        /// アドレス状態に対して全選択ボタン
        /// </summary>
        private void btnAllSelect_Click(object sender, EventArgs e)
        {
            uctSelNo.AllSelect();
        }

        /// <summary>
        /// アドレス状態に対して全解除ボタン
        /// </summary>
        private void btnAllRelease_Click(object sender, EventArgs e)
        {
            uctSelNo.AllCancel();
        }

        /// <summary>
        /// OKボタン
        /// </summary>
        private void btnOK_Click(object sender, EventArgs e)
        {
            // The data is written before DialogResult is set. The caller therefore sees the
            // updated FormData once ShowDialog returns OK.
            updateFormdata();
            DialogResult = DialogResult.OK;
            Close();
        }

        /// <summary>
        /// キャンセルボタン
        /// </summary>
        private void btnCancel_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.Cancel;
            Close();
        }

        /// <summary>
        /// 温度差変更時(上下げボタン対応)
        /// </summary>
        private void uctTempDiff_ValueChanged(object sender, uctNumericInput.ValueChangedEventArgs e)
        {
            // Only an empty input is handled here; changes to existing values are left to the
            // control.
            if (e.IsNothing)
            {
                if (e.IsUp)
                {
                    // Pressing up on an empty field starts at the display value of
                    // CtoDispValueOffset(1), and pressing down starts at that of
                    // CtoDispValueOffset(3).
                    uctTempDiff.SetValue(Temperature.CtoDispValueOffset(1));
                }
                else
                {
                    uctTempDiff.SetValue(Temperature.CtoDispValueOffset(3));
                }
            }
        }

        /// <summary>
        /// 除湿量変更時(上下げボタン対応)
        /// </summary>
        private void uctHumidDiff_ValueChanged(object sender, uctNumericInput.ValueChangedEventArgs e)
        {
            int defMin = SensibleCtrlData.HUMID_DIFF_MIN;
            int defMax = SensibleCtrlData.HUMID_DIFF_MAX;
            // For an empty field, up starts at HUMID_DIFF_MIN and down starts at HUMID_DIFF_MAX,
            // so the first press lands on the end of the range nearest the arrow.
            if (e.IsNothing)
            {
                if (e.IsUp)
                {
                    // ▲ボタン => 未定義なら最小値
                    uctHumidDiff.SetValue(defMin);
                }
                else
                {
                    // ▼ボタン => 未定義なら最大値
                    uctHumidDiff.SetValue(defMax);
                }
            }
        }

        /// <summary>
        /// 相対湿度変更時(上下げボタン対応)
        /// </summary>
        private void uctHumidRC_ValueChanged(object sender, uctNumericInput.ValueChangedEventArgs e)
        {
            int defMin = SensibleCtrlData.HUMID_RC_MIN;
            int defMax = SensibleCtrlData.HUMID_RC_MAX;
            // Same rule as the dehumidification amount, using the HUMID_RC limits.
            if (e.IsNothing)
            {
                if (e.IsUp)
                {
                    // ▲ボタン => 未定義なら最小値
                    uctHumidRC.SetValue(defMin);
                }
                else
                {
                    // ▼ボタン => 未定義なら最大値
                    uctHumidRC.SetValue(defMax);
                }
            }
        }

        /// <summary>
        /// 表示切替
        /// </summary>
        private void setDisplay()
        {
            if (IsBatch)
            {
                // Batch mode hides both address groups. Because updateFormdata only writes address
                // lists when their group is visible, a batch edit never changes any unit's address
                // lists.
                grbTempAdrs.Visible = false;
                grbHumidAdrs.Visible = false;
                pnlAddress.Visible = true;
                this.Height = formHeight;
            }
            else
            {
                // 詳細表示をユーザー設定に従って切り替え
                grbTempAdrs.Visible = FormData.IsAdrsSetting;
                // In single mode the address groups appear only when FormData.IsAdrsSetting is
                // true. When they are hidden, the address lists are not written either.
                grbHumidAdrs.Visible = FormData.IsAdrsSetting;
                pnlAddress.Visible = false;
                // Shrinks the form by the hidden panel's height so no blank space is left.
                this.Height = formHeight - pnlAddress.Height;
            }
        }

        /// <summary>
        /// ユーザーが選択した状態の取得
        /// </summary>
        private int getChkIndex(RadioButton[] objList)
        {
            int selectedIndex = 0;
            foreach (var rdo in objList)
            {
                if (rdo.Checked) break;
                selectedIndex++;
            }
            // Returns the position of the first checked button. If none is checked it returns
            // objList.Length (3 for rdoCtrlLevel), so callers must check that one is selected
            // first, as updateFormdata does.
            return selectedIndex;
        }

        /// <summary>
        /// フォームデータの更新
        /// </summary>
        private void updateFormdata()
        {
            List<int> adrsList;
            if (IsBatch)
            {
                // Batch targets are the numbers selected in uctSelNo, which the designer sets to
                // 51–100. An empty selection leaves the loop with nothing to update.
                adrsList = uctSelNo.GetSelected().ToList();
            }
            else
            {
                adrsList = new List<int>() { OCAdrNo };
            }

            // Every field follows the same rule: it is written only when it has input. In single
            // mode Load fills every control, so everything is written; in batch mode only the
            // fields the user touched are written.
            foreach (int adr in adrsList)
            {
                // 基本的に全てのデータ取得可能状態
                // 単一設定時は入力内容、一括設定時は入力があったものだけ更新する
                SensibleCtrlData.SensibleCtrlInfo info = FormData.GetSensibleCtrlInfo(adr);
                // 制御状態
                if (rdoEnable.Checked || rdoDisable.Checked)
                {
                    // Both buttons are unchecked only in batch mode, when the user left this
                    // choice alone.
                    info.IsActive = rdoEnable.Checked;
                }
                // 動作状態
                if (rdoAuto.Checked || rdoLow.Checked || rdoHigh.Checked)
                {
                    info.CtrlLevel = (SensibleCtrlData.CtrlLevelList)getChkIndex(rdoCtrlLevel);
                }
                // 温度差
                if (!uctTempDiff.IsNothing)
                {
                    // Converts the display-unit value back with DispValuetoCOffset, the inverse of
                    // the conversion used in Load.
                    info.TempDiff = Temperature.DispValuetoCOffset(uctTempDiff.Value);
                }
                // 温度計測アドレス
                if (grbTempAdrs.Visible)
                {
                    // Assigns the dialog's own list instances rather than copies.
                    info.TempInAdrs = tempInAdrs;
                    info.TempExcAdrs = tempExcAdrs;
                    info.TempOutAdrs = tempOutAdrs;
                }
                // 除湿量
                if (!uctHumidDiff.IsNothing)
                {
                    // The inputs have Decimals = 0, so the cast to int drops no digits.
                    info.HumidDiff = (int)uctHumidDiff.Value;
                }
                // 相対湿度
                if (!uctHumidRC.IsNothing)
                {
                    info.HumidRC = (int)uctHumidRC.Value;
                }
                // 湿度計測アドレス
                if (grbHumidAdrs.Visible)
                {
                    info.HumidInAdrs = humidInAdrs;
                    info.HumidExcAdrs = humidExcAdrs;
                    info.HumidOutAdrs = humidOutAdrs;
                }
            }
        }
    }
}
