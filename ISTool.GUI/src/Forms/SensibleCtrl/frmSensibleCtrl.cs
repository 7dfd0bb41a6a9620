/*
 * Shows the settings of one M-NET controller as a vertical list of row controls, one per OC unit,
 * with one radio pair that turns address setting on or off for every row and a dialog that edits
 * one row or all rows at once. loadData wraps the model in a new SensibleCtrlData, and every later
 * step reads that m_frmData object, so loadData must run before dispData, checkInputErr,
 * decideData or any event that touches it. dispData loads the chosen controller and fills the
 * pre-built rows. checkInputErr lets the user confirm or cancel before decideData drops error and
 * surplus addresses, puts values back in range and saves to the model.
 */
using ISTool.GUI.FormData;
using ISTool.GUI.Resources.StringResource;
using ISTool.GUI.Controller;
using ISTool.GUI.Utility;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using CcModel;

namespace ISTool.GUI.Forms.SensibleCtrl
{
    public partial class frmSensibleCtrl : uctBase
    {
        // フォームデータクラス
        private SensibleCtrlData m_frmData = null;
        // 設定ダイアログ
        private dlgSetSensibleCtrl SetSensibleCtrlDlg;
        // エラーNo配列
        private List<int> errOCNoList = null;

        // *************************************************************************
        // メソッド：Form初期化
        /// <summary>
        /// コンストラクタ
        /// 　Formの初期化を行います。
        /// </summary>
        public frmSensibleCtrl()
        {
            // InitializeComponent must come first so that flpSensibleCtrl exists before rows are
            // added to it.
            InitializeComponent();

            // All MAX_NUM rows are created once, hidden, and then reused; showFormdata only
            // refills and shows or hides them, so changing controllers never creates or removes
            // row controls.
            flpSensibleCtrl.Controls.Clear();
            for (int i = 1; i <= SensibleCtrlData.MAX_NUM; ++i)
            { 
                var ctl = new uctSensibleCtrl();
                ctl.TabStop = false;                // TABによる移動を無効化
                ctl.Visible = false;                // 非表示
                
                flpSensibleCtrl.Controls.Add(ctl);
                // A flow break after each row puts every row on its own line, so the rows stack
                // vertically under the title panel.
                flpSensibleCtrl.SetFlowBreak(ctl, true);

                // A row's settings click passes that row to the dialog method, which treats it as
                // a single-row edit; a null argument means batch instead.
                ctl.SettingClickEvent += (ctlSettingClick) =>
                {
                    showSetSensibleCtrlDlg(ctlSettingClick);
                };
            }

            // アプリケーション設定変更イベント
            AppSettings.AppSettingChangedEvent += new AppSettingChangedEventHandler(AppSettings_AppSettingChangedEvent);
            // One dialog instance is reused for every single and batch edit, and its properties
            // are reassigned before each ShowDialog.
            SetSensibleCtrlDlg = new dlgSetSensibleCtrl();
        }
        
        // ---------------------------------------------------------------------
        /// <summary>
        /// 設定変更イベント
        ///  制御機器一覧用のユーザーコントロールの再表示を行います。
        /// </summary>
        private void AppSettings_AppSettingChangedEvent()
        {
            // Rows are redrawn only while this form is visible.
            if (!Visible)
                return;
            updateListDisplay();
        }

        // *************************************************************************
        // メソッド：データ処理
        /// <summary>
        /// フォーム初期化：データ読込
        /// フォームのデータを読み込みます。
        /// 読み込んだデータはm_frmDataに格納されます。
        /// </summary>
        /// <param name="model">データモデルへのポインタ</param>
        protected override void loadData(ctlModel model)
        {
            m_frmData = new SensibleCtrlData(model.DataModel);
        }

        // ---------------------------------------------------------------------
        /// <summary>
        /// フォーム初期化：セレクタ用データセット
        /// 集中コントローラのセレクタ用データセットを行います。
        /// </summary>
        /// <param name="model">データモデルへのポインタ</param>
        /// <returns>セレクタ用データの配列</returns>
        protected override ComboBoxData[] getSelectableCcs(ctlModel model)
        {
            return model.EnumerateMnetCCs();
        }

        // ---------------------------------------------------------------------
        /// <summary>
        /// データ表示
        /// データ変更およびデータ更新に伴って画面の各コントロールに読み込んだデータの表示を行います。
        /// </summary>
        /// <param name="no">表示したいデータが格納されたデータベースのレコード</param>
        protected override void dispData(CcID_form no)
        {
            m_frmData.LoadFromModel((CcID)no);
            // With no OC units, the settings area is hidden, a note is shown, and the method
            // returns before the rows are filled and the scroll position is reset.
            if (m_frmData.OCUnitDatas.Count() > 0)
            {
                SettingVisible = true;
                NoteString = "";
            }
            else
            {
                SettingVisible = false;
                NoteString = Resources_Msg.Msg_SensibleControl_OC_Nothing;
                return;
            }
            showFormdata(m_frmData);

            // スクロール位置をリセット(移動した時に戻った位置)
            flpSensibleCtrl.ResetScrollPosition();
        }

        // ---------------------------------------------------------------------
        /// <summary>
        /// 入力チェック
        /// エラー有りの時はメッセージを表示し、データの修正を催促します。
        /// </summary>
        /// <returns>エラー判定(true=エラー有り/false=エラー無し)</returns>
        protected override bool checkInputErr()
        {
            // Each warning is a question: Cancel returns true and keeps the user on the form, and
            // OK goes on to the next check. For example, OK on the error-address question and then
            // Cancel on the count question returns true. If both checks pass or both are
            // confirmed, the result is false, and decideData then deletes those entries.
            if (m_frmData.IsErrAdrs(out errOCNoList))
            {
                if (DisplayMessage.ShowQueMsg(
                    Resources_Msg.Msg_SensibleControl_Warn_NotSetup_Error + "\n" +
                    Resources_Msg.Label_Outdoor +
                    StringCreator.CreateErrNoList(errOCNoList)) == DialogResult.Cancel)
                {
                    return true;
                }
            }
            if (m_frmData.IsOverCntOutAdrs())
            {
                if (DisplayMessage.ShowQueMsg(
                    Resources_Msg.Msg_SensibleControl_Warn_Count_Over + "\n" +
                    Resources_Msg.Msg_ConfirmDelete_Count_Over) == DialogResult.Cancel)
                {
                    return true;
                }
            }
            return false;
        }
        // ---------------------------------------------------------------------
        /// <summary>
        /// データ更新確認
        /// 表示しているデータが変更されているかを確認します。
        /// </summary>
        /// <returns>データ更新確認(true=変更がある/false=変更がない)</returns>
        protected override bool isDataChanged()
        {
            return m_frmData.IsDataChanged();
        }
        // ---------------------------------------------------------------------
        /// <summary>
        /// フォーム入力値の書き込み
        /// フォームのデータをメモリ上に確定し、書き込みます。
        /// </summary>
        protected override void decideData()
        {
            // アドレス設定
            m_frmData.IsAdrsSetting = rdoSetting.Checked;
            // エラーアドレスの削除
            m_frmData.DelErrorAdrs();
            // 最大接続台数(オーバー分)の削除
            m_frmData.DelOverCntOutAdrs();
            // 設定値の範囲修正
            m_frmData.UpdateValueInnerRange();
            // モデルに書く
            m_frmData.SaveToModel();
        }

        // *************************************************************************
        // メソッド：画面展開
        /// <summary>
        /// データ展開
        /// データをフォームコントロールに表示させます。
        /// </summary>
        /// <param name="fdat">表示させたいデータ構造体へのポインタ</param>
        private void showFormdata(SensibleCtrlData fdat)
        {
            //アドレス設定
            rdoNoSetting.Checked = !fdat.IsAdrsSetting;
            rdoSetting.Checked = fdat.IsAdrsSetting;

            // 制御機器コントロールにデータ設定
            int i = 0;
            foreach(var unit in fdat.OCUnitDatas)
            {
                // Units beyond the number of pre-built rows (MAX_NUM) are not shown.
                if (flpSensibleCtrl.Controls.Count <= i)
                    break;
                var uct = (uctSensibleCtrl)flpSensibleCtrl.Controls[i];
                // Rows are filled in unit order. For example, with 3 units and 50 rows, rows 0 to
                // 2 are filled and shown, and the loop below hides rows 3 to 49 left over from an
                // earlier controller.
                uct.DispData(unit, fdat.IsAdrsSetting);
                uct.Visible = true;
                ++i;
            }
            // 制御機器コントロールを非表示に
            while (i < flpSensibleCtrl.Controls.Count)
            {
                flpSensibleCtrl.Controls[i].Visible = false;
                ++i;
            }
        }

        /// <summary>
        /// 設定ダイアログ表示
        /// </summary>
        /// <param name="ctl">null=一括設定</param>
        private void showSetSensibleCtrlDlg(uctSensibleCtrl ctl)
        {
            // A null row selects batch mode, which is what btnBatch_Click passes.
            bool isBatch = ctl == null;
            SetSensibleCtrlDlg.FormData = m_frmData;
            SetSensibleCtrlDlg.IsBatch = isBatch;
            if (isBatch)
            {
                // In batch mode the dialog gets no single address; instead it gets a check that
                // tells it, by number, which OC units are enabled in the current data.
                SetSensibleCtrlDlg.EnableAdrsChecker = (int no) => m_frmData.IsEnableOCUnit(no);
            }
            else
            {
                // In single mode the dialog is told which OC address this row holds.
                SetSensibleCtrlDlg.OCAdrNo = ctl.OCAdrsNo;
            }
            // ダイアログを表示
            if (SetSensibleCtrlDlg.ShowDialog(this) == DialogResult.Cancel)
                return;
            
            // After OK, only the display is refreshed here: batch redraws every visible row, and
            // single mode redraws only the clicked row. Cancel leaves the display as it was.
            if(isBatch)
                updateListDisplay();
            else
                ctl.UpdateDisplay(m_frmData.IsAdrsSetting);
        }

        /// <summary>
        /// 一覧の再表示
        /// </summary>
        private void updateListDisplay()
        {
            // Layout is suspended so that the rows are redrawn together instead of re-laying out
            // after each one.
            SuspendLayout();
            foreach (var ctrl in flpSensibleCtrl.Controls.OfType<uctSensibleCtrl>())
            {
                if (ctrl.Visible)
                    ctrl.UpdateDisplay(m_frmData.IsAdrsSetting);
            }
            ResumeLayout();
        }

        // *************************************************************************

        /// <summary>
        /// アドレス設定切り替え
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void rdoSetting_CheckedChanged(object sender, EventArgs e)
        {
            // Both radios share this handler, and a switch raises CheckedChanged on the one being
            // unchecked as well; skipping that sender lets the data update and redraw run once per
            // switch.
            if (((RadioButton)sender).Checked == false)
                return;

            m_frmData.IsAdrsSetting = rdoSetting.Checked;
            updateListDisplay();
        }

        /// <summary>
        /// Opens the dialog in batch mode by passing null instead of a row.
        /// </summary>
        private void btnBatch_Click(object sender, EventArgs e)
        {
            showSetSensibleCtrlDlg(null);
        }
    }
}
