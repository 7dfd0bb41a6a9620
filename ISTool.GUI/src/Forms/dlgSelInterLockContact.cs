/*
 * Edits, per AE sub-number and address, which contact numbers are chosen, keeping the result in
 * SelAdrsAndContact. Four selectors work together: the sub-number selectors (uctSelAeSubNo,
 * uctSelAe200) pick the sub-number, uctSelNo frames one address and marks the addresses that have
 * contacts, and uctSelConNo shows that framed address's contacts. Whenever the sub-number or
 * framed address changes, updSaveAdrs first writes the contacts on screen back under the old
 * sub-number and address (held in selAdrs), then the new one is loaded. SelAdrsAndContact must be
 * assigned before the form loads.
 */
using ISTool.GUI.Forms.Controls;
using ISTool.GUI.Utility;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace ISTool.GUI.Forms
{
    public partial class dlgSelInterLockContact : Form
    {
        /// <summary>
        /// AE-Subno毎事の選択Adrs及びContactのリスト
        /// </summary>
        public Dictionary<int, Dictionary<int, List<int>>> SelAdrsAndContact;

        /// <summary>
        /// 選択中address
        /// </summary>
        private int selAdrs;

        /// <summary>
        /// 各AE-SubNoを有効にするか否かを決める
        /// </summary>
        public Func<int, bool> EnableAeSubNoChecker
        {
            // The same checker is applied to both sub-number selectors, since ID 0 lives in
            // uctSelAe200 and the others live in uctSelAeSubNo.
            set
            {
                uctSelAeSubNo.SetEnableChecker(value);
                uctSelAe200.SetEnableChecker(value);
            }
        }

        /// <summary>
        /// 各addressを有効にするか否かを決める
        /// 引数はAE-SubNoとaddress。
        /// </summary>
        public Func<int, int, bool> EnableAddressChecker
        {
            set
            {
                // The lambda reads SelectedAeSubNo each time it runs, so addresses are checked
                // against the sub-number current at that moment.
                uctSelNo.SetEnableChecker((int adrNo) => value(this.SelectedAeSubNo, adrNo));
            }
        }

        /// <summary>
        /// 選択中のAE-Subno
        /// </summary>
        public int SelectedAeSubNo
        {
            get
            {
                // Joins both selectors' selections and takes the first; this throws if neither has
                // a selection.
                return (uctSelAeSubNo.GetSelected().Concat(uctSelAe200.GetSelected())).First();
            }
            set
            {
                uctSelAeSubNo.SetSelected(value);
                uctSelAe200.SetSelected(value);
            }
        }

        /// <summary>
        /// ContactNoの最大値。
        /// </summary>
        public int ContactMax { set { this.uctSelConNo.NoTo = value; } }

        /// <summary>
        /// 選択中address取得
        /// </summary>
        private List<int> selectedAddress
        {
            // Returns a copy, so changing the list does not change the control.
            get { return new List<int>(this.uctSelNo.GetSelected()); }
            set { this.uctSelNo.SetSelected(value); }
        }

        /// <summary>
        /// 選択中Contact取得
        /// </summary>
        private List<int> selectedContact
        {
            get { return new List<int>(this.uctSelConNo.GetSelected()); }
            set { this.uctSelConNo.SetSelected(value); }
        }

        /// <summary>
        /// Form-Classのコンストラクタです。
        /// </summary>
        public dlgSelInterLockContact()
        {
            this.InitializeComponent();

            // Both sub-number selectors share one handler, so either one switching runs the same
            // save-and-reload path.
            this.uctSelAeSubNo.OnItemSelecting += this.uctSelAeSubNo_OnItemSelecting;
            this.uctSelAe200.OnItemSelecting += this.uctSelAeSubNo_OnItemSelecting;
            this.uctSelNo.OnItemSelecting += this.uctSelNo_OnItemSelecting;
            this.uctSelConNo.OnItemSelecting += this.uctSelConNo_OnItemSelecting;
            this.uctSelConNo.OnItemDeselecting += this.uctSelConNo_OnItemDeselecting;

            List<uctSelectNo.SelectionItem> items = new List<uctSelectNo.SelectionItem>();
            // Replaces the designer's ID 0 item with display text from StringCreator.
            items.Add(new uctSelectNo.SelectionItem(0, StringCreator.CreateMainCCDisplay()));
            this.uctSelAe200.Initialize(items.ToArray());
        }

        /// <summary>
        /// イニシャライズ
        /// </summary>
        /// <param name="showAE">AEを表示するならtrue</param>
        /// <param name="showSubCCs">表示対象CC</param>
        public void InitializeAeSubnoSelector(bool showAE, IEnumerable<int> showSubCCs)
        {
            // ID 0 is shown only through uctSelAe200, and only when it is in showSubCCs and showAE
            // is true.
            this.uctSelAe200.Visible = showAE && showSubCCs.Contains(0); // AE
            List<uctSelectNo.SelectionItem> items = new List<uctSelectNo.SelectionItem>();
            foreach (int c in showSubCCs.Where(c => c != 0)) // 0はメインのため除く
            {
                items.Add(new uctSelectNo.SelectionItem(c, StringCreator.CreateSubCCDisplay(c)));
            }
            this.uctSelAeSubNo.Initialize(items.ToArray());
            this.uctSelAeSubNo.Visible = showAE;
        }

        private void dlgSelInterLockContact_Load(object sender, System.EventArgs e)
        {
            // With selAdrs at 0, the save inside updChangeAddress does nothing, so no stale
            // address is written on load.
            this.selAdrs = 0;
            this.changeAeSubNoInfo();
            this.ActiveControl = this.btnOK;
        }

        /// <summary>
        /// AE-Subnoが変更されたイベント
        /// </summary>
        private void uctSelAeSubNo_OnItemSelecting(object sender, ItemSelectingEventArgs e)
        {
            // Saves before the sub-number changes, so the contacts are stored under the old
            // sub-number.
            this.updSaveAdrs();
            this.SelectedAeSubNo = e.SelectedNo;
            // Resetting selAdrs stops the next save from filing the old address's contacts under
            // the new sub-number.
            this.selAdrs = 0;

            // 選択中のAE-SubnoからAddressを再作成
            this.changeAeSubNoInfo();
            return;
        }

        /// <summary>
        /// Addressが変更されたイベント
        /// </summary>
        private void uctSelNo_OnItemSelecting(object sender, ItemSelectingEventArgs e)
        {
            this.updChangeAddress(e.SelectedNo);
        }

        /// <summary>
        /// Contactを選択したイベント
        /// </summary>
        private void uctSelConNo_OnItemSelecting(object sender, ItemSelectingEventArgs e)
        {
            // Contacts cannot be chosen while no address is framed.
            if (this.selAdrs == 0)
            {
                e.Cancel = true;
                return;
            }
            this.updateSelAdrs(true);
        }

        /// <summary>
        /// Contactを解除したイベント
        /// </summary>
        private void uctSelConNo_OnItemDeselecting(object sender, ItemSelectingEventArgs e)
        {
            this.updateSelAdrs(false);
        }

        /// <summary>
        /// AESubnoの変更処理
        /// </summary>
        private void changeAeSubNoInfo()
        {
            List<int> list = new List<int>();

            // Creates an empty entry for a sub-number seen for the first time, because
            // updChangeAddress and updSaveAdrs index it directly.
            if (this.SelAdrsAndContact.ContainsKey(this.SelectedAeSubNo))
            {
                list = this.SelAdrsAndContact[this.SelectedAeSubNo].Keys.ToList();
            }
            else
            {
                this.SelAdrsAndContact[this.SelectedAeSubNo] = new Dictionary<int, List<int>>();
            }
            this.selectedAddress = list;

            // Frames the lowest saved address. For example, keys {7, 3, 12} frame address 3 and
            // load its contacts. With no keys, nothing is framed and the contacts are cleared.
            if (list.Count > 0)
            {
                this.updChangeAddress(list.Min());
                return;
            }
            this.updChangeAddress(0);
        }

        /// <summary>
        /// Addressの変更処理
        /// </summary>
        /// <param name="adrNo"></param>
        private void updChangeAddress(int adrNo)
        {
            List<int> list = new List<int>();

            // Runs before selAdrs is overwritten below, so the contacts on screen are saved to the
            // address being left.
            this.updSaveAdrs();

            if (adrNo != 0)
            {
                this.uctSelNo.SetFramed(adrNo);

                if (this.SelAdrsAndContact[this.SelectedAeSubNo].ContainsKey(adrNo))
                {
                    list.AddRange(this.SelAdrsAndContact[this.SelectedAeSubNo][adrNo]);
                }
            }
            else
            {
                this.uctSelNo.SetFramed(null);
            }

            this.uctSelConNo.SetSelected(list);

            this.selAdrs = adrNo;
        }

        /// <summary>
        /// 現在の情報（AE-SubnoとAdrs）の情報を退避
        /// </summary>
        private void updSaveAdrs()
        {
            if (this.selAdrs != 0)
            {
                List<int> cons = this.uctSelConNo.GetSelected().ToList();
                // Remove then Add avoids a duplicate-key error. An address left with no contacts
                // stays removed, which is why only addresses with contacts come back as selected
                // in changeAeSubNoInfo.
                this.SelAdrsAndContact[this.SelectedAeSubNo].Remove(this.selAdrs);

                if (cons.Count != 0)
                {
                    this.SelAdrsAndContact[this.SelectedAeSubNo].Add(this.selAdrs, cons);
                }
            }
        }

        /// <summary>
        /// Contactの選択状態が更新されたときに実際のコントロールを更新
        /// </summary>
        /// <param name="isSelect"></param>
        private void updateSelAdrs(bool isSelect)
        {
            List<int> adrs = this.uctSelNo.GetSelected().ToList();
            if (isSelect)
            {
                // Selecting a contact marks the framed address as selected in uctSelNo.
                if (!adrs.Contains(this.selAdrs))
                {
                    adrs.Add(this.selAdrs);
                    this.uctSelNo.SetSelected(adrs);
                }
            }
            else
            {
                // A count of 1 here means the contact being deselected is the last one, so the
                // address is unmarked.
                if (this.uctSelConNo.GetSelected().Count() == 1)
                {
                    adrs.Remove(this.selAdrs);
                    this.uctSelNo.SetSelected(adrs);
                }
            }
        }

        /// <summary>
        /// OKボタン押下
        /// </summary>
        private void btnOK_Click(object sender, EventArgs e)
        {
            // Saves the framed address's contacts, which would otherwise be lost because no switch
            // has stored them yet.
            this.updSaveAdrs();
            this.DialogResult = DialogResult.OK;
        }

        /// <summary>
        /// Cancelボタン押下
        /// </summary>
        private void btnCancel_Click(object sender, EventArgs e)
        {
            // Contacts saved into SelAdrsAndContact by earlier switches stay there after Cancel.
            this.DialogResult = DialogResult.Cancel;
        }
    }
}
