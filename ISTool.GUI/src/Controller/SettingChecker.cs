/*
 * Scans the data model for settings that would leave apportioned charges incomplete: indoor units
 * with a zero capacity or power figure, outdoor units with zero standby power, and units that
 * should have a measurement setting but lack one. Each check returns a SortedDictionary keyed by
 * controller ID in CompareTo order, holding a SortedSet of flagged units, and only controllers
 * tied to an AE200_Account parent are examined.
 */
using CcModel;
using System.Collections.Generic;
using System.Linq;

namespace ISTool.GUI.Controller {
    /// <summary>
    /// Settingのチェック用ユーティリティクラス
    /// </summary>
    public static class SettingChecker {

        /// <summary>
        /// 空調室内機の能力のチェック
        /// </summary>
        /// <param name="model"></param>
        /// <returns>公式設定が0のデータを返す</returns>
        public static IDictionary<CcID_form, SortedSet<Unit>> CheckIndoorCapacity(CcData model) {
            var nullUnits = new SortedDictionary<CcID_form, SortedSet<Unit>>();

            // Every matching SubCC gets an entry even when its set is empty, so callers see all
            // checked controllers; a repeated ID would make Add throw.
            foreach (SubCC cc in model.CCs.Where(cc => (cc is SubCC) && ((SubCC)cc).ParentCc.Kind == CcKind.AE200_Account)) {
                var errUnits = new SortedSet<Unit>();
                ParentCC accountCc = cc.ParentCc;

                foreach (var unit in cc.Units.Where(u => u is IUnitIndoorCapacity)) {
                    var indoorUnit = unit as IUnitIndoorCapacity;
                    RefSystem refSys = cc.RefSystem.FindByUnitAddress(unit.Address);
                    Group gr = cc.Group.FindUnitgroupByAddress(unit.Address);
                    Group.GroupTypeList? groupType = gr?.GroupType;

                    // Which figures must be nonzero depends on placement: cooling capacity only
                    // for units in a refrigerant system, fan power also for units in a stand-alone
                    // group, and indoor standby power for those same units only when IC standby
                    // mode is On.
                    bool checkCol = refSys != null;
                    bool checkFan = (refSys != null || groupType == Group.GroupTypeList.StandAlone);
                    bool checkSb = (accountCc.Charge.ApportionSetting.IcStandbyMode == ApportionSetting.IcStandbyModeList.On
                        && (refSys != null || groupType == Group.GroupTypeList.StandAlone));

                    // && binds tighter than ||, so each check flag pairs with its own figure; for
                    // example, a stand-alone unit with no refrigerant system, zero cooling and
                    // nonzero fan power is not reported, because checkCol is false.
                    if (checkCol && indoorUnit.CoolingCapacity == 0m
                        || checkFan && indoorUnit.FanPowerConsumption == 0m
                        || checkSb && indoorUnit.IndoorStandbyPowerConsumption == 0m)
                        errUnits.Add((Unit)indoorUnit);
                }

                nullUnits.Add(cc.ID, errUnits);
            }

            return nullUnits;
        }

        /// <summary>
        /// 空調室外機の能力のチェック
        /// </summary>
        /// <param name="model"></param>
        /// <returns>公式設定が0のデータを返す</returns>
        public static IDictionary<CcID_form, SortedSet<Unit>> CheckOutdoorCapacity(CcData model) {
            var nullUnits = new SortedDictionary<CcID_form, SortedSet<Unit>>();

            foreach (SubCC cc in model.CCs.Where(cc => (cc is SubCC) && (cc as SubCC).ParentCc.Kind == CcKind.AE200_Account)) {
                var errUnits = new SortedSet<Unit>();
                ParentCC accountCc = cc.ParentCc;

                foreach (var odu in cc.Units.Where(u => u is IUnitOutdoorCapacity).Cast<IUnitOutdoorCapacity>()) {
                    // With OC standby mode off, no outdoor unit is flagged, even at zero standby
                    // power.
                    if (   odu.OutdoorStandbyPowerConsumption == 0m
                        && accountCc.Charge.ApportionSetting.OcStandbyMode == ApportionSetting.OcStandbyModeList.On)
                        errUnits.Add((Unit)odu);
                }

                nullUnits.Add(cc.ID, errUnits);
            }

            return nullUnits;
        }

        /// <summary>
        /// 契約情報で積算非対象になるべきだがその設定を行っていない室内機・室外機を返す。
        /// </summary>
        /// <param name="model"></param>
        /// <returns></returns>
        public static IDictionary<CcID_form, SortedSet<Unit>> GetUnselectedMeasureSettingUnits(CcData model) {
            var result = new SortedDictionary<CcID_form, SortedSet<Unit>>();

            foreach (ParentCC accountCc in model.CCs.Where(cc => cc.Kind == CcKind.AE200_Account).OfType<ParentCC>()) {
                // Accounts without a connected meter, or without any kWh channel on their system
                // controllers' MCps, are skipped and get no entry in the result.
                if (accountCc.Charge.ApportionSetting.MeterConnection != ApportionSetting.MeterConnectionList.Use
                    || !existWhmMCpInSystemCcs(accountCc))
                    continue;

                var unselecteds = new SortedSet<Unit>();

                // Indoor units go through both checks, because the outdoor check runs over the
                // union of the indoor and outdoor lists, so an indoor unit matching the outdoor
                // rules is also added.
                foreach (var subCc in accountCc.SubCcs) {
                    // 室内機
                    foreach (var unit in subCc.Units.CreateIndoorList().Where(indoor => isUnselectedMeasureSettingIndoor(accountCc, indoor)))
                        unselecteds.Add(unit);

                    // 室外機
                    foreach (var unit in subCc.Units.CreateIndoorList().OfType<Unit>().Union(subCc.Units.CreateOutdoorList()).Where(inoutdoor => isUnselectedMeasureSettingOutdoor(accountCc, inoutdoor)))
                        unselecteds.Add(unit);
                }

                result.Add(accountCc.ID, unselecteds);
            }

            return result;
        }

        private static bool existWhmMCpInSystemCcs(ParentCC accountCc) {
            return accountCc.SystemCCs
                .Any(cc => cc.AllMCps.Any(mcp => 
                    mcp.Channels.OfType<MCpCh>().Any(ch => 
                            ch.Unit == MCpCh.UnitType.kWh)));
        }

        /// <summary>
        /// Order matters: an explicit IC setting clears the unit first, and a unit in a group is
        /// then judged only by its group, so the refrigerant-system test applies only to ungrouped
        /// units. A grouped unit is flagged unless the group's attribute type is not
        /// IUnitMeasureIndoor, or the power type is Step with a stand-alone group.
        /// </summary>
        private static bool isUnselectedMeasureSettingIndoor(ParentCC accountCc, Unit unit) {
            // IC集計設定を行っているか調べる
            if (accountCc.Charge.MeterConnection.IcSettings.Any(s => s.Units.Any(u => u.Equals(unit))))
                return false;

            // グループ設定されている
            UnitGroup g = unit.ParentCc.Group.UnitGroupSettings
                .FirstOrDefault(grp => grp.IndoorUnits.Any(u => u.Equals(unit)));
            if (g != null) {
                // グループ設定があり、その室内機がIC計量可能でない場合は未設定扱いにしない
                if (!typeof(IUnitMeasureIndoor).IsAssignableFrom(g.GroupAttribute))
                    return false;
                // 電力種別がステップで単独グループの場合は未設定扱いにしない
                if (accountCc.Charge.ApportionSetting.ACtrlPowerType == ApportionSetting.ACtrlPowerTypeList.Step
                    && g.GroupType == Group.GroupTypeList.StandAlone)
                    return false;

                return true;
            }

            // 冷媒系統が存在する室内機
            if (unit.ParentCc.RefSystem.FindByUnitAddress(unit.Address) != null)
                return true;

            return false;
        }

        /// <summary>
        /// The refrigerant-system parent test comes before the pump-setting test, so a parent unit
        /// listed only under pump settings is still flagged; a pump is flagged only when it appears
        /// in neither the OC nor the pump settings.
        /// </summary>
        private static bool isUnselectedMeasureSettingOutdoor(ParentCC accountCc, Unit unit) {
            // OC集計設定を行っているか調べる
            if (accountCc.Charge.MeterConnection.OcSettings.Any(s => s.Units.Any(u => u.Equals(unit))))
                return false;

            // 冷媒系統の親機
            RefSystem refSys = unit.ParentCc.RefSystem.FindByUnitAddress(unit.Address);
            if (refSys != null && refSys.ParentUnit.Equals(unit))
                return true;

            // ポンプ集計設定を行っているか調べる
            if (accountCc.Charge.MeterConnection.PuSettings.Any(s => s.Units.Any(u => u.Equals(unit))))
                return false;

            // 冷媒系統のポンプ
            if (refSys != null && refSys.Pumps.Contains(unit))
                return true;

            return false;
        }
    }
}
