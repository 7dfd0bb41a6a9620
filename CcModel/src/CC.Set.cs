/*
 * Builds the SetRequest XML strings that push this controller's settings to the communication
 * side, and the internal data builders that feed them. Each public CreateSetXml_ method first
 * checks a feature or capability flag and then the matching Diff entry, and returns null (or an
 * empty list for the list-returning methods) when the feature is off or the setting is unchanged,
 * so callers can tell that nothing needs sending. Otherwise it creates a fresh parser for the
 * right XML family from Model_xml and Version_xml, adds or sets data produced by a CreateXmlData_
 * builder, and serializes it with ToFullXmlString(XmlCommandType.SetRequest). The internal
 * builders walk Group, Block, InterlockLc, Units and SystemData and map values through Converter
 * classes, replacing some values the communication side has no definition for.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using XmlParser;

namespace CcModel {
    /// <summary> 通信接続I/Fのモデルクラス </summary>
    public abstract partial class CC : IComparable<CC>, IGetCurrentInstance<CC> {
        /// <summary> インターロック設定用Settingクリア用XMLを作成する </summary>
        public string CreateSetXml_InterlockInputList_Clear () {
            // Output is produced when either the input list or the shared index list differs, so a
            // change to InterlockIndexList alone also triggers this XML.
            if (!Available_InterlockControl) return null;
            if (Diff.InterlockInputList.Same && Diff.InterlockIndexList.Same) return null;

            var xparser = new XML_InterlockControl.XMLParser_InterlockControl(Model_xml, Version_xml);
            // Every index in IndexRange gets a record built from the index alone, whatever the
            // current interlock settings hold, so the XML always covers the full index range in
            // one SetRequest.
            foreach (var i in XML_InterlockControl.XmlData_InterlockInputList.IndexRange()) {
                var d = new XML_InterlockControl.XmlData_InterlockInputList(i);
                xparser.AddData_InterlockInputList(d);
            }

            return xparser.ToFullXmlString(XmlCommandType.SetRequest);
        }
        /// <summary> インターロック設定用Setting出力クリア用XMLを作成する </summary>
        public string CreateSetXml_InterlockOutputList_Clear () {
            if (!Available_InterlockControl) return null;
            // Gated like the input version, but on InterlockOutputList; the index list is checked
            // by both, so one index change produces both XMLs.
            if (Diff.InterlockOutputList.Same && Diff.InterlockIndexList.Same) return null;

            var xparser = new XML_InterlockControl.XMLParser_InterlockControl(Model_xml, Version_xml);
            // Each output index in IndexRange becomes an index-only record, all in a single parser
            // and one XML string.
            foreach (var i in XML_InterlockControl.XmlData_InterlockOutputList.IndexRange()) {
                var d = new XML_InterlockControl.XmlData_InterlockOutputList(i);
                xparser.AddData_InterlockOutputList(d);
            }

            return xparser.ToFullXmlString(XmlCommandType.SetRequest);
        }

        /// <summary> インターロック設定Setting入力XMLを作成する </summary>
        public IEnumerable<string> CreateSetXml_InterlockInputList () {
            // Returns an empty list rather than null when nothing is to be sent, so callers can
            // iterate the result without a null check.
            var xmls = new List<string>();
            if (!Available_InterlockControl) return xmls;
            if (Diff.InterlockInputList.Same && Diff.InterlockIndexList.Same) return xmls;

            var data = CreateXmlData_InterlockInputList();
            // divide receives the full data and LISTNUM_MAX_InterlockInOutList, and each list it
            // yields becomes its own XML string below.
            var lists = divide(data, LISTNUM_MAX_InterlockInOutList);
            /// 通信にはListを送るため、xmlを分けなくとも送れるが、他のMethodとの対応を考え、1Setting1Xmlにしている
            foreach (var list in lists) {
                // A new parser per chunk keeps each XML limited to that chunk's records; reusing
                // one parser would accumulate every chunk into the later strings.
                var xpara = new XML_InterlockControl.XMLParser_InterlockControl(Model_xml, Version_xml);
                xpara.AddData_InterlockInputLists(list);
                xmls.Add(xpara.ToFullXmlString(XmlCommandType.SetRequest));
            }
            return xmls;
        }
        /// <summary> インターロック設定Setting出力XMLを作成する </summary>
        public IEnumerable<string> CreateSetXml_InterlockOutputList () {
            var xmls = new List<string>();
            if (!Available_InterlockControl) return xmls;
            // Sent when the output list or the shared index list differs, matching the gate of the
            // other interlock methods.
            if (Diff.InterlockOutputList.Same && Diff.InterlockIndexList.Same) return xmls;

            var data = CreateXmlData_InterlockOutputList();
            // Same division as the input list, using the same size constant for outputs.
            var lists = divide(data, LISTNUM_MAX_InterlockInOutList);
            /// 通信にはListを送るため、xmlを分けなくとも送れるが、他のMethodとの対応を考え、1Setting1Xmlにしている
            foreach (var list in lists) {
                var xpara = new XML_InterlockControl.XMLParser_InterlockControl(Model_xml, Version_xml);
                xpara.AddData_InterlockOutputLists(list);
                xmls.Add(xpara.ToFullXmlString(XmlCommandType.SetRequest));
            }
            return xmls;
        }

        /// <summary> FloorGroupList設定用Settingを作成する </summary>
        public string CreateSetXml_FloorGroupList () {
            // Floor settings need the Floor capability; the group list and the floor list each
            // have their own Diff entry and are sent separately.
            if (!Available_Floor) return null;
            if (Diff.FloorGroupList.Same) return null;

            var xparser = new XML_ControlGroup.XMLParser_ControlGroup(Model_xml, Version_xml);
            var data = CreateXmlData_FloorGroupList();
            xparser.AddData_FloorGroupList(data);
            return xparser.ToFullXmlString(XmlCommandType.SetRequest);
        }
        /// <summary> FloorList設定用Settingを作成する </summary>
        public string CreateSetXml_FloorList () {
            if (!Available_Floor) return null;
            if (Diff.FloorList.Same) return null;

            // FloorList goes through the ControlGroup parser, the same family used for
            // FloorGroupList.
            var xparser = new XML_ControlGroup.XMLParser_ControlGroup(Model_xml, Version_xml);
            var data = CreateXmlData_FloorList();
            xparser.AddData_FloorList(data);
            return xparser.ToFullXmlString(XmlCommandType.SetRequest);
        }
        /// <summary> ControlAEList設定用Settingを作成する </summary>
        public string CreateSetXml_ControlAEList () {
            // AdvancedWeb methods are gated by Available_AdvencedWeb; this one passes true to the
            // ControlAEList builder.
            if (!Available_AdvencedWeb) return null;
            if (Diff.ControlAEList.Same) return null;

            var xparser = new XML_AdvancedWeb.XMLParser_AdvancedWeb(Model_xml, Version_xml);
            var data = CreateXmlData_ControlAEList(true);
            xparser.AddData_ControlAEList(data);
            return xparser.ToFullXmlString(XmlCommandType.SetRequest);
        }
        /// <summary> AdvancedWebの設定用Settingを作成する (フロアの全体の数) </summary>
        public string CreateSetXml_AdvancedWebFloorNum () {
            if (!Available_AdvencedWeb) return null;
            if (Diff.AdvancedWebFloorNum.Same) return null;

            var xparser = new XML_AdvancedWeb.XMLParser_AdvancedWeb(Model_xml, Version_xml);

            // Only FloorNum is filled, taken from WebFloor.FloorNum; any other fields of the data
            // object stay at their defaults.
            var x = new XML_AdvancedWeb.XmlData_AdvancedWeb();
            x.FloorNum = WebFloor.FloorNum;
            // SetData is used here because this is a single data object, unlike the Add calls for
            // lists.
            xparser.SetData_AdvancedWeb(x);

            return xparser.ToFullXmlString(XmlCommandType.SetRequest);
        }
        /// <summary> AdvancedWebの設定用Settingを作成する (フロアそれぞれの構成情報) </summary>
        public string CreateSetXml_AdvancedWebFloorGroupList () {
            if (!Available_AdvencedWeb) return null;
            // The floor group list and floor list for AdvancedWeb have separate Diff entries, so
            // either can be sent without the other.
            if (Diff.AdvancedWebFloorGroupList.Same) return null;

            var xparser = new XML_AdvancedWeb.XMLParser_AdvancedWeb(Model_xml, Version_xml);
            var data = CreateXmlData_AdvancedWebFloorGroupList();
            xparser.AddData_AdvancedWebFloorGroupList(data);
            return xparser.ToFullXmlString(XmlCommandType.SetRequest);
        }
        /// <summary> AdvancedWebの設定用Settingを作成する (フロアの情報) </summary>
        public string CreateSetXml_AdvancedWebFloorList () {
            if (!Available_AdvencedWeb) return null;
            if (Diff.AdvancedWebFloorList.Same) return null;

            var xparser = new XML_AdvancedWeb.XMLParser_AdvancedWeb(Model_xml, Version_xml);
            var data = CreateXmlData_AdvancedWebFloorList();
            xparser.AddData_AdvancedWebFloorList(data);
            return xparser.ToFullXmlString(XmlCommandType.SetRequest);
        }
        /// <summary> MailRouteListを作成する </summary>
        public string CreateSetXml_MailRouteList () {
            // Mail settings are sent only when UseMnet is true, through the Measure parser.
            if (!UseMnet) return null;
            if (Diff.MailRouteList.Same) return null;

            var xparser = new XML_Measure.XMLParser_Measure(Model_xml, Version_xml);
            xparser.AddData_MailRouteList(CreateXmlData_MailRouteList());
            return xparser.ToFullXmlString(XmlCommandType.SetRequest);
        }
        /// <summary> MailTitle関係の設定ファイルを作る </summary>
        public string CreateSetXml_MailTitleList () {
            // Same gate as MailRouteList; the title list is built and added in one step.
            if (!UseMnet) return null;
            if (Diff.MailTitleList.Same) return null;

            var xparser = new XML_Measure.XMLParser_Measure(Model_xml, Version_xml);
            xparser.AddData_MailTitleList(CreateXmlData_MailTitleList());
            return xparser.ToFullXmlString(XmlCommandType.SetRequest);
        }
        /// <summary>
        /// These four send back what was last received (null when nothing was received).
        /// </summary>
        public string CreateSetXml_MailRouter () {
            // These wrappers do no availability or Diff check; whatever the private helpers return
            // is passed straight through.
            return createSetMailRouter();
        }
        public string CreateSetXml_AlarmRouteList () {
            return createSetAlarmRouteList();
        }
        public string CreateSetXml_AlarmCodeList () {
            return createSetAlarmCodeList();
        }
        public string CreateSetXml_PLCList () {
            return createSetPLCList();
        }
        /// <summary> EneBlockAreaListの設定ファイルを作る </summary>
        public string CreateSetXml_EneBlockAreaList () {
            // EneBlock area and block lists each need Available_EneBlock and their own changed
            // Diff entry.
            if (!Available_EneBlock) return null;
            if (Diff.EneBlockAreaList.Same) return null;

            var xparser = new XML_EneBlock.XMLParser_EneBlock(Model_xml, Version_xml);
            xparser.AddData_EneBlockAreaList(CreateXmlData_EneBlockAreaList());
            return xparser.ToFullXmlString(XmlCommandType.SetRequest);
        }
        /// <summary> EneBlockListの設定ファイルを作る </summary>
        public string CreateSetXml_EneBlockList () {
            if (!Available_EneBlock) return null;
            if (Diff.EneBlockList.Same) return null;

            var xparser = new XML_EneBlock.XMLParser_EneBlock(Model_xml, Version_xml);
            xparser.AddData_EneBlockList(CreateXmlData_EneBlockList());
            return xparser.ToFullXmlString(XmlCommandType.SetRequest);
        }

        /// <summary> ApportionとまとめたXMLを作成する </summary>
        /// <remarks>
        /// <para>Apportionと以下の値にまとめて送信する</para>
        /// <para>*ReportSeason, AutoCalcTime, IcDiv, OcDiv, IcPrice, OcPrice</para>
        /// </remarks>
        public string CreateSetXml_Apportion () {
            // The Apportion data is set as one object with SetData, so all the grouped values
            // travel in a single XML.
            if (!UseApportion) return null;
            if (Diff.Apportion.Same) return null;

            var xparser = new XML_Apportion.XMLParser_Apportion(Model_xml, Version_xml);
            xparser.SetData_Apportion(CreateXmlData_Apportion());
            return xparser.ToFullXmlString(XmlCommandType.SetRequest);
        }
        /// <summary> ApportionRefSystemListを設定するためのXMLを作る </summary>
        public string CreateSetXml_ApportionRefSystemList () {
            // Unlike the other Apportion methods, this list is gated by its own capability flag
            // rather than UseApportion.
            if (!Available_ApportionRefSystemList) return null;
            if (Diff.ApportionRefSystemList.Same) return null;

            var xparser = new XML_Apportion.XMLParser_Apportion(Model_xml, Version_xml);
            xparser.AddData_ApportionRefSystemLists(CreateXmlData_ApportionRefSystemList());
            return xparser.ToFullXmlString(XmlCommandType.SetRequest);
        }
        public string CreateSetXml_OcApportionDataList () {
            // The Oc and Ic apportion data lists are sent separately, each only when its own Diff
            // entry differs.
            if (!UseApportion) return null;
            if (Diff.OcApportionDataList.Same) return null;

            var xparser = new XML_Apportion.XMLParser_Apportion(Model_xml, Version_xml);
            xparser.AddData_OcApportionDataLists(CreateXmlData_OcApportionDataList());
            return xparser.ToFullXmlString(XmlCommandType.SetRequest);
        }
        public string CreateSetXml_IcApportionDataList () {
            if (!UseApportion) return null;
            if (Diff.IcApportionDataList.Same) return null;

            var xparser = new XML_Apportion.XMLParser_Apportion(Model_xml, Version_xml);
            xparser.AddData_IcApportionDataLists(CreateXmlData_IcApportionDataList());
            return xparser.ToFullXmlString(XmlCommandType.SetRequest);
        }
        public string CreateSetXml_MeterOcConnectionList () {
            // Meter connection lists for Oc and Ic follow the same UseApportion and Diff gate as
            // the data lists.
            if (!UseApportion) return null;
            if (Diff.MeterOcConnectionList.Same) return null;

            var xparser = new XML_Apportion.XMLParser_Apportion(Model_xml, Version_xml);
            xparser.AddData_MeterOcConnectionList(CreateXmlData_MeterOcConnectionList());
            return xparser.ToFullXmlString(XmlCommandType.SetRequest);
        }
        public string CreateSetXml_MeterIcConnectionList () {
            if (!UseApportion) return null;
            if (Diff.MeterIcConnectionList.Same) return null;

            var xparser = new XML_Apportion.XMLParser_Apportion(Model_xml, Version_xml);
            xparser.AddData_MeterIcConnectionList(CreateXmlData_MeterIcConnectionList());
            return xparser.ToFullXmlString(XmlCommandType.SetRequest);
        }

        /// <summary>
        /// Season and core-time master data go through the AccountMaster parser; the season is a
        /// single object set with SetData.
        /// </summary>
        public string CreateSetXml_WCoreSeason () {
            if (!UseApportion) return null;
            if (Diff.WCoreSeason.Same) return null;

            var xparser = new XML_AccountMaster.XMLParser_AccountMaster(Model_xml, Version_xml);
            xparser.SetData_AccountMaster(CreateXmlData_WCoreSeason());
            return xparser.ToFullXmlString(XmlCommandType.SetRequest);
        }
        public string CreateSetXml_WCoreTimeMasterList () {
            if (!UseApportion) return null;
            if (Diff.WCoreTimeMasterList.Same) return null;

            var xparser = new XML_AccountMaster.XMLParser_AccountMaster(Model_xml, Version_xml);
            // The data comes from the lowercase createXmlData_WCoreTimeMasterList helper, not a
            // public-cased builder.
            xparser.AddData_WCoreTimeMasterLists(createXmlData_WCoreTimeMasterList());
            return xparser.ToFullXmlString(XmlCommandType.SetRequest);
        }

        public string CreateSetXml_YCoreDateList () {
            if (!UseApportion) return null;
            if (Diff.YCoreDateList.Same) return null;

            // YCoreDateList is added as one list object, while the time master lists use the
            // plural Add method.
            var xparser = new XML_AccountMaster.XMLParser_AccountMaster(Model_xml, Version_xml);
            xparser.AddData_YCoreDateList(CreateXmlData_YCoreDateList());
            return xparser.ToFullXmlString(XmlCommandType.SetRequest);
        }
        public string CreateSetXml_YCoreTimeMasterList () {
            if (!UseApportion) return null;
            if (Diff.YCoreTimeMasterList.Same) return null;

            var xparser = new XML_AccountMaster.XMLParser_AccountMaster(Model_xml, Version_xml);
            xparser.AddData_YCoreTimeMasterLists(CreateXmlData_YCoreTimeMasterList());
            return xparser.ToFullXmlString(XmlCommandType.SetRequest);
        }

        public string CreateSetXml_AccountDay () {
            // AccountDay is also sent by a controller flagged IsSubCcOfUseApportion, even when its
            // own UseApportion is false.
            if (!UseApportion && !IsSubCcOfUseApportion) return null;
            if (Diff.AccountDay.Same) return null;

            var xparser = new XML_Account.XMLParser_Account(Model_xml, Version_xml);
            // For a SubCC the account data is built by its ParentCc, so a sub controller sends its
            // parent's values; the Diff checked above is still this instance's.
            var cc = this is SubCC ? ((SubCC)this).ParentCc : this;
            xparser.SetData_Account(cc.CreateXmlData_Account());
            return xparser.ToFullXmlString(XmlCommandType.SetRequest);
        }

        /// <summary> CreateCoreTimeのSet用XMLを作成する </summary>
        public string CreateSetXml_CreateCoreTime () {
            if (!UseApportion) return null;

            // WCoreTimeMasterList, YCoreDateList, YCoreTimeMasterListのいずれかを変更した場合
            if (Diff.WCoreTimeMasterList.Same && Diff.YCoreDateList.Same && Diff.YCoreTimeMasterList.Same) return null;

            var xparser = new XML_AccountSync.XMLParser_AccountSync(Model_xml, Version_xml);
            var x = new XML_AccountSync.XmlData_AccountSync();
            // UDIからの変更
            x.CreateCoreTime = XML_AccountSync.CreateCoreTimeValues.DoNothing;
            xparser.SetData_AccountSync(x);
            return xparser.ToFullXmlString(XmlCommandType.SetRequest);
        }


        /// <summary> モデル名リストを作る(DCを含む) </summary>
        public IEnumerable<string> CreateSetXml_ModelNameList () {
            // Returns an empty list when model names are unavailable or unchanged.
            var xmls = new List<string>();
            if (!Available_ModelName) return xmls;
            if (Diff.ModelNameList.Same) return xmls;

            // Each model record becomes its own XML, with a fresh parser per record so no string
            // carries another record.
            foreach (var model in CreateXmlData_ModelNameList()) {
                var xparser = new XML_Unit.XMLParser_Unit(Model_xml, Version_xml);
                xparser.AddData_ModelNameList(model);
                xmls.Add(xparser.ToFullXmlString(XmlCommandType.SetRequest));
            }
            return xmls;
        }

        #region internalメソッド: CCのXML作成(CC_XmlSet, CC.Get)とSettingDiffのみ使用可
        /// <summary>
        /// Copies SystemData into the parser object field by field, converting each value through
        /// its matching Converter.
        /// </summary>
        internal XML_SystemData.XmlData_SystemData CreateXmlData_SystemData () {
            var x = new XML_SystemData.XmlData_SystemData();
            x.Name = SystemData.Name;
            x.LocationID = SystemData.LocationID;
            x.TimeMaster = Converter.TimeMasterConverter.toParser(SystemData.TimeMaster);
            // HoldType is set only when Country is NA; for other countries it keeps the data
            // object's default.
            if (CountryList.NA == Country) x.HoldType = Converter.HoldTypeConverter.toParser(SystemData.HoldType);
            x.OldTypeMode = Converter.OldTypeModeConverter.toParser(SystemData.OldTypeMode); // EtoP1のFANモード用指令がなくなっても残す
            x.TempUnit = Converter.TempUnitConverter.toParser(SystemData.TempUnit);
            x.PressUnit = Converter.PressUnitConverter.toParser(SystemData.PressUnit);
            x.FilterSign = Converter.FilterSignConverter.toParser(SystemData.FilterSign);
            x.ShortName = Converter.ShortNameConverter.toParser(SystemData.ShortName);
            x.DecimalPoint = Converter.DecimalPointConverter.toParser(SystemData.DecimalPoint);
            x.CSVSeparator = Converter.CsvSeparatorConverter.toParser(SystemData.CSVSeperater);
            x.DateFormat = Converter.DateFormatConverter.toParser(SystemData.DateFormat);
            x.TimeFormat = Converter.TimeFormatConverter.toParser(SystemData.TimeFormat);
            // After conversion RoomTemp can be rewritten twice: first RemoteCtrl_SetTemp falls
            // back to RemoteCtrl without the SetTemp capability, then the dual values fall back to
            // RemoteCtrl without the Both capability.
            x.RoomTemp = Converter.RoomTempConverter.toParser(SystemData.RoomTemp);
            // 通信側に定義が無い場合は、外部EtoP2用に指定できる値もあるので対象外にする
            if (!Available_SystemData_RoomTemp_SetTemp && (x.RoomTemp == XML_SystemData.RoomTempValues.RemoteCtrl_SetTemp))
                x.RoomTemp = XML_SystemData.RoomTempValues.RemoteCtrl;
            // ↑SPXとPAPYA以外では設定すると怒られるが、SPXとPAPYAでは設定しないとNAエラーと通信側で認識され運転できない。
            // そのため、国や通信相手で分岐する仕様は使えない。設定値は常時送信する
            if (!Available_SystemData_RoomTemp_Both) {
                // Example: with Available_SystemData_RoomTemp_Both false, a converted
                // DualTmp_With_Addres is sent as RemoteCtrl.
                if (x.RoomTemp == XML_SystemData.RoomTempValues.DualTmp ||
                    x.RoomTemp == XML_SystemData.RoomTempValues.DualTmp_With_Addres) {
                    x.RoomTemp = XML_SystemData.RoomTempValues.RemoteCtrl;
                }
            }
            x.Occupancy = Converter.OccupancyConverter.toParser(SystemData.Occupancy);
            x.Brightness = Converter.BrightnessConverter.toParser(SystemData.Brightness);
            x.RoomHumidity = Converter.RoomHumidityConverter.toParser(SystemData.RoomHumidity);
            // The outdoor temperature unit address and channel are filled only when UseMnet is
            // true; otherwise they keep their defaults.
            if (UseMnet) x.SetOutTempAdrs(OutTempUnit.Address, OutTempUnit.ChNo);
            x.MnetAdrs = SystemData.MnetAdrs;
            x.Prohibit = Converter.ProhibitConverter.toParser(SystemData.Prohibit);
            // A converted LOWTEMPSTOP is replaced by WITHOUT when the communication side lacks the
            // LowTempStop capability.
            x.External = Converter.ExternalConverter.toParser(SystemData.External);
            // 通信側に定義が無い場合
            if (!Available_SystemData_External_LowTempStop && (x.External == XML_SystemData.ExternalValues.LOWTEMPSTOP))
                x.External = XML_SystemData.ExternalValues.WITHOUT;
            // ExOutput is left unset unless the ExOutput capability is available.
            if (Available_ExOutput) {
                x.ExOutput = Converter.ExOutputConverter.toParser(SystemData.ExOutput);
            }

            return x;
        }
        /// <summary>
        /// GUI room temperature display gets the same dual-value fallback as SystemData, controlled
        /// by the SystemData Both capability.
        /// </summary>
        internal XML_GuiData.XmlData_GuiData CreateXmlData_GuiData () {
            var x = new XML_GuiData.XmlData_GuiData();
            x.RoomTemp = Converter.RoomTempLCDConverter.toParser(GuiData.RoomTemp);
            // 通信側に定義が無い場合
            if (!Available_SystemData_RoomTemp_Both) {
                if (x.RoomTemp == XML_GuiData.RoomTempLCDValues.DualTmp ||
                    x.RoomTemp == XML_GuiData.RoomTempLCDValues.DualTmp_With_Addres) {
                    x.RoomTemp = XML_GuiData.RoomTempLCDValues.RemoteCtrl;
                }
            }

            return x;
        }
        /// <summary>
        /// Only SeasonType is filled from ScheduleControl.
        /// </summary>
        internal XML_ScheduleControl.XmlData_ScheduleControl CreateXmlData_SeasonType () {
            var x = new XML_ScheduleControl.XmlData_ScheduleControl();
            x.SeasonType = Converter.SeasonTypeConverter.toParser(ScheduleControl.SeasonType);
            return x;
        }
        /// <summary>
        /// Produces one record per DC contact and one per unit in each non-DC group, in
        /// Group.Settings order; outputModelType decides whether the sub-model is written into each
        /// record.
        /// </summary>
        internal XML_ControlGroup.XmlData_MnetGroupList CreateXmlData_MnetGroupList (bool outputModelType) {
            XML_ControlGroup.XmlData_MnetGroupRecord x = null;
            //outputModelType = true : ドライバーが対応している場合
            //when true - return GroupSubModel. GroupModel.DC is O.K.(適用外PUさせるためにはMNetGroupにこの値を送る必要がある)
            var xml = new XML_ControlGroup.XmlData_MnetGroupList();
            // Each group is treated either as a DcGroup or, by cast, as a UnitGroup; there is no
            // third branch.
            foreach (var mg in Group.Settings) {
                // DC groups are listed per contact, using the parent DC's address and the contact
                // number, with model DC; the empty sub-model is added only when outputModelType is
                // true.
                if (mg is DcGroup) {
                    // DC
                    foreach (var c in ((DcGroup)mg).Contacts) {
                        // model type must be set DC.
                        if (outputModelType) {
                            // for e2侵襲
                            x = new XML_ControlGroup.XmlData_MnetGroupRecord(
                                mg.GroupNo,
                                c.ParentDC.Address, c.No,
                                XML_ControlGroup.GroupModelValues.DC,
                                XML_ControlGroup.GroupSubModelValues.None);
                        } else {
                            // Without outputModelType the DC record carries only the DC group
                            // model and no sub-model.
                            x = new XML_ControlGroup.XmlData_MnetGroupRecord(
                                mg.GroupNo,
                                c.ParentDC.Address, c.No,
                                XML_ControlGroup.GroupModelValues.DC);
                        }
                        xml.AddRecord(x);
                    }
                } else {
                    // DC以外
                    foreach (Unit unit in ((UnitGroup)mg).Units) {
                        // outputModelType = falseの場合
                        //when false - GroupSubModelはあるけど不要。(RC,DC以外から送ってくるけど送らなくていい)
                        var WgroupModel = XML_ControlGroup.GroupModelValues.None;
                        // Model and sub-model start as None and stay None for unit types not
                        // matched below.
                        var WgroupSubModel = XML_ControlGroup.GroupSubModelValues.None;
                        // isEOA becomes true only for IC units whose IsEOA is true; other indoor
                        // units pass false to the converter.
                        bool isEOA = false;
                        if (unit is IndoorUnit) {
                            // When outputModelType is false, indoor units keep model None and
                            // nothing is converted.
                            if (outputModelType) {
                                try {
                                    if (unit is IC) {
                                        isEOA = ((IC)unit).IsEOA;
                                    }
                                    // The converter maps the unit's runtime type and isEOA to a
                                    // model and sub-model pair.
                                    Converter.GroupModelConverter.toParser(unit.GetType(), isEOA, out WgroupModel, out WgroupSubModel);
                                } catch {
                                    // If the conversion throws, this unit is skipped and gets no
                                    // record; the rest of the group is still processed.
                                    continue;
                                }
                            }
                        } else if (unit is RCUnit) {
                            // RC, SC and AHC units get their fixed model whatever outputModelType
                            // is; their sub-model stays None.
                            WgroupModel = XML_ControlGroup.GroupModelValues.RC;
                        } else if (unit is SCUnit) {
                            WgroupModel = XML_ControlGroup.GroupModelValues.SC;
                        } else if (unit is AHC) {
                            WgroupModel = XML_ControlGroup.GroupModelValues.AHC;
                        }
                        // With outputModelType true the record includes the sub-model, so indoor
                        // units carry their converted pair.
                        if (outputModelType) {
                            //　もしかしたらGroupModelList内に存在しないモデルが来るかもしれないのでその場合は送らない
                            // for e2侵襲
                            x = new XML_ControlGroup.XmlData_MnetGroupRecord(mg.GroupNo, unit.Address, WgroupModel, WgroupSubModel);
                        } else {

                            // Without outputModelType the record carries the group number, unit
                            // address and model only.
                            x = new XML_ControlGroup.XmlData_MnetGroupRecord(mg.GroupNo, unit.Address, WgroupModel);
                        }
                        xml.AddRecord(x);
                    }
                }
            }
            return xml;
        }
        /// <summary>
        /// Only DcGroup entries produce records, each with its converted operation and view
        /// switches.
        /// </summary>
        internal XML_ControlGroup.XmlData_DdcInfoList CreateXmlData_DdcInfoList () {
            var xml = new XML_ControlGroup.XmlData_DdcInfoList();
            foreach (var dg in Group.Settings.Where(g => g is DcGroup)) {
                var x = new XML_ControlGroup.XmlData_DdcInfoRecord(
                    dg.GroupNo,
                    Converter.DcOperationSwConverter.toParser(((DcGroup)dg).OperationType),
                    Converter.DcViewSwConverter.toParser(((DcGroup)dg).ViewType));
                xml.AddRecord(x);
            }
            return xml;
        }
        /// <summary>
        /// Every group, DC or not, gets a view record pairing its number with its icon.
        /// </summary>
        internal XML_ControlGroup.XmlData_ViewInfoList CreateXmlData_ViewInfoList () {
            var xml = new XML_ControlGroup.XmlData_ViewInfoList();
            foreach (var g in Group.Settings) {
                var x = new XML_ControlGroup.XmlData_ViewInfoRecord(g.GroupNo, g.Icon);
                xml.AddRecord(x);
            }
            return xml;
        }
        /// <summary>
        /// Every group gets a record pairing its number with its name.
        /// </summary>
        internal XML_ControlGroup.XmlData_MnetList CreateXmlData_MnetList () {
            var xml = new XML_ControlGroup.XmlData_MnetList();
            foreach (var g in Group.Settings) {
                var x = new XML_ControlGroup.XmlData_MnetRecord(g.GroupNo, g.GroupName);
                xml.AddRecord(x);
            }
            return xml;
        }
        /// <summary>
        /// Emits one LC record per input unit of each interlock setting, keyed by the output unit's
        /// address; for example output address 5 with inputs 1 and 2 gives records (5,1) and (5,2),
        /// and a setting with no inputs gives none.
        /// </summary>
        internal XML_ControlGroup.XmlData_InterlockList CreateXmlData_InterlockList () {
            var xml = new XML_ControlGroup.XmlData_InterlockList();
            foreach (var il in InterlockLc.Settings) {
                var gAddr = il.InterlockOutUnit.Address;
                foreach (var inu in il.InterlockInUnits) {
                    var x = new XML_ControlGroup.XmlData_InterlockRecord(gAddr, inu.Address, XML_ControlGroup.ILModelValues.LC);
                    xml.AddRecord(x);
                }
            }
            return xml;
        }
        /// <summary>
        /// Pairs each area number with the number of every group in that area, so an area with no
        /// groups adds no record.
        /// </summary>
        internal XML_ControlGroup.XmlData_AreaGroupList CreateXmlData_AreaGroupList () {
            var xml = new XML_ControlGroup.XmlData_AreaGroupList();
            foreach (var a in Block.Settings) {
                var aNo = a.No;
                foreach (var g in a.Groups) {
                    // Every area-to-group record uses the model ID MNET, whatever the group
                    // contains.
                    var x = new XML_ControlGroup.XmlData_AreaGroupRecord(aNo, g.GroupNo, XML_ControlGroup.ModelIDValues.MNET);
                    xml.AddRecord(x);
                }
            }
            return xml;
        }
        /// <summary>
        /// One record per area, holding its number and name.
        /// </summary>
        internal XML_ControlGroup.XmlData_AreaList CreateXmlData_AreaList () {
            var xml = new XML_ControlGroup.XmlData_AreaList();
            foreach (var a in Block.Settings) {
                var x = new XML_ControlGroup.XmlData_AreaRecord(a.No, a.Name);
                xml.AddRecord(x);
            }
            return xml;
        }
        internal XML_ControlGroup.XmlData_McList CreateXmlData_McList () {
            var xml = new XML_ControlGroup.XmlData_McList();
            // Only MCt and MCp units are listed; each is converted from its runtime type to a
            // model value and stored with its address.
            foreach (MC mc in Units.Where(u => u is MCt || u is MCp)) {
                XML_ControlGroup.McModelValues m = Converter.McModelConverter.toParser(mc.GetType());
                var x = new XML_ControlGroup.XmlData_McRecord(mc.Address, m);
                xml.AddRecord(x);
            }
            return xml;
        }
        #endregion
    }
}
