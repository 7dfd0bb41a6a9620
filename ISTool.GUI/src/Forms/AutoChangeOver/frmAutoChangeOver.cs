/*
 * Shows the auto-changeover rows for one selected CC in a scrollable panel. The constructor builds
 * 50 hidden uctAutoChangeOver rows once. loadData wraps the model's DataModel in a ChangeOverData,
 * and dispData loads that CC's data into it and shows only the rows that have info. isDataChanged
 * and decideData both call updateFormdata first, so every visible row writes its values back
 * before the data is compared or saved. m_frmData is assigned only in loadData, so loadData must
 * run before any of the other overrides use it.
 */
using ISTool.GUI.FormData;
using ISTool.GUI.Forms.Controls;
using CcModel;
using System.Windows.Forms;

namespace ISTool.GUI.Forms.AutoChangeOver
{
    #region frmAutoChangeOver クラス

    /// <summary>
    /// 自動切換設定連携フォーム定義クラス
    /// </summary>
    public class frmAutoChangeOver : uctBase
    {
        /// <summary>非表示コンポーネント</summary>
        private System.ComponentModel.IContainer components = null;

        #region メンバ変数
        /// <summary>画面連携データ</summary>
        private ChangeOverData m_frmData;
        #endregion


        #region メソッド

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public frmAutoChangeOver()
        {
            InitializeComponent();

            // Clearing first leaves the panel holding exactly the 50 rows added below, in creation
            // order; showFormdata relies on that order to pair row n with info number n.
            flpAutoChangeOver.Controls.Clear();
            for (int no = 1; no <= 50; no++)
            {
                uctAutoChangeOver autoChangeOver;
                // Each row is given its number, 1 to 50, at creation and starts hidden until
                // showFormdata finds info for it.
                autoChangeOver = new uctAutoChangeOver(no);
                autoChangeOver.TabStop = false;
                autoChangeOver.Visible = false;
                flpAutoChangeOver.Controls.Add(autoChangeOver);
                // A flow break after every row stacks the rows vertically, one per line.
                flpAutoChangeOver.SetFlowBreak(autoChangeOver, true);
            }
        }

        /// <summary>
        /// データロード
        /// </summary>
        /// <param name="model"></param>
        override protected void loadData(Controller.ctlModel model)
        {
            // A new data object is built on each load, replacing the previous one.
            m_frmData = new ChangeOverData(model.DataModel);
        }

        /// <summary>
        ///コンボボックスに設定する値の取得
        /// </summary>
        /// <param name="model">画面モデル</param>
        /// <returns>全CC情報</returns>
        override protected ComboBoxData[] getSelectableCcs(Controller.ctlModel model)
        {
            return model.EnumerateMnetCCs();
        }

        /// <summary>
        /// データ表示
        /// </summary>
        /// <param name="no">CCNO</param>
        override protected void dispData(Controller.CcID_form no)
        {
            // 画面データの取得
            m_frmData.LoadFromModel((CcID)no);

            // データ表示
            showFormdata();

            // スクロールバーを初期位置へ移動する
            flpAutoChangeOver.ResetScrollPosition();
        }

        /// <summary>
        /// 入力チェック
        /// </summary>
        /// <returns>チェック結果</returns>
        override protected bool checkInputErr()
        {
            // No checks are run on the rows; false is returned on every call.
            return false;
        }

        /// <summary>
        /// データ変更チェック
        /// </summary>
        /// <returns>データ変更有無</returns>
        override protected bool isDataChanged()
        {
            // Rows are written back into the data first, the same step decideData takes before
            // saving, so the comparison reflects what is on screen.
            updateFormdata();

            return m_frmData.IsDataChanged();
        }

        /// <summary>
        /// データ確定
        /// </summary>
        override protected void decideData()
        {
            updateFormdata();

            m_frmData.SaveToModel();
        }

        /// <summary>
        /// データ表示
        /// </summary>
        private void showFormdata()
        {
            // no starts at 1 and increases once per control, so the nth control in the panel shows
            // info number n, covering numbers 1 to 50 with the rows built in the constructor.
            int no = 1;
            foreach (Control ctrl in flpAutoChangeOver.Controls)
            {
                uctAutoChangeOver autoChangeOver;
                autoChangeOver = ctrl as uctAutoChangeOver;

                // A null info hides the row; for example, a CC with info only for numbers 1 to 3
                // shows three rows and hides the other 47.
                if (m_frmData.GetChangeOverInfo(no) != null)
                {
                    autoChangeOver.UpdateDisplay(m_frmData.GetChangeOverInfo(no));
                    autoChangeOver.Visible = true;
                }
                else
                {
                    autoChangeOver.Visible = false;
                }
                no++;
            }
        }

        /// <summary>
        /// 画面データの更新
        /// </summary>
        private void updateFormdata()
        {
            foreach (Control ctrl in flpAutoChangeOver.Controls)
            {
                uctAutoChangeOver autoChangeOver;
                autoChangeOver = ctrl as uctAutoChangeOver;

                // Hidden rows are skipped, so rows with no info for the current CC never write
                // back.
                if ((autoChangeOver != null) &&
                     (autoChangeOver.Visible))
                {
                    autoChangeOver.UpdateFormdata();
                }
            }
        }

        #region デザイナーで使用する処理
        /// <summary>
        /// リソースのクリーンアップ
        /// </summary>
        /// <param name="disposing">マネージ オブジェクトを破棄する場合は true を指定し、その他の場合は false を指定します</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))  //コンポーネントが解放されていない場合
            {
                components.Dispose();   //コンポーネント解放
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// 画面表示処理
        /// </summary>
        private void InitializeComponent()
        {
            components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmAutoChangeOver));
            flpAutoChangeOver = new Controls.FlowLayoutPanel_DoubleBuffered(components);
            lblOcAdrTitle = new System.Windows.Forms.Label();
            lblChangeModeTitle = new System.Windows.Forms.Label();
            pnlTitle = new System.Windows.Forms.Panel();
            this.pnlContents.SuspendLayout();
            this.pnlTitle.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlContents
            // 
            resources.ApplyResources(this.pnlContents, "pnlContents");
            this.pnlContents.Controls.Add(this.pnlTitle);
            this.pnlContents.Controls.Add(this.flpAutoChangeOver);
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
            // flpAutoChangeOver
            // 
            resources.ApplyResources(this.flpAutoChangeOver, "flpAutoChangeOver");
            this.flpAutoChangeOver.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.flpAutoChangeOver.Name = "flpAutoChangeOver";
            // 
            // lblOcAdrTitle
            // 
            resources.ApplyResources(this.lblOcAdrTitle, "lblOcAdrTitle");
            this.lblOcAdrTitle.Name = "lblOcAdrTitle";
            // 
            // lblChangeModeTitle
            // 
            resources.ApplyResources(this.lblChangeModeTitle, "lblChangeModeTitle");
            this.lblChangeModeTitle.Name = "lblChangeModeTitle";
            // 
            // pnlTitle
            // 
            resources.ApplyResources(this.pnlTitle, "pnlTitle");
            this.pnlTitle.Controls.Add(this.lblOcAdrTitle);
            this.pnlTitle.Controls.Add(this.lblChangeModeTitle);
            this.pnlTitle.Name = "pnlTitle";
            // 
            // frmAutoChangeOver
            // 
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Name = "frmAutoChangeOver";
            this.pnlContents.ResumeLayout(false);
            this.pnlTitle.ResumeLayout(false);
            this.pnlTitle.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        #endregion

        #region 非表示オブジェクト
        private Controls.FlowLayoutPanel_DoubleBuffered flpAutoChangeOver;
        private System.Windows.Forms.Label lblOcAdrTitle;
        private System.Windows.Forms.Label lblChangeModeTitle;
        private System.Windows.Forms.Panel pnlTitle;
        #endregion
    }

    #endregion
}
