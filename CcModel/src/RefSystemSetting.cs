/*
 * Holds the refrigerant system layout as one RefSystem per parent unit, keyed and sorted by the
 * parent's address. Add creates or reuses the entry for a parent and routes member units into
 * sub-OC, indoor and pump sets. RemoveUnit and Update prune members and drop any system whose
 * indoor set becomes empty. Get looks entries up by parent address, and FindByUnitAddress by any
 * member address; IsHVRFUnit builds on the latter.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace CcModel
{
    /// <summary>
    /// 冷媒系統構成の設定に関するクラス
    /// </summary>
    [Serializable]
    public class RefSystemSetting
    {
        /// <summary>
        /// 冷媒系統参照情報
        /// </summary>
        private SortedDictionary<int, RefSystem> m_settings = new SortedDictionary<int, RefSystem>();
        /// <summary>
        /// 冷媒系統参照情報の簡易リスト
        /// </summary>
        public IEnumerable<RefSystem> Settings { get { return m_settings.Values; } }

        /// <summary>
        /// インスタンスの初期化
        /// </summary>
        internal RefSystemSetting() { }

        /// <summary>
        /// 親機住所の制御対象機器住所リストを取得する
        /// </summary>
        /// <param name="ocAddress">親機住所</param>
        /// <returns>親機住所の冷媒系統リスト　未設定の場合はnullを返す</returns>
        public RefSystem Get(int ocAddress) {
            // Returns null for an address that is only a member of a system rather than its
            // parent; FindByUnitAddress covers that case.
            if (m_settings.ContainsKey(ocAddress)) {
                return m_settings[ocAddress];
            } else {
                return null;
            }
        }

        /// <summary>
        /// 住所から系統リストを取得
        /// </summary>
        /// <param name="unitAddress">機器住所</param>
        /// <returns>検索できなかった場合はnull</returns>
        public RefSystem FindByUnitAddress(int unitAddress) {
            // A parent address wins over membership. Otherwise systems are scanned in ascending
            // parent address, and within each system sub OCs, then indoor units, then pumps, so
            // the first match found is returned.
            if (m_settings.ContainsKey(unitAddress)) { return m_settings[unitAddress]; }

            foreach (var system in this.Settings) {
                if (system.SubOcs.FirstOrDefault(u => u.Address == unitAddress) != null) { return system; }
                if (system.Ics.FirstOrDefault(u => u.Address == unitAddress) != null) { return system; }
                if (system.Pumps.FirstOrDefault(u => u.Address == unitAddress) != null) { return system; }
            }

            return null;
        }

        /// <summary>
        /// 冷媒系統参照情報の全設定を削除
        /// </summary>
        public void ClearAllSettings() {
            m_settings.Clear();
        }
        /// <summary>
        /// Aｺﾝﾄﾛｰﾗｰの冷媒系統参照情報の全設定を削除
        /// </summary>
        public void ClearAllACtrlSettings() {

            // Keys are copied with ToArray first, because removing from a SortedDictionary while
            // enumerating it throws InvalidOperationException.
            foreach (int ocNo in m_settings
                .Where(kvp => kvp.Value is RefSystemACtrl)
                .Select(kvp => kvp.Key)
                .ToArray()) {
                m_settings.Remove(ocNo);
            }
        }

        public void Remove(int parentAddress) {
            // Removes only the parent entry; unlike RemoveUnit, it leaves the address in other
            // systems' member sets.
            m_settings.Remove(parentAddress);
        }

        /// <summary>
        /// Aｺﾝﾄﾛｰﾗｰの参照情報を追加する。
        /// 既に追加済みの親機Unit（OC）を指定した場合は、追加済みのインスタンスを返す
        /// </summary>
        /// <param name="aic">追加したい親機のインスタンス</param>
        /// <returns>内包している冷媒系統参照情報</returns>
        public RefSystemACtrl Add(AIC aic) {
            // The cast expects the entry at the AIC's address to have been created by getSetting
            // for an AIC.
            return (RefSystemACtrl) getSetting(aic);
        }
        /// <summary>
        /// Aｺﾝﾄﾛｰﾗｰ以外の冷媒系統参照情報を追加する
        /// </summary>
        /// <param name="oc">追加したい親機のインスタンス</param>
        /// <param name="unit">冷媒系統に含むインスタンス</param>
        /// <returns>内包している冷媒系統参照情報</returns>
        public RefSystem Add(OutdoorUnit oc, Unit unit) {
            return this.Add(oc, new Unit[] { unit });
        }
        public RefSystem Add(OutdoorUnit oc, IEnumerable<Unit> units) {
            // Reuses any existing system at this parent's address, so repeated calls accumulate
            // members.
            RefSystem setting = getSetting(oc);

            foreach (Unit unit in units) {
                // PU is tested before OutdoorUnit, so a unit matching both goes to pumps. Units
                // matching none of the three types are ignored, and SortedSet.Add skips units
                // equal under Unit's ordering.
                if (unit is PU) {
                    setting.m_pumps.Add((OutdoorUnit)unit);
                } else if(unit is OutdoorUnit) {
                    setting.m_subOcs.Add((OutdoorUnit)unit);
                } else if (unit is IndoorUnit) {
                    setting.m_ics.Add((IndoorUnit)unit);
                }
            }
            return setting;
        }
        private RefSystem getSetting(Unit parentUnit) {
            RefSystem setting;
            // The lookup uses the address alone, so a different parent object with the same
            // address receives the existing entry.
            if(m_settings.ContainsKey(parentUnit.Address)) {
                //既に親機（OC）の指定がされている場合はそのインスタンスを返す
                setting = m_settings[parentUnit.Address];
            } else {
                // AIC parents get a RefSystemACtrl, whose constructor already puts the AIC into
                // the indoor set.
                if (parentUnit is AIC) {
                    setting = new RefSystemACtrl((AIC)parentUnit);
                } else {
                    setting = new RefSystem(parentUnit);
                }
                //親機（OC）が未登録のため、インスタンス作成後に登録
                m_settings.Add(parentUnit.Address, setting);
            }
            return setting;
        }

        /// <summary>
        /// 機器を削除する
        /// </summary>
        /// <param name="deleteAddress">削除する機器の機器アドレス</param>
        public void RemoveUnit(int deleteAddress) {
            //親機削除
            if (m_settings.ContainsKey(deleteAddress)) {
                m_settings.Remove(deleteAddress);
            }
            //内包機器削除
            //Unitの等価比較で機器の削除が出来ていなかった。一旦Addressで比較。
            foreach (var kvp in m_settings.ToArray()) {
                // Runs over a ToArray copy so that entries can be removed inside the loop. Members
                // are matched by Address, and a system whose indoor set ends up empty is dropped;
                // for example, a system whose only indoor unit is 5 disappears after
                // RemoveUnit(5).
                int ocAdrs = kvp.Key;
                RefSystem setting = kvp.Value;

                if (setting != null) {
                    setting.m_subOcs.RemoveWhere(u => u.Address == deleteAddress);
                    setting.m_ics.RemoveWhere(u => u.Address == deleteAddress);
                    setting.m_pumps.RemoveWhere(u => u.Address == deleteAddress);
                    if (setting.m_ics.Count == 0) {
                        m_settings.Remove(ocAdrs);
                    }
                }
            }
        }
        /// <summary>
        /// 接続されている室内機、冷媒系統中アンットが存在しているかチェックし、存在しない場合は削除する
        /// </summary>
        public void Update() {
            // Iterates over a snapshot so that entries can be removed in the loop.
            foreach (var kvp in m_settings.ToArray()) {
                RefSystem setting = kvp.Value;
                Unit newParentUnit;
                // RefSystemACtrl entries must still resolve to an AIC; other entries must resolve
                // to something implementing IUnitRefSystemOC. Otherwise the as cast gives null and
                // the entry is removed.
                if (setting is RefSystemACtrl) {
                    newParentUnit = setting.m_parentUnit.GetCurrentInstance() as AIC;
                } else {
                    newParentUnit = (Unit)(setting.m_parentUnit.GetCurrentInstance() as IUnitRefSystemOC);
                }

                if (newParentUnit == null) {
                    m_settings.Remove(kvp.Key);
                } else {
                    // Only the parent reference held by the system is replaced; the dictionary key
                    // stays as it was.
                    if (!newParentUnit.Equals(setting.m_parentUnit)) {
                        setting.m_parentUnit = newParentUnit;
                    }

                    setting.m_subOcs.UpdateInstance(typeof(IUnitRefSystemOC));
                    setting.m_ics.UpdateInstance(typeof(IUnitRefSystemIndoor));
                    setting.m_pumps.UpdateInstance(typeof(IUnitRefSystemOC));

                    // An emptied indoor set removes the whole system, as in RemoveUnit.
                    if (setting.m_ics.Count == 0) {
                        m_settings.Remove(kvp.Key);
                    }
                }
            }
        }

        /// <summary>
        /// 機器IDがHVRFを構成するものであることを判定する
        /// </summary>
        /// <param name="address">機器IDの10進数</param>
        /// <returns>HVRFを構成は機器だった場合はtrue　そうでない場合はfalse</returns>
        public bool IsHVRFUnit(int address) {
            // A unit counts as HVRF when the system found for it, by parent or member address, has
            // at least one pump; an address in no system gives false.
            var rSys = this.FindByUnitAddress(address);
            if(rSys == null) {
                return false; 
            }

            return rSys.Pumps.Count() != 0;
        }

    }

    [Serializable]
    public class RefSystem
    {
        /// <summary>
        /// Internal so that RefSystemSetting.Update can rebind the parent when the current instance
        /// differs.
        /// </summary>
        internal Unit m_parentUnit;

        /// <summary>
        /// Each set is ordered by Unit's default comparer. RefSystemSetting writes to these sets
        /// directly, and its Add method routes units into them by type.
        /// </summary>
        internal SortedSet<Unit> m_ics { get; private set; }
        internal SortedSet<Unit> m_subOcs { get; private set; }
        internal SortedSet<Unit> m_pumps { get; private set; }

        /// <summary>
        /// この冷媒系統グループ参照情報の親機
        /// </summary>
        public virtual Unit ParentUnit { get { return m_parentUnit; } }
        /// <summary>接続種別 (モデルの冷媒系統はすべてM-NET)</summary>
        public ConnectType ConnectType { get { return ConnectType.MNET; } }

        /// <summary>
        /// 親機に接続している制御対象機器（副OC、MTOS、除湿器等）
        /// </summary>
        public virtual IEnumerable<OutdoorUnit> SubOcs {
            // Each call copies the set into a new List, so later changes to the set do not affect
            // the returned list; the foreach casts every element to OutdoorUnit.
            get {
                var sortedSet = new List<OutdoorUnit>();
                foreach (OutdoorUnit unit in m_subOcs) { sortedSet.Add(unit); }
                return sortedSet;
            }
        }
        /// <summary>
        /// 親機に接続している制御対象機器（CS、BC、Aｺﾝﾄﾛｰﾗｰ等）
        /// </summary>
        public virtual IEnumerable<IndoorUnit> Ics {
            get {
                var sortedSet = new List<IndoorUnit>();
                foreach (IndoorUnit unit in m_ics) { sortedSet.Add(unit); }
                return sortedSet;
            }
        }
        /// <summary>
        /// 親機に接続している制御対象機器（PU、CHI-LT/HT等）
        /// </summary>
        public virtual IEnumerable<OutdoorUnit> Pumps {
            get {
                var sortedSet = new List<OutdoorUnit>();
                foreach (OutdoorUnit unit in m_pumps) { sortedSet.Add(unit); }
                return sortedSet;
            }
        }

        internal RefSystem(Unit oc) {
            m_parentUnit = oc;

            m_subOcs = new SortedSet<Unit>();
            m_ics = new SortedSet<Unit>();
            m_pumps = new SortedSet<Unit>();
        }

        public int CompareTo(RefSystem other) {
            return this.m_parentUnit.CompareTo(other.m_parentUnit);
        }
    }

    [Serializable]
    public class RefSystemACtrl : RefSystem
    {
        /// <summary>
        /// 親機
        /// </summary>
        public new AIC ParentUnit { get { return m_parentUnit as AIC; } }

        internal RefSystemACtrl(AIC aic) : base(aic) {
            // Seeding the indoor set with the AIC makes its count start at 1, so the empty-set
            // pruning in RemoveUnit and Update applies only once the AIC itself leaves the set.
            this.m_ics.Add(aic);
        }
    }
}
