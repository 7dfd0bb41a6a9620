/*
 * Keeps one AuthInfo per controller ID and decides which credentials are written back to the data
 * model. RenewScComposition must run whenever the set of controllers changes, because lookups for
 * IDs it did not register return null and the setters then do nothing. SaveToModel walks up the
 * parent chain through getParentId while UseParentInfo is set, so a sub controller can carry its
 * parent's or controller 1's credentials.
 */
using CcModel;
using System.Collections.Generic;

namespace ISTool.GUI.Controller {
    /// <summary>
    /// 認証情報を管理
    /// </summary>
    public class AuthInfoManager {
        private Dictionary<CcID_form, AuthInfo> m_authInfos = new Dictionary<CcID_form, AuthInfo>();

        public AuthInfo GetAuthData(CcID scNo) {
            // The CcID argument is converted to CcID_form by its implicit operator, and the
            // value-based Equals and GetHashCode let a freshly built key find the stored entry.
            if (this.m_authInfos.ContainsKey(scNo))
                return this.m_authInfos[scNo];

            return null;
        }

        public AuthInfo.Result GetAuthResult(CcID_form scNo) {
            var result = AuthInfo.Result.NoAuth;

            var authInfo = GetAuthData(scNo);
            if (authInfo != null)
                result = authInfo.AuthResult;

            return result;
        }

        public void SetAuthResult(CcID_form scNo, AuthInfo.Result newResult) {
            var param = GetAuthData(scNo);
            if (param != null)
                param.AuthResult = newResult;
        }


        public void ResetAllAuthResult() {
            foreach (var info in this.m_authInfos.Values) {
                info.AuthResult = AuthInfo.Result.NoAuth;
            }
        }

        public void ResetAllAuthInfo() {
            foreach (var info in this.m_authInfos.Values)
                info.Initialize();
        }

        /// <summary>
        /// 空調ｼｽﾃﾑの構成が変わった時に最新の契約情報から認証情報を更新する。
        /// 前回の認証情報は破棄する
        /// </summary>
        /// <param name="ccs"></param>
        public void RenewScComposition(IEnumerable<CC> ccs) {
            var newAuthInfos = new Dictionary<CcID_form, AuthInfo>();
        
            foreach (var cc in ccs) {
                // Existing entries are reused, so credentials and results survive for controllers
                // that are still present, while entries for controllers that dropped out are lost
                // with the old dictionary.
                var authInfo = GetAuthData(cc.ID);
                if (authInfo == null)
                    authInfo = new AuthInfo();

                newAuthInfos[cc.ID] = authInfo;
            }

            this.m_authInfos = newAuthInfos;
        }

        public void SaveToModel(IEnumerable<CC> ccs) {
            foreach (CC cc in ccs) {
                saveToModelSub(cc, cc.ID);
            }
        }

        /// <summary>
        /// Recursion ends at the latest at controller 1, which is its own parent and so saves its own information.
        /// </summary>
        private void saveToModelSub(CC cc, CcID_form targetCcId) {
            // Worked case: for target 3-2 with UseParentInfo set, the parent is 3 and then 1; if
            // controller 1 also has it set, its parent is itself, so controller 1's ID and
            // password are written into cc. A missing entry anywhere along the way saves nothing.
            var info = GetAuthData(targetCcId);
            if (info != null) {
                // 親の情報を使う場合は親の認証情報を保存する
                if (info.UseParentInfo && !getParentId(targetCcId).Equals(targetCcId)) {
                    saveToModelSub(cc, getParentId(targetCcId));
                }
                else {
                    info.SaveToModel(cc);
                }
            }
        }

        private CcID_form getParentId(CcID_form childId) {
            // A parent controller's own parent is taken to be controller 1. If controller 1's
            // entry also has UseParentInfo set, its own information is saved instead.
            if (childId.CcSubNo == CcID_form.AESUBNO_NOUSE) {
                // 本体機は特別に、親を見るのPJ-NO.1 を見る
                return new CcID_form(1, CcID_form.AESUBNO_NOUSE);
            }
            else {
                return new CcID_form(childId.CcNo, CcID_form.AESUBNO_NOUSE);
            }
        }
    }
}
