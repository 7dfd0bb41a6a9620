/*
 * Turns this CC's charge, energy-block, apportion and meter settings into XmlData record lists,
 * and builds or reads XML request strings for version, MCt measurement, function-control license
 * and sensible-control queries. The per-sub-number builders walk the sub-number range that the
 * target list type reports. For each number they add a list, even when no system CC has that
 * number, and then fill it from the matching CC. The request builders load data and monitor values
 * into a parser and serialize it as a Get or Set request. The response loaders parse XML and write
 * the results back into MCt channels and FunctionList entries. For licenses the order matters:
 * CreateSetXml_FunctionControl builds the request, LoadXml_LicenseResult marks the entry as
 * RegistSuccess or RegistErr, and only after that can LoadXml_FunctionMonitorResult raise
 * RegistSuccess to MonitorSuccess.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using XmlParser;
using static CcModel.UserAuth;
using XmlParser.XML_SystemData;
using XmlParser.XML_Unit;
using XmlParser.XML_Account;
using XmlParser.XML_AccountMaster;
using XmlParser.XML_Apportion;
using XmlParser.XML_EneBlock;
using XmlParser.XML_FunctionControl;
using XmlParser.XML_Measure;
using XmlParser.XML_SensibleControl;
using static CcModel.Converter;

namespace CcModel
{
    public abstract partial class CC : IComparable<CC>, IGetCurrentInstance<CC>
    {
        #region EnergySaving Setting
        /// <summary>
        /// Builds one core time master list for each CorePattern value, in the order Enum.GetValues
        /// yields them, so the result has exactly as many lists as the enum has values.
        /// </summary>
        internal IEnumerable<XmlData_YCoreTimeMasterList> CreateXmlData_YCoreTimeMasterList()
        {
            List<XmlData_YCoreTimeMasterList> xmlDatas = new List<XmlData_YCoreTimeMasterList>();
            foreach (CorePattern pattern in Enum.GetValues(typeof(CorePattern)))
            {
                CoreTimeMasterSetting setting = Charge.CoreSetting.YearSetting.CoreTimeSetting[pattern];
                // The model pattern is converted to the parser's pattern index, and the list is
                // created before its records are attached.
                var xmlData = new XmlData_YCoreTimeMasterList(YPatternIndexConverter.toParser(pattern));
                xmlData.AddRecords(createXmlData_YCoreTimeMasterRecords(setting));
                xmlDatas.Add(xmlData);
            }
            return xmlDatas;
        }

        internal IEnumerable<XmlData_YCoreTimeMasterRecord> createXmlData_YCoreTimeMasterRecords(CoreTimeMasterSetting coreTimeSetting)
        {
            List<XmlData_YCoreTimeMasterRecord> xmlDatas = new List<XmlData_YCoreTimeMasterRecord>();
            int i = 1;
            foreach (var setting in coreTimeSetting.Settings)
            {
                // The core kind goes through CoreTimeKindConverter, while start and end hours and
                // minutes are passed through as they are, without any range check here.
                var xmlData = new XmlData_YCoreTimeMasterRecord(i, CoreTimeKindConverter.toParser(setting.CoreKind), setting.StartHour, setting.StartMinute, setting.EndHour, setting.EndMinute);
                xmlDatas.Add(xmlData);
                i++;
            }
            return xmlDatas;
        }

        /// <summary>
        /// Returns a single list holding one record per year core date, numbered from 1 in Settings
        /// order. Each record carries its converted pattern index and the date parts unchanged.
        /// </summary>
        internal XmlData_YCoreDateList CreateXmlData_YCoreDateList()
        {
            var xmlData_YCoreDateList = new XmlData_YCoreDateList();

            int i = 1;
            foreach (var yearCoreDate in Charge.CoreSetting.YearSetting.DateSetting.Settings)
            {
                var xmlYearCoreDate = new XmlData_YCoreDateRecord(i, Converter.YPatternIndexConverter.toParser(yearCoreDate.Pattern), yearCoreDate.Year, yearCoreDate.Month, yearCoreDate.Day);
                xmlData_YCoreDateList.AddRecord(xmlYearCoreDate);
                i++;
            }

            return xmlData_YCoreDateList;
        }
        #endregion

        #region Apportion
        /// <summary>
        /// Returns one list per sub-number from GetAeSubNoRange, and the list is empty when no
        /// system CC has that number. A RefSystemACtrl adds only its ICs, marked AIC. Any other
        /// reference system adds its ICs as IC, its sub OCs as OS, and its pumps as PU only when
        /// Available_ApportionRefSystem_PumpUnit is true.
        /// </summary>
        internal IEnumerable<XmlData_ApportionRefSystemList> CreateXmlData_ApportionRefSystemList()
        {
            List<XmlData_ApportionRefSystemList> resultList = new List<XmlData_ApportionRefSystemList>();

            foreach (int ccSubNo in XmlData_ApportionRefSystemList.GetAeSubNoRange())
            {
                var xmlData_ApportionRefSystemList = new XmlData_ApportionRefSystemList(ccSubNo);
                // The list is added to resultList before it is filled. It is the same object, so
                // the records added later still appear in the result.
                resultList.Add(xmlData_ApportionRefSystemList);

                // If several system CCs share a sub-number, only the first match is used.
                CC cc = SystemCCs.FirstOrDefault(item => item.CcSubNo.Equals(ccSubNo));

                if (cc != null)
                {
                    foreach (CcModel.RefSystem refs in cc.RefSystem.Settings)
                    {
                        // Every record produced from this reference system is keyed by the address
                        // of its parent unit.
                        int parentOcAddress = refs.ParentUnit.Address;

                        // In this branch SubOcs and Pumps are not exported at all, whatever the
                        // pump flag says.
                        if (refs is RefSystemACtrl)
                        {
                            foreach (var ic in refs.Ics)
                            {
                                var xmlData_ApportionRefSystemRecord = new XmlData_ApportionRefSystemRecord(
                                    parentOcAddress,
                                    ic.Address,
                                    ApportionRefSystemModelValues.AIC
                                );
                                xmlData_ApportionRefSystemList.AddRecord(xmlData_ApportionRefSystemRecord);
                            }
                        }
                        else
                        {
                            foreach (var ic in refs.Ics)
                            {
                                var xmlData_ApportionRefSystemRecord = new XmlData_ApportionRefSystemRecord(
                                    parentOcAddress,
                                    ic.Address,
                                    ApportionRefSystemModelValues.IC
                                );
                                xmlData_ApportionRefSystemList.AddRecord(xmlData_ApportionRefSystemRecord);
                            }

                            foreach (var oc in refs.SubOcs)
                            {
                                var xmlData_ApportionRefSystemRecord = new XmlData_ApportionRefSystemRecord(
                                    parentOcAddress,
                                    oc.Address,
                                    ApportionRefSystemModelValues.OS
                                );
                                xmlData_ApportionRefSystemList.AddRecord(xmlData_ApportionRefSystemRecord);
                            }

                            // With the flag off, pumps of non-ACtrl reference systems are left out
                            // completely.
                            if (Available_ApportionRefSystem_PumpUnit)
                            {
                                foreach (var pu in refs.Pumps)
                                {
                                    var xmlData_ApportionRefSystemRecord = new XmlData_ApportionRefSystemRecord(
                                        parentOcAddress,
                                        pu.Address,
                                        ApportionRefSystemModelValues.PU
                                    );
                                    xmlData_ApportionRefSystemList.AddRecord(xmlData_ApportionRefSystemRecord);
                                }
                            }
                        }
                    }
                }
            }
            return resultList;

        }
        #endregion

        #region EnergySaving Area
        /// <summary>
        /// Builds one flat list across all energy blocks. For each block it first adds its Blocks
        /// as AREA records carrying the block No, then its Units as ADDRESS records carrying the
        /// unit address. Each record also carries the CC sub-number of its owner, so one energy
        /// block can point at members that belong to different CCs.
        /// </summary>
        internal XmlData_EneBlockAreaList CreateXmlData_EneBlockAreaList()
        {
            XmlData_EneBlockAreaList xmlData_EneBlockAreaList = new XmlData_EneBlockAreaList();

            foreach (EnergyBlock ene in this.EnergyBlock.Settings)
            {
                //登録しているEneBlockに所属するBlock設定を追加。
                foreach (Block block in ene.Blocks)
                {
                    XmlData_EneBlockAreaRecord xmlData_EneBlockAreaRecord = new XmlData_EneBlockAreaRecord(
                        ene.EneBlockNo,
                        block.ParentCc.CcSubNo,
                        EneBlockTypeValues.AREA,
                        block.No
                        );
                    xmlData_EneBlockAreaList.AddRecord(xmlData_EneBlockAreaRecord);
                }

                //登録しているEneBlockに所属するUnit設定を追加。
                foreach (Unit unit in ene.Units)
                {
                    XmlData_EneBlockAreaRecord xmlData_EneBlockAreaRecord = new XmlData_EneBlockAreaRecord(
                        ene.EneBlockNo,
                        unit.ParentCc.CcSubNo,
                        EneBlockTypeValues.ADDRESS,
                        unit.Address
                        );
                    xmlData_EneBlockAreaList.AddRecord(xmlData_EneBlockAreaRecord);
                }
            }

            return xmlData_EneBlockAreaList;
        }

        #endregion

        #region EnergySaving

        /// <summary>ENEブロックのアンサ型作成</summary>
        internal XmlData_EneBlockList CreateXmlData_EneBlockList()
        {
            // Produces one record per energy block, holding its number and name, in Settings
            // order; no energy blocks gives an empty list.
            XmlData_EneBlockList xmlData_EneBlockList = new XmlData_EneBlockList();
            foreach (EnergyBlock ene in this.EnergyBlock.Settings)
            {
                XmlData_EneBlockRecord data = new XmlData_EneBlockRecord(ene.EneBlockNo, ene.Name);
                xmlData_EneBlockList.AddRecord(data);
            }
            return xmlData_EneBlockList;
        }

        #endregion



        #region ApportionSetting

        /// <summary>OC集計データ登録のための設定を作成する。</summary>
        internal IEnumerable<XmlData_OcApportionDataList> CreateXmlData_OcApportionDataList()
        {
            // Returns one list per sub-number. A unit gets a record only if it implements
            // IUnitOutdoorCapacity, is not a PU, and, when its address is an indoor address,
            // belongs to a group whose type is AIC. The record value is the unit's outdoor standby
            // power consumption.
            List<XmlData_OcApportionDataList> resultList = new List<XmlData_OcApportionDataList>();

            foreach (int ccSubNo in XmlData_OcApportionDataList.GetAeSubNoRange())
            {
                var xmlData_OcApportionDataList = new XmlData_OcApportionDataList(ccSubNo);
                resultList.Add(xmlData_OcApportionDataList);

                CC cc = SystemCCs.FirstOrDefault(item => item.CcSubNo.Equals(ccSubNo));

                if (cc != null)
                {
                    foreach (var unit in cc.Units)
                    {
                        var ocCapacityUnit = unit as IUnitOutdoorCapacity;
                        if (ocCapacityUnit != null)
                        {
                            if (Unit.IsIndoorAddress(unit.Address))
                            {
                                //内外機の場合は冷却管理グループの設定を確認
                                Group group = cc.Group.FindUnitgroupByAddress(unit.Address);
                                // A unit at an indoor address that is in no group is treated the
                                // same as one in a group of another type, and is skipped.
                                if (group == null || group.GroupType != CcModel.Group.GroupTypeList.AIC)
                                {
                                    //内外機だが冷却管理グループ設定がなかったら無視
                                    continue;
                                }
                            }
                            // PUは無視
                            if (unit is PU) continue;

                            // The standby consumption is cast to double for the parser record,
                            // keyed by the unit address.
                            var xmlData_OcApportionDataRecord = new XmlData_OcApportionDataRecord(
                                unit.Address,
                                (double)ocCapacityUnit.OutdoorStandbyPowerConsumption
                                );

                            xmlData_OcApportionDataList.AddRecord(xmlData_OcApportionDataRecord);

                        }
                    }
                }
            }
            return resultList;
        }


        /// <summary>IC集計データ登録のための設定を作成する。</summary>
        internal IEnumerable<XmlData_IcApportionDataList> CreateXmlData_IcApportionDataList()
        {
            // Returns one list per sub-number. Each indoor unit from CreateIndoorList is looked up
            // through asApportionIcDataUnit on its own CC, and only units with a non-null result
            // get a record. The record holds cooling capacity, fan power and indoor standby power,
            // each cast to double.
            List<XmlData_IcApportionDataList> resultList = new List<XmlData_IcApportionDataList>();

            foreach (int ccSubNo in XmlData_IcApportionDataList.GetAeSubNoRange())
            {
                var xmlData_IcApportionDataList = new XmlData_IcApportionDataList(ccSubNo);
                resultList.Add(xmlData_IcApportionDataList);

                CC cc = SystemCCs.FirstOrDefault(item => item.CcSubNo.Equals(ccSubNo));

                if (cc != null)
                {
                    //連動割合はUnitモデルに持たせないので別に作成する。
                    foreach (IndoorUnit indoor in cc.Units.CreateIndoorList())
                    {
                        // The capacity data comes from the CC lookup by address, not from the
                        // IndoorUnit object. A null result means the unit takes no part in IC
                        // apportioning.
                        IUnitIndoorCapacity IndoorCapacityUnit = cc.asApportionIcDataUnit(indoor.Address);

                        if (IndoorCapacityUnit != null)
                        {
                            var xmlData_IcApportionDataRecord = new XmlData_IcApportionDataRecord(
                                                        indoor.Address,
                                                        (double)IndoorCapacityUnit.CoolingCapacity,
                                                        (double)IndoorCapacityUnit.FanPowerConsumption,
                                                        (double)IndoorCapacityUnit.IndoorStandbyPowerConsumption
                                                        );

                            xmlData_IcApportionDataList.AddRecord(xmlData_IcApportionDataRecord);
                        }
                    }
                }
            }

            return resultList;
        }



        #endregion

        #region Apportion (Connection CCNo)

        /// <summary>OC-電力量計接続CC設定を作成する。</summary>
        internal XmlData_MeterOcConnectionList CreateXmlData_MeterOcConnectionList()
        {
            //現状アンサ上AE200しか動作しないので、対象外CCの場合は生成処理を飛ばす。
            if (!(this is ParentCC)) return null;
            // Both guards must pass: the instance must be a ParentCC and its Kind must be
            // AE200_Account. Otherwise the method returns null instead of an empty list, so
            // callers have to handle null.
            if (Kind != CcKind.AE200_Account) return null;

            // Adds one record per unit in each OC meter setting. A record holds the meter's CC
            // sub-number, the address of the meter's parent MC and the meter No, then the unit's
            // CC sub-number and address. A setting with no units adds nothing.
            var xmlData = new XmlData_MeterOcConnectionList();
            foreach (var wmcInfo in Charge.MeterConnection.OcSettings)
            {
                foreach (var unit in wmcInfo.Units)
                {
                    var xmlData_MeterOcConnectionRecord = new XmlData_MeterOcConnectionRecord(
                        wmcInfo.Whm.ParentMc.ParentCc.CcSubNo,
                        wmcInfo.Whm.ParentMc.Address,
                        wmcInfo.Whm.No,
                        unit.ParentCc.CcSubNo,
                        unit.Address
                        );

                    xmlData.AddRecord(xmlData_MeterOcConnectionRecord);
                }
            }

            return xmlData;
        }


        /// <summary>電力量計接続CC設定を作成する。</summary>
        internal XmlData_MeterIcConnectionList CreateXmlData_MeterIcConnectionList()
        {
            //現状アンサ上AE200しか動作しないので、対象外CCの場合は生成処理を飛ばす。
            if (!(this is ParentCC)) return null;
            if (Kind != CcKind.AE200_Account) return null;


            // Works like the OC variant, with the same guards, but reads IcSettings, so each
            // record links a meter to an indoor-side unit.
            var xmlData = new XmlData_MeterIcConnectionList();
            foreach (var wmcInfo in Charge.MeterConnection.IcSettings)
            {
                foreach (var unit in wmcInfo.Units)
                {
                    var xmlData_MeterIcConnectionRecord = new XmlData_MeterIcConnectionRecord(
                        wmcInfo.Whm.ParentMc.ParentCc.CcSubNo,
                        wmcInfo.Whm.ParentMc.Address,
                        wmcInfo.Whm.No,
                        unit.ParentCc.CcSubNo,
                        unit.Address
                        );

                    xmlData.AddRecord(xmlData_MeterIcConnectionRecord);
                }
            }

            return xmlData;
        }

        #endregion


        #region Account

        /// <summary>課金集計設定を作成する。</summary>
        /// <returns>集計設定情報</returns>
        internal XmlData_Account CreateXmlData_Account()
        {
            // Copies the account day and the start hour and minute straight from Charge, without
            // validating them here.
            var xmlData_Account = new XmlData_Account
            {
                Day = this.Charge.AccountDay,
                Hour = this.Charge.AccountStartTimeHour,
                Minute = this.Charge.AccountStartTimeMinute,
            };

            return xmlData_Account;
        }
        #endregion

        #region UnitAddress

        /// <summary>機種名情報を作成する。</summary>
        /// <returns>機種名情報</returns>
        internal IEnumerable<XmlData_ModelNameList> CreateXmlData_ModelNameList()
        {
            List<XmlData_ModelNameList> resultList = new List<XmlData_ModelNameList>();

            foreach (int ccSubNo in XmlData_ModelNameList.GetAeSubNoRange())
            {
                var xmlData_ModelNameList = new XmlData_ModelNameList(ccSubNo);
                resultList.Add(xmlData_ModelNameList);

                CC cc = GetSystemCc(ccSubNo);

                if (cc != null)
                {
                    foreach (var unit in cc.Units)
                    {
                        //"ポンプユニットの可否フラグ＆ポンプユニット"または"容量出力可能ユニット"のどちらかを満たしていればOK。
                        if((unit is PU && Available_ApportionRefSystem_PumpUnit == false) == false)
                            if(unit is OutdoorUnit || cc.asApportionIcDataUnit(unit.Address) != null)
                                xmlData_ModelNameList.AddRecord(new XmlData_ModelNameRecord(unit.Address, unit.ModelName));

                    }
                }
                
            }

            return resultList;
        }

        #endregion

        #region Version
        public string CreateGetVersionXml()
        {
            // Asks for three system values: Version, VersionIF and Model. Unlike the
            // function-control builders, this parser is created without Model_xml and Version_xml.
            XMLParser_SystemData parser = new XMLParser_SystemData();

            XmlData_SystemData data = new XmlData_SystemData();
            data.AddMonitorValue(XmlData_SystemData.MonitorValue.Version);
            data.AddMonitorValue(XmlData_SystemData.MonitorValue.VersionIF);
            data.AddMonitorValue(XmlData_SystemData.MonitorValue.Model);

            parser.SetData_SystemData(data);

            return parser.ToFullXmlString(XmlCommandType.GetRequest);
        }
        #endregion

        #region Measure

        public string CreateGetMonXml_MCtValue(IEnumerable<MCtCh> chs)
        {
            XMLParser_Measure parser = new XMLParser_Measure();

            // The SortedSet keeps each MCt once, even when both of its channels are requested, and
            // orders them by the MCt default comparer. Each channel's ParentMc must be an MCt, or
            // the cast throws.
            var mcts = new SortedSet<CcModel.MCt>();
            foreach(var ch in chs)
            {
                mcts.Add((MCt)ch.ParentMc);
            }

            foreach (var mct in mcts)
            {
                XmlData_MeasureMCt data = new XmlData_MeasureMCt(mct.Address);
                // Which monitor values are requested depends on which channels of this MCt are in
                // chs. For example, if only channel 2 was passed, the request holds SensorValue2
                // and then Offset2.
                var has_mon1 = chs.Contains(mct.GetChannel(1));
                var has_mon2 = chs.Contains(mct.GetChannel(2));

                if (has_mon1) { data.AddMonitorValue(XmlData_MeasureMCt.MonitorValue.SensorValue1); }
                if (has_mon2) { data.AddMonitorValue(XmlData_MeasureMCt.MonitorValue.SensorValue2); }
                if (has_mon1) { data.AddMonitorValue(XmlData_MeasureMCt.MonitorValue.Offset1); }
                if (has_mon2) { data.AddMonitorValue(XmlData_MeasureMCt.MonitorValue.Offset2); }

                parser.AddData_MeasureMct(data);
            }

            return parser.ToFullXmlString(XmlCommandType.GetRequest);
        }

        /// <summary>
        /// Parses a measurement response and applies each MCt record to the MCt with the same
        /// address in this CC's Units. Records whose address matches no MCt are ignored.
        /// </summary>
        public void UpdateMCtValueFromXml(string xmlStr)
        {
            XMLParser_Measure parser = new XMLParser_Measure();
            parser.LoadXml(xmlStr);

            foreach (var data in parser.GetData_MeasureMct())
            {
                MCt mct = this.Units.Find<MCt>(data.Address);

                if (mct != null)
                {
                    // cntは1
                    var ch = mct.GetChannel(1);
                    // Any exception while applying channel 1 is swallowed. If the CurrentValue
                    // assignment throws, MonitorOffset keeps its previous value, and channel 2 is
                    // still processed.
                    try
                    {
                        ch.CurrentValue = (decimal)data.SensorValue1;
                        // A missing offset clears MonitorOffset to null. Otherwise the offset is
                        // converted to decimal.
                        ch.MonitorOffset = data.Offset1 == null ? null : (decimal?)data.Offset1;
                    }
                    catch (Exception) { }

                    // cntは2
                    ch = mct.GetChannel(2);
                    try
                    {
                        ch.CurrentValue = (decimal)data.SensorValue2;
                        ch.MonitorOffset = data.Offset2 == null ? null : (decimal?)data.Offset2;
                    }
                    catch(Exception) { }
                }
            }
        }
        #endregion

        #region License 認証情報取得
        public string CreateGetXml_LicenseKey()
        {
            // Builds a Get request for the FunctionKey only, tagged with this CC's Model_xml and
            // Version_xml.
            XMLParser_FunctionControl parser = new XMLParser_FunctionControl(Model_xml, Version_xml);

            XmlData_FunctionControl data = new XmlData_FunctionControl();
            data.AddMonitorValue(XmlData_FunctionControl.MonitorValue.FunctionKey);

            parser.SetData_FunctionControl(data);

            return parser.ToFullXmlString(XmlCommandType.GetRequest);
        }
        #endregion

        #region License 認証情報作成
        /// <summary>
        /// Builds a Set request from CreateXmlData_FunctionControl. When the key is empty or no
        /// license number is registered, the data carries no fields or monitor values.
        /// </summary>
        public string CreateSetXml_FunctionControl(FunctionList.LicenseIndexList idx, string licenseKey)
        {
            XMLParser_FunctionControl parser = new XMLParser_FunctionControl(Model_xml, Version_xml);

            parser.SetData_FunctionControl(CreateXmlData_FunctionControl(idx, licenseKey));

            return parser.ToFullXmlString(XmlCommandType.SetRequest);
        }

        /// <summary>
        /// licenseKey must not be null, because Equals is called on it. A non-empty key must parse
        /// as an int, or int.Parse throws. The data is filled only when both the key and the stored
        /// LicenseNo are non-empty.
        /// </summary>
        internal XmlData_FunctionControl CreateXmlData_FunctionControl(FunctionList.LicenseIndexList idx, string licenseKey)
        {
            XmlData_FunctionControl data = new XmlData_FunctionControl();

            if (licenseKey.Equals(""))
            {
                //キー設定なし
                //何もしない
            }
            else
            {
                FunctionList.FunctionListInfo obj = this.FunctionList.GetLisenceInfo(idx);

                if (obj.LicenseNo.Equals(""))
                {
                    //登録されているライセンスナンバーがない
                    //何もしない
                }
                else
                {
                    data.FunctionIndex = LicenseIndexConverter.toParser(idx);
                    // The FunctionID is derived by converting idx to the parser index, mapping
                    // that index to its function ID, and encrypting the result with the numeric
                    // license key.
                    data.FunctionID = EncrypterForAuthentication.Encrypt(FunctionIDConverter.toFunctionID(data.FunctionIndex), int.Parse(licenseKey));
                    data.Status = StatusValues.ENABLE; //ファンクションコントロールの有効化。
                    data.KeyCode = obj.LicenseNo;
                    data.AddMonitorValue(XmlData_FunctionControl.MonitorValue.Reply); //Set応答時、FunctionIDを返すため。
                    data.AddMonitorValue(XmlData_FunctionControl.MonitorValue.Reply);
                }
            }

            return data;
        }

        /// <summary>
        /// Returns the FunctionKey from a parsed response. If reading it throws, for example
        /// because the response holds no function control, the method returns an empty string.
        /// </summary>
        public string GetLicenseKey(string xmlString)
        {
            XMLParser_FunctionControl parser = new XMLParser_FunctionControl();
            parser.LoadXml(xmlString);
            string LicenseKey = "";

            var funcControl = parser.GetData_FunctionControl();
            try
            {
                LicenseKey = funcControl.FunctionKey;
            }
            catch (Exception)
            {
                return "";
            }
            return LicenseKey;
        }
        #endregion

        /// <summary>
        /// Looks up the FunctionList entry for the response's function index. Accept and
        /// Accept_Later both set RegistSuccess, and any other reply sets RegistErr. Any exception,
        /// such as an index the converter cannot map, leaves the entry unchanged.
        /// </summary>
        public void LoadXml_LicenseResult(string xmlString)
        {
            XMLParser_FunctionControl parser = new XMLParser_FunctionControl();
            parser.LoadXml(xmlString);

            var funcControl = parser.GetData_FunctionControl();
            try
            {
                FunctionList.FunctionListInfo obj = this.FunctionList.GetLisenceInfo(LicenseIndexConverter.toModel(funcControl.FunctionIndex));

                if (funcControl.Reply == ReplyValues.Accept || funcControl.Reply == ReplyValues.Accept_Later)
                {
                    obj.RegistResult = CcModel.FunctionList.RegistResultList.RegistSuccess;
                }
                else
                {
                    obj.RegistResult = CcModel.FunctionList.RegistResultList.RegistErr;
                }
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Only the first function list in the response is read, and an empty response returns at
        /// once. Each record is converted and then filtered through Available_License. Records that
        /// fail either step are skipped, so one bad record does not stop the rest.
        /// </summary>
        public void LoadXml_FunctionMonitorResult(string xmlString)
        {
            XMLParser_FunctionControl parser = new XMLParser_FunctionControl();
            parser.LoadXml(xmlString);

            var funcList = parser.GetData_FunctionList();

            if (funcList.Count() == 0)
            {
                //レスポンスなし
                return;
            }

            foreach (var data in funcList.First().Records)
            {
                FunctionList.LicenseIndexList licenseIndex;
                FunctionList.LicenseStatusList licenseStatus;
                int limitTime;
                bool isUnlimited;

                try
                {
                    licenseIndex = LicenseIndexConverter.toModel(data.Index);
                    licenseStatus = LicenseStatusConverter.toModel(data.Status);
                    limitTime = data.TimeLimit;
                    isUnlimited = data.IsUnlimited;

                    // The availability check sits inside the try, so any exception it raises also
                    // just skips the record.
                    if (!Available_License(licenseIndex))
                    {
                        continue;
                    }
                }
                catch (Exception)
                {
                    //解釈不能なら無視
                    continue;
                }

                //ISToolVersion別での対応できない機能が存在しないかを判定後ライセンス状態を反映
                this.FunctionList.AddLicenseData(licenseIndex, licenseStatus, limitTime, isUnlimited);

                //設定反映成功の判定
                FunctionList.FunctionListInfo obj = this.FunctionList.GetLisenceInfo(LicenseIndexConverter.toModel(data.Index));
                // Only entries already marked RegistSuccess by LoadXml_LicenseResult are raised to
                // MonitorSuccess. RegistErr and every other state stay as they are.
                if (obj.RegistResult == CcModel.FunctionList.RegistResultList.RegistSuccess)
                {
                    obj.RegistResult = CcModel.FunctionList.RegistResultList.MonitorSuccess;
                }
            }
        }

        /// <summary>
        /// Decides support from ISToolVersion_xml and Country. For example, with version 1.2,
        /// BACnet gives true and HeatPumpWaterHeater gives false. SuperUser is always allowed
        /// outside JA but needs 1.7 in JA. BrainCooler is allowed only in JA from 1.9. Any index
        /// not listed gives true.
        /// </summary>
        public bool Available_License(FunctionList.LicenseIndexList idx)
        {
            switch (idx)
            {
                case CcModel.FunctionList.LicenseIndexList.BACnet:
                case CcModel.FunctionList.LicenseIndexList.NewWebBrowser:
                case CcModel.FunctionList.LicenseIndexList.DTRConnect:
                case CcModel.FunctionList.LicenseIndexList.LicensePack_RMI:
                    return ISToolVersion_xml >= 1.1;
                case CcModel.FunctionList.LicenseIndexList.HeatPumpWaterHeater:
                    return ISToolVersion_xml >= 1.3;  //ISToolVersion 1.3以上で対応
                case CcModel.FunctionList.LicenseIndexList.SuperUser:
                    return (Country == CountryList.JA && ISToolVersion_xml >= 1.7) || Country != CountryList.JA;
                case CcModel.FunctionList.LicenseIndexList.BrainCooler:
                    return Country == CountryList.JA && ISToolVersion_xml >= 1.9;
                default:
                    return true;
            }
        }

        #region 予感制御関連

        public bool Available_SensibleControl
        {
            get
            {
                // All three conditions are required. Every sensible-control builder below returns
                // null when this is false.
                return UseMnet && (ISToolVersion_xml >= 1.4) && (Country == CountryList.JA);
            }
        }

        /// <summary>
        /// Sets the chunk size passed to divide for the split incept-list requests.
        /// </summary>
        public int LISTNUM_MAX_SensibleList
        {
            get { return 10; }
        }

        public string CreateGetXml_SensibleControl()
        {
            if (!Available_SensibleControl) return null;

            var parser = new XMLParser_SensibleControl(Model_xml, Version_xml);

            // Covers sub-numbers 51 through 100, 50 in all, in one request, and each entry asks
            // for the same four values.
            for (int subno = 51; subno <= 100; subno++)
            {
                var data = new XmlData_SensibleControl(subno);
                data.AddMonitorValue(XmlData_SensibleControl.MonitorValue.TempDiff);
                data.AddMonitorValue(XmlData_SensibleControl.MonitorValue.HumidDiff);
                data.AddMonitorValue(XmlData_SensibleControl.MonitorValue.SetHumidRC);
                data.AddMonitorValue(XmlData_SensibleControl.MonitorValue.SensibleSW);
                parser.AddData_SensibleControl(data);

                //Humidityデータは個別で取得するため、ここでは取得しない。

            }

            return parser.ToFullXmlString(XmlCommandType.GetRequest);
        }

        public string CreateGetXml_SensibleControlList()
        {
            if (!Available_SensibleControl) return null;

            var parser = new XMLParser_SensibleControl(Model_xml, Version_xml);

            // Sends a single empty list data object, so the request asks for the whole list at
            // once.
            var data = new XmlData_SensibleControlList();
            parser.AddData_SensibleControlList(data);

            return parser.ToFullXmlString(XmlCommandType.GetRequest);
        }

        public string CreateGetXml_SensibleTempInceptList(int divideIndex)
        {
            if (!Available_SensibleControl) return null;

            // Builds sub-numbers 51 to 100 and splits them with divide into chunks sized by
            // LISTNUM_MAX_SensibleList. divideIndex picks one chunk, and an index at or past the
            // chunk count returns null, so callers can step the index up from 0 until null comes
            // back.
            var allSubnoes = Enumerable.Range(51, 50);
            var divided = divide(allSubnoes, LISTNUM_MAX_SensibleList);
            if (divideIndex >= divided.Count()) return null;

            var parser = new XMLParser_SensibleControl(Model_xml, Version_xml);
            foreach (var subno in divided.ElementAt(divideIndex))
            {
                parser.AddData_SensibleTempInceptList(new XmlData_SensibleTempInceptList(subno));
            }

            return parser.ToFullXmlString(XmlCommandType.GetRequest);
        }

        public string CreateGetXml_SensibleTempExceptList()
        {
            if (!Available_SensibleControl) return null;

            var parser = new XMLParser_SensibleControl(Model_xml, Version_xml);

            // Unlike the incept lists, the except list is not split: all 50 sub-numbers go into
            // one request.
            for (int subno = 51; subno <= 100; subno++)
            {
                parser.AddData_SensibleTempExceptList(new XmlData_SensibleTempExceptList(subno));
            }

            return parser.ToFullXmlString(XmlCommandType.GetRequest);
        }

        /// <summary>
        /// Uses the same chunking and null-at-end rule as the temperature incept list, but adds
        /// humidity incept entries.
        /// </summary>
        public string CreateGetXml_SensibleHumidInceptList(int divideIndex)
        {
            if (!Available_SensibleControl) return null;

            var allSubnoes = Enumerable.Range(51, 50);
            var divided = divide(allSubnoes, LISTNUM_MAX_SensibleList);
            if (divideIndex >= divided.Count()) return null;

            var parser = new XMLParser_SensibleControl(Model_xml, Version_xml);
            foreach (var subno in divided.ElementAt(divideIndex))
            {
                parser.AddData_SensibleHumidInceptList(new XmlData_SensibleHumidInceptList(subno));
            }

            return parser.ToFullXmlString(XmlCommandType.GetRequest);
        }

        #endregion

    }
}
