/*
 * A dialog for choosing one controller number and a set of addresses (1 to 50) for it, with the
 * address choice kept per number in SelAdrsList. The number comes from two selectors: one lists
 * the sub numbers passed to InitializeAeSubnoSelector, the other holds a single main entry with ID
 * 0. The caller must assign SelAdrsList and a selected number before the form loads, because Load
 * reads both. Switching numbers stores the current addresses under the old number and then loads
 * those of the new one, and OK stores them once more. Entries stored while switching stay in
 * SelAdrsList even when Cancel closes the dialog.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using ISTool.GUI.Forms.Controls;

namespace ISTool.GUI.Forms
{
    /// <summary>
    /// 入力装置情報を選択するためのダイアログ。
    /// </summary>
    public partial class dlgSelFu : Form
    {
        /// <summary>
        /// 副系制御器番号ごとの選択されたアドレス一覧
        /// </summary>
        public Dictionary<int, List<int>> SelAdrsList;

        #region プロパティ

        /// <summary>
        /// 入力装置情報の名前を取得または設定する。
        /// </summary>
        public string EneBlockName { get => lblEneBlockName.Text; set => lblEneBlockName.Text = value; }

        /// <summary>
        /// 選択された副系制御器のチェッカを設定する。
        /// </summary>
        public Func<int, bool> EnableAeSubNoChecker
        {
            set
            {
                // The same checker goes to both selectors, so the main entry (ID 0) is tested by
                // it too.
                uctSelAeSubNo.SetEnableChecker(value);
                uctSelAe200.SetEnableChecker(value);
            }
        }

        /// <summary>
        /// 選択されたアドレスのチェッカを設定する。
        /// </summary>
        public Func<int, bool> EnableAdrsChecker { set => uctSelNo.SetEnableChecker(value); }

        /// <summary>
        /// 選択された副系制御器番号を取得または設定する。
        /// </summary>
        public int SelectedAeSubNo
        {
            // The two selections are joined and the first is taken, so exactly one of the
            // selectors must hold a selection when this is read.
            get => uctSelAeSubNo.GetSelected().Concat(uctSelAe200.GetSelected()).First();
            set
            {
                // The value goes to both selectors because the number may be 0 for the main entry
                // or a sub number.
                uctSelAeSubNo.SetSelected(value);
                uctSelAe200.SetSelected(value);
            }
        }

        #region 非公開プロパティ

        /// <summary>
        /// 選択されたアドレスを取得または設定する。
        /// </summary>
        private List<int> selectedAdrs
        {
            // A fresh list is built on each read, so every value stored in SelAdrsList is its own
            // List.
            get => new List<int>(uctSelNo.GetSelected());
            set => uctSelNo.SetSelected(value);
        }

        #endregion

        #endregion

        /// <summary>
        /// 初期化子
        /// </summary>
        public dlgSelFu()
        {
            InitializeComponent();
            
            //選択された副系制御器番号をイベントハンドラに設定
            uctSelAeSubNo.OnItemSelecting += uctSelAeSubNo_OnItemSelecting;
            // Both selectors share one handler, so moving between the main entry and a sub number
            // runs the same save-and-restore.
            uctSelAe200.OnItemSelecting += uctSelAeSubNo_OnItemSelecting;
            
            //AE200の設定
            uctSelAe200.Initialize(new List<uctSelectNo.SelectionItem> { 
                new uctSelectNo.SelectionItem(0, GUI.Utility.StringCreator.CreateMainCCDisplay()) 
            }.ToArray());

        }

        /// <summary>
        /// 副系制御器の表示を初期化する。
        /// </summary>
        /// <param name="showAE200"></param>
        /// <param name="showSubCCs"></param>
        public void InitializeAeSubnoSelector(bool showAE200, IEnumerable<int> showSubCCs)
        {
            // Only visibility changes here; the main entry's item was already set in the
            // constructor.
            uctSelAe200.Visible = showAE200;

            List<uctSelectNo.SelectionItem> list = new List<uctSelectNo.SelectionItem>();

            foreach (int subNo in showSubCCs)
            {
                list.Add(new uctSelectNo.SelectionItem(subNo, GUI.Utility.StringCreator.CreateSubCCDisplay(subNo)));
            }
            uctSelAeSubNo.Initialize(list.ToArray());
        }

        /// <summary>
        /// 初期化が終わったタイミングで起こる処理
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void dlgSelFu_Load(object sender, EventArgs e)
        {
            //選択済みのアドレスを表示する
            if (SelAdrsList.ContainsKey(SelectedAeSubNo))
            {
                // Restores the addresses saved earlier for the number chosen before loading.
                selectedAdrs = SelAdrsList[SelectedAeSubNo];
            }
            else
            {
                // A number with no saved entry starts with no addresses selected.
                selectedAdrs = new List<int>();
            }

            //OKボタンにフォーカスを当てる
            ActiveControl = btnOK;
        }

        /// <summary>
        /// 副系制御器の番号が選択されたときの動作
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void uctSelAeSubNo_OnItemSelecting(object sender, Controls.ItemSelectingEventArgs e)
        {
            // This must run before the number changes, or the current addresses would be stored
            // under the newly chosen number.
            SelAdrsList[SelectedAeSubNo] = selectedAdrs;

            SelectedAeSubNo = e.SelectedNo;
            if (SelAdrsList.ContainsKey(SelectedAeSubNo))
            {
                selectedAdrs = SelAdrsList[SelectedAeSubNo];
            }
            else
            {
                selectedAdrs = new List<int>();
            }
        }

        /// <summary>
        /// OKする
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnOK_Click(object sender, EventArgs e)
        {
            // Stores the addresses shown for the number selected at the moment OK is clicked.
            SelAdrsList[SelectedAeSubNo] = selectedAdrs;

            DialogResult = DialogResult.OK;
        }

        /// <summary>
        /// キャンセルする
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnCancel_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.Cancel;
        }
    }
}
