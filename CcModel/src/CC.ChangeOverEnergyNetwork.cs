/*
 * Builds request XML and reads response XML for several features of the CC model: auto changeover
 * group weighting, energy-management time source and unit power sources, AHC I/O contact names,
 * network settings, and outdoor-unit measurement settings. Get builders return a GetRequest
 * string. Load methods parse a response, store the raw XML and parsed data through RecvXml, and
 * then copy fields into the model. Most Set builders return null when the feature is unavailable
 * or Diff reports no change, and otherwise serialize the model through a CreateXmlData helper.
 * Changeover weighting runs as a chain that passes one group-to-capacity map through
 * GetGroupCapacity, GetGroupAutoMode, UpdateWeightCode and CreateSetXml_ChangeoverList.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using XmlParser;
using XmlParser.XML_AutoChangeover;
using XmlParser.XML_ControlGroup;
using XmlParser.XML_SystemData;
using XmlParser.XML_EnergyManagement;
using XmlParser.XML_AHC;
using XmlParser.XML_Measure;

namespace CcModel
{
    public abstract partial class CC : IComparable<CC>, IGetCurrentInstance<CC>
    {
        #region チェンジオーバー
        /// <summary>
        /// Returns the addresses from the Mnet address list whose model is IU or AHC and whose
        /// entry in Units is not null. Returns null rather than an empty list when auto changeover
        /// sending is unavailable, so callers must handle both cases.
        /// </summary>
        public IEnumerable<int> GetChangeOverTarget(string xmlString)
        {
            if (!Available_Send_AutoChangeOver) return null;
            var targetAdrs = new List<int>();
            var xmlParser = new XmlParser.XML_Mnet.XMLParser_Mnet();
            xmlParser.LoadXml(xmlString);
            foreach (var data in xmlParser.GetData_MnetAddress())
            {
                try
                {
                    // An address that Units cannot index throws, and the catch drops only that
                    // entry, so the remaining addresses are still checked.
                    if (data.Model == XmlParser.XML_Mnet.MnetModelValues.IU || data.Model == XmlParser.XML_Mnet.MnetModelValues.AHC)
                        if (Units[data.Address] != null)
                            targetAdrs.Add(data.Address);
                }
                catch (Exception) { } // 不正インデックスは無視
            }
            return targetAdrs;
        }

        /// <summary>
        /// Maps each group number to the sum of the capacity codes of its indoor units. For
        /// example, group 3 holding units 1 and 2 with capacity codes 40 and 25 maps to 65. Returns
        /// null when auto changeover sending is unavailable.
        /// </summary>
        public Dictionary<int, int> GetGroupCapacity(string xmlString)
        {
            if (!Available_Send_AutoChangeOver) return null;
            // 室内機アドレスとグループ内総容量を取得
            var capaByIndoorAdrs = new Dictionary<int, int>();
            var groupCapacity = new Dictionary<int, int>();
            XmlParser.XML_Mnet.XMLParser_Mnet xp_iu = new XmlParser.XML_Mnet.XMLParser_Mnet();
            xp_iu.LoadXml(xmlString);
            foreach (var data in xp_iu.GetData_MnetAddress())
            {
                try
                {
                    // Add throws on a repeated address, so the first capacity code read for an
                    // address is kept and later duplicates fall into the catch.
                    capaByIndoorAdrs.Add(data.Address, data.CapacityCode);
                }
                catch (Exception){ } // 不正インデックスは無視
            }
            foreach (var group in Group.UnitGroupSettings)
            {
                var cap = 0;
                var excludeResult = false;
                foreach (var adrs in group.IndoorUnits.Select(g => g.Address))
                {
                    // If any indoor unit of the group is missing from the address list, the whole
                    // group is left out rather than given a partial sum.
                    if (!capaByIndoorAdrs.ContainsKey(adrs))
                    {
                        excludeResult = true;
                        break;
                    }
                    else cap += capaByIndoorAdrs[adrs]; 
                }
                // Groups whose sum is not above zero, including groups with no indoor units, are
                // also left out, so every value in the result is positive.
                if (!excludeResult)
                    if (cap > 0)
                        groupCapacity[group.GroupNo] = cap;
                
            }

            return groupCapacity;
        }

        /// <summary>
        /// グループごとのAUTOモードの設定を取得して、マニュアルモードのグループは対象グループから取り除く.
        /// </summary>
        /// <param name="xmlString"></param>
        /// <param name="targetGroup"></param>
        public void GetGroupAutoMode(string xmlString, ref Dictionary<int, int> targetGroup)
        {

            if (!Available_Send_AutoChangeOver) return;
            XmlParser.XML_Mnet.XMLParser_Mnet xmlParser = new XmlParser.XML_Mnet.XMLParser_Mnet();

            xmlParser.LoadXml(xmlString);

            foreach (var data in xmlParser.GetData_MnetGroup())
            {
                int group = 0;
                try
                {
                    group = data.Group;
                    if (data.AutoModeSWEx == XmlParser.XML_Mnet.AutoModeSWExValues.DISABLE) // マニュアル(COOL/DRY/FAN/HEAT)
                    {
                        // A group whose auto mode is DISABLE is taken out of the weighting targets;
                        // removing a key that is not present does nothing.
                        targetGroup.Remove(group);
                    }
                }
                catch (Exception)
                {
                    // If reading the group number failed, group is still 0 and nothing is removed.
                    // If the number was read but the auto mode value then failed, the group is
                    // removed as though it were manual.
                    if (group != 0)
                    {
                        targetGroup.Remove(group);
                    }
                } // 不正インデックスは無視
            }
        }

        /// <summary>
        /// Writes a percentage weight code into weightCodeList for the non-representative groups of
        /// every changeover block whose mode is not Off. The capacities come from targetGroup,
        /// normally the map from GetGroupCapacity after GetGroupAutoMode has removed the manual
        /// groups.
        /// </summary>
        public void UpdateWeightCode(Dictionary<int, int> targetGroup)
        {
            if (!Available_Send_AutoChangeOver) return;

            var groupCapacity = targetGroup;
            foreach (AutoChangeOver acoData in AutoChangeOver.Settings)
            {
                if (acoData.ChangeMode != ChangeoverMode.Off)
                {
                    // The denominator adds only the groups that belong to this block and are still
                    // in targetGroup, including the representative group when it is present.
                    // Groups removed earlier therefore do not count toward the total.
                    var sumCapacity = groupCapacity.Where(d => acoData.Groups.ContainsKey(d.Key)).Sum(d => d.Value);
                    foreach (int unitGroupNo in acoData.Groups.Keys.ToList())
                    {
                        // The representative group gets no weight code here. Groups absent from
                        // targetGroup keep whatever weight code they already had.
                        if (acoData.RepGroupNo != unitGroupNo)
                            if (groupCapacity.Keys.Contains(unitGroupNo))
                            {
                                var ratio = 0;
                                if (groupCapacity[unitGroupNo] != 0 && sumCapacity != 0) // 0除算回避
                                    ratio = (int)Math.Round((decimal)groupCapacity[unitGroupNo] / sumCapacity * 100);
                                // The weight is kept within 1 to 99. A group too small to round up
                                // to 1 still gets 1. A group that alone makes up the whole sum,
                                // for instance when the representative group has no capacity
                                // entry, gets 99 instead of 100.
                                if (ratio == 0) ratio = 1;
                                else if (ratio == 100) ratio--;
                                acoData.weightCodeList[unitGroupNo] = ratio;
                            }
                    }

                }
                else { continue; }

            }
        }

        /// <summary>
        /// Reads only the first changeover list in the response. Each record's group and weight
        /// code is added to the block given by its RefBlock. The raw XML and parsed data are stored
        /// first, even when the list turns out to be empty.
        /// </summary>
        public void LoadXml_ChangeoverList(string xmlString, bool isMonitor)
        {
            XMLParser_AutoChangeover xmlParser = new XMLParser_AutoChangeover();
            xmlParser.LoadXml(xmlString);
            var data_changeoverList = xmlParser.GetData_ChangeoverList();
            RecvXml.ChangeoverList.Set(xmlString, data_changeoverList);

            // Returning here also skips the IsUpdate assignment below.
            if (data_changeoverList.Count() == 0) // MNET接続していない
                return;
            foreach (var record in data_changeoverList.First().Records)
            {
                int group, blockNo, weightCode;
                // A record whose group, block or weight cannot be read is skipped whole, so no
                // block receives partial data.
                try
                {
                    group = record.Group;
                    blockNo = record.RefBlock;
                    weightCode = record.WeightCode;
                }
                catch (Exception) { continue; } // 不正インデックスは無視

                var prop = new Dictionary<int, int>();
                prop.Add(group, weightCode);
                this.AutoChangeOver.AddGroupByWeightCode(blockNo, prop);


            }
            // Only a non-monitor load marks the changeover settings as updated.
            if (!isMonitor)
                this.AutoChangeOver.IsUpdate = true;
        }
        /// <summary>
        /// Returns null when the feature is unavailable or Diff reports the changeover list as
        /// unchanged. Otherwise returns a SetRequest built from the current settings and filtered
        /// by targetGroup.
        /// </summary>
        public string CreateSetXml_ChangeoverList(Dictionary<int, int> targetGroup)
        {

            if (!Available_Send_AutoChangeOver) return null;
            if (Diff.ChangeoverList.Same) return null;
            var xmlParser = new XMLParser_AutoChangeover(Model_xml, Version_xml);
            xmlParser.AddData_ChangeoverList(CreateXmlData_ChangeoverList(targetGroup));
            return xmlParser.ToFullXmlString(XmlParser.XmlCommandType.SetRequest);
        }
        /// <summary>
        /// Emits one record for every group of each block whose mode is not Off, carrying the
        /// block's ModeBlockNo and the group's value from Groups. A null targetGroup sends every
        /// such group; otherwise only groups that are keys of targetGroup are sent.
        /// </summary>
        internal XmlData_ChangeoverList CreateXmlData_ChangeoverList(Dictionary<int, int> targetGroup)
        {
            var data = new XmlData_ChangeoverList();
            foreach (var obj in AutoChangeOver.Settings)
            {
                if (obj.ChangeMode != ChangeoverMode.Off)
                        foreach (var o2 in obj.Groups) 
                            // Mnetグループ情報に存在しないチェンジオーバーグループは送信しない。
                            if (targetGroup == null || targetGroup.ContainsKey(o2.Key))
                            {
                                var record = new XmlData_ChangeoverRecord(o2.Key, obj.ModeBlockNo, o2.Value);
                                data.AddRecord(record);
                            }
            }
            return data;
        }
        #endregion
        #region オーバラップ機器判別アプリ専用.メータ(消費電力計)
        /// <summary>
        /// Requests only the TimeSource value. Returns null when UseMnet is false or
        /// IsSubCcOfUseApportion is true.
        /// </summary>
        public string CreateGetXml_EnergyManagement()
        {
            if (!UseMnet || IsSubCcOfUseApportion) return null;
            var xmlParser = new XMLParser_EnergyManagement(Model_xml, Version_xml);
            var data_energyManagement = new XmlData_EnergyManagement();
            data_energyManagement.AddMonitorValue(XmlData_EnergyManagement.MonitorValue.TimeSource);
            xmlParser.SetData_EnergyManagement(data_energyManagement);
            return xmlParser.ToFullXmlString(XmlCommandType.GetRequest);
        }
        /// <summary>
        /// Requests the unit source list by sending an empty list, under the same guards as the
        /// energy-management request.
        /// </summary>
        public string CreateGetXml_UnitSourceList()
        {
            if (!UseMnet || IsSubCcOfUseApportion) return null;
            var xmlParser = new XMLParser_EnergyManagement(Model_xml, Version_xml);
            var data_unitSourceList = new XmlData_UnitSourceList();
            xmlParser.AddData_UnitSourceList(data_unitSourceList);
            return xmlParser.ToFullXmlString(XmlCommandType.GetRequest);
        }
        
        /// <summary>
        /// Stores the raw and parsed response, then converts the time source into the model.
        /// </summary>
        public void LoadXml_EnergyManagement(string xmlString)
        {
            XMLParser_EnergyManagement xmlParser = new XMLParser_EnergyManagement();
            xmlParser.LoadXml(xmlString);
            var data_energyManagement = xmlParser.GetData_EnergyManagement();
            RecvXml.EnergyManagement.Set(xmlString, data_energyManagement);
            // If the time source is missing or cannot be converted, the existing
            // EnergyManagement.TimeSource is left as it was.
            try
            {
                this.EnergyManagement.TimeSource = Converter.TimeSourceConverter.toModel(data_energyManagement.TimeSource);
            }
            catch (Exception) { } // 取得漏れは無視
        }
        /// <summary>
        /// Walks the records of every returned list and registers each address with its power
        /// source address and channel through EnergyManagement.Add.
        /// </summary>
        public void LoadXml_UnitSourceList(string xmlString)
        {
            var xmlParser = new XMLParser_EnergyManagement();
            xmlParser.LoadXml(xmlString);
            var data_unitSourceLists = xmlParser.GetData_UnitSourceList();
            RecvXml.UnitSourceList.Set(xmlString, data_unitSourceLists);

            if (data_unitSourceLists.Count() == 0) // MNET接続していない
                return;
            foreach (var data_unitSourceList in data_unitSourceLists)
                foreach (var record in data_unitSourceList.Records) // 通常はMeterList.【範囲】のため、４つ取得するが、データがあると4つ以下になる場合がある
                {
                    int adrs;
                    // Address and power source are read in separate try blocks, but a failure in
                    // either skips the whole record.
                    try
                    {
                        adrs = record.Address;
                    }
                    catch (Exception) { continue; } // 不正インデックスは無視

                    int powerSource_adrs, powerSource_ch;
                    try
                    {
                        powerSource_adrs = record.PowerSource_Adrs;
                        powerSource_ch = record.PowerSource_Ch;
                    }
                    catch (Exception) { continue; } // 不正インデックスは無視

                    var targetIU = this.EnergyManagement.Add(adrs, powerSource_adrs, powerSource_ch);
                }
        }
        /// <summary>
        /// Returns null when Mnet is unavailable for this CC or Diff reports the energy-management
        /// data as unchanged.
        /// </summary>
        public string CreateSetXml_EnergyManagement()
        {
            if (!UseMnet || IsSubCcOfUseApportion) return null;
            if (Diff.EnergyManagement.Same) return null;

            XMLParser_EnergyManagement xmlParser = new XMLParser_EnergyManagement(Model_xml, Version_xml);
            xmlParser.SetData_EnergyManagement(CreateXmlData_EnergyManagement());
            return xmlParser.ToFullXmlString(XmlCommandType.SetRequest);
        }
        /// <summary>
        /// Applies the same guards as the energy-management set builder, but checks
        /// Diff.UnitSourceList.
        /// </summary>
        public string CreateSetXml_UnitSourceList()
        {
            if (!UseMnet || IsSubCcOfUseApportion) return null;
            if (Diff.UnitSourceList.Same) return null;
            var xmlParser = new XMLParser_EnergyManagement(Model_xml, Version_xml);
            xmlParser.AddData_UnitSourceList(this.CreateXmlData_UnitSourceList());
            return xmlParser.ToFullXmlString(XmlCommandType.SetRequest);
        }
        /// <summary>
        /// Converts the model's TimeSource back to the parser's value; only that field is set.
        /// </summary>
        internal XmlData_EnergyManagement CreateXmlData_EnergyManagement()
        {
            var data = new XmlData_EnergyManagement();
            data.TimeSource = Converter.TimeSourceConverter.toParser(this.EnergyManagement.TimeSource);
            return data;
        }
        /// <summary>
        /// Builds one record per EnergyManagement setting, from its unit address and its power
        /// source address and channel.
        /// </summary>
        internal XmlData_UnitSourceList CreateXmlData_UnitSourceList()
        {
            var data = new XmlData_UnitSourceList();
            foreach (var eUnit in this.EnergyManagement.Settings)
            {
                var mRecord = new XmlData_UnitSourceRecord();
                mRecord.Address = eUnit.IcUnitAdrs;
                mRecord.SetPowerSource(eUnit.MCpAdrs, eUnit.MCpCh);
                data.AddRecord(mRecord);
            }
            return data;
        }
        #endregion
        #region AHC
        // 使用可否判定
        public bool Available_AHC { get { return UseMnet && Country != CountryList.JA; } }
        /// <summary>
        /// Adds one IoNameList entry per AHC unit in Units, keyed by address. With no AHC units the
        /// request carries no entries.
        /// </summary>
        public string CreateGetXml_IoNameList()
        {
            if (!Available_AHC) return null;

            var xmlParser = new XMLParser_AHC(Model_xml, Version_xml);
            //  AHCについて全てxmlを送る
            foreach (var u in Units.Where(u => u is AHC).Select(u => u.Address))
            {
                var data = new XmlData_IoNameList(u);
                xmlParser.AddData_IoNameList(data);
            }
            return xmlParser.ToFullXmlString(XmlCommandType.GetRequest);
        }

        /// <summary>
        /// For each returned list whose address matches an AHC unit, writes the I/O names onto the
        /// contact collection chosen by IoCode, indexed by IoNo.
        /// </summary>
        public void LoadXml_IoNameList(string xmlString)
        {
            var xmlParser = new XMLParser_AHC();
            xmlParser.LoadXml(xmlString);
            var data_ioNameLists = xmlParser.GetData_IoNameList();     // 複数アドレス分あるかもしれないので、IENumerable型で受ける
            RecvXml.IoNameList.Set(xmlString, data_ioNameLists);

            foreach (var data_ioNameList in data_ioNameLists)
            {
                int adrNo;
                try
                {
                    adrNo = data_ioNameList.Address;
                }
                catch (Exception) { continue; } // 不正インデックスは無視

                // Addresses with no matching unit, or whose unit is not an AHC, are skipped.
                var targetUnit = Units.FirstOrDefault(u => u.Address == adrNo);
                if (targetUnit == null)
                    continue;
                if (!(targetUnit is AHC))
                    continue;
                var targetAHC = targetUnit as AHC;

                foreach (var record in data_ioNameList.Records)
                {
                    // A bad IoNo or an unreadable field throws, and the untyped catch skips only
                    // that record. Unknown IoCode values fall to the default branch and change
                    // nothing.
                    try
                    {
                        switch (record.IoCode)
                        {
                            case XmlParser.XML_AHC.AHCIoCodeValues.DI:
                                targetAHC.DiContacts[record.IoNo].Name = record.IoName;
                                break;
                            case XmlParser.XML_AHC.AHCIoCodeValues.EI:
                                targetAHC.EiContacts[record.IoNo].Name = record.IoName;
                                break;
                            case XmlParser.XML_AHC.AHCIoCodeValues.AI:
                                targetAHC.AiContacts[record.IoNo].Name = record.IoName;
                                break;
                            case XmlParser.XML_AHC.AHCIoCodeValues.DO:
                                targetAHC.DoContacts[record.IoNo].Name = record.IoName;
                                break;
                            case XmlParser.XML_AHC.AHCIoCodeValues.EO:
                                targetAHC.EoContacts[record.IoNo].Name = record.IoName;
                                break;
                            case XmlParser.XML_AHC.AHCIoCodeValues.AO:
                                targetAHC.AoContacts[record.IoNo].Name = record.IoName;
                                break;
                            default:
                                break;
                        }
                    }
                    catch { continue; } // 不正インデックスは無視
                }
            }
        }
        /// <summary>
        /// Sends when either the I/O names or the Mnet group list differ. Returns null only when
        /// both are unchanged, as well as when AHC is unavailable.
        /// </summary>
        public string CreateSetXml_IoNameList()
        {
            if (!Available_AHC) return null;
            if (Diff.IoNameList.Same && Diff.MnetGroupList.Same) return null;

            var xmlParser = new XMLParser_AHC(Model_xml, Version_xml);
            xmlParser.AddData_IoNameLists(CreateXmlData_IoNameList());
            return xmlParser.ToFullXmlString(XmlCommandType.SetRequest);
        }
        /// <summary>
        /// Produces one list per AHC. Its records are grouped in the order DI, EI, AI, DO, EO, AO,
        /// each taken from the contact's ChNo and Name. Every contact is included, not just changed
        /// ones.
        /// </summary>
        internal IEnumerable<XmlData_IoNameList> CreateXmlData_IoNameList()
        {
            var datas = new List<XmlData_IoNameList>();
            foreach (AHC ahc in Units.Where(u => u is AHC))
            {
                var data = new XmlData_IoNameList(ahc.Address);
                datas.Add(data);

                foreach (var contact in ahc.DiContacts.Contacts)
                {
                    var record = new XmlData_IoNameRecord(XmlParser.XML_AHC.AHCIoCodeValues.DI, contact.ChNo, contact.Name);
                    data.AddRecord(record);
                }
                foreach (var contact in ahc.EiContacts.Contacts)
                {
                    var record = new XmlData_IoNameRecord(XmlParser.XML_AHC.AHCIoCodeValues.EI, contact.ChNo, contact.Name);
                    data.AddRecord(record);
                }
                foreach (var contact in ahc.AiContacts.Contacts)
                {
                    var record = new XmlData_IoNameRecord(XmlParser.XML_AHC.AHCIoCodeValues.AI, contact.ChNo, contact.Name);
                    data.AddRecord(record);
                }
                foreach (var contact in ahc.DoContacts.Contacts)
                {
                    var record = new XmlData_IoNameRecord(XmlParser.XML_AHC.AHCIoCodeValues.DO, contact.ChNo, contact.Name);
                    data.AddRecord(record);
                }
                foreach (var contact in ahc.EoContacts.Contacts)
                {
                    var record = new XmlData_IoNameRecord(XmlParser.XML_AHC.AHCIoCodeValues.EO, contact.ChNo, contact.Name);
                    data.AddRecord(record);
                }
                foreach (var contact in ahc.AoContacts.Contacts)
                {
                    var record = new XmlData_IoNameRecord(XmlParser.XML_AHC.AHCIoCodeValues.AO, contact.ChNo, contact.Name);
                    data.AddRecord(record);
                }
            }
            return datas;
        }
        #endregion
        #region ネットワーク設定
        /// <summary>
        /// XMLを作成：ネットワーク設定
        /// </summary>
        /// <returns>作成したXML</returns>
        public string CreateGetNetworkXml()
        {
            // SystemData:Lan1～Lan2 の不必要項目はここで省く
            XmlParser.XML_SystemData.XMLParser_SystemData xmlParser = new XMLParser_SystemData();
            // Unlike the other builders in this class, this parser is created without Model_xml
            // and Version_xml.
            XmlParser.XML_SystemData.XmlData_SystemData data_systemdata = new XmlData_SystemData();

            // Asks for the LAN1 address, mask and gateway, the LAN2 address and mask, and both MAC
            // addresses. No LAN2 gateway is requested.
            data_systemdata.AddMonitorValue(XmlData_SystemData.MonitorValue.IPAdrsLan1);
            data_systemdata.AddMonitorValue(XmlData_SystemData.MonitorValue.SubnetMaskLan1);
            data_systemdata.AddMonitorValue(XmlData_SystemData.MonitorValue.GwLan1);
            data_systemdata.AddMonitorValue(XmlData_SystemData.MonitorValue.IPAdrsLan2);
            data_systemdata.AddMonitorValue(XmlData_SystemData.MonitorValue.SubnetMaskLan2);
            data_systemdata.AddMonitorValue(XmlData_SystemData.MonitorValue.MacAddress1);
            data_systemdata.AddMonitorValue(XmlData_SystemData.MonitorValue.MacAddress2);

            xmlParser.SetData_SystemData(data_systemdata);
            return xmlParser.ToFullXmlString(XmlCommandType.GetRequest);
        }

        /// <summary>
        /// Each field is copied inside its own try, so one missing value does not stop the rest,
        /// and a failed field keeps its previous model value. The raw response is not stored in
        /// RecvXml.
        /// </summary>
        public void LoadXml_Network(string xmlString)
        {
            XmlParser.XML_SystemData.XMLParser_SystemData xmlParser = new XMLParser_SystemData();
            xmlParser.LoadXml(xmlString);
            var data_systemdata = xmlParser.GetData_SystemData();

            try
            {
                this.NetworkData.NetworkData_LAN1.IPAddress = data_systemdata.IPAdrsLan1;
            }
            catch (Exception) { }  //　取得漏れは無視

            try
            {
                this.NetworkData.NetworkData_LAN1.SubNetMask = data_systemdata.SubnetMaskLan1;
            }
            catch (Exception) { }  //　取得漏れは無視

            try
            {
                this.NetworkData.NetworkData_LAN1.Gateway = data_systemdata.GwLan1;
            }
            catch (Exception) { }  //　取得漏れは無視

            try
            {
                this.NetworkData.NetworkData_LAN1.MACAddress = data_systemdata.MacAddress1;
            }
            catch (Exception) { }  //　取得漏れは無視

            try
            {
                this.NetworkData.NetworkData_LAN2.IPAddress= data_systemdata.IPAdrsLan2;
            }
            catch (Exception) { }  //　取得漏れは無視
            try
            {
                this.NetworkData.NetworkData_LAN2.SubNetMask = data_systemdata.SubnetMaskLan2;
            }
            catch (Exception) { }  //　取得漏れは無視
            try
            {
                this.NetworkData.NetworkData_LAN2.MACAddress = data_systemdata.MacAddress2;
            }
            catch (Exception) { }  //　取得漏れは無視
        }
        /// <summary>
        /// Has no availability or Diff check, so it always returns a SetRequest built from the
        /// current network data.
        /// </summary>
        public string CreateSetNetworkXml()
        {
            XmlParser.XML_SystemData.XMLParser_SystemData xmlParser = new XmlParser.XML_SystemData.XMLParser_SystemData(Model_xml, Version_xml);

            xmlParser.SetData_SystemData(CreateXmlData_Network());
            return xmlParser.ToFullXmlString(XmlCommandType.SetRequest);
        }
        /// <summary>
        /// MAC addresses are read in LoadXml_Network but are not part of the data sent here.
        /// </summary>
        internal XmlData_SystemData CreateXmlData_Network()
        {
            return new XmlData_SystemData()
            {
                IPAdrsLan1 = this.NetworkData.NetworkData_LAN1.IPAddress,
                SubnetMaskLan1 = this.NetworkData.NetworkData_LAN1.SubNetMask,
                GwLan1 = this.NetworkData.NetworkData_LAN1.Gateway,
                IPAdrsLan2 = this.NetworkData.NetworkData_LAN2.IPAddress,
                SubnetMaskLan2 = this.NetworkData.NetworkData_LAN2.SubNetMask,
                GwLan2 = this.NetworkData.NetworkData_LAN1.Gateway,
            };
        }
        #endregion
        #region OC計測対象設定
        // 使用可否判定
        public bool Available_MeasureOC { get { return UseMnet && Country != CountryList.JA; } }
        /// <summary>
        /// Requests the whole OC name list by sending an empty list. Returns null when
        /// Available_MeasureOC is false.
        /// </summary>
        public string CreateGetXml_OcNameList()
        {
            if (!Available_MeasureOC) return null;
            var xmlParser = new XMLParser_ControlGroup(Model_xml, Version_xml);
            var data = new XmlData_OcNameList();
            xmlParser.AddData_OcNameList(data);
            return xmlParser.ToFullXmlString(XmlCommandType.GetRequest);
        }
        /// <summary>
        /// Asks for the Measurement value of each outdoor unit address in OutdoorUnit.Addresses,
        /// one entry per address.
        /// </summary>
        public string CreateGetXml_MeasureOC()
        {
            if (!Available_MeasureOC) return null;
            var xmlParser = new XMLParser_Measure(Model_xml, Version_xml);
            foreach (var adrsNo in OutdoorUnit.Addresses)
            {
                var data = new XmlData_MeasureOC(adrsNo);
                data.AddMonitorValue(XmlData_MeasureOC.MonitorValue.Measurement);
                xmlParser.AddData_MeasureOc(data);
            }
            return xmlParser.ToFullXmlString(XmlCommandType.GetRequest);
        }
        /// <summary>
        /// Reads only the first name list, gets or creates the MeasureOC entry for each address,
        /// and sets its name.
        /// </summary>
        public void LoadXml_OcNameList(string xmlString)
        {
            XMLParser_ControlGroup xmlParser = new XMLParser_ControlGroup();
            xmlParser.LoadXml(xmlString);
            var data_ocNameLists = xmlParser.GetData_OcNameList();
            RecvXml.OcNameList.Set(xmlString, data_ocNameLists);

            if (data_ocNameLists.Count() == 0) // MNET接続していない
                return;
            // MAX50・・・20台ずつ。逆順に取得
            foreach (var record in data_ocNameLists.First().Records.Reverse())
            {
                // Any failure while reading a record or updating its entry skips just that record.
                try
                {
                    // 必要な室外機アドレス番号を配列の数だけ取得
                    var target= MeasureOC.Get(record.Address);
                    if (target == null) target= MeasureOC.Add(record.Address);
                    target.OCName = record.Name;
                }
                catch (Exception) { continue; }
            }
        }

        /// <summary>
        /// Sets IsEnableMeasurement on the MeasureOC entry for each returned address, creating the
        /// entry if it does not exist.
        /// </summary>
        public void LoadXml_MeasureOC(string xmlString)
        {
            // XMLデータパース
            XMLParser_Measure xmlParser = new XMLParser_Measure();
            xmlParser.LoadXml(xmlString);
            var data_measureOcs = xmlParser.GetData_MeasureOc();
            RecvXml.MeasureOC.Set(xmlString, data_measureOcs);

            foreach (var data_measureOc in data_measureOcs) // ※1台しか含まれない
            { 
                int adrs;
                try
                {
                    adrs = data_measureOc.Address;
                }
                catch (Exception) { continue; } // 不正インデックスは無視

                // An unreadable measurement skips the unit, so its existing flag is left unchanged
                // rather than reset to false.
                bool measure = false;
                try
                {
                    measure = Converter.MeasurementConverter.toModel(data_measureOc.Measurement);
                }
                catch (Exception) { continue; } // 不正インデックスは無視

                var target = MeasureOC.Get(adrs);
                if(target == null) target=MeasureOC.Add(adrs);
                target.IsEnableMeasurement = measure;
             
            }
        }
        /// <summary>
        /// Returns null when OC measurement is unavailable or the name list is unchanged.
        /// </summary>
        public string CreateSetXml_OcNameList()
        {
            if (!Available_MeasureOC) return null;
            if (Diff.OcNameList.Same) return null;
            var xmlParser = new XMLParser_ControlGroup(Model_xml, Version_xml);
            xmlParser.AddData_OcNameList(CreateXmlData_OcNameList());
            return xmlParser.ToFullXmlString(XmlCommandType.SetRequest);
        }
        /// <summary>
        /// Returns null when OC measurement is unavailable or the measurement settings are
        /// unchanged. Otherwise adds one entry per MeasureOC setting.
        /// </summary>
        public string CreateSetXml_MeasureOC()
        {
            if (!Available_MeasureOC) return null;
            if (Diff.MeasureOC.Same) return null;
            var xmlParser = new XMLParser_Measure(Model_xml, Version_xml);
            foreach (var meterData in CreateXmlData_MeasureOC())
                xmlParser.AddData_MeasureOc(meterData);
            return xmlParser.ToFullXmlString(XmlCommandType.SetRequest);
        }

      
        /// <summary>
        /// Builds one record per MeasureOC setting from its outdoor unit address and name.
        /// </summary>
        internal XmlData_OcNameList CreateXmlData_OcNameList()
        {
            var data = new XmlData_OcNameList();
            foreach (var meter in MeasureOC.Settings)
            {
                var record = new XmlData_OcNameRecord(meter.OCAdrsNo, meter.OCName);
                data.AddRecord(record);
            }
            return data;
        }
        /// <summary>
        /// Builds one entry per MeasureOC setting, with its enable flag converted to the parser's
        /// Measurement value.
        /// </summary>
        internal IEnumerable<XmlData_MeasureOC> CreateXmlData_MeasureOC()
        {
            var datas = new List<XmlData_MeasureOC>();
            foreach (var meter in MeasureOC.Settings)
            {
                var data = new XmlData_MeasureOC(meter.OCAdrsNo);
                data.Measurement = Converter.MeasurementConverter.toParser(meter.IsEnableMeasurement);
                datas.Add(data);
            }
            return datas;
        }
        #endregion
        #region 各室個別選択
        /// <summary>
        /// 冷媒系統選択の冷媒系統配下の室内機にポンプユニットがあるか判定できるかどうかを判定する
        /// ポンプユニットを含めたUnitの情報は、接続機器情報(47,51)から取得するため、CS-NET Ver. 1.8
        /// 以上対応となる。
        /// </summary>
        public bool Available_ApportionRefSystem_PumpUnit { get { return (ISToolVersion_xml >= 1.8) && (Country != CountryList.JA); } }
        #endregion
    }
}
