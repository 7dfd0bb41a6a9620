/*
 * Shows and edits the settings of 200 energy management blocks for the selected CC, one
 * uctEnergyBlock row per block. loadData builds formData from the model, dispData loads the chosen
 * CC into it and pushes each block's info into its row, and the rows raise events that this form
 * answers by filling and showing the shared selection dialogs. Typed names stay in the rows' text
 * boxes until updateFormdata copies them back, so the decide, change-check and copy paths all call
 * it first. checkInputErr fills errData, and decideData later passes it to formData.DelBlock
 * before saving.
 */
#nullable enable
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using ISTool.GUI.Controller;
using ISTool.GUI.FormData;
using ISTool.GUI.Forms.Controls;
using ISTool.GUI.Resources;

#nullable disable

namespace ISTool.GUI.Forms
{

    /// <summary>
    /// エネルギー管理ブロック設定画面
    /// </summary>
    public partial class frmEnergyBlock : uctBase
    {
        /// <summary>
        /// Created by loadData and used by every later step, so dispData and the event handlers
        /// expect loadData to have run first.
        /// </summary>
        private EnergyBlockData formData;

        /// <summary>
        /// 設備選択ダイアログ
        /// </summary>
        private dlgSelBlock selBlkDlg;

        /// <summary>
        /// 室内機選択ダイアログ
        /// </summary>
        private dlgSelFu selFuDlg;

        /// <summary>
        /// エラー情報
        /// </summary>
        private Dictionary<int, Dictionary<int, List<int>>> errData;

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public frmEnergyBlock() : base()
        {
            // Must run before initEnergyBlock, because flpEneBlock is created here.
            InitializeComponent();

            // 初期化
            initEnergyBlock();

            // Each dialog is created once and reused for every row, so the handlers reset all of
            // its inputs before each ShowDialog.
            selBlkDlg = new dlgSelBlock();              // 設備選択ダイアログ初期化
            selFuDlg = new dlgSelFu();                  // 室内機選択ダイアログ初期化
        }

        /// <summary>
        /// 画面の表示用データ初期化
        /// </summary>
        /// <param name="model">管理データ</param>
        protected override void loadData(ctlModel model)
        {
            formData = new EnergyBlockData(model.DataModel);
        }

        /// <summary>
        /// 画面上で選択出来るCCIDを取得
        /// </summary>
        /// <param name="model">管理データ</param>
        protected override ComboBoxData[] getSelectableCcs(ctlModel model)
        {
            return model.EnumerateParentCCs();
        }

        /// <summary>
        /// 決定時の入力処理
        /// </summary>
        protected override void decideData()
        {
            // 画面上の最新情報を取得
            updateFormdata();

            // 存在しない設備情報を削除
            formData.DelBlock(errData);

            // 入力情報の反映(モデルデータ)
            formData.SaveToModel();
        }

        /// <summary>
        /// エネルギー管理ブロック初期化
        /// </summary>
        private void initEnergyBlock()
        {
            // カード化
            flpEneBlock.Controls.Clear();
            // Rows are built only here, numbered 1 to 200. dispData and the copy button only
            // refresh them, and each row's EneBlockNo is the key passed to GetEneBlockInfo.
            for (int cnt = 1; cnt <= 200; cnt++)
            {
                uctEnergyBlock energyBlock = new uctEnergyBlock(cnt);

                // イベント登録(設備選択)
                energyBlock.OnBlockSelected += new EventHandler<uctEnergyBlock.BlockSelectedEventArgs>(onBlockSelected);

                // イベント登録(室内機選択)
                energyBlock.OnFuSelected += new EventHandler<uctEnergyBlock.FuSelectedEventArgs>(onFuSelected);

                flpEneBlock.Controls.Add(energyBlock);
            }
        }

        /// <summary>
        /// 画面のUIコントロール表示設定処理
        /// </summary>
        /// <param name="visible"></param>
        private void showControls(bool visible)
        {
            // 全ての項目を表示不可にする
            SettingVisible = visible;
        }

        /// <summary>
        /// フォームデータ表示
        /// </summary>
        /// <param name="no">表示データCCID</param>
        protected override void dispData(CcID_form no)
        {
            // 表示データCCIDが取得できない場合
            if (no == null)
            {
                // 全ての項目を表示不可にする
                showControls(false);
                // 処理終了
                return;
            }

            // 全ての項目を表示可にする
            showControls(true);

            // フォームデータ作成
            formData.LoadFromModel((CcModel.CcID)no);

            // UIコントロール全てを更新
            foreach (uctEnergyBlock uctEneBlk in flpEneBlock.Controls)
            {
                // TABストップOFF(表示用のため)
                uctEneBlk.TabStop = false;
                // Each row keeps the info object it receives here; later clicks and name edits in
                // that row work on this object.
                var enebInfo = formData.GetEneBlockInfo(uctEneBlk.EneBlockNo);
                uctEneBlk.UpdateDisplay(enebInfo);
            }

            // The panel goes back to the first row after all rows are refreshed.
            flpEneBlock.ResetScrollPosition();
        }

        /// <summary>
        /// 入力チェック処理
        /// </summary>
        protected override bool checkInputErr()
        {
            // Cleared on every check, so decideData never acts on errors found by an earlier
            // check.
            errData = new Dictionary<int, Dictionary<int, List<int>>>();

            // 変更適用時イベント共通入力チェック
            var errDict = new Dictionary<int, Dictionary<int, List<int>>>();
            // errDict holds the offending entries, and the same dictionary is used both for the
            // message text and for errData.
            if (formData.IsErrEneBlock(out errDict))
            {
                //存在しない室内機コードが存在する場合はエラーを返す
                string contents = formData.CreateErrorMessageContents(errDict);
                // Cancel returns true, which reports an input error and keeps the user on the
                // screen. OK accepts the warning, and the listed entries are kept in errData for
                // decideData to drop.
                if (DisplayMessage.ShowQueMsg(StringResource.Resources_Msg.Msg_EnergyBlock_Warn_NotSetup_Error + "\n" + StringResource.Resources_Msg.Label_Block + Environment.NewLine + contents) == System.Windows.Forms.DialogResult.Cancel)
                {
                    return true;
                }

                //エラー情報を保持
                errData = errDict;
            }

            // Reached when there are no errors or when the user chose OK.
            return false;
        }

        /// <summary>
        /// 設備選択アイコンクリック時イベント
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void onBlockSelected(object sender, uctEnergyBlock.BlockSelectedEventArgs e)
        {
            // 選択可能なAE200を設定
            selBlkDlg.InitializeAeSubnoSelector(formData.ShowAE200Selector, Enumerable.Range(1, formData.SubCCNoMax));

            // エネルギー管理ブロック名称取得
            selBlkDlg.EneBlockName = formData.GetEneBlockName(e.EneBlockNo, true);

            // This is the default sub number for the dialog; indexing [0] requires the list to
            // hold at least one entry.
            selBlkDlg.SelectedAeSubNo = formData.GetAllAeSubNoList()[0];

            // 選択可能なAE200情報を取得+設定
            selBlkDlg.EnableAeSubNoChecker = aeSubNo => formData.GetAllAeSubNoList().Contains(aeSubNo);

            // 設備情報リスト
            selBlkDlg.SelBlockList = e.Blocks;

            // 選択されたデータがあるAE200へ遷移
            foreach (var kvp in selBlkDlg.SelBlockList.Where(x => x.Value.Count > 0))
            {
                // The first AE sub number that already has blocks replaces the default, and
                // enumeration order decides which one. For example, with Blocks {1: [], 2: [5]}
                // the dialog opens on 2.
                selBlkDlg.SelectedAeSubNo = kvp.Key;
                break;
            }

            // Computed once per click, before the dialog opens, and indexed by AE sub number.
            var enableBlockList = formData.GetEnableBlockList(e.EneBlockNo);

            // SelectedAeSubNo is read at each call, so when the user switches AE200 in the dialog,
            // the check follows that sub number.
            bool enableBlockChecker(int blkNo)
            {
                return enableBlockList[selBlkDlg.SelectedAeSubNo].Contains(blkNo);
            }
            // 選択可能なブロック情報判定
            selBlkDlg.EnableBlockChecker = enableBlockChecker;

            // ブロック名称リスト
            selBlkDlg.BlockNameList = formData.GetAllBlockName();

            // ダイアログ表示
            if (selBlkDlg.ShowDialog(this) == DialogResult.Cancel)
            {
                // 値を更新せず終了
                e.Cancel = true;
                // The row sees e.Cancel and keeps its previous blocks; on OK it reads e.Blocks
                // back.
                return;
            }
        }

        /// <summary>
        /// 室内機選択アイコンクリック時イベント
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void onFuSelected(object sender, uctEnergyBlock.FuSelectedEventArgs e)
        {
            // 選択可能なAE200を設定
            selFuDlg.InitializeAeSubnoSelector(formData.ShowAE200Selector, Enumerable.Range(1, formData.SubCCNoMax));

            // エネルギー管理ブロック名称取得
            selFuDlg.EneBlockName = formData.GetEneBlockName(e.EneBlockNo, true);

            // As in onBlockSelected, the list must not be empty.
            selFuDlg.SelectedAeSubNo = formData.GetAllAeSubNoList()[0];

            // 選択可能なAE200情報を取得+設定
            selFuDlg.EnableAeSubNoChecker = aeSubNo => formData.GetAllAeSubNoList().Contains(aeSubNo);

            // 室内機情報リスト
            selFuDlg.SelAdrsList = e.Units;

            // 選択されたデータがあるAE200へ遷移
            foreach (var kvp in selFuDlg.SelAdrsList.Where(y => y.Value.Count > 0))
            {
                // If no AE sub number already has units, the default from above stays.
                selFuDlg.SelectedAeSubNo = kvp.Key;
                break;
            }

            // Taken once before the dialog opens; indexed by AE sub number.
            var enableAdrsList = formData.GetEnableFuList(e.EneBlockNo);

            bool enableAdrsChecker(int adrs)
            {
                // Reads the dialog's current sub number at call time, so a switch in the dialog
                // changes which addresses are allowed.
                return enableAdrsList[selFuDlg.SelectedAeSubNo].Contains(adrs);
            }
            // 選択可能な室内機情報判定
            selFuDlg.EnableAdrsChecker = enableAdrsChecker;

            // ダイアログ表示
            if (selFuDlg.ShowDialog(this) == DialogResult.Cancel)
            {
                // 値を更新せず終了
                e.Cancel = true;
                // The row keeps its previous units; on OK it stores e.Units.
                return;
            }
        }

        /// <summary>
        /// 画面上の最新情報を取得
        /// </summary>
        private void updateFormdata()
        {
            // UIコントロール全てを更新
            foreach (uctEnergyBlock uctEneBlk in flpEneBlock.Controls)
            {
                // Copies each row's name text into its info object.
                uctEneBlk.UpdateFormdata();
            }
        }

        /// <summary>
        /// Names are only in the text boxes until updateFormdata runs, so without it unsaved name
        /// edits would not count as changes.
        /// </summary>
        protected override bool isDataChanged()
        {
            // 画面上の最新情報を取得
            updateFormdata();

            return formData.IsDataChanged();
        }

        /// <summary>
        /// Overwrites every row's settings with data taken from the block settings, after a
        /// confirmation.
        /// </summary>
        private void btnBlockCopy_Click(object sender, EventArgs e)
        {
            // 画面上の最新情報を取得
            updateFormdata();

            // The default button is Cancel (Button2), so a stray Enter leaves formData as it is.
            if (DisplayMessage.ShowQueMsg(StringResource.Resources_Msg.Msg_EnergyBlock_Copy_From_BlockSetting, MessageBoxButtons.OKCancel, MessageBoxDefaultButton.Button2) == DialogResult.Cancel)
            {
                return;
            }

            // ブロック設定からコピーしたフォームデータ作成
            formData.LoadFromBlockModel();

            // UIコントロール全てを更新
            foreach (uctEnergyBlock uctEneBlk in flpEneBlock.Controls)
            {
                // TABストップOFF(表示用のため)
                uctEneBlk.TabStop = false;
                // Same refresh as dispData, so the copied data replaces what every row shows.
                var enebInfo = formData.GetEneBlockInfo(uctEneBlk.EneBlockNo);
                uctEneBlk.UpdateDisplay(enebInfo);
            }

            // Returns to the first row once the rows are refreshed.
            flpEneBlock.ResetScrollPosition();
        }
    }
}
