/*
 * Compares the controller configuration held in m_cc with parsed XML record lists and reports each
 * mismatch through addDiff. Each report carries a three-part DiffCode; the first DiffDetails holds
 * controller-side addresses and the second holds XML-side ones, and whichever side lacks the item
 * is left empty. The refrigerant-system checks first pair systems by matching the parent unit
 * address to the record OcAddress, in both directions. For pairs found on both sides they then
 * compare member units by Address. The MCp checks do the same address pairing for metering units,
 * then hand per-channel accessors to compareMCpChannels.
 */
using CcModel.Verify;
using System;
using System.Collections.Generic;
using System.Linq;
using XmlParser;
using XmlParser.XML_Apportion;
using XmlParser.XML_ControlGroup;
using XmlParser.XML_Measure;
using XmlParser.XML_MeasureSelf;
using XmlParser.XML_Mnet;

namespace CcModel.Verify
{
    public partial class Verifier
    {
        /// <summary>
        /// Checks the apportion refrigerant-system list against every controller system, in four
        /// directions: missing systems (1,2,1), extra systems (1,2,2), missing member units (1,2,3)
        /// and extra member units (1,2,4). No model is compared here, only addresses.
        /// </summary>
        protected void compare_ApportionRefSystem(IEnumerable<XmlData_ApportionRefSystemRecord> xml_ApportionRefSystemList)
        {
            // Without M-NET nothing is compared and no difference is reported, whatever the XML
            // holds.
            if (!m_cc.UseMnet) { return; }

            //備考：XMLデータに対して、CCMが無いs本体のアドレスが設定されているのは問題ないものとする

            // (1) 冷媒系統数に過不足がないか
            foreach (var rf in m_cc.RefSystem.Settings.Where(
                    rf => !xml_ApportionRefSystemList.Any(
                        record => record.OcAddress == rf.ParentUnit.Address)))
            {
                // A controller system is reported when no XML record at all has its parent unit
                // address as OcAddress. Only the parent address is filled on the controller side.
                addDiff(new DiffCode(1, 2, 1), new DiffDetails((DiffDetails.Adr)(decimal?)rf.ParentUnit.Address), new DiffDetails());
            }
            // (2) 登録台数報告での対象ユニットが含まれているか
            foreach (var record in xml_ApportionRefSystemList.Where(record => !m_cc.RefSystem.Settings.Any(
                    rf => record.OcAddress == rf.ParentUnit.Address)).Distinct(record => record.OcAddress))
            {
                // The keyed Distinct collapses records sharing one OcAddress, so an unknown system
                // listed with many member records is reported once rather than per record.
                addDiff(new DiffCode(1, 2, 2), new DiffDetails(), new DiffDetails((DiffDetails.Adr)(decimal?)record.OcAddress));
            }

            // (3) 冷媒系統に過不足がないか
            foreach (var rf in m_cc.RefSystem.Settings.Where(
                    rf => xml_ApportionRefSystemList.Any(record => record.OcAddress == rf.ParentUnit.Address)))
            {
                // ・冷媒系統配下のIC数に過不足がなく、IC種別（PAC/BC/BS/HBC/SHAC/RHAC）が一致しているか
                // ・冷媒系統配下のOC数に過不足があり、OC種別（PAC/BC/BS/HBC/SHAC/RHAC）が一致しているか
                // ・冷媒系統配下のOC数に過不足があり、OC種別（一般/リバース）が一致しているか
                // ・冷媒系統配下のOC数に過不足があり、OC種別（MPUかどうか/しない）が一致しているか
                var records = xml_ApportionRefSystemList.Where(record => record.OcAddress == rf.ParentUnit.Address);

                // The parent unit itself is not in these three lists, so a record whose Address
                // equals the parent address is judged only by the indoor/outdoor loops below.
                var rfUnitsIc = rf.Ics;
                var rfUnitsOc = rf.SubOcs;
                var rfUnitsPump = rf.Pumps;

                // records is a deferred Where query, so each Any call here re-scans the full XML
                // list. Every indoor unit with no record of the same Address under this OcAddress
                // gives (1,2,3).
                foreach (var rfUnitIc in rfUnitsIc.Where(rfUnit => !records.Any(
                        record => rfUnit.Address == record.Address)))
                {
                    addDiff(new DiffCode(1, 2, 3), new DiffDetails((DiffDetails.Adr)(decimal?)rf.ParentUnit.Address, (DiffDetails.Adr)(decimal?)rfUnitIc.Address), new DiffDetails());
                }
                // Sub outdoor units use the same code (1,2,3) as indoor units, so the diff itself
                // does not tell the unit kinds apart; only the address does.
                foreach (var rfUnitOc in rfUnitsOc.Where(rfUnit => !records.Any(
                        record => rfUnit.Address == record.Address)))
                {
                    addDiff(new DiffCode(1, 2, 3), new DiffDetails((DiffDetails.Adr)(decimal?)rf.ParentUnit.Address, (DiffDetails.Adr)(decimal?)rfUnitOc.Address), new DiffDetails());
                }
                // Pumps are checked like sub outdoor units, with the same code.
                foreach (var rfUnitPump in rfUnitsPump.Where(rfUnit => !records.Any(
                        record => rfUnit.Address == record.Address)))
                {
                    addDiff(new DiffCode(1, 2, 3), new DiffDetails((DiffDetails.Adr)(decimal?)rf.ParentUnit.Address, (DiffDetails.Adr)(decimal?)rfUnitPump.Address), new DiffDetails());
                }

                // Only records at an indoor address are compared with the indoor units. A record
                // at an outdoor address is never reported from this loop even if its address
                // matches nothing.
                foreach (var record in records.Where(record => Unit.IsIndoorAddress(record.Address)).Where(record => !rfUnitsIc.Any(
                        rfUnit => record.Address == rfUnit.Address)))
                {
                    addDiff(new DiffCode(1, 2, 4), new DiffDetails(), new DiffDetails((DiffDetails.Adr)(decimal?)record.OcAddress, (DiffDetails.Adr)(decimal?)record.Address));
                }
                // An outdoor-address record counts as known if it matches either a sub outdoor
                // unit or a pump. Records whose address is neither indoor nor outdoor are reported
                // by neither loop.
                foreach (var record in records.Where(record => Unit.IsOutdoorAddress(record.Address)).Where(record => !rfUnitsOc.Any(
                        rfUnit => record.Address == rfUnit.Address) && !rfUnitsPump.Any(
                        rfUnit => record.Address == rfUnit.Address)))
                {
                    addDiff(new DiffCode(1, 2, 4), new DiffDetails(), new DiffDetails((DiffDetails.Adr)(decimal?)record.OcAddress, (DiffDetails.Adr)(decimal?)record.Address));
                }
            }
        }

        /// <summary>
        /// Same four-way structure as compare_ApportionRefSystem, with codes (1,2,5) to (1,2,8),
        /// but only controller systems with ConnectType.MNET take part. XML records are also
        /// filtered by Model and, for some models, by checkRefModel.
        /// </summary>
        protected void compare_RealRefSystem(IEnumerable<XmlData_RefSystemRecord> xml_RefSystemList)
        {
            if (!m_cc.UseMnet) { return; }

            // CC-M Netのアプリケーションの実機下の冷媒系統についてチェック
            var refSystems = m_cc.RefSystem.Settings.Where(rf => (rf.ConnectType == ConnectType.MNET));

            // (1) 冷媒系統数に過不足がないか
            foreach (var rf in refSystems.Where(
                    rf => !xml_RefSystemList.Any(
                        record => record.OcAddress == rf.ParentUnit.Address)))
            {
                // Controller MNET system with no XML record at its parent address.
                addDiff(new DiffCode(1, 2, 5), new DiffDetails((DiffDetails.Adr)(decimal?)rf.ParentUnit.Address), new DiffDetails());
            }
            // (2) 登録台数報告での対象ユニットが含まれているか
            foreach (var record in xml_RefSystemList.Where(
                    record => Unit.IsOutdoorAddress(record.OcAddress)
                        && !refSystems.Any(rf => record.OcAddress == rf.ParentUnit.Address))
                    .Distinct(record => record.OcAddress))
            {
                addDiff(new DiffCode(1, 2, 6), new DiffDetails(), new DiffDetails((DiffDetails.Adr)(decimal?)record.OcAddress));
            }

            // Only systems present on both sides reach the per-unit comparison.
            foreach (var rf in refSystems.Where(
                    rf => xml_RefSystemList.Any(record => record.OcAddress == rf.ParentUnit.Address)))
            {
                // ・冷媒系統配下のIC数に過不足がなく、IC種別（PAC/BC/BS/HBC/SHAC/RHAC）が一致しているか
                // ・冷媒系統配下のOC数に過不足があり、OC種別（PAC/BC/BS/HBC/SHAC/RHAC）が一致しているか
                // ・冷媒系統配下のOC数に過不足があり、OC種別（一般/リバース）が一致しているか
                // ・冷媒系統配下のOC数に過不足があり、OC種別（MPUかどうか/しない）が一致しているか
                var records = xml_RefSystemList.Where(record => record.OcAddress == rf.ParentUnit.Address);

                var rfUnitsIc = rf.Ics;
                var rfUnitsOc = rf.SubOcs;
                var rfUnitsPump = rf.Pumps;

                // The controller-to-XML direction matches by address only; the record Model is not
                // looked at, so a unit whose record has another model is not reported here.
                foreach (var rfUnitIc in rfUnitsIc.Where(rfUnit => !records.Any(
                        record => rfUnit.Address == record.Address)))
                {
                    addDiff(new DiffCode(1, 2, 7), new DiffDetails((DiffDetails.Adr)(decimal?)rf.ParentUnit.Address, (DiffDetails.Adr)(decimal?)rfUnitIc.Address), new DiffDetails());
                }
                foreach (var rfUnitOc in rfUnitsOc.Where(rfUnit => !records.Any(
                        record => rfUnit.Address == record.Address)))
                {
                    addDiff(new DiffCode(1, 2, 7), new DiffDetails((DiffDetails.Adr)(decimal?)rf.ParentUnit.Address, (DiffDetails.Adr)(decimal?)rfUnitOc.Address), new DiffDetails());
                }
                foreach (var rfUnitPump in rfUnitsPump.Where(rfUnit => !records.Any(
                        record => rfUnit.Address == record.Address)))
                {
                    addDiff(new DiffCode(1, 2, 7), new DiffDetails((DiffDetails.Adr)(decimal?)rf.ParentUnit.Address, (DiffDetails.Adr)(decimal?)rfUnitPump.Address), new DiffDetails());
                }

                // Collects XML units the controller lacks. Indoor-side models (PAC, BC, BS, HBC,
                // VRF) are checked only against the indoor units. SHAC records are checked against
                // both the sub outdoor units and the indoor units, and count as missing only when
                // neither list holds them. Indoor-side records match a unit only when the address
                // is the same and checkRefModel passes. SHAC records match by address alone.
                // Indoor-side records at an outdoor address (a BC record there is a pump) are not
                // checked here.
                foreach (var record in records.Where(record => record.Model == RefSystemModelValues.PAC || record.Model == RefSystemModelValues.BC || record.Model == RefSystemModelValues.BS || record.Model == RefSystemModelValues.HB || record.Model == RefSystemModelValues.VRF).Where(
                        record => Unit.IsIndoorAddress(record.Address) && !rfUnitsIc.Any(
                            rfUnit => record.Address == rfUnit.Address && checkRefModel(record, rfUnit.RefModel)))
                        .Concat(records.Where(record => record.Model == RefSystemModelValues.SHAC).Where(
                            record => !rfUnitsOc.Any(
                                rfUnit => record.Address == rfUnit.Address)
                                && !rfUnitsIc.Any(
                                rfUnit => record.Address == rfUnit.Address))))
                {
                    // XML-side report: OcAddress and Address of the record, controller side empty.
                    addDiff(new DiffCode(1, 2, 8), new DiffDetails(), new DiffDetails((DiffDetails.Adr)(decimal?)record.OcAddress, (DiffDetails.Adr)(decimal?)record.Address));
                }
                // An OTA record is satisfied only by a sub outdoor unit at the same address whose
                // RefModel is OS and whose address is outdoor, per checkRefModel. For example, a
                // sub outdoor unit with RefModel RHAC at that address still gives (1,2,8).
                foreach (var record in records.Where(record => record.Model == RefSystemModelValues.OTA).Where(
                            record => !rfUnitsOc.Any(
                                rfUnit => record.Address == rfUnit.Address && checkRefModel(record, rfUnit.RefModel))))
                {
                    addDiff(new DiffCode(1, 2, 8), new DiffDetails(), new DiffDetails((DiffDetails.Adr)(decimal?)record.OcAddress, (DiffDetails.Adr)(decimal?)record.Address));
                }
                // OS records match a sub outdoor unit by address alone. Records of models RHAC,
                // SHEX, HEX or any model not filtered in these three loops are never reported from
                // the XML side.
                foreach (var record in records.Where(record => record.Model == RefSystemModelValues.OS).Where(
                            record => !rfUnitsOc.Any(rfUnit => record.Address == rfUnit.Address)))
                {
                    addDiff(new DiffCode(1, 2, 8), new DiffDetails(), new DiffDetails((DiffDetails.Adr)(decimal?)record.OcAddress, (DiffDetails.Adr)(decimal?)record.Address));
                }
            }
        }

        /// <summary>
        /// XMLと機種を比較してチェックします。
        /// </summary>
        private bool checkRefModel(XmlData_RefSystemRecord record, ApportionRefSystemModelValues model)
        {
            // Pairs an XML model with a controller RefModel. The address must also be on the
            // expected side: indoor for PAC-like models, outdoor for OTA and the heat-exchanger
            // group. For example, a BC record at an indoor address against RefModel PAC gives
            // true; the same record at an outdoor address gives false.
            switch (record.Model)
            {
                case RefSystemModelValues.PAC:
                case RefSystemModelValues.BC:
                case RefSystemModelValues.HB:
                case RefSystemModelValues.VRF:
                case RefSystemModelValues.BS:
                    // All five indoor-side XML models map to the single controller value PAC.
                    return (Unit.IsIndoorAddress(record.Address) && model == ApportionRefSystemModelValues.PAC);

                case RefSystemModelValues.OTA:
                    return (Unit.IsOutdoorAddress(record.Address) && model == ApportionRefSystemModelValues.OS);

                case RefSystemModelValues.RHAC:
                case RefSystemModelValues.SHEX:
                case RefSystemModelValues.HEX:
                    // RHAC, SHEX and HEX all map to the controller value RHAC. None of the callers
                    // in this document passes such a record, since their model filters exclude
                    // these three.
                    return (Unit.IsOutdoorAddress(record.Address) && model == ApportionRefSystemModelValues.RHAC);

                // SHAC and any other unlisted model never match here. Callers compare SHAC
                // records by address alone.
                default:
                    return false;
            }
        }

        /// <summary>
        /// The controller MCp set is every unit whose runtime type is MCp. Only XML McList entries
        /// with Model MCp are compared with it, so other models in the list are ignored.
        /// </summary>
        protected void compare_MCp(
                IEnumerable<XmlData_McRecord> xml_McList, 
                IEnumerable<XmlData_MeasureMCp> xml_Measure, 
                IEnumerable<XmlData_McNameRecord> xml_McName)
        {
            // ・CC本体で設定されているCC-MCp数に対して、XMLの設定にアドレスで過不足がないか
            var mcpUnits = m_cc.Units.Where(mcp => mcp is MCp);

            // mcpUnits and xmlMcListMcp are deferred queries, re-evaluated by each loop and each
            // Any below.
            var xmlMcListMcp = xml_McList.Where(udi => udi.Model == McModelValues.MCp);

            foreach (var mcp in mcpUnits.Where(
                    mcp => !xmlMcListMcp.Any(
                        udi => udi.Address == mcp.Address)))
            {
                // The controller MCp has no XML entry at the same address; reported as (1,6,1)
                // with an MCp address.
                addDiff(new DiffCode(1, 6, 1), new DiffDetails((DiffDetails.MCpAdr)(decimal?)mcp.Address), new DiffDetails());
            }
            foreach (var udi in xmlMcListMcp.Where(
                    udi => !mcpUnits.Any(
                        mcp => udi.Address == mcp.Address)))
            {
                // An XML MCp entry has no controller unit at that address; reported as (1,6,2).
                // Duplicate XML entries at one address each produce a diff, since no Distinct is
                // applied.
                addDiff(new DiffCode(1, 6, 2), new DiffDetails(), new DiffDetails((DiffDetails.MCpAdr)(decimal?)udi.Address));
            }

            // The MCp cast in the foreach holds because mcpUnits was filtered with is MCp.
            foreach (MCp mcp in mcpUnits.Where(
                    mcp => xmlMcListMcp.Any(
                        udi => udi.Address == mcp.Address)))
            {
                // The measure and name lists are searched separately. Either may lack the address
                // and give null, and only the first match is used if there are several.
                var xmlMeasure = xml_Measure.FirstOrDefault(udi => udi.Address == mcp.Address);
                var xmlMcName = xml_McName.FirstOrDefault(udi => udi.Address == mcp.Address);

                // The null-conditional accessors let a missing measure entry give a null pulse and
                // default(UnitValues), and a missing name entry give a null name. The channel
                // comparison is then still run rather than skipped.
                compareMCpChannels(mcp, 
                    ch => xmlMeasure?.GetPulse(ch), 
                    ch => xmlMeasure?.GetUnit(ch) ?? default(UnitValues), 
                    ch => xmlMcName?.GetChannelName(ch));
            }
        }

        /// <summary>
        /// Handles the built-in MCp, which has no XML McList entry. It reuses codes (1,6,1) and
        /// (1,6,2) from compare_MCp. Each of the three conditions below excludes the others, so
        /// each call yields at most one diff or one channel comparison, and nothing when neither
        /// side has the built-in MCp.
        /// </summary>
        protected void compare_InnerMCp(XmlData_MeasureSelfMCp xml_MeasureSelf)
        {
            // ・CC本体で内蔵CCのONが設定されつつ、CC-MCpが無いか、XMLの設定に内蔵CCが無い
            if (m_cc.InternalMCp.Exist && !hasSetting(xml_MeasureSelf))
            {
                // The controller side is identified by the address of the built-in MCp unit.
                addDiff(new DiffCode(1, 6, 1), new DiffDetails((DiffDetails.MCpAdr)(decimal?)m_cc.InternalMCp.MCp.Address), new DiffDetails());
            }
            if (hasSetting(xml_MeasureSelf) && !m_cc.InternalMCp.Exist)
            {
                // The XML self-measure setting has no address of its own, so the XML side is
                // reported with a fixed address of 0.
                addDiff(new DiffCode(1, 6, 2), new DiffDetails(), new DiffDetails((DiffDetails.MCpAdr)(decimal?)0m));
            }
            if (m_cc.InternalMCp.Exist && hasSetting(xml_MeasureSelf))
            {
                // Unlike compare_MCp, these accessors call xml_MeasureSelf without ?. and pass
                // GetUnit straight through. They depend on hasSetting having returned true for
                // this same object.
                compareMCpChannels(m_cc.InternalMCp.MCp, 
                    ch => xml_MeasureSelf.GetPulse(ch), 
                    ch => xml_MeasureSelf.GetUnit(ch), 
                    ch => xml_MeasureSelf.GetName(ch));
            }
        }
    }
}
