/*
 * Compares the measurement-unit settings held in the CC model (m_cc) with records parsed from the
 * XML, and reports each mismatch through addDiff as a DiffCode plus a model-side and an XML-side
 * DiffDetails. The unit comparisons first split units by address into CC-only, XML-only and
 * shared, and then compare per-channel values only for the shared ones. Interlock and block
 * settings are checked the same way: a present/absent pass in both directions, then a comparison
 * of member addresses or group numbers in both directions. Each XML read is wrapped in
 * getValueOrNull, and the comparisons use C# lifted nullable operators, so null against a value
 * counts as different.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using static CcModel.Converter;
using XmlParser;
using XmlParser.XML_ControlGroup;
using XmlParser.XML_Measure;

namespace CcModel.Verify
{
    public partial class Verifier
    {
        /// <summary>
        /// The XML side arrives as three lookups keyed by channel number, so the caller chooses the
        /// XML source. Pulse, unit and name mismatches become DiffCode 1-6-3, 1-6-4 and 1-6-5, each
        /// tagged with the MCp address and the channel.
        /// </summary>
        private void compareMCpChannels(MCp mcp, Func<int, double?> xmlPulse, Func<int, XML_Measure.UnitValues> xmlUnit,Func<int,string> xmlName)
        {
            foreach (var ch in mcp.Channels.Select(e => (MCpCh)e))
            {
                // Pulse is compared only when the channel has a setting and the XML unit is not
                // the enum value 0. Under lifted comparison a null unit is also != 0, so it passes
                // this check.
                if (ch.HasSetting && getValueOrNull(() => xmlUnit(ch.No)) != 0)
                {
                    // The XML pulse is cast to decimal? so that it compares directly with the
                    // model's Pulse. With lifted != a null on just one side counts as a mismatch,
                    // while null on both sides does not.
                    if (ch.Pulse != getValueOrNull(() => (decimal?)xmlPulse(ch.No)))
                        addDiff(new DiffCode(1, 6, 3), new DiffDetails((DiffDetails.MCpAdr)mcp.Address, (DiffDetails.Ch)ch.No, (DiffDetails.PulseMCp)ch.Pulse), new DiffDetails((DiffDetails.MCpAdr)mcp.Address, (DiffDetails.Ch)ch.No, (DiffDetails.PulseMCp)getValueOrNull(() => (decimal?)xmlPulse(ch.No))));
                }

                // Unlike pulse and name, the unit is compared for every channel whatever
                // HasSetting is, after MCpUnitConverter maps the XML unit into the model's type.
                if (ch.Unit != getValueOrNull(() => MCpUnitConverter.toModel(xmlUnit(ch.No))))
                    addDiff(new DiffCode(1, 6, 4), new DiffDetails((DiffDetails.MCpAdr)mcp.Address, (DiffDetails.Ch)ch.No, ch.Unit), new DiffDetails((DiffDetails.MCpAdr)mcp.Address, (DiffDetails.Ch)ch.No, getValueOrNull(() => MCpUnitConverter.toModel(xmlUnit(ch.No)))));

                // Uses the same HasSetting and nonzero-unit gate as the pulse check, so a channel
                // that is not in use can differ in name without producing a diff.
                if (ch.HasSetting && getValueOrNull(() => xmlUnit(ch.No)) != 0 && ch.Name != getValueOrNull(() => xmlName(ch.No)))
                    addDiff(new DiffCode(1, 6, 5), new DiffDetails((DiffDetails.MCpAdr)mcp.Address, (DiffDetails.Ch)ch.No, ch.Name), new DiffDetails((DiffDetails.MCpAdr)mcp.Address, (DiffDetails.Ch)ch.No, getValueOrNull(() => xmlName(ch.No))));
            }
        }

        // 計測自己診断の設定有無
        private bool hasSetting(XML_MeasureSelf.XmlData_MeasureSelfMCp xml_MeasureSelf)
        {

            // Checks channels 1 to 4 and returns true as soon as one qualifies. A channel
            // qualifies when the XML has either a pulse or a pulse-MC value and its unit is not
            // None.
            return Enumerable.Range(1, 4).Any(ch =>
            {
                // A null unit is turned into the enum's default value by GetValueOrDefault and
                // then compared with None.
                return
                (getValueOrNull(() => xml_MeasureSelf.GetPulse(ch)) != null || getValueOrNull(() => xml_MeasureSelf.GetPulseMC(ch)) != null) &&
                getValueOrNull(() => xml_MeasureSelf.GetUnit(ch)).GetValueOrDefault() != XML_Measure.UnitValues.None;
            });
        }

        /// <summary>
        /// xml_McList decides which XML units exist. xml_Measure and xml_McName are matched by
        /// address only, for units present on both sides.
        /// </summary>
        protected void compare_MCt(IEnumerable<XML_ControlGroup.XmlData_McRecord> xml_McList, IEnumerable<XmlData_MeasureMCt> xml_Measure, IEnumerable<XML_ControlGroup.XmlData_McNameRecord> xml_McName)
        {
            // mctUnits and xmlMcListMct are lazy queries, so they are evaluated again in each of
            // the three loops below.
            var mctUnits = m_cc.Units.Where(e => e is MCt);

            var xmlMcListMct = xml_McList.Where(e => e.Model == McModelValues.MCt);

            // Emits 1-7-1 for each model MCt whose address has no MCt record in the XML list.
            foreach (var notFoundXML in mctUnits.Where(e => !xmlMcListMct.Select(x => x.Address).Contains(e.Address)))
            {
                // XMLに存在しないUnit
                this.addDiff(new DiffCode(1, 7, 1), new DiffDetails((DiffDetails.Adr)notFoundXML.Address), new DiffDetails());
            }
            // Emits 1-7-2 for each XML MCt record whose address matches no model MCt unit.
            foreach (var notFoundCC in xmlMcListMct.Where(e => !mctUnits.Select(x => x.Address).Contains(e.Address)))
            {
                // CCに存在しないXML
                this.addDiff(new DiffCode(1, 7, 2), new DiffDetails(), new DiffDetails((DiffDetails.Adr)notFoundCC.Address));
            }

            // Only addresses present on both sides reach the per-channel comparison.
            foreach (MCt mct in mctUnits.Where(e => xmlMcListMct.Select(x => x.Address).Contains(e.Address)))
            {
                // Either lookup is null when no XML record carries this address; its later reads
                // then go through getValueOrNull.
                var xmlMeasure = xml_Measure.FirstOrDefault(e => e.Address == mct.Address);
                var xmlMcName = xml_McName.FirstOrDefault(e => e.Address == mct.Address);

                // The sensor type is checked first because every later value is compared only when
                // it matches.
                foreach (var ch in mct.Channels.Select(e => (MCtCh)e))
                {
                    // 各チャンネルの値

                    var target = MCtCh.SensorType.NoUse;

                    // -> センサー接地タイプ
                    if (ch.Sensor != getValueOrNull(() => MCtSensorValueConverter.toModel(xmlMeasure.GetSensor(ch.No))))
                        this.addDiff(new DiffCode(1, 7, 3), new DiffDetails((DiffDetails.Adr)mct.Address, (DiffDetails.Ch)ch.No, ch.Sensor), new DiffDetails((DiffDetails.Adr)mct.Address, (DiffDetails.Ch)ch.No, getValueOrNull(() => MCtSensorValueConverter.toModel(xmlMeasure.GetSensor(ch.No)))));

                    // target overwrites the NoUse start value. It is passed into each ValMCt and
                    // ValMCtOffset so the reported values are tagged with the channel's sensor
                    // type.
                    target = ch.Sensor;

                    // Range, offset, alarm and name are compared only when the sensor types agree
                    // and are not NoUse. A channel with a mismatched or unused sensor therefore
                    // reports at most the 1-7-3 diff.
                    if (ch.Sensor == getValueOrNull(() => MCtSensorValueConverter.toModel(xmlMeasure.GetSensor(ch.No))) && target != MCtCh.SensorType.NoUse)
                    {
                        // 上下限値
                        if (ch.BottomValue != getValueOrNull(() => (decimal?)xmlMeasure.GetBottomValue(ch.No)) || ch.TopValue != getValueOrNull(() => (decimal?)xmlMeasure.GetTopValue(ch.No)))
                            this.addDiff(new DiffCode(1, 7, 4), new DiffDetails((DiffDetails.Adr)mct.Address, (DiffDetails.Ch)ch.No, new DiffDetails.ValMCt(ch.BottomValue, target), new DiffDetails.ValMCt(ch.TopValue, target)), new DiffDetails((DiffDetails.Adr)mct.Address, (DiffDetails.Ch)ch.No, new DiffDetails.ValMCt(getValueOrNull(() => (decimal?)xmlMeasure.GetBottomValue(ch.No)), target), new DiffDetails.ValMCt(getValueOrNull(() => (decimal?)xmlMeasure.GetTopValue(ch.No)), target)));

                        // オフセット
                        if ((ch.Offset ?? 0) != getValueOrNull(() => (decimal?)xmlMeasure.GetOffset(ch.No)))
                            this.addDiff(new DiffCode(1, 7, 5), new DiffDetails((DiffDetails.Adr)mct.Address, (DiffDetails.Ch)ch.No, new DiffDetails.ValMCtOffset(ch.Offset ?? 0, target)), new DiffDetails((DiffDetails.Adr)mct.Address, (DiffDetails.Ch)ch.No, new DiffDetails.ValMCtOffset(getValueOrNull(() => (decimal?)xmlMeasure.GetOffset(ch.No)), target)));

                        // アラーム
                        if (ch.AlarmHi != getValueOrNull(() => (decimal?)xmlMeasure.GetAlarmHi(ch.No)) || ch.RecovHi != getValueOrNull(() => (decimal?)xmlMeasure.GetRecovHi(ch.No)) || ch.AlarmLo != getValueOrNull(() => (decimal?)xmlMeasure.GetAlarmLo(ch.No)) || ch.RecovLo != getValueOrNull(() => (decimal?)xmlMeasure.GetRecovLo(ch.No)))
                            this.addDiff(new DiffCode(1, 7, 6), new DiffDetails((DiffDetails.Adr)mct.Address, (DiffDetails.Ch)ch.No, new DiffDetails.ValMCt(ch.AlarmHi, target), new DiffDetails.ValMCt(ch.RecovHi, target), new DiffDetails.ValMCt(ch.AlarmLo, target), new DiffDetails.ValMCt(ch.RecovLo, target)), new DiffDetails((DiffDetails.Adr)mct.Address, (DiffDetails.Ch)ch.No, new DiffDetails.ValMCt(getValueOrNull(() => (decimal?)xmlMeasure.GetAlarmHi(ch.No)), target), new DiffDetails.ValMCt(getValueOrNull(() => (decimal?)xmlMeasure.GetRecovHi(ch.No)), target), new DiffDetails.ValMCt(getValueOrNull(() => (decimal?)xmlMeasure.GetAlarmLo(ch.No)), target), new DiffDetails.ValMCt(getValueOrNull(() => (decimal?)xmlMeasure.GetRecovLo(ch.No)), target)));

                        // 名前
                        if (ch.Name != getValueOrNull(() => xmlMcName.GetName(ch.No)))
                            this.addDiff(new DiffCode(1, 7, 7), new DiffDetails((DiffDetails.Adr)mct.Address, (DiffDetails.Ch)ch.No, ch.Name), new DiffDetails((DiffDetails.Adr)mct.Address, (DiffDetails.Ch)ch.No, getValueOrNull(() => xmlMcName.GetName(ch.No))));
                    }
                }
            }
        }

        /// <summary>
        /// An interlock setting links one output unit to several input units. In the XML this
        /// appears as one record per input, carrying BaseAddress for the output and Address for the
        /// input.
        /// </summary>
        protected void compare_InterlockLC(IEnumerable<XML_ControlGroup.XmlData_InterlockRecord> xml_InterlockList)
        {

            // Emits 1-3-1 for a setting whose output address is missing from every XML
            // BaseAddress. This check does not filter the XML by ILModelValues.LC, unlike the
            // reverse pass.
            foreach (var notFoundXMLAdr in m_cc.InterlockLc.Settings.Where(e => !xml_InterlockList.Select(x => x.BaseAddress).Contains(e.InterlockOutUnit.Address)))
            {
                // XMLに存在しないUnit
                this.addDiff(new DiffCode(1, 3, 1), new DiffDetails((DiffDetails.Adr)notFoundXMLAdr.InterlockOutUnit.Address), new DiffDetails());
            }

            // Distinct is keyed on BaseAddress because several member records share one base
            // address. Without it, one missing output unit would raise a separate 1-3-2 diff per
            // member.
            foreach (var notFoundIL in xml_InterlockList.Where(e => e.Model == ILModelValues.LC && !m_cc.InterlockLc.Settings.Select(x => x.InterlockOutUnit.Address).Contains(e.BaseAddress)).Distinct(x => x.BaseAddress))
            {
                // CC設定値に存在しないXMLデータ
                this.addDiff(new DiffCode(1, 3, 2), new DiffDetails(), new DiffDetails((DiffDetails.Adr)notFoundIL.BaseAddress));
            }

            // Settings with no input units are skipped, so their members are never compared.
            foreach (var interlockCC in m_cc.InterlockLc.Settings.Where(e => e.InterlockInUnits.Count() > 0 && xml_InterlockList.Select(x => x.BaseAddress).Contains(e.InterlockOutUnit.Address)))
            {
                // Collects every XML member row for this output unit.
                var xmlInterlock = xml_InterlockList.Where(e => e.BaseAddress == interlockCC.InterlockOutUnit.Address);

                foreach (var unitNotFoundInXml in interlockCC.InterlockInUnits.Where(e => !xmlInterlock.Select(x => x.Address).Contains(e.Address)))
                {
                    // Emits 1-3-3 carrying both the output address and the input address that the
                    // XML lacks.
                    this.addDiff(new DiffCode(1, 3, 3), new DiffDetails((DiffDetails.Adr)interlockCC.InterlockOutUnit.Address,(DiffDetails.Adr)unitNotFoundInXml.Address), new DiffDetails());
                }

                // Emits 1-3-4 for XML members that are not among the setting's input units.
                foreach (var memberNotFoundInCC in xmlInterlock.Where(e=>!interlockCC.InterlockInUnits.Select(x=>x.Address).Contains(e.Address)))
                {
                    this.addDiff(new DiffCode(1, 3, 4), new DiffDetails(), new DiffDetails((DiffDetails.Adr)interlockCC.InterlockOutUnit.Address ,(DiffDetails.Adr)memberNotFoundInCC.Address));
                }

            }
        }
        /// <summary>
        /// Blocks are matched by number against AreaGroup records, one record per area/group pair.
        /// The block name is taken from the separate AreaRecord list.
        /// </summary>
        protected void compare_Block(IEnumerable<XML_ControlGroup.XmlData_AreaGroupRecord> xml_AreaGroupList, IEnumerable<XML_ControlGroup.XmlData_AreaRecord> xml_AreaList)
        {
            // XMLに存在しないBLKNO
            foreach (var notFoundXMLAdr in m_cc.Block.Settings.Where(e => !xml_AreaGroupList.Select(x => x.Area).Contains(e.No)))
            {
                // Emits 1-4-1 for a block number with no AreaGroup record.
                this.addDiff(new DiffCode(1, 4, 1), new DiffDetails((DiffDetails.Bno)notFoundXMLAdr.No), new DiffDetails());
            }

            // Distinct on Area gives one 1-4-2 diff per missing block, not one per group row.
            foreach (var notFoundBlk in xml_AreaGroupList.Where(e => !m_cc.Block.Settings.Select(x => x.No).Contains(e.Area)).Distinct(e => e.Area))
            {
                this.addDiff(new DiffCode(1, 4, 2), new DiffDetails(), new DiffDetails((DiffDetails.Bno)notFoundBlk.Area));
            }

            // Blocks with no groups are skipped here, so the name check below never runs for them.
            foreach (var settingBlock in m_cc.Block.Settings.Where(e=>e.Groups.Count()>0 && xml_AreaGroupList.Select(x => x.Area).Contains(e.No)))
            {
                var xmlAreaGroups = xml_AreaGroupList.Where(e => e.Area == settingBlock.No);

                // Emits 1-4-3 for model groups that have no row with this area in the XML.
                foreach (var groupNotFoundInXML in settingBlock.Groups.Where(e => !xmlAreaGroups.Select(x => x.Group).Contains(e.GroupNo)))
                {
                    this.addDiff(new DiffCode(1, 4, 3),new DiffDetails((DiffDetails.Bno)settingBlock.No,(DiffDetails.Gno)groupNotFoundInXML.GroupNo),new DiffDetails());
                }

                // Emits 1-4-4 for XML groups that the model block lacks.
                foreach (var groupNotFoundInCC in xmlAreaGroups.Where(e=>!settingBlock.Groups.Select(x=>x.GroupNo).Contains(e.Group)))
                {
                    this.addDiff(new DiffCode(1, 4, 4),new DiffDetails(),new DiffDetails((DiffDetails.Bno)settingBlock.No,(DiffDetails.Gno)groupNotFoundInCC.Group));
                }

                // record is null when no area row has this number, so AreaName is read through
                // getValueOrNull.
                var record = xml_AreaList.FirstOrDefault(e => e.Area == settingBlock.No);

                // Emits 1-4-5 when the block name differs from the area name. A name of null on
                // only one side also counts as a difference.
                if(settingBlock.Name != getValueOrNull(()=>record.AreaName))
                this.addDiff(new DiffCode(1, 4, 5),new DiffDetails((DiffDetails.Bno)settingBlock.No,settingBlock.Name),new DiffDetails((DiffDetails.Bno)settingBlock.No , getValueOrNull(()=>record.AreaName)));


            }

        }

    }

}
