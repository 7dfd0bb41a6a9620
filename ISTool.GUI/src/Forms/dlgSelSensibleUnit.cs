/*
 * Lets the user pick indoor unit numbers and RC numbers through two uctSelectNo controls, and
 * hands the choices back through SelectedIndoorAdrs and SelectedRCAdrs. The caller sets the flags,
 * counts, checkers and current selections, then calls DispInit. DispInit must come after IsTemp
 * and IsInRefSystem are set, because it reads them to decide whether the RC panel shows. Both
 * controls share one selecting handler, which enforces a combined limit on how many units can be
 * chosen.
 */
using ISTool.GUI.Forms.Controls;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace ISTool.GUI.Forms
{
    /// <summary>
    /// 顕熱制御の対象とする内機・RCの指定用の画面を提供します。
    /// </summary>
    public partial class dlgSelSensibleUnit : Form
    {
        /// <summary>
        /// 初期起動時の画面サイズを保持
        /// </summary>
        private int formHeight;

        public dlgSelSensibleUnit()
        {
            InitializeComponent();
            // Taken before any resizing, so DispInit can shrink or restore from the full designed
            // height however often it is called.
            this.formHeight = this.Height;
            // Both controls share one handler, so the limit counts indoor and RC selections
            // together.
            this.uctSelIndoorNo.OnItemSelecting += this.uctSelNo_OnItemSelecting;
            this.uctSelRCNo.OnItemSelecting += this.uctSelNo_OnItemSelecting;
        }

        #region プロパティ

        /// <summary>
        /// 中間ファイル参照かどうかを表す値
        /// </summary>
        public bool IsTemp { private get; set; }
        /// <summary>
        /// 参照系かどうかを表す値
        /// </summary>
        public bool IsInRefSystem { private get; set; }
        /// <summary>
        /// 選択可能な台数の合計
        /// </summary>
        public int OutTotalCnt { private get; set; }
        /// <summary>
        /// この画面での選択以外に数えられる台数
        /// </summary>
        public int OutOtherAdrsCnt { private get; set; }

        /// <summary>
        /// 内機の使用可否判定処理をデリゲートに設定します。
        /// </summary>
        public Func<int, bool> EnableIndoorAdrsChecker { set => this.uctSelIndoorNo.SetEnableChecker(value); }
        /// <summary>
        /// RCの使用可否判定処理をデリゲートに設定します。
        /// </summary>
        public Func<int, bool> EnableRCAdrsChecker { set => this.uctSelRCNo.SetEnableChecker(value); }
        /// <summary>
        /// 選択されている内機アドレスを保持する。
        /// </summary>
        public List<int> SelectedIndoorAdrs
        {
            // Each read builds a new list from the control's current selection.
            get => new List<int>(this.uctSelIndoorNo.GetSelected());
            set => this.uctSelIndoorNo.SetSelected(value);
        }
        /// <summary>
        /// 選択されているRCアドレスを保持する。
        /// </summary>
        public List<int> SelectedRCAdrs
        {
            get => new List<int>(this.uctSelRCNo.GetSelected());
            set => this.uctSelRCNo.SetSelected(value);
        }

        #endregion

        #region イベントハンドラ

        /// <summary>
        ///  Formのロード時に実行される処理
        /// </summary>
        private void dlgSelSensibleUnit_Load(object sender, EventArgs e)
        {
            // Focus starts on OK instead of on the first selection control.
            this.ActiveControl = this.btnOK;
        }

        private void btnOK_Click(object sender, EventArgs e)
        {
            // The designer gives btnOK no DialogResult, so it is set here before closing.
            this.DialogResult = DialogResult.OK;
            this.Close();
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.Cancel;
            this.Close();
        }

        /// <summary>
        /// ユーザーコントロールでのアイテム選択時の処理
        /// </summary>
        private void uctSelNo_OnItemSelecting(object sender, ItemSelectingEventArgs e)
        {
            // In the reference system no count limit is applied.
            if (!this.IsInRefSystem)
            {
                // Counts items already selected before the pending one is added. Example: with
                // OutTotalCnt 10, OutOtherAdrsCnt 7 and 3 selected, 7 + 3 >= 10, so the warning
                // shows and the new selection is cancelled.
                int SelectCount = this.uctSelIndoorNo.GetSelected().Count() + this.uctSelRCNo.GetSelected().Count();
                bool isOver = this.OutOtherAdrsCnt + SelectCount >= this.OutTotalCnt;
                if (isOver) DisplayMessage.ShowWngMsg(Resources.StringResource.Resources_Msg.Msg_SensibleControl_Warn_Count_Over);
                e.Cancel = isOver;
            }
        }

        #endregion

        /// <summary>
        /// 画面初期化（中間ファイル参照・参照系かどうかに応じてRCアドレス選択領域の表示非表示切り替え）
        /// </summary>
        public void DispInit()
        {
            //　RCアドレス選択領域の切り替え
            if (this.IsTemp || this.IsInRefSystem)
            {
                // 中間ファイル参照または参照系の場合、RC選択コントロールを非表示
                this.pnlRCAdrs.Visible = false;
                // If the panel is 120 high and the form 400, the form becomes 280, so no blank gap
                // is left.
                this.Height = formHeight - pnlRCAdrs.Height;
            }
            else
            {
                // それ以外の場合は、RC選択コントロールを表示
                this.pnlRCAdrs.Visible = true;
                this.Height = formHeight;
            }
        }
    }
}
