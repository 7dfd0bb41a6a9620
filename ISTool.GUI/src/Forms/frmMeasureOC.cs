/*
 * Builds one OC panel per address in MeasureOCData.OCAdrList at construction, then fills and shows
 * them for each selected ID. loadData creates formData, so it must run before dispData, decideData
 * or isDataChanged touch it. dispData loads the model data for the selected ID and shows only the
 * panels that have info for their address. Edits flow back from the visible panels into formData
 * through updateFormdata, before the data is saved or checked for changes.
 */
using System.Windows.Forms;
using ISTool.GUI.FormData;
using ISTool.GUI.Controller;
using ISTool.GUI.Forms.Controls;

namespace ISTool.GUI.Forms
{
    /// <summary>
    /// OC
    /// </summary>
    public partial class frmMeasureOC : uctBase
    {
        #region  メンバ変数

        /// <summary>フォーム表示用データ</summary>
        private MeasureOCData formData;

        #endregion

        #region  コンストラクタ

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public frmMeasureOC():base()
        {
            this.InitializeComponent();

            // Starts the flow panel empty, so it holds only the OC panels added below, in list
            // order.
            this.flpMeasureOC.Controls.Clear();

            // OCアドレスリストの個数分、OC情報パネルを生成
            foreach (int ocAdrs in MeasureOCData.OCAdrList)
            {
                var pnl = new uctMeasureOC(ocAdrs);
                pnl.TabStop = false;
                // Panels start hidden; dispData decides each one's visibility for the current
                // selection.
                pnl.Visible = false;

                // パネルごとに折り返し
                this.flpMeasureOC.Controls.Add(pnl);
                // A flow break after each panel puts every OC panel on its own row.
                this.flpMeasureOC.SetFlowBreak(pnl, true);
            }
        }

        #endregion

        #region  Formの基本処理

        /// <summary>
        /// フォームデータロード処理
        /// </summary>
        /// <param name="model">モデル</param>
        protected override void loadData(ctlModel model)
        {
            // 表示用データを生成する
            this.formData = new MeasureOCData(model.DataModel);
        }

        /// <summary>
        /// 選択可能な発射選択セレクターのリストを取得する
        /// </summary>
        /// <param name="model">モデル</param>
        /// <returns>選択可能な発射選択セレクターのリスト</returns>
        protected override ComboBoxData[] getSelectableCcs(ctlModel model)
        {
            // The selector offers exactly the entries EnumerateMnetCCs returns.
            return model.EnumerateMnetCCs();
        }

        /// <summary>
        /// データ確定処理
        /// </summary>
        protected override void decideData()
        {
            // 画面入力値をフォームデータに格納
            this.updateFormdata();

            // フォーム表示用データからモデルに保存する
            this.formData.SaveToModel();
        }

        /// <summary>
        /// データ表示処理
        /// </summary>
        /// <param name="selC2ID">選択C2ID</param>
        protected override void dispData(CcID_form selC2ID)
        {
            // ﾌｫｰﾑデータをｾﾚｸﾀｰで指定されているC2IDで初期化する
            this.formData.LoadFromModel((CcModel.CcID)selC2ID);

            // フォームに表示する
            foreach (var ctr in this.flpMeasureOC.Controls)
            {
                var uctPnl = ctr as uctMeasureOC;
                
                // フォームデータが存在する場合
                if (this.formData.GetMeasureOCInfo(uctPnl.OcAdrs) != null)
                {
                    // A null info means the selected ID has no data for this address, so the else
                    // branch hides the panel.
                    uctPnl.UpdateDisplay(this.formData.GetMeasureOCInfo(uctPnl.OcAdrs));
                    uctPnl.Visible = true;
                }
                else
                {
                    // フォームデータがからの場合は、非表示にする
                    uctPnl.Visible = false;
                }
            }
            // スクロールバーの位置をリセット
            this.flpMeasureOC.ResetScrollPosition();
        }

        /// <summary>
        /// データの入力不備チェック処理
        /// </summary>
        /// <returns>エラー有無 (True：あり)</returns>
        protected override bool checkInputErr()
        {
            // 画面に入力不備がないため、常にエラー無しを返す
            return false;
        }

        /// <summary>
        /// フォーム表示データの変更有無を判定して返す
        /// </summary>
        /// <returns>変更有無 (true: 変更あり)</returns>
        protected override bool isDataChanged()
        {

            // 画面入力値をフォームデータに格納
            this.updateFormdata();

            // updateFormdata runs first, so the comparison uses the current on-screen values
            // rather than the values last loaded.
            return this.formData.IsDataChanged();
        }

        /// <summary>
        /// フォーム上の全パネルの値を formData へ反映する。
        /// </summary>
        private void updateFormdata()
        {
            foreach (var ctr in this.flpMeasureOC.Controls)
            {
                var uctPnl = ctr as uctMeasureOC;
                // Hidden panels are skipped, so panels with no info for the current selection
                // never write into formData.
                if (uctPnl != null && uctPnl.Visible)
                {
                    uctPnl.UpdateFormdata();
                }
            }
        }
        #endregion

     }
}
