/*
 * Loads several XML exports into fields of this partial Verifier class, then compares them with
 * the model held in m_cc and adds each mismatch to m_diffs through addDiff, tagged with a DiffCode
 * triple and the values from both sides. Each loader stores what removeError returns after check
 * has been called on the record's key fields, and some first pass the records through
 * getFirstRecords. Verify and CompareGroup only read those fields, so the matching LoadXml_
 * methods must run first. The group comparison first checks which groups exist on each side, then
 * checks contacts, units, unit models, names and icons of groups found on both sides, then checks
 * DC switch settings.
 */
using static CcModel.Converter;
using System;
using System.Collections.Generic;
using System.Linq;
using XmlParser;
using XmlParser.XML_AccountMaster;
using XmlParser.XML_ControlGroup;

namespace CcModel.Verify
{
    /// <summary>
    /// ユニットの一致確認クラス
    /// </summary>
    public partial class Verifier
    {
        /// <summary>
        /// MeterI/C選定情報XMLファイルの読込
        /// </summary>
        /// <param name="xml">XMLのパス</param>
        public void LoadXml_MeterIcConnectionList(string xml)
        {
            // The I/C and P/C meter lists are both read with the Apportion parser and check the
            // same five fields.
            var parser = this.getLoadedParser<XML_Apportion.XMLParser_Apportion>(xml);
            var recordsEX = this.getFirstRecords(parser.GetData_MeterIcConnectionList());
            // The callback calls check on every field that identifies the meter channel and the
            // unit connected to it.
            this.m_xml_MeterIcConnectionList = this.removeError(recordsEX, (r) => {
                this.check(r.MeterAeSubNo);
                this.check(r.MeterAddress);
                this.check(r.MeterChannelNo);
                this.check(r.ConnectedUnitAeSubNo);
                this.check(r.ConnectedUnitAddress);
            });
        }

        /// <summary>
        /// MeterP/C選定情報XMLファイルの読込
        /// </summary>
        /// <param name="xml">XMLのパス</param>
        public void LoadXml_MeterPuConnectionList(string xml)
        {
            // The same parser type and the same field checks as the I/C list, but the result is
            // stored in the P/C field.
            var parser = this.getLoadedParser<XML_Apportion.XMLParser_Apportion>(xml);
            var recordsEX = this.getFirstRecords(parser.GetData_MeterPuConnectionList());
            this.m_xml_MeterPuConnectionList = this.removeError(recordsEX, (r) => {
                this.check(r.MeterAeSubNo);
                this.check(r.MeterAddress);
                this.check(r.MeterChannelNo);
                this.check(r.ConnectedUnitAeSubNo);
                this.check(r.ConnectedUnitAddress);
            });
        }
        
        /// <summary>
        /// コア時刻マスタExcel制御:WCoreSeason情報 XMLファイルの読込
        /// </summary>
        /// <param name="xml">XMLのパス</param>
        public void LoadXml_WCoreSeason(string xml) {
            // The account master data is stored as returned by the parser, with no getFirstRecords
            // or removeError step.
            var parser = this.getLoadedParser<XML_AccountMaster.XMLParser_AccountMaster>(xml);
            this.m_xml_AccountMaster = parser.GetData_AccountMaster();
        }

        /// <summary>
        /// コア時刻マスタExcel制御:WCoreTimeMaster情報 XMLファイルの読込
        /// </summary>
        /// <param name="xml">XMLのパス</param>
        public void LoadXml_WCoreTimeMasterList(string xml) {
            var parser = this.getLoadedParser<XML_AccountMaster.XMLParser_AccountMaster>(xml);
            // Unlike the I/C and P/C lists, this result does not go through getFirstRecords before
            // removeError.
            var recordsEx = parser.GetData_WCoreTimeMasterList();
            // removeError receives two callbacks: the first checks the list header's season and
            // index, the second checks each time record inside it.
            this.m_xml_WCoreTimeMasterLists = this.removeError(recordsEx, (l) => {
                this.check(l.Season);
                this.check(l.WIndex);
            }, (XmlData_WCoreTimeMasterRecord r) => {
                this.check(r.Index);
                this.check(r.StartHour);
                this.check(r.StartMinute);
                this.check(r.EndHour);
                this.check(r.EndMinute);
                this.check(r.CoreIndex);
            });
        }

        /// <summary>
        /// コア時刻マスタExcel制御:YCoreTimeMaster情報 XMLファイルの読込
        /// </summary>
        /// <param name="xml">XMLのパス</param>
        public void LoadXml_YCoreTimeMasterList(string xml) {
            var parser = this.getLoadedParser<XML_AccountMaster.XMLParser_AccountMaster>(xml);
            var recordsEx = parser.GetData_YCoreTimeMasterList();
            // The yearly list header checks only Pattern, while its time records check the same
            // six fields as the weekly records.
            this.m_xml_YCoreTimeMasterLists = this.removeError(recordsEx, (l) => {
                this.check(l.Pattern);
            }, (XmlData_YCoreTimeMasterRecord r) => {
                this.check(r.Index);
                this.check(r.StartHour);
                this.check(r.StartMinute);
                this.check(r.EndHour);
                this.check(r.EndMinute);
                this.check(r.CoreIndex);
            });
        }

        /// <summary>
        /// コア時刻マスタExcel制御:YCoreTimeDate情報 XMLファイルの読込
        /// </summary>
        /// <param name="xml">XMLのパス</param>
        public void LoadXml_YCoreDateList(string xml) {
            var parser = this.getLoadedParser<XML_AccountMaster.XMLParser_AccountMaster>(xml);
            // Date records go through getFirstRecords, then removeError checks every date and
            // pattern field.
            var recordsEx = this.getFirstRecords(parser.GetData_YCoreDateList());
            this.m_xml_YCoreDateList = this.removeError(recordsEx, (r) => {
                this.check(r.Year);
                this.check(r.Month);
                this.check(r.Day);
                this.check(r.Pattern);
                this.check(r.Index);
            });
        }

        /// <summary>
        /// KP記録収集Excel制御:KP_ACCOUNT RecordセットのXMLの読込
        /// </summary>
        /// <param name="xml">XMLのパス</param>
        public void LoadXml_Account(string xml) {
            // Account data is kept whole, as with the account master.
            var parser = this.getLoadedParser<XML_Account.XMLParser_Account>(xml);
            this.m_xml_Account = parser.GetData_Account();
        }

        /// <summary>
        /// 確認
        /// </summary>
        public void Verify()
        {
            // Each step reads only loaded fields and adds to the diff list, so a field whose
            // loader was never called is passed in with whatever value it already holds.
            this.compare_Group(m_xml_MnetGroupList, m_xml_MnetList, m_xml_ViewInfoList, m_xml_DdcInfoList);
            this.compare_ApportionRefSystem(m_xml_ApportionRefSystemLists);
            this.compare_RealRefSystem(m_xml_RefSystemList);
            this.compare_InterlockLC(m_xml_InterlockList);
            this.compare_Block(m_xml_AreaGroupList, m_xml_AreaList);
            this.compare_EnergyBlock(m_xml_EneBlockAreaList, m_xml_EneBlockList);
            this.compare_MCp(m_xml_McList, this.m_xml_MeasureMCp, this.m_xml_McNameList);
            this.compare_InnerMCp(this.m_xml_MeasureSelf);
            this.compare_MCt(m_xml_McList, this.m_xml_MeasureMCt, this.m_xml_McNameList);
            this.compare_ApportionSetting(this.m_xml_Apportion);
            this.compare_OcApportionData(this.m_xml_OcApportionDataLists);
            this.compare_PuApportionData(this.m_xml_PuApportionDataLists);
            this.compare_IcApportionData(this.m_xml_IcApportionDataLists);
            this.compare_OcMeasureSetting(this.m_xml_MeterOcConnectionList);
            this.compare_PuMeasureSetting(this.m_xml_MeterPuConnectionList);
            this.compare_IcMeasureSetting(this.m_xml_MeterIcConnectionList);
            this.compare_AccountSetting(this.m_xml_Account);
            // The weekly comparison takes the account master data loaded by LoadXml_WCoreSeason
            // together with the weekly time lists.
            this.compare_WeeklyCoreTime(this.m_xml_AccountMaster, this.m_xml_WCoreTimeMasterLists);
            this.compare_YearlyCoreTime(this.m_xml_YCoreTimeMasterLists, this.m_xml_YCoreDateList);
        }

        /// <summary>
        /// ユニットの一致確認(グループのみ)
        /// </summary>
        public void CompareGroup()
        {
            // Runs only the group step of Verify, using the four Mnet-side lists.
            this.compare_Group(m_xml_MnetGroupList, m_xml_MnetList, m_xml_ViewInfoList, m_xml_DdcInfoList);
        }
        
        #region ヘルパー
        /// <summary>
        /// 相違点一覧に追加
        /// </summary>
        /// <param name="code">種類を示すコード</param>
        /// <param name="detailMe">MEs記録の記述パラメーター</param>
        /// <param name="detailOther">XMLの記述パラメーター</param>
        private void addDiff(DiffCode code, DiffDetails detailMe, DiffDetails detailOther)
        {
            // Every diff is recorded under the ID of the model this Verifier compares.
            this.m_diffs.Add(this.m_cc.ID, code, detailMe, detailOther);
        }

        /// <summary>
        /// 例外を無視して、値またはNULLを取得する。
        /// </summary>
        /// <typeparam name="T">変換先の型</typeparam>
        /// <param name="converter">変換処理</param>
        /// <returns>変換後の値</returns>
        private T? getValueOrNull<T>(Func<T> converter)
            where T : struct
        {
            // Starts as null so that any exception thrown by converter leaves null as the result.
            T? value = null;

            try
            {
                // A converter that reads a property of a record found by FirstOrDefault throws
                // when no record was found, and that case ends as null here.
                value = converter();
            }
            catch (Exception) { }

            return value;
        }

        /// <summary>
        /// 例外を無視して、値またはNULLを取得する。
        /// (Nullableは返してこない)
        /// </summary>
        /// <typeparam name="T">変換先の型</typeparam>
        /// <param name="converter">変換処理</param>
        /// <returns>変換後の値</returns>
        private T? getValueOrNull<T>(Func<T?> converter)
            where T : struct
        {
            // The overload for converters that already return a nullable value works the same way,
            // so an exception and a null result both give null.
            T? value = null;

            try
            {
                value = converter();
            }
            catch (Exception) { }

            return value;
        }

        /// <summary>
        /// 例外を無視して、値またはNULLを取得する。
        /// </summary>
        /// <param name="converter">変換処理</param>
        /// <returns>変換後の値</returns>
        private string getValueOrNull(Func<string> converter)
        {
            // The string overload lets a missing record and a missing text both compare as null
            // against the model's value.
            string value = null;

            try
            {
                value = converter();
            }
            catch (Exception) { }

            return value;
        }

        #region グループ部
        /// <summary>
        /// グループ部の一致確認
        /// </summary>
        /// <param name="xml_MnetGroupList">Mnet記録のグループ部情報</param>
        /// <param name="xml_MnetList">Mnet記録の空調機情報</param>
        /// <param name="xml_ViewInfoList">Mnet記録のJapUI情報</param>
        /// <param name="xml_DdcInfoList">Mnet記録のDDC情報</param>
        protected void compare_Group(IEnumerable<XmlData_MnetGroupRecord> xml_MnetGroupList, IEnumerable<XmlData_MnetRecord> xml_MnetList, IEnumerable<XmlData_ViewInfoRecord> xml_ViewInfoList, IEnumerable<XmlData_DdcInfoRecord> xml_DdcInfoList)
        {
            // Groups in the model with no XML row of the same number give diff 1-1-1, with the
            // model side filled in and the XML side empty.
            foreach (var g in this.m_cc.Group.Settings.Where(g => !xml_MnetGroupList.Any(r => g.GroupNo == r.Group)))
            {
                // MEsの記録にだけ存在する場合、それを相違点に登録する。
                this.addDiff(new DiffCode(1, 1, 1), new DiffDetails((DiffDetails.Gno)g.GroupNo), new DiffDetails());
            }

            // XML groups missing from the model give diff 1-1-2; Distinct keyed by Group gives one
            // diff per group number even when the group has several XML rows.
            foreach (var r in xml_MnetGroupList.Where(r => !(this.m_cc.Group.Settings.Any(g => g.GroupNo == r.Group))).Distinct(r => r.Group))
            {
                // XMLの記録にだけ存在する場合、それを相違点に登録する。
                this.addDiff(new DiffCode(1, 1, 2), new DiffDetails(), new DiffDetails((DiffDetails.Gno)r.Group));
            }

            // Only groups found on both sides get the detailed checks below.
            foreach (var g in this.m_cc.Group.Settings.Where(g => xml_MnetGroupList.Any(r => g.GroupNo == r.Group)))
            {
                // グループの情報を取得
                var dcRecords = xml_MnetGroupList.Where(r => r.Group == g.GroupNo).Where(r => r.Model == GroupModelValues.DC);
                var unitRecords = xml_MnetGroupList.Where(r => r.Group == g.GroupNo).Where(r => r.Model != GroupModelValues.DC);

                if (g is DcGroup)
                {
                    // A model contact matches a DC row only when both the parent DC address and
                    // the contact number are equal; unmatched contacts give 1-1-3.
                    foreach (var c in ((DcGroup)g).Contacts.Where(c => !dcRecords.Any(r => r.Address == c.ParentDC.Address && r.Contact == c.No)))
                    {
                        // MEsの記録にだけ存在する場合、それを相違点に登録する。
                        this.addDiff(new DiffCode(1, 1, 3), new DiffDetails((DiffDetails.Gno)g.GroupNo, (DiffDetails.Adr)c.ParentDC.Address, (DiffDetails.Cno)c.No), new DiffDetails());
                    }
                }
                // If the model group is not a DcGroup, no contact can match, so every DC row of
                // that group gives diff 1-1-4.
                foreach (var r in dcRecords.Where(r => !(g is DcGroup && ((DcGroup)g).Contacts.Any(c => c.ParentDC.Address == r.Address && c.No == r.Contact))))
                {
                    // XMLの記録にだけ存在する場合、それを相違点に登録する。
                    this.addDiff(new DiffCode(1, 1, 4), new DiffDetails(), new DiffDetails((DiffDetails.Gno)g.GroupNo, (DiffDetails.Adr)r.Address, (DiffDetails.Cno)r.Contact));
                }
                if (g is UnitGroup)
                {
                    // Model units with no unit row at the same address give 1-1-5.
                    foreach (var u in ((UnitGroup)g).Units.Where(u => !unitRecords.Any(r => r.Group == g.GroupNo && r.Address == u.Address)))
                    {
                        // MEsの記録にだけ存在する場合、それを相違点に登録する。
                        this.addDiff(new DiffCode(1, 1, 5), new DiffDetails((DiffDetails.Gno)g.GroupNo, (DiffDetails.Adr)u.Address), new DiffDetails());
                    }
                }
                // Unit rows whose address matches no model unit give 1-1-6; when the model group
                // is not a UnitGroup, every unit row of that group counts.
                foreach (var r in unitRecords.Where(r => !(g is UnitGroup && ((UnitGroup)g).Units.Any(u => u.Address == r.Address))))
                {
                    // XMLの記録にだけ存在する場合、それを相違点に登録する。
                    this.addDiff(new DiffCode(1, 1, 6), new DiffDetails(), new DiffDetails((DiffDetails.Gno)g.GroupNo, (DiffDetails.Adr)r.Address));
                }
                if (g is UnitGroup)
                {
                    // Only rows whose address exists in the model group are taken, so the First
                    // call in getUnitModel finds a unit.
                    foreach (var r in unitRecords.Where(r => g is UnitGroup && ((UnitGroup)g).Units.Any(u => u.Address == r.Address)))
                    {
                        // 対象が存在する場合、機種について、XML側を取得して、完全に一致するかを確認する。
                        // (不一致であった時は、現象に応じて相違点とする。)
                        var modelCc = this.getUnitModel(g, r.Address);
                        // XML models that are not supported or cannot be converted become Unknown,
                        // and getUnitModel maps an indoor Unknown to IC, so such an indoor row
                        // always gives diff 1-1-7.
                        var modelXml = convertGroupModelEx(r.Model, r.SubModel);
                        // When Country is nonzero, an XML CH is compared as CHE, so a model CHE
                        // unit gives no diff against an XML CH row.
                        if (this.m_cc.Country != 0 && modelXml == typeof(CH))
                        {
                            // MEs記録が、相違する場合がある。
                            modelXml = typeof(CHE);
                        }
                        // The types are compared for exact equality, so a type derived from the
                        // expected one still counts as a mismatch.
                        if (modelCc != modelXml)
                        {
                            // モデルが一致しなかったことを通知
                            this.addDiff(new DiffCode(1, 1, 7), new DiffDetails((DiffDetails.Gno)r.Group, (DiffDetails.Adr)r.Address, modelCc), new DiffDetails((DiffDetails.Gno)r.Group, (DiffDetails.Adr)r.Address, modelXml));
                        }
                    }
                }

                // If the group has no Mnet row, the lambda below throws, valueText becomes null,
                // and a group with a non-null name gives diff 1-1-8.
                var xml_MnetGroupRecord = xml_MnetList.FirstOrDefault(r => r.Group == g.GroupNo);
                string valueText = this.getValueOrNull(() => xml_MnetGroupRecord.GroupNameWeb);
                // String != compares contents ordinally, so names that differ only in letter case
                // or spacing are reported.
                if (g.GroupName != valueText)
                {
                    this.addDiff(new DiffCode(1, 1, 8), new DiffDetails((DiffDetails.Gno)g.GroupNo, g.GroupName), new DiffDetails((DiffDetails.Gno)g.GroupNo, valueText));
                }

                // The icon follows the same path as the name: a missing view-info row gives null,
                // which differs from any icon set in the model and gives 1-1-9.
                var xml_ViewInfoRecord = xml_ViewInfoList.FirstOrDefault(r => r.Group == g.GroupNo);
                var imageValue = this.getValueOrNull(() => xml_ViewInfoRecord.Icon);
                if (g.Icon != imageValue)
                {
                    this.addDiff(new DiffCode(1, 1, 9), new DiffDetails((DiffDetails.Gno)g.GroupNo, g.Icon), new DiffDetails((DiffDetails.Gno)g.GroupNo, imageValue));
                }
            }

            // Only DC groups that have a DDC info row are checked here, so a DC group with no such
            // row gives no switch diff.
            foreach (var g in this.m_cc.Group.DcGroupSettings.Where(g => xml_DdcInfoList.Any(r => g.GroupNo == r.Group)))
            {
                var xml_DdcInfoRecord = xml_DdcInfoList.FirstOrDefault(r => r.Group == g.GroupNo);
                
                // A missing row or a switch value the converter cannot map gives null, which gives
                // diff 1-1-10 whenever the model has an operation type.
                var opValue = this.getValueOrNull(() => DcOperationSwConverter.toModel(xml_DdcInfoRecord.OperationSW));
                if (g.OperationType != opValue)
                {
                    this.addDiff(new DiffCode(1, 1, 10), new DiffDetails((DiffDetails.Gno)g.GroupNo, g.OperationType), new DiffDetails((DiffDetails.Gno)g.GroupNo, opValue));
                }

                // The view switch follows the same null rule and gives diff 1-1-11.
                var viewValue = this.getValueOrNull(() => DcViewSwConverter.toModel(xml_DdcInfoRecord.ViewSW));
                if (g.ViewType != viewValue)
                {
                    this.addDiff(new DiffCode(1, 1, 11), new DiffDetails((DiffDetails.Gno)g.GroupNo, g.ViewType), new DiffDetails((DiffDetails.Gno)g.GroupNo, viewValue));
                }
            }
        }

        /// <summary>
        /// 指定したグループ群、室内アドレスの室外機機種を取得
        /// </summary>
        /// <param name="g">グループ</param>
        /// <param name="address">室内アドレス</param>
        /// <returns>室外機種(室内の場合はIC)</returns>
        private Type getUnitModel(Group g, int address)
        {
            // Throws if no unit has this address and if g is not a UnitGroup, so callers pass only
            // addresses they already matched in a UnitGroup.
            var u = ((UnitGroup)g).Units.First(unit => unit.Address == address);

            // For indoor addresses the result comes from the group's attribute rather than from
            // the unit object.
            if (Unit.IsIndoorAddress(u.Address))
            {
                var groupAttribute = g.GroupAttribute;

                // An indoor group whose attribute is Unknown is reported as IC.
                return groupAttribute == typeof(Unknown) ? typeof(IC) : groupAttribute;
            }

            // For other addresses, the unit object's runtime type is the model.
            return u.GetType();
        }

        /// <summary>
        /// XMLの文字列から、機種モデルクラスに変換
        /// (機種が不明な場合は、Exceptionを握りつぶして、XML無効としてUnknownを返す。)
        /// </summary>
        /// <param name="modelXml">機種</param>
        /// <param name="submodelXml">形式</param>
        /// <returns>機種モデルクラスの型</returns>
        private Type convertGroupModelEx(GroupModelValues modelXml, GroupSubModelValues submodelXml)
        {
            // 変換
            switch (modelXml)
            {
                // None, Unknown, AK, AW and AALM skip the converter and go straight to Unknown.
                case GroupModelValues.None:     // 機種未設定
                case GroupModelValues.Unknown:  // 未対応
                case GroupModelValues.AK:       // AK未対応
                case GroupModelValues.AW:       // AW未対応
                case GroupModelValues.AALM:       // AL-MINI未対応
                    break;
                default:
                    // Any exception from the converter is caught, and the switch then falls
                    // through to the Unknown result below.
                    try
                    {
                        return GroupModelConverter.toModel(modelXml, submodelXml);
                    }
                    catch { }
                    break;
            }

            // Unknown marks the XML model as unusable for comparison.
            return typeof(Unknown);
        }
        #endregion グループ部
        #region コントローラー
        /// <summary>
        /// ApportionRefSystemLN情報のXMLファイルを読み込んで比較を行う。
        /// </summary>
        /// <param name="xml_ApportionRefSystemLists">Apportion記録に記録されているApportionRefSystemLN情報</param>
        protected void compare_ApportionRefSystem(IDictionary<XML_Apportion.XmlData_ApportionRefSystemList, IEnumerable<XML_Apportion.XmlData_ApportionRefSystemRecord>> xml_ApportionRefSystemLists)
        {
            // Each key is a list header whose AeSubNo picks a subsystem, and each value holds that
            // list's records.
            foreach (var pair in xml_ApportionRefSystemLists)
            {
                var list = pair.Key;
                var records = pair.Value;
                // Looks up the model of the subsystem with this AeSubNo.
                var acc = this.m_cc.GetSystemCc(list.AeSubNo);
                // Lists whose AeSubNo matches no subsystem are skipped with no diff, and each
                // matched list's records are checked by that subsystem's own Verifier.
                if (acc != null)
                {
                    // 各ユニットの確認を行う。
                    acc.Verifier.compare_ApportionRefSystem(records);
                }
            }
        }
        #endregion コントローラー

        #endregion ヘルパー
    }
}
