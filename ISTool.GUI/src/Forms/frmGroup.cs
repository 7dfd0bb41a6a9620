/*
 * Group list settings screen. It holds GROUP_MAX uctGroup rows, and each row's four click events
 * open a shared dialog: indoor units, RC, SC or AHC addresses. Each dialog is created once and
 * refilled from the clicked group's GroupInfo every time it opens. On OK the result is written
 * back to that GroupInfo and the row is redrawn; on Cancel the GroupInfo is not touched.
 * checkInputErr stores over-limit group numbers in errGrpNoList, and decideData uses that list to
 * drop the excess addresses before SaveToModel.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using ISTool.GUI.FormData;
using ISTool.GUI.Controller;
using CcModel;
using static ISTool.GUI.FormData.GroupData;
using ISTool.GUI.Utility;
using ISTool.GUI.Resources;

namespace ISTool.GUI.Forms
{
    /// <summary>
    /// グループ一覧設定画面のクラス
    /// </summary>
    public partial class frmGroup : uctBase
    {
        /// <summary>
        /// Null until loadData runs; dispData and every dialog handler depend on it.
        /// </summary>
        private GroupData formData;
        /// <summary>
        /// These four dialogs are built once in initFormSetting and reused for every row, so each
        /// handler must reset every input property before ShowDialog.
        /// </summary>
        private dlgSetIndoor SetIndoorDlg;
        private dlgSelRCAdrs SelRCAdrsDlg;
        private dlgSelSCAdrs SelSCAdrsDlg;
        private dlgSelAHCAdrs SelAHCAdrsDlg;
        /// <summary>
        /// Filled through the out parameter of IsErrAdrs in checkInputErr and stays null until the
        /// first check.
        /// </summary>
        private List<int> errGrpNoList;

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public frmGroup()
        {
            InitializeComponent();

            initFormSetting();
        }

        /// <summary>
        /// モデルからデータを取得する
        /// </summary>
        /// <param name="model">データモデル</param>
        protected override void loadData(ctlModel model)
        {
            // Each call replaces the GroupData; dispData then loads the groups of the selected CC
            // into it.
            formData = new GroupData(model.DataModel);
        }

        /// <summary>
        /// 機器対象のCCを返す
        /// </summary>
        /// <param name="model">データモデル</param>
        protected override ComboBoxData[] getSelectableCcs(ctlModel model)
        {
            // This override limits the CC choices for this screen to the list from
            // model.EnumerateMnetCCs.
            return model.EnumerateMnetCCs();
        }


        /// <summary>
        ///     設定内容をモデルに保存する
        /// </summary>
        protected override void decideData()
        {
            // 入力チェック処理がスルーされていた場合は先程のチェック結果から上限値超過を削除する
            if (errGrpNoList != null)
                formData.DelOverAdrs(errGrpNoList);

            // 名称をSaveToModelの前に更新(名称を保存時更新するため)
            foreach (System.Windows.Forms.Control item in flpGroup.Controls)
            {
                (item as uctGroup).UpdateGroupName();
            }

            // By now over-limit addresses have been removed and every row's name has been pushed
            // into its group, so both reach the model.
            formData.SaveToModel();
        }


        /// <summary>
        /// 画面初期化
        /// </summary>
        private void initFormSetting()
        {
            this.flpGroup.Controls.Clear();
            // Group numbers are 1-based and the bound is inclusive, so GROUP_MAX rows are created.
            for(int i = 1; i <= GroupData.GROUP_MAX; i++)
            {
                uctGroup unit = new uctGroup(i);

                // Each row raises its events with itself as the argument, so the handler knows
                // which GroupNo to edit.
                unit.IndoorClickEvent += ctl => { this.showIndoorSel(ctl); };
                unit.RCClickEvent += ctl => { this.showRCAdrsSel(ctl); };
                unit.SCClickEvent += ctl => { this.showSCAdrsSel(ctl); };
                unit.AHCClickEvent += ctl => { this.showAHCAdrsSel(ctl); };

                this.flpGroup.Controls.Add(unit);
            }

            // The default icon numbers for each kind are set once here. Per-open values such as
            // IconNo are set later in showIndoorSel.
            this.SetIndoorDlg = new dlgSetIndoor();
            this.SetIndoorDlg.DefaultIconNo = GroupInfo.DefaultIconNo_IC;
            this.SetIndoorDlg.DefaultIconNo_BUWHCEH = GroupInfo.DefaultIconNo_BUWHCEH;
            this.SetIndoorDlg.DefaultIconNo_CH = GroupInfo.DefaultIconNo_CH;
            this.SetIndoorDlg.DefaultIconNo_LC = GroupInfo.DefaultIconNo_LC;
            this.SetIndoorDlg.DefaultIconNo_DC = GroupInfo.DefaultIconNo_DC;
            this.SetIndoorDlg.DefaultIconNo_CHE = GroupInfo.DefaultIconNo_CHE;
            this.SetIndoorDlg.DefaultIconNo_ICHH = GroupInfo.DefaultIconNo_ICHH;

            this.SelRCAdrsDlg = new dlgSelRCAdrs();
            this.SelSCAdrsDlg = new dlgSelSCAdrs();
            this.SelAHCAdrsDlg = new dlgSelAHCAdrs();
        }

        /// <summary>
        /// Dialogから呼び出され、データの表示を行う
        /// </summary>
        /// <param name="ccNo"></param>
        protected override void dispData(CcID_form ccNo)
        {
            // Only the groups of the CC selected in the dialog are loaded. Each row then reads its
            // own group by GroupNo.
            formData.LoadFromModel((CcID)ccNo);

            // 各グループの表示
            foreach (object obj in this.flpGroup.Controls)
            {
                uctGroup unit = obj as uctGroup;
                unit.TabStop = false;

                unit.UpdateDisplay(this.formData.GetGroupInfo(unit.GroupNo));
            }

            this.flpGroup.ResetScrollPosition();
        }

        /// <summary>
        /// 室内機一覧表示
        /// </summary>
        /// <param name="ctl"></param>
        private void showIndoorSel(uctGroup ctl)
        {
            // The dialog is filled entirely from this group's data. Its OK result is written back
            // to the same GroupInfo, and the row is redrawn from it.
            GroupInfo gInfo = formData.GetGroupInfo(ctl.GroupNo);

            this.SetIndoorDlg.GroupNo = ctl.GroupNo;
            this.SetIndoorDlg.GroupName = gInfo.GetGroupName();
            this.SetIndoorDlg.SelType = (int)gInfo.SelModel;
            this.SetIndoorDlg.IconNo = gInfo.IconNo;
            this.SetIndoorDlg.SelAdrsAndContact = gInfo.GetIndoorAdrs();
            this.SetIndoorDlg.OtherSelCnt = this.formData.GetOtherAdrsCnt(ctl.GroupNo);
            this.SetIndoorDlg.MaxUnitCnt = gInfo.GetUnitMaxCnt;
            this.SetIndoorDlg.AllGroupCnt = gInfo.GetIndoorAllMaxCnt();
            this.SetIndoorDlg.OperationSW = gInfo.OperationSW;
            this.SetIndoorDlg.ViewSW = gInfo.ViewSW;
            this.SetIndoorDlg.EnableAdrChecker = this.formData.IsEnableIndoorAdr;

            // 機器割当の有効/無効を判定するメソッドを設定する
            this.SetIndoorDlg.EnableAdrCheckerCon = this.formData.IsEnableIndoorCon;
            this.SetIndoorDlg.IsEOA = gInfo.IsEOA;

            // On Cancel, gInfo keeps its old state. Values left in the dialog are overwritten the
            // next time it opens.
            if (this.SetIndoorDlg.ShowDialog() == System.Windows.Forms.DialogResult.Cancel)
                return;

            SelModelList sel = (SelModelList)this.SetIndoorDlg.SelType;
            // An empty selection resets the group to the IC model type and clears IsEOA, whatever
            // was chosen in the dialog. For example, if a group is set to another type and every
            // unit is removed, it is saved as IC with IsEOA false.
            if (this.SetIndoorDlg.SelAdrsAndContact.Count == 0)
            {
                sel = SelModelList.IC;
                this.SetIndoorDlg.IsEOA = false;
            }

            gInfo.SetIndoorAdrs(sel, this.SetIndoorDlg.IconNo, this.SetIndoorDlg.OperationSW, this.SetIndoorDlg.ViewSW, this.SetIndoorDlg.SelAdrsAndContact);
            // IsEOA is read back after the possible reset above, so an emptied group never keeps
            // it.
            gInfo.IsEOA = this.SetIndoorDlg.IsEOA;

            ctl.UpdateDisplay(gInfo);
        }

        /// <summary>
        /// RC機器選択ポップアップ表示
        /// </summary>
        /// <param name="ctl"></param>
        private void showRCAdrsSel(uctGroup ctl)
        {
            GroupInfo gInfo = formData.GetGroupInfo(ctl.GroupNo);
            // If RC is not enabled for the group, the click is ignored and no dialog opens.
            if(!gInfo.IsEnableRC()) return;

            this.SelRCAdrsDlg.GroupNo = ctl.GroupNo;
            this.SelRCAdrsDlg.GroupName = gInfo.GetGroupName();
            this.SelRCAdrsDlg.SelAdrs = gInfo.GetRCAdrs();
            this.SelRCAdrsDlg.MaxCnt = gInfo.GetRCMaxCnt();
            this.SelRCAdrsDlg.EnableAdrChecker = this.formData.IsEnableRCAdr;

            if (this.SelRCAdrsDlg.ShowDialog() == System.Windows.Forms.DialogResult.Cancel)
                return;

            // Only the address selection changes; the count limit came from GetRCMaxCnt when the
            // dialog opened.
            gInfo.SetRCAdrs(this.SelRCAdrsDlg.SelAdrs);

            ctl.UpdateDisplay(gInfo);
        }

        /// <summary>
        /// SC機器選択ポップアップ表示
        /// </summary>
        /// <param name="ctl"></param>
        private void showSCAdrsSel(uctGroup ctl)
        {
            GroupInfo gInfo = formData.GetGroupInfo(ctl.GroupNo);
            // Same guard as for RC: if SC is not enabled for the group, nothing happens.
            if(!gInfo.IsEnableSC()) return;

            this.SelSCAdrsDlg.GroupNo = ctl.GroupNo;
            this.SelSCAdrsDlg.GroupName = gInfo.GetGroupName();
            this.SelSCAdrsDlg.SelAdrs = gInfo.GetSCAdrs();
            this.SelSCAdrsDlg.MaxCnt = gInfo.GetSCMaxCnt();
            this.SelSCAdrsDlg.EnableAdrChecker = this.formData.IsEnableSCAdr;

            if (this.SelSCAdrsDlg.ShowDialog() == System.Windows.Forms.DialogResult.Cancel)
                return;

            // The SC selection replaces the group's previous SC addresses before the row is
            // redrawn.
            gInfo.SetSCAdrs(this.SelSCAdrsDlg.SelAdrs);

            ctl.UpdateDisplay(gInfo);
        }

        /// <summary>
        /// AHC機器選択ポップアップ表示
        /// </summary>
        /// <param name="ctl"></param>
        private void showAHCAdrsSel(uctGroup ctl)
        {
            GroupInfo gInfo = formData.GetGroupInfo(ctl.GroupNo);
            // Same guard again for AHC.
            if(!gInfo.IsEnableAHC()) return;

            this.SelAHCAdrsDlg.GroupNo = ctl.GroupNo;
            this.SelAHCAdrsDlg.GroupName = gInfo.GetGroupName();
            this.SelAHCAdrsDlg.SelAdrs = gInfo.GetAHCAdrs();
            this.SelAHCAdrsDlg.MaxCnt = gInfo.GetAHCMaxCnt();
            this.SelAHCAdrsDlg.EnableAdrChecker = this.formData.IsEnableAHCAdr;

            if (this.SelAHCAdrsDlg.ShowDialog() == System.Windows.Forms.DialogResult.Cancel)
                return;

            // The AHC selection replaces the group's previous AHC addresses before the row is
            // redrawn.
            gInfo.SetAHCAdrs(this.SelAHCAdrsDlg.SelAdrs);

            ctl.UpdateDisplay(gInfo);
        }
        
        /// <summary>入力画面のチェックを行います</summary>
        protected override bool checkInputErr()
        {
            // 上限超過があれば確認し、キャンセルされた場合はエラーとする
            if (formData.IsErrAdrs(out errGrpNoList))
            {
                // The over-limit warning is a question. Cancel returns true and blocks the
                // operation. Any other answer falls through to false, and errGrpNoList stays set
                // so decideData can delete the excess.
                if (DisplayMessage.ShowQueMsg(StringResource.Resources_Msg.Msg_Group_Warn_Count_Over + "\n" + StringResource.Resources_Msg.Label_Group + StringCreator.CreateErrNoList(errGrpNoList)).Equals(DialogResult.Cancel))
                {
                    return true;
                }
            }
            // Also reached when nothing is over the limit; errGrpNoList then holds whatever
            // IsErrAdrs returned.
            return false;
        }
        
        /// <summary>内容が更新されたかのチェック</summary>
        protected override bool isDataChanged()
        {
            // Names typed into the rows are pushed into formData first, so a rename alone counts
            // as a change.
            foreach (Control item in flpGroup.Controls)
            {
                (item as uctGroup).UpdateGroupName();
            }
            return formData.IsDataChanged();
        }
    }
}
