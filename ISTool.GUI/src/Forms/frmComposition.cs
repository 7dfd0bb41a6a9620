/*
 * Device composition list screen. At construction it builds one uctComposition row for each CC
 * number from 1 to CompositionData.CC_MAX, and the uctBase overrides then drive those rows.
 * loadData must run first: it keeps the model and wraps its DataModel in a CompositionData, and
 * formData stays null until then. dispData reloads that data and hands it to every row.
 * checkInputErr and isDataChanged first pull the rows' current input back through SetData.
 * decideData saves to the model, passes the new CC list to the authentication info and clears the
 * XML endpoint before refreshing the display.
 */
using System.Collections.Generic;
using ISTool.GUI.FormData;
using ISTool.GUI.Controller;
using ISTool.GUI.Resources;
using ISTool.GUI.Utility;

namespace ISTool.GUI.Forms
{
    /// <summary>
    ///     機器構成一覧画面のクラス
    /// </summary>
    public partial class frmComposition : uctBase
    {
        /// <summary>
        /// Kept so decideData can reach AuthInfo and DataModel.CCs after saving; formData alone
        /// does not expose them.
        /// </summary>
        private ctlModel m_model;
        private ISTool.GUI.FormData.CompositionData formData;

        protected override bool NotSendUpdate{ get { return false; } }

        /// <summary>
        ///     コンストラクタ
        /// </summary>
        public frmComposition()
        {
            InitializeComponent();

            initFormSetting();
        }


        /// <summary>
        ///     モデルからデータを取得する
        /// </summary>
        protected override void loadData(ctlModel model)
        {
            m_model = model;
            // Each loadData call replaces formData with a new CompositionData over the same
            // DataModel.
            formData = new CompositionData(model.DataModel);
        }


        /// <summary>
        ///     設定内容をモデルに保存する
        /// </summary>
        protected override void decideData()
        {
            // Saving must come first so that DataModel.CCs, passed on the next line, already holds
            // the edited composition.
            formData.SaveToModel();

			//認証情報に機器構成を通知する
			m_model.AuthInfo.RenewScComposition(m_model.DataModel.CCs);

            FunctionManager.Instance.ClearXmlEndPoint();

            // CC選択リストを新しい機器構成で作り直す
            UpdateDisplay(m_model);
        }


        /// <summary>
        ///     画面初期化
        /// </summary>
        private void initFormSetting()
        {
            this.flpComposition.Controls.Clear();
            // CC numbers are 1-based and the bound is inclusive, so exactly CC_MAX rows are added.
            // The Clear above keeps a repeated call from doubling the rows.
            for(int i = 1; i <= CompositionData.CC_MAX; i++)
            {
                this.flpComposition.Controls.Add(new uctComposition(i));
            }
        }


        /// <summary>
        ///     Dialogから呼び出され、データの表示を行う
        /// </summary>
        protected override void dispData(CcID_form no)
        {
            formData.LoadFromModel();

            // Every child is assumed to be a uctComposition, which initFormSetting ensures; the
            // `as` result is used without a null check here.
            foreach(object unit in this.flpComposition.Controls)
            {
                (unit as uctComposition).DispData(this.formData);
            }

            this.flpComposition.ResetScrollPosition();
        }

        /// <summary>
        ///     画面の値をデータに反映する
        /// </summary>
        private void SetData()
        {
            uctComposition unit;
            // Copies each row's current input into formData. Children that are not uctComposition
            // are skipped.
            foreach (object obj in flpComposition.Controls)
            {
                unit = obj as uctComposition;
                if (unit != null)
                    unit.SetData();
            }
        }


        /// <summary>入力画面のチェックを行います</summary>
        protected override bool checkInputErr()
        {
            // Returns true when input is invalid, false when valid. All three error lists are
            // filled in one pass over the rows. Only one kind is reported, in this priority: blank
            // address, then duplicate address, then CC with no composition.
            List<CcID_form> errNull = new List<CcID_form>();
            List<CcID_form> errDupli = new List<CcID_form>();
            List<CcID_form> errNoCC = new List<CcID_form>();
            Dictionary<string, CcID_form> checkDic = new Dictionary<string, CcID_form>();

            // Run before the checks so they see what is on screen now, not the last loaded values.
            SetData();

            // 設定値の整合性をチェック
            foreach (object obj in flpComposition.Controls)
            {
                uctComposition unit = obj as uctComposition;
                if (unit == null)
                    continue;

                foreach (KeyValuePair<CcID_form, string> ip in unit.GetInputIPAdrs())
                {
                    // Blank or whitespace-only counts as empty. Empty values never enter checkDic,
                    // so two blanks are not reported as duplicates.
                    if (ip.Value.Trim().Equals(""))
                    {
                        // 空欄はNG
                        errNull.Add(ip.Key);
                    } else if (errDupli.Count == 0)
                    {
                        // 1個でも見つけたらそこでチェック終了
                        // すでにチェックリストに居たら重複していた値なのでNG
                        if (checkDic.ContainsKey(ip.Value))
                        {
                            // Both ends of the first duplicate pair are recorded. For example,
                            // inputs A="10", B="20", C="10" give checkDic {10:A, 20:B}, and C then
                            // yields errDupli [A, C]. After that, errDupli.Count is nonzero, so
                            // later values are only checked for blanks. Keys are compared
                            // untrimmed, so "10" and " 10" are not duplicates.
                            errDupli.Add(checkDic[ip.Value]);
                            errDupli.Add(ip.Key);
                        }
                        else
                        {
                            checkDic.Add(ip.Value, ip.Key);
                        }
                    }
                }

                // 機器構成が設定されていないのはNG
                if (! unit.IsCompData())
                {
                    // Built from the CC number alone, because this error concerns the whole CC
                    // rather than one address field.
                    errNoCC.Add(new CcID_form(unit.CcNo));
                }
            }

            //未入力項目
            if (errNull.Count != 0)
            {
                DisplayMessage.ShowWngMsg(StringResource.Resources_Msg.Msg_Composition_Warn_NotInput_Error + "\n" + StringResource.Resources_Msg.Label_CCNo + StringCreator.CreateErrNoList(errNull));
                // Focus goes to the first blank field found, in panel order.
                SetFocusText(errNull[0]);
                return true;
            }
            //アドレス番号が重複
            if (errDupli.Count != 0)
            {
                DisplayMessage.ShowWngMsg(StringResource.Resources_Msg.Msg_Composition_Warn_Duplication_Error + "\n" + StringResource.Resources_Msg.Label_CCNo + StringCreator.CreateErrNoList(errDupli));
                SetFocusText(errDupli[0]);
                return true;
            }
            //機器構成なし
            if (errNoCC.Count != 0)
            {
                DisplayMessage.ShowWngMsg(StringResource.Resources_Msg.Msg_Composition_Warn_NotExistCC_Error + "\n" + StringResource.Resources_Msg.Label_CCNo + StringCreator.CreateErrNoList(errNoCC));
                // No focus is set, since there is no single field to point at.
                return true;
            }
            return false;
        }

        /// <summary>指定したCCにフォーカスを当てます</summary>
        /// <param name="id">CC特定用ID</param>
        private void SetFocusText(CcID_form id)
        {
            // Matches rows by CcNo and lets the row pick the field from CcSubNo. The loop does not
            // stop at the first match.
            foreach (object obj in flpComposition.Controls)
            {
                uctComposition unit = obj as uctComposition;
                if (unit != null && unit.CcNo == id.CcNo)
                {
                    unit.SetFocusText(id.CcSubNo);
                }
            }
        }

        /// <summary>内容が更新されたかのチェック</summary>
        protected override bool isDataChanged()
        {
            // SetData runs first so unsaved edits on screen count as changes.
            SetData();
            return formData.IsDataChanged();
        }
    }
}
