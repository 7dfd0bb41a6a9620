/*
 * Edits the block-to-group assignments of a selected CC. loadData wraps the model in a BlockData,
 * and dispData loads one CC into it and redraws a fixed set of uctBlock cells. Each cell raises
 * OnGroupSelected, which opens the shared group dialog and writes the result back into the event
 * args. When saving, checkInputErr asks about blocks reported in error and keeps them in errData.
 * decideData then pulls the cell edits into formData, drops those groups and writes everything
 * back to the model.
 */
namespace ISTool.GUI.Forms
{
    using ISTool;
    using ISTool.GUI.Controller;
    using ISTool.GUI.FormData;
    using ISTool.GUI.Resources.StringResource;
    using ISTool.GUI.Utility;
    using System;
    using System.Collections.Generic;
    using System.Windows.Forms;

    public partial class frmBlock : uctBase
    {
        private BlockData formData;
        /// <summary>
        /// A single dialog is created in the constructor and reused for every group selection.
        /// onGroupSelected resets all of its settings before each showing, so nothing carries over
        /// between blocks.
        /// </summary>
        private dlgSelGrp selGrpDlg;
        /// <summary>
        /// Error groups keyed by block number, as stored by the latest checkInputErr call;
        /// decideData hands this to DelGroup.
        /// </summary>
        private Dictionary<int, List<int>> errData;

        public frmBlock() : base()
        {
            this.InitializeComponent();

            this.initBlock();
            this.selGrpDlg = new dlgSelGrp();
        }

        protected override void loadData(Controller.ctlModel model)
        {
            this.formData = new BlockData(model.DataModel);
        }

        protected override ComboBoxData[] getSelectableCcs(ctlModel model)
        {
            return model.EnumerateMnetCCs();
        }

        protected override void decideData()
        {
            // Cell edits must reach formData first, otherwise DelGroup and SaveToModel would work
            // on stale values.
            this.updateFormdata();
            this.formData.DelGroup(this.errData);
            this.formData.SaveToModel();
        }

        /// <summary>
        /// ブロックデータ初期化
        /// </summary>
        /// <remarks></remarks>
        private void initBlock()
        {
            //くり返し処理で使うアイテムを宣言
            int i;

            //コントロールをクリア
            this.flpBlock.Controls.Clear();

            //ブロックを設定します
            for (i = 1; i <= BlockData.BLOCK_MAX; i++)
            {
                // Cells are numbered from 1 to BLOCK_MAX. dispData and btnGroupCopy_Click look up
                // each cell's data by this number.
                var blockItem = new uctBlock(i);
                blockItem.OnGroupSelected += this.onGroupSelected;
                this.flpBlock.Controls.Add(blockItem);
            }
        }

        /// <summary>
        /// ブロック表示処理
        /// </summary>
        /// <remarks></remarks>
        protected override void dispData(CcID_form no)
        {
            this.formData.LoadFromModel((CcModel.CcID)no);
            foreach (Control bc in this.flpBlock.Controls)
            {
                var blockCell = bc as uctBlock;
                blockCell.TabStop = false;

                blockCell.UpdateDisplay(this.formData.GetBlockInfo(blockCell.BlockNo));
            }
            this.flpBlock.ResetScrollPosition();
        }

        /// <summary>
        /// 入力チェック処理
        /// </summary>
        /// <returns></returns>
        /// <remarks></remarks>
        protected override bool checkInputErr()
        {
            // エラーのグループを保持
            this.errData = new Dictionary<int, List<int>>();

            // errData is reset on every call, so a pass with no error blocks leaves it empty. The
            // method returns true only when the user cancels the warning that lists the error
            // block numbers. After OK, those blocks stay in errData and false is returned.
            if (formData.IsErrBlock(out var errBlock))
            {
                if (DisplayMessage.ShowQueMsg(Resources_Msg.Msg_Block_Warn_NotSetup_Error + "\n" + Resources_Msg.Label_Block + StringCreator.CreateErrNoList<int>(new List<int>(errBlock.Keys))) == DialogResult.Cancel)
                {
                    return true;
                }
                this.errData = errBlock;
            }
            return false;
        }

        private void onGroupSelected(object sender, uctBlock.GroupSelectedEventArgs e)
        {
            this.selGrpDlg.BlockName = this.formData.GetBlockName(e.BlockNo, true);
            // A group is selectable if this block already holds it or formData allows it for the
            // block, so the block's current groups are never disabled in the dialog.
            this.selGrpDlg.EnableGroupChecker = (grp) => e.Groups.Contains(grp) || this.formData.CheckEnableGroup(e.BlockNo, grp);
            this.selGrpDlg.SelectedGrp = e.Groups;
            this.selGrpDlg.GrpNameToolTip = formData.GetAllGroupName();
            // On Cancel, e.Cancel is set and e.Groups is left untouched; only OK replaces e.Groups
            // with the dialog's selection.
            if (this.selGrpDlg.ShowDialog(this) == DialogResult.Cancel)
            {
                e.Cancel = true;
                return;
            }
            e.Groups = this.selGrpDlg.SelectedGrp;
        }

        private void updateFormdata()
        {
            foreach (Control cell in this.flpBlock.Controls)
            {
                (cell as uctBlock).UpdateFormdata();
            }
        }

        protected override bool isDataChanged()
        {
            // Flushes the cell edits first, so the comparison sees what the user has entered.
            this.updateFormdata();
            return this.formData.IsDataChanged();
        }

        /// <summary>ブロックに使用しているグループを連続動作に設定するボタン</summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        /// <remarks></remarks>
        private void btnGroupCopy_Click(object sender, EventArgs e)
        {
            //確認メッセージを表示
            if (DisplayMessage.ShowQueMsg(Resources_Msg.Msg_Block_Copy_From_GroupSetting, MessageBoxButtons.OKCancel, MessageBoxDefaultButton.Button2) == DialogResult.Cancel)
            {
                //キャンセル対応
                return;
            }

            // The confirmation above defaults to its second button. After OK, the block data is
            // loaded from the group settings and every cell is redrawn the same way as in
            // dispData.
            this.formData.LoadFromGroupModel();

            foreach (Control bc in this.flpBlock.Controls)
            {
                var blockCell = bc as uctBlock;
                blockCell.TabStop = false;

                blockCell.UpdateDisplay(this.formData.GetBlockInfo(blockCell.BlockNo));
            }
            this.flpBlock.ResetScrollPosition();
        }
    }
}
