/*
 * Holds the SensibleCtrl entries, keyed and sorted by parent address, together with the
 * SetTargetAdrs mode. Update keeps the entries consistent with the CC's RefSystem layout. Entries
 * whose parent has no system are dropped when existence checks are on, and the remaining entries
 * prune their own address lists. With existence checks on, every system whose parent is an OC then
 * gets a default entry if it is missing.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace CcModel
{
    [Serializable]
    /// <summary>
    /// 潜顕協調情報、設定を格納するクラス
    /// </summary>
    public class SensibleCtrlSetting
    {
        #region Enum宣言
        public enum SetTargetAdrsList
        {
            UnitSetting = 0,
            SetAddress,
            NoSet,
        }
        #endregion

        /// <summary>
        /// 潜顕協調情報、設定
        /// </summary>
        private SortedDictionary<int, SensibleCtrl> m_settings = new SortedDictionary<int, SensibleCtrl>();
        /// <summary>
        /// 潜顕協調制御対象機器の設定
        /// </summary>
        public IEnumerable<SensibleCtrl> Settings { get { return m_settings.Values.AsEnumerable(); } }
        /// <summary>
        /// 潜顕協調制御対象機器設定への対象住所の設定方法
        /// </summary>
        public SetTargetAdrsList SetTargetAdrs { get; set; }

        private CC m_parentCc;

        /// <summary>
        /// インスタンスを初期化する
        /// </summary>
        /// <param name="parent"></param>
        internal SensibleCtrlSetting(CC parent) {
            m_parentCc = parent;
            this.SetTargetAdrs = SetTargetAdrsList.UnitSetting;
        }

        /// <summary>
        /// 指定した機器アドレスの潜顕協調情報、設定を追加する
        /// </summary>
        /// <param name="ocNo">機器アドレス</param>
        /// <returns>潜顕協調情報、設定のインスタンス</returns>
        public SensibleCtrl Add(int ocNo) {
            // Indexer assignment replaces any existing entry, so Add on an address already in use
            // discards its previous settings and returns fresh defaults.
            this.m_settings[ocNo] = new SensibleCtrl(this.m_parentCc, ocNo);
            return this.m_settings[ocNo];
        }

        /// <summary>
        /// 指定した機器アドレスへの潜顕協調情報、設定を取得する
        /// </summary>
        /// <param name="ocNo">機器アドレス</param>
        /// <returns>潜顕協調情報、設定のインスタンス　未設定だった場合、null</returns>
        public SensibleCtrl Get(int ocNo) {
            if (m_settings.ContainsKey(ocNo)) {
                return m_settings[ocNo];
            } else {
                return null;
            }
        }

        /// <summary>
        /// 全設定を削除
        /// </summary>
        public void ClearAllSettings() {
            m_settings.Clear();
        }

        /// <summary>
        /// 冷媒系統の構成データと整合がとれるように潜顕協調制御情報を更新する。
        /// </summary>
        /// <param name="doExistRef">存在確認を実施するかどうか</param>
        /// <param name="doGroupAttr">グループ属性に不整合が無いか確認するかどうか</param>
        public void Update(bool doExistRef, bool doGroupAttr) {
            var removeAdrsList = new List<int>();
            // Keys to delete are collected first, because removing from m_settings inside this
            // foreach would throw. With doExistRef false, a missing system is passed on as null,
            // which SensibleCtrl.Update treats as an empty indoor list.
            foreach (var kvp in m_settings) {
                RefSystem system = m_parentCc.RefSystem.Get(kvp.Key);
                if (system == null && doExistRef) {
                    removeAdrsList.Add(kvp.Key);
                } else {
                    kvp.Value.Update(system, doExistRef, doGroupAttr);
                }
            }
            foreach (int removeAdrs in removeAdrsList) {
                this.m_settings.Remove(removeAdrs);
            }
            // Checked before the add loop below, so the mode resets whenever pruning empties the
            // dictionary, even if new entries are added afterwards.
            if (this.m_settings.Count == 0) {
                this.SetTargetAdrs = SetTargetAdrsList.UnitSetting;
            }
            if (doExistRef) {
                foreach (int ocAdrs in this.m_parentCc.RefSystem.Settings
                                            .Where(rs => (rs.ParentUnit is OC))
                                            .Select(r => r.ParentUnit.Address)) {
                    // Existing entries keep their settings; only OC parents without an entry get
                    // defaults.
                    if (this.Get(ocAdrs) == null) {
                        this.m_settings.Add(ocAdrs, new SensibleCtrl(this.m_parentCc, ocAdrs));
                    }
                }
            }
        }
    }
}
