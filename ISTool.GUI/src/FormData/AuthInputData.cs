/*
 * Holds what an authentication input form shows for one CC: its ID label, name, parent CC number,
 * whether to offer the "same as parent" checkbox, and the authentication data passed in.
 */
using CcModel;

namespace ISTool.GUI.FormData
{
    public class AuthInputData
    {
        /// <summary>
        /// CC番号ラベル
        /// </summary>
        public string CcNoLabel { get; private set; }
        /// <summary>
        /// CC名称
        /// </summary>
        public string CcName { get; private set; }
        /// <summary>
        /// 親CCナンバー
        /// </summary>
        public int ParentCcNo { get; private set; }
        /// <summary>
        /// チェックボックス”親CCと同じ”を使うかどうか
        /// </summary>
        public bool ShowCheckbox_UseParentAuthInfo { get; set; }
        /// <summary>
        /// FDatからの認証情報
        /// </summary>
        public Controller.AuthInfo AuthData { get; private set; }
        public AuthInputData(CcModel.CC cc, Controller.AuthInfo authData)
        {
            this.LoadData(cc, authData);
        }

        public void LoadData(CcModel.CC cc, Controller.AuthInfo authData)
        {
            this.CcNoLabel = cc.ID.ToString();
            this.CcName = cc.Name;
            // A parent CC reports 1; any other CC reports its own CcNo. For example, a non-parent
            // CC with CcNo 4 gives 4.
            this.ParentCcNo = cc.IsParent ? 1 : cc.ID.CcNo;
            // The checkbox is hidden only for the CC that is both parent and CcNo 1; for a parent
            // with CcNo 2 it is shown.
            this.ShowCheckbox_UseParentAuthInfo = (!(cc.CcNo == 1 && cc.IsParent));

            this.AuthData = authData;
        }
    }
}
