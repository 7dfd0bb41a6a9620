/*
 * Modal dialog for picking a single address from the uctSelectNo grid, which the designer fills
 * with items 1 to 50 in toggle mode. Callers set EnableAdrChecker and SelectedAdr, call
 * ShowDialog, and read SelectedAdr back after OK.
 */
using ISTool.GUI.Forms.Controls;
using System;
using System.Linq;
using System.Windows.Forms;

namespace ISTool.GUI.Forms.MCtSetting
{
    public partial class dlgSelectMCtAdr : Form
    {
        public Func<int, bool> EnableAdrChecker
        {
            set { this.uctSelectAdrs.SetEnableChecker((adr) => value(adr)); }
        }
        public int? SelectedAdr
        {
            get
            {
                var lst = this.uctSelectAdrs.GetSelected();
                // With nothing selected this returns null. Otherwise it returns the first entry,
                // which the selecting handler keeps as the only one.
                if (lst.Count() <= 0) return null;
                return lst.First();
            }
            set { this.uctSelectAdrs.SetSelected(value); }
        } 


        #region コンストラクタ
        public dlgSelectMCtAdr()
        {
            InitializeComponent();

            // 選択を1件に制限する
            this.uctSelectAdrs.OnItemSelecting += this.uctSelectAdr_OnItemSelecting;
        }

        // 強制的に1件だけ選ばせる
        private void uctSelectAdr_OnItemSelecting(object sender, ItemSelectingEventArgs e)
        {
            // 既に選択しているならキャンセル
            var tmp = this.uctSelectAdrs.GetSelected().Count();
            // Refuses any new selection while one item is already selected, so at most one address
            // stays selected. For example, with 5 selected the count is 1, so clicking 7 is
            // cancelled.
            e.Cancel = (1 <= tmp);
        }
        #endregion

        #region イベントハンドラ
        private void dlgSelectMCtAdr_Load(object sender, EventArgs e)
        {
            // OKボタンにフォーカスを当てる
            this.ActiveControl = this.btnOK;
        }

        /// <summary>OKボタンクリック時。画面を閉じてOK状態を通知する。</summary>
        private void btnOK_Click(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.OK;
            this.Close();
        }
        /// <summary>Cancelボタンクリック時。画面を閉じてCancel状態を通知する。</summary>
        private void btnCancel_Click(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.Cancel;
            this.Close();
        }
        #endregion
    }
}
