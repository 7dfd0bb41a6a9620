/*
 * Compares the controller's in-memory model with parsed XML records for energy blocks and
 * apportion settings, and records each mismatch through addDiff under a three-part DiffCode. The
 * first two parts name the area: 1,5 for energy blocks, 2,1 for apportion settings, 2,2 for
 * outdoor units and 2,3 for indoor units; the last part names the kind of mismatch. Model values
 * go in the first DiffDetails and XML values in the second, and an empty DiffDetails marks the
 * side where an item is absent. Outdoor and indoor data arrive grouped by system sub-number, so
 * the top-level CC hands each list to that system CC's own Verifier and passes itself as parent,
 * whose apportion modes decide which values are compared.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using XmlParser.XML_Apportion;
using XmlParser.XML_EneBlock;

namespace CcModel.Verify
{
    public partial class Verifier
    {
        /// <summary>
        /// Matches energy block settings against XML records in both directions: first block
        /// numbers, then, inside each block, member blocks (AREA rows keyed by CC sub-number and
        /// number) and units (ADDRESS rows keyed by sub-number and address), and last the names.
        /// Member checks and extra-XML-number checks cover only block numbers 1 to 50, while the
        /// missing-from-XML check has no range limit. Example: two AREA rows for block 7 and no
        /// model block 7 give a single (1,5,2) diff, because Distinct folds the repeated number.
        /// </summary>
        protected void compare_EnergyBlock(IEnumerable<XmlData_EneBlockAreaRecord> xml_EneAreaList, IEnumerable<XmlData_EneBlockRecord> xml_EneList)
        {
            // With the energy block feature off, no (1,5,x) diff can be raised.
            if (!m_cc.Available_EneBlock) return;

            // 積算ブロック編集情報一覧をコンパリ
            // An energy block left with no blocks and no units sends no record, so it is not
            // reported as missing from the XML.
            foreach (var blockNo in m_cc.EnergyBlock.Settings.Where(x => (x.Blocks.Any() || x.Units.Any()) && !xml_EneAreaList.Any(y => y.EneBlock == x.EneBlockNo)).Select(item => item.EneBlockNo))
                addDiff(new DiffCode(1, 5, 1), new DiffDetails((DiffDetails.Bno)blockNo), new DiffDetails());
            //  空きNO設定
            foreach (var blockNo in xml_EneAreaList.Where(x => 1 <= x.EneBlock && x.EneBlock <= 50 && !m_cc.EnergyBlock.Settings.Any(y => y.EneBlockNo == x.EneBlock)).Select(x => x.EneBlock).Distinct())
                addDiff(new DiffCode(1, 5, 2), new DiffDetails(), new DiffDetails((DiffDetails.Bno)blockNo));
            //      - Block編集設定
            foreach (var block in m_cc.EnergyBlock.Settings.Where(x => 1 <= x.EneBlockNo && x.EneBlockNo <= 50))
            {
                // 積算ブロック
                foreach (var b in block.Blocks.Where(x => !xml_EneAreaList.Any(y => y.EneBlock == block.EneBlockNo && y.Type == EneBlockTypeValues.AREA && y.AeSubNo == x.ParentCc.CcSubNo && y.Number == x.No)))
                    addDiff(new DiffCode(1, 5, 3), new DiffDetails((DiffDetails.Bno)block.EneBlockNo, (DiffDetails.CcSubNo)b.ParentCc.CcSubNo, (DiffDetails.Bno)b.No), new DiffDetails());
                // 対象室外機
                var xmlBlocks = xml_EneAreaList.Where(x => x.EneBlock == block.EneBlockNo);
                // AREA rows of this block number with no model member of the same CC sub-number
                // and number are XML-only. They are reported with the model's block number.
                foreach (var xml in xmlBlocks.Where(x => x.Type == EneBlockTypeValues.AREA && !block.Blocks.Any(y => y.ParentCc.CcSubNo == x.AeSubNo && y.No == x.Number)))
                    addDiff(new DiffCode(1, 5, 4), new DiffDetails(), new DiffDetails((DiffDetails.Bno)block.EneBlockNo, (DiffDetails.CcSubNo)xml.AeSubNo, (DiffDetails.Bno)xml.Number));
                // 積算ユニット
                foreach (var u in block.Units.Where(x => !xml_EneAreaList.Any(y => y.EneBlock == block.EneBlockNo && y.Type == EneBlockTypeValues.ADDRESS && y.AeSubNo == x.ParentCc.CcSubNo && y.Number == x.Address)))
                    addDiff(new DiffCode(1, 5, 5), new DiffDetails((DiffDetails.Bno)block.EneBlockNo, (DiffDetails.CcSubNo)u.ParentCc.CcSubNo, (DiffDetails.Adr)u.Address), new DiffDetails());
                // 積算ユニット
                var xmlUnits = xml_EneAreaList.Where(x => x.EneBlock == block.EneBlockNo);
                // xmlUnits selects the same rows as xmlBlocks, so only the Type test separates
                // units from member blocks; the Number field holds an address here.
                foreach (var xml in xmlUnits.Where(x => x.Type == EneBlockTypeValues.ADDRESS && !block.Units.Any(y => y.ParentCc.CcSubNo == x.AeSubNo && y.Address == x.Number)))
                    addDiff(new DiffCode(1, 5, 6), new DiffDetails(), new DiffDetails((DiffDetails.Bno)block.EneBlockNo, (DiffDetails.CcSubNo)xml.AeSubNo, (DiffDetails.Adr)xml.Number));
                // 積算ブロック名
                var record = xml_EneList.FirstOrDefault(x => x.EneBlock == block.EneBlockNo);
                var name = block.Name;
                // A block with no XML name record yields a null record, and ?? turns the result
                // into an empty string. A model block whose name is also empty is therefore not
                // reported.
                var xmlName = getValueOrNull(() => record.EneBlockName) ?? string.Empty;
                if (name != xmlName)
                    addDiff(new DiffCode(1, 5, 7), new DiffDetails((DiffDetails.Bno)block.EneBlockNo, name), new DiffDetails((DiffDetails.Bno)block.EneBlockNo, xmlName));
            }
        }

        /// <summary>
        /// Compares six apportion settings one by one in a fixed order, each XML value first
        /// converted into the model's type so that != compares like with like. Then, if the
        /// controller supports it, the meter warning mode and its day count are compared.
        /// </summary>
        private void compare_ApportionSetting(XmlData_Apportion xml_Apportion)
        {
            // With apportion off, none of the (2,1,x) diffs can be raised.
            if (!m_cc.UseApportion) return;

            // 按分用通信線設定
            var model1 = m_cc.Charge.ApportionSetting.MeterConnection;
            // Each XML code goes through its own converter, and the model-side value and the
            // converted value are both kept in the diff.
            var xml1 = getValueOrNull(() => Converter.MeterConnectionConverter.toModel(xml_Apportion.MeterConnection));
            if (model1 != xml1)
                addDiff(new DiffCode(2, 1, 1), new DiffDetails(model1), new DiffDetails(xml1));
            var model2 = m_cc.Charge.ApportionSetting.ACtrlPowerType;
            var xml2 = getValueOrNull(() => Converter.ACtrlPowerTypeConverter.toModel(xml_Apportion.ACtrlPowerType));
            if (model2 != xml2)
                addDiff(new DiffCode(2, 1, 2), new DiffDetails(model2), new DiffDetails(xml2));
            var model3 = m_cc.Charge.ApportionSetting.OcMode;
            var xml3 = getValueOrNull(() => Converter.OcModeConverter.toModel(xml_Apportion.OcMode));
            if (model3 != xml3)
                addDiff(new DiffCode(2, 1, 3), new DiffDetails(model3), new DiffDetails(xml3));
            var model4 = m_cc.Charge.ApportionSetting.OcStandbyMode;
            var xml4 = getValueOrNull(() => Converter.OcStandbyModeConverter.toModel(xml_Apportion.OcStandbyMode));
            if (model4 != xml4)
                addDiff(new DiffCode(2, 1, 4), new DiffDetails(model4), new DiffDetails(xml4));
            var model5 = m_cc.Charge.ApportionSetting.IcMode;
            var xml5 = getValueOrNull(() => Converter.IcModeConverter.toModel(xml_Apportion.IcMode));
            if (model5 != xml5)
                addDiff(new DiffCode(2, 1, 5), new DiffDetails(model5), new DiffDetails(xml5));
            var model6 = m_cc.Charge.ApportionSetting.IcStandbyMode;
            var xml6 = getValueOrNull(() => Converter.IcStandbyModeConverter.toModel(xml_Apportion.IcStandbyMode));
            if (model6 != xml6)
                addDiff(new DiffCode(2, 1, 6), new DiffDetails(model6), new DiffDetails(xml6));
            // Without warn meter count support, neither the warning mode nor the day count is
            // compared.
            if (m_cc.Available_WarnMeterCount)
            {
                var model = m_cc.Charge.ApportionSetting.MeterWarningMode;
                var xml = getValueOrNull(() => Converter.WarnMeterCountConverter.toModel(xml_Apportion.WarnMeterCount));
                if (model != xml)
                    addDiff(new DiffCode(2, 1, 7), new DiffDetails(model), new DiffDetails(xml));
                // The day count is in use only while warnings are on, so it is compared when both
                // the model and the XML say On.
                if (model == ApportionSetting.MeterWarningModeList.On && xml == ApportionSetting.MeterWarningModeList.On)
                {
                    // Example: model On with 30 days against XML On with 31 gives (2,1,8). If the
                    // XML says Off instead, only (2,1,7) is raised and the count is skipped.
                    var t = m_cc.Charge.ApportionSetting.MeterWarningCount;
                    var xmlCount = getValueOrNull(() => xml_Apportion.WarnMeterCountDayNum);
                    if (t != xmlCount)
                        addDiff(new DiffCode(2, 1, 8), new DiffDetails(t), new DiffDetails(xmlCount));
                }
            }
        }

        /// <summary>
        /// Walks the outdoor apportion lists keyed by system, and each list is compared by the
        /// system CC that owns the units.
        /// </summary>
        protected void compare_OcApportionData(IDictionary<XmlData_OcApportionDataList, IEnumerable<XmlData_OcApportionDataRecord>> xml_OcApportionLists)
        {
            // With apportion off, no per-system comparison runs and no (2,2,x) diff appears.
            if (!m_cc.UseApportion) return;

            // 室外機動作時間による電力量配分定数
            foreach (KeyValuePair<XmlData_OcApportionDataList, IEnumerable<XmlData_OcApportionDataRecord>> pair in xml_OcApportionLists)
            {
                var sys = pair.Key;
                var xml_OcApportionList = pair.Value;
                var systemCc = m_cc.GetSystemCc(sys.AeSubNo);
                // The ?. skips a sub-number that has no system CC, so its XML records raise no
                // diff at all. Diffs from this call are added through the system CC's Verifier,
                // not this one.
                systemCc?.Verifier.compare_OcApportionData(m_cc, xml_OcApportionList);
            }
        }

        /// <summary>
        /// Runs on the system CC's Verifier: m_cc supplies the unit targets and parent supplies the
        /// apportion modes. Units and XML records are matched by Address alone.
        /// </summary>
        protected void compare_OcApportionData(CC parent, IEnumerable<XmlData_OcApportionDataRecord> xml_OcApportionList)
        {
            // 室外機対象機器外
            foreach (var model in ocSettingTargets(m_cc).Where(x => !xml_OcApportionList.Any(y => y.Address == x.Address)))
                addDiff(new DiffCode(2, 2, 1), new DiffDetails((DiffDetails.Adr)model.Address), new DiffDetails());
            // ocSettingTargets is rebuilt for each XML record checked here and again for the later
            // passes. Each rebuild gives the same set while the settings stay unchanged.
            foreach (var xml in xml_OcApportionList.Where(x => !ocSettingTargets(m_cc).Any(y => y.Address == x.Address)))
                addDiff(new DiffCode(2, 2, 2), new DiffDetails(), new DiffDetails((DiffDetails.Adr)xml.Address));
            foreach (var oc in ocSettingTargets(m_cc).Where(x => xml_OcApportionList.Any(y => y.Address == x.Address)))
            {
                // When several XML records share an address, only the first is compared. The rest
                // are neither compared nor reported as extra, because the previous pass found a
                // target for that address.
                var xml = xml_OcApportionList.First(x => x.Address == oc.Address);
                // 待機時(最大)消費電力量
                if (parent.Charge.ApportionSetting.OcStandbyMode == ApportionSetting.OcStandbyModeList.On)
                {
                    // The model value is read through IUnitOutdoorCapacity, and the XML value is
                    // cast to decimal before the != test.
                    var model = getValueOrNull(() => ((IUnitOutdoorCapacity)oc).OutdoorStandbyPowerConsumption);
                    var xml1 = (decimal)xml.StandbyPowerConsumption;
                    if (model != xml1)
                        addDiff(new DiffCode(2, 2, 3), new DiffDetails((DiffDetails.Adr)oc.Address, (DiffDetails.ElecEnergy)model), new DiffDetails((DiffDetails.Adr)oc.Address, (DiffDetails.ElecEnergy)xml1));
                }
            }
        }

        /// <summary>
        /// Targets are each RefSystem setting's ParentUnit plus every unit in its SubOcs. Union
        /// drops repeats, so a unit listed both ways is matched and compared once.
        /// </summary>
        private IEnumerable<Unit> ocSettingTargets(CC cc)
        {
            var units = cc.RefSystem.Settings.Select(i => i.ParentUnit);
            var ocs = cc.RefSystem.Settings.SelectMany(i => i.SubOcs);
            return units.Union(ocs as IEnumerable<Unit>);
        }

        /// <summary>
        /// Same routing as the outdoor overload: each XML list goes to the system CC found by its
        /// sub-number.
        /// </summary>
        protected void compare_IcApportionData(IDictionary<XmlData_IcApportionDataList, IEnumerable<XmlData_IcApportionDataRecord>> xml_IcApportionLists)
        {
            // With apportion off, no (2,3,x) diff can be raised.
            if (!m_cc.UseApportion) return;

            // 室内機動作時間による電力量配分定数
            foreach (KeyValuePair<XmlData_IcApportionDataList, IEnumerable<XmlData_IcApportionDataRecord>> pair in xml_IcApportionLists)
            {
                var sys = pair.Key;
                var xml_IcApportionList = pair.Value;
                var systemCc = m_cc.GetSystemCc(sys.AeSubNo);
                systemCc?.Verifier.compare_IcApportionData(m_cc, xml_IcApportionList);
            }
        }

        /// <summary>
        /// Runs on the system CC's Verifier, like the outdoor overload, and matches indoor units to
        /// XML records by Address. Cooling capacity is compared for every matched unit. Fan power
        /// is compared only when the parent's IcMode is FanOn, and standby power only when its
        /// IcStandbyMode is On.
        /// </summary>
        protected void compare_IcApportionData(CC parent, IEnumerable<XmlData_IcApportionDataRecord> xml_IcApportionList)
        {
            // 室内機対象機器外
            foreach (var model in icSettingTargets(m_cc).Where(x => !xml_IcApportionList.Any(y => y.Address == x.Address)))
                addDiff(new DiffCode(2, 3, 1), new DiffDetails((DiffDetails.Adr)model.Address), new DiffDetails());
            foreach (var xml in xml_IcApportionList.Where(x => !icSettingTargets(m_cc).Any(y => y.Address == x.Address)))
                addDiff(new DiffCode(2, 3, 2), new DiffDetails(), new DiffDetails((DiffDetails.Adr)xml.Address));
            foreach (var ic in icSettingTargets(m_cc).Where(x => xml_IcApportionList.Any(y => y.Address == x.Address)))
            {
                // Only the first XML record with this address is used, as in the outdoor
                // comparison.
                var xml = xml_IcApportionList.First(x => x.Address == ic.Address);
                // 冷房能力
                {
                    var model = getValueOrNull(() => ((IUnitIndoorCapacity)ic).CoolingCapacity);
                    var xml1 = (decimal)xml.CoolingCapacity;
                    if (model != xml1)
                        addDiff(new DiffCode(2, 3, 3), new DiffDetails((DiffDetails.Adr)ic.Address, (DiffDetails.ElecEnergy)model), new DiffDetails((DiffDetails.Adr)ic.Address, (DiffDetails.ElecEnergy)xml1));
                }
                // ファン消費電力量
                if (parent.Charge.ApportionSetting.IcMode == ApportionSetting.IcModeList.FanOn)
                {
                    var model = getValueOrNull(() => ((IUnitIndoorCapacity)ic).FanPowerConsumption);
                    // The XML fan power is cast to decimal and compared with the model value read
                    // through IUnitIndoorCapacity.
                    var xml1 = (decimal)xml.FanPowerConsumption;
                    if (model != xml1)
                        addDiff(new DiffCode(2, 3, 4), new DiffDetails((DiffDetails.Adr)ic.Address, (DiffDetails.ElecEnergy)model), new DiffDetails((DiffDetails.Adr)ic.Address, (DiffDetails.ElecEnergy)xml1));
                }
                // 待機時消費電力量
                if (parent.Charge.ApportionSetting.IcStandbyMode == ApportionSetting.IcStandbyModeList.On)
                {
                    var model = getValueOrNull(() => ((IUnitIndoorCapacity)ic).IndoorStandbyPowerConsumption);
                    var xml1 = (decimal)xml.StandbyPowerConsumption;
                    if (model != xml1)
                        addDiff(new DiffCode(2, 3, 5), new DiffDetails((DiffDetails.Adr)ic.Address, (DiffDetails.ElecEnergy)model), new DiffDetails((DiffDetails.Adr)ic.Address, (DiffDetails.ElecEnergy)xml1));
                }
            }
        }

        /// <summary>
        /// Targets are the Ics of every RefSystem setting plus the indoor units of groups whose
        /// type is LC. Union keeps a unit found in both sources once, so it gets a single
        /// comparison.
        /// </summary>
        private IEnumerable<Unit> icSettingTargets(CC cc)
        {
            var units = cc.RefSystem.Settings.SelectMany(i => i.Ics).Cast<Unit>();
            var ics = cc.Group.UnitGroupSettings.Where(g => g.GroupType == Group.GroupTypeList.LC).SelectMany(g => g.IndoorUnits);
            return units.Union(ics as IEnumerable<Unit>);
        }
    }
}
