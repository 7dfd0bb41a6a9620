/*
 * Builds and parses the XML commands that read and write an air conditioner's sensible-control
 * settings for addresses 51 to 100, plus a few M-NET auto changeover read requests. Each LoadXml_
 * method parses a reply, stores the parsed data in RecvXml for later comparison, and merges the
 * values into SensibleCtrl, creating a group for an address the first time a readable value for it
 * arrives. The CreateSetXml_ methods emit a write only when Available_SensibleControl holds and
 * the matching Diff entry is not Same, taking their payloads from SensibleCtrl and RefSystem
 * through the CreateXmlData_ helpers. The address-list loaders set SensibleCtrl.SetTargetAdrs to
 * SetAddress, and while it is NoSet the list helpers return no data, so a list is written back
 * only after one has been loaded.
 */
namespace CcModel
{
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using XmlParser;
    using XmlParser.XML_AutoChangeover;
    using XmlParser.XML_Mnet;
    using XmlParser.XML_SensibleControl;

    /// <summary>
    /// エアコン情報
    /// </summary>
    public abstract partial class CC : IComparable<CC>, IGetCurrentInstance<CC>
    {
        #region 空調管理まとめ設定マトリクス要求

        /// <summary>
        /// 空調管理まとめ設定マトリクスをエアコンから読み込むための要求コマンドのXMLを作成する
        /// SensibleHumidExceptList
        /// </summary>
        /// <returns>空調管理まとめ設定マトリクス要求コマンドXML</returns>
        public string CreateGetXml_SensibleHumidExceptList()
        {
            // Returns null when sensible control is unavailable, so callers must treat null as
            // "nothing to send" rather than as an empty command.
            if (!this.Available_SensibleControl)
            {
                return null;
            }

            // Unlike the RC list request below, this one asks for all fifty addresses 51 through
            // 100 in a single message, one empty entry per address.
            var xml = new XMLParser_SensibleControl(this.Model_xml, this.Version_xml);
            for (int i = 51; i <= 100; i++)
            {
                var subData = new XmlData_SensibleHumidExceptList(i);
                xml.AddData_SensibleHumidExceptList(subData);
            }
            // GetRequest makes this a read command; each entry carries only the address whose data
            // should come back.
            string result = xml.ToFullXmlString(XmlCommandType.GetRequest);
            return result;
        }
        /// <summary>
        /// 空調管理まとめ設定マトリクスをエアコンから読み込むための要求コマンドのXMLを作成する
        /// SensibleHumidRCList
        /// </summary>
        /// <param name="divideIndex"></param>
        /// <returns>空調管理まとめ設定マトリクス要求コマンドXML</returns>
        public string CreateGetXml_SensibleHumidRcList(int divideIndex)
        {
            if (!this.Available_SensibleControl)
            {
                return null;
            }
            // Enumerable.Range(51, 50) yields 51 through 100, the same addresses the write-side
            // helpers loop over.
            var numbers = Enumerable.Range(51, 50);
            // divide splits the addresses using LISTNUM_MAX_SensibleList, and its result is
            // indexed by divideIndex below, so one call builds the request for one part only.
            var devidedNumbers = divide(numbers, LISTNUM_MAX_SensibleList);
            // A caller can raise divideIndex from zero until null comes back to request every
            // part; a negative index is not checked here, and ElementAt throws
            // ArgumentOutOfRangeException for it.
            if (divideIndex >= devidedNumbers.Count())
            {
                return null;
            }
            var xml = new XMLParser_SensibleControl(this.Model_xml, this.Version_xml);
            foreach (int adrsIndex in devidedNumbers.ElementAt(divideIndex))
            {
                var subData = new XmlData_SensibleHumidRcList(adrsIndex);
                xml.AddData_SensibleHumidRcList(subData);
            }
            string result = xml.ToFullXmlString(XmlCommandType.GetRequest);
            return result;
        }

        #endregion

        #region 空調管理まとめ設定マトリクス応答

        /// <summary>
        /// Merges per-address values (temperature difference, humidity difference, RC humidity and
        /// the switch) into SensibleCtrl. Each field is read in its own try block, so one
        /// unreadable field does not discard the others from the same entry; a field that throws
        /// simply stays unset for that address.
        /// </summary>
        public void LoadXml_SensibleControl(string xmlString)
        {
            // Xml読み込み
            XMLParser_SensibleControl p = new XMLParser_SensibleControl();
            p.LoadXml(xmlString);

            // Xmlデータ取得
            var paraDatas = p.GetData_SensibleControl();

            // 比較用データ取得
            this.RecvXml.SensibleControl.Set(xmlString, paraDatas);
            // 空調管理制御情報の取得
            foreach (var paraData in paraDatas)
            {
                // These locals are declared inside the loop, so values read for one address cannot
                // carry over to the next.
                int adr;
                decimal? tempDiff = null;
                int? humidDiff = null;
                int? setHumidRC = null;
                bool hasData = false;
                bool sensibleSW = false;
                // An entry whose address cannot be read is skipped entirely, because there is no
                // group to attach its values to.
                try
                {
                    adr = paraData.Address;
                }
                catch (Exception)
                {
                    continue;
                }

                try
                {
                    tempDiff = (decimal)paraData.TempDiff;  // TempDiff は "0.0" の小数点付き表記のため、int では正常に読み込めない。
                    hasData = true;
                }
                catch (Exception)
                {
                }

                try
                {
                    humidDiff = paraData.HumidDiff;
                    hasData = true;
                }
                catch (Exception)
                {
                }

                try
                {
                    setHumidRC = paraData.SetHumidRC;
                    hasData = true;
                }
                catch (Exception)
                {
                }

                try
                {
                    // sensibleSW becomes true when the reply says Disable, so the stored flag is the
                    // inverse of an Enable/Disable reading; if the field cannot be read it stays false.
                    sensibleSW = paraData.SensibleSW == SensibleSWValues.Disable;
                    hasData = true;
                }
                catch (Exception)
                {
                }

                // hasData is true once any one field was read; an entry with a readable address
                // but no readable fields creates no group.
                if (hasData)
                {
                    // Existing groups are updated in place and only missing ones are added, so
                    // repeated replies for one address never produce duplicate groups.
                    var item = this.SensibleCtrl.Get(adr);
                    if (item == null)
                    {
                        item = this.SensibleCtrl.Add(adr);
                    }

                    // Each nullable field is applied only when it was read, so a field absent from
                    // the reply keeps the group's previous value.
                    if (tempDiff.HasValue)
                    {
                        item.TempDiff = (decimal)tempDiff;
                    }

                    if (humidDiff.HasValue)
                    {
                        item.HumidDiff = (int)humidDiff;
                    }

                    if (setHumidRC.HasValue)
                    {
                        item.HumidRC = (int)setHumidRC;
                    }

                    // Unlike the fields above, SensibleSW is assigned whenever any field was read;
                    // if the switch itself was unreadable, false is stored.
                    item.SensibleSW = sensibleSW;
                }
            }
        }

        /// <summary>
        /// Applies mode and level per group. Only the first data block of the reply is used; any
        /// further blocks are stored in RecvXml but not applied.
        /// </summary>
        public void LoadXml_SensibleControlList(string xmlString)
        {
            // Xml読み込み
            XMLParser_SensibleControl p = new XMLParser_SensibleControl();
            p.LoadXml(xmlString);

            // Xmlデータ取得
            var paraDatas = p.GetData_SensibleControlList();

            // 比較用データ取得
            this.RecvXml.SensibleControlList.Set(xmlString, paraDatas);

            // 空調管理まとめ設定マトリクス取得
            if (paraDatas.Count() == 0)
            {
                return;
            }

            // First() is reached only after the empty check above, so it cannot throw
            // InvalidOperationException here.
            var paraData = paraDatas.First();
            foreach (var recode in paraData.Records)
            {
                int icAddress;
                try
                {
                    icAddress = recode.Address;
                }
                catch (Exception)
                {
                    continue;
                }

                // A group missing here is created first; mode and level are then applied to new
                // and existing groups alike.
                var item = this.SensibleCtrl.Get(icAddress);
                if (item == null)
                {
                    item = this.SensibleCtrl.Add(icAddress);
                }

                // If a converter throws for a value it does not recognise, the group keeps its
                // previous IsActive or CtrlLevel, and the other field is still applied.
                try
                {
                    item.IsActive = Converter.SensibleModeConverter.toModel(recode.Mode);
                }
                catch (Exception)
                {
                }

                try
                {
                    item.CtrlLevel = Converter.SensibleLevelConverter.toModel(recode.Level);
                }
                catch (Exception)
                {
                }
            }
        }

        /// <summary>
        /// Loads, per group, the IC addresses included for temperature into TempOutAdrs. RecvXml
        /// gets the parsed blocks through AddRange rather than Set, so successive calls accumulate;
        /// this matches the write side, which splits this list into several messages.
        /// </summary>
        public void LoadXml_SensibleTempInceptList(string xmlString)
        {
            // Xml読み込み
            XMLParser_SensibleControl p = new XMLParser_SensibleControl();
            p.LoadXml(xmlString);
            // Xmlデータ取得
            var paraDatas = p.GetData_SensibleTempInceptList();
            // 比較用データ保持
            this.RecvXml.SensibleTempInceptList.AddRange(paraDatas);
            // 空調管理まとめ設定マトリクス取得
            if (paraDatas.Count() == 0)
            {
                return;
            }
            // Setting SetAddress is what lets CreateXmlData_SensibleTempInceptList and the other
            // list helpers produce data; while SetTargetAdrs is NoSet they return an empty list.
            this.SensibleCtrl.SetTargetAdrs = SensibleCtrlSetting.SetTargetAdrsList.SetAddress;
            foreach (var paraData in paraDatas)
            {
                int adrs;
                try
                {
                    adrs = paraData.Address;
                }
                catch (Exception)
                {
                    continue;
                }
                // Get may return null; the group is added only once a record with a readable IC
                // address is found, so an address whose records are all unreadable, or that has
                // none, creates no group.
                var targetCtrl = this.SensibleCtrl.Get(adrs);
                foreach (var rcAdrs in paraData.Records)
                {
                    int icAdrs;
                    try
                    {
                        icAdrs = rcAdrs.IcAddress;
                    }
                    catch (Exception)
                    {
                        continue;
                    }
                    if (targetCtrl == null)
                    {
                        targetCtrl = this.SensibleCtrl.Add(adrs);
                    }
                    // The Contains check keeps reloading the same reply from adding duplicates.
                    // Addresses are only ever added here, so one missing from a later reply stays
                    // in TempOutAdrs.
                    if (!targetCtrl.TempOutAdrs.Contains(icAdrs))
                    {
                        targetCtrl.TempOutAdrs.Add(icAdrs);
                    }
                }
            }
        }

        /// <summary>
        /// Same merge as the temperature include list, but into TempExcAdrs and with RecvXml
        /// replaced through Set, since this list is written as one message.
        /// </summary>
        public void LoadXml_SensibleTempExceptList(string xmlString)
        {
            // Xml読み込み
            XMLParser_SensibleControl p = new XMLParser_SensibleControl();
            p.LoadXml(xmlString);

            // Xmlデータ取得
            var paraDatas = p.GetData_SensibleTempExceptList();
            // 比較用データ取得
            this.RecvXml.SensibleTempExceptList.Set(xmlString, paraDatas);

            // 空調管理まとめ設定マトリクス取得
            if (paraDatas.Count() == 0)
            {
                return;
            }
            // Switches SetTargetAdrs to SetAddress so the exclude list can be written back by
            // CreateXmlData_SensibleTempExceptList.
            this.SensibleCtrl.SetTargetAdrs = SensibleCtrlSetting.SetTargetAdrsList.SetAddress;
            foreach (var paraData in paraDatas)
            {
                int adrs;
                try
                {
                    adrs = paraData.Address;
                }
                catch (Exception)
                {
                    continue;
                }
                var targetCtrl = this.SensibleCtrl.Get(adrs);
                foreach (var rcAdrs in paraData.Records)
                {
                    int icAdrs;
                    try
                    {
                        icAdrs = rcAdrs.IcAddress;
                    }
                    catch (Exception)
                    {
                        continue;
                    }
                    if (targetCtrl == null)
                    {
                        targetCtrl = this.SensibleCtrl.Add(adrs);
                    }
                    // Duplicates are skipped, and existing entries not present in this reply are
                    // kept.
                    if (!targetCtrl.TempExcAdrs.Contains(icAdrs))
                    {
                        targetCtrl.TempExcAdrs.Add(icAdrs);
                    }
                }
            }
        }

        /// <summary>
        /// Loads the humidity include list into HumidOutAdrs. LoadXml_SensibleHumidRcList adds RC
        /// addresses to that same collection, and the write side separates them by range: 1 to 50
        /// for IC addresses, 101 to 200 for RC addresses.
        /// </summary>
        public void LoadXml_SensibleHumidInceptList(string xmlString)
        {
            // Xml読み込み
            XMLParser_SensibleControl p = new XMLParser_SensibleControl();
            p.LoadXml(xmlString);

            // Xmlデータ取得
            var paraDatas = p.GetData_SensibleHumidInceptList();
            // 比較用データ保持
            this.RecvXml.SensibleHumidInceptList.AddRange(paraDatas);

            // 空調管理まとめ設定マトリクス取得
            if (paraDatas.Count() == 0)
            {
                return;
            }
            this.SensibleCtrl.SetTargetAdrs = SensibleCtrlSetting.SetTargetAdrsList.SetAddress;
            foreach (var paraData in paraDatas)
            {
                int adrs;
                try
                {
                    adrs = paraData.Address;
                }
                catch (Exception)
                {
                    continue;
                }
                var targetCtrl = this.SensibleCtrl.Get(adrs);
                foreach (var rcAdrs in paraData.Records)
                {
                    int icAdrs;
                    try
                    {
                        icAdrs = rcAdrs.IcAddress;
                    }
                    catch (Exception)
                    {
                        continue;
                    }
                    if (targetCtrl == null)
                    {
                        targetCtrl = this.SensibleCtrl.Add(adrs);
                    }
                    // The Contains check also guards against an address that is already present
                    // from the RC list loader.
                    if (!targetCtrl.HumidOutAdrs.Contains(icAdrs))
                    {
                        targetCtrl.HumidOutAdrs.Add(icAdrs);
                    }
                }
            }
        }

        /// <summary>
        /// Loaded like the temperature exclude list, into HumidExcAdrs, with RecvXml replaced per
        /// reply through Set.
        /// </summary>
        public void LoadXml_SensibleHumidExceptList(string xmlString)
        {
            // Xml読み込み
            XMLParser_SensibleControl p = new XMLParser_SensibleControl();
            p.LoadXml(xmlString);

            // Xmlデータ取得
            var paraDatas = p.GetData_SensibleHumidExceptList();
            // 比較用データ取得
            this.RecvXml.SensibleHumidExceptList.Set(xmlString, paraDatas);

            // 空調管理まとめ設定マトリクス取得
            if (paraDatas.Count() == 0)
            {
                return;
            }
            // Switches SetTargetAdrs to SetAddress so the humidity exclude list can be written
            // back.
            this.SensibleCtrl.SetTargetAdrs = SensibleCtrlSetting.SetTargetAdrsList.SetAddress;
            foreach (var paraData in paraDatas)
            {
                int adrs;
                try
                {
                    adrs = paraData.Address;
                }
                catch (Exception)
                {
                    continue;
                }
                var targetCtrl = this.SensibleCtrl.Get(adrs);
                foreach (var rcAdrs in paraData.Records)
                {
                    int icAdrs;
                    try
                    {
                        icAdrs = rcAdrs.IcAddress;
                    }
                    catch (Exception)
                    {
                        continue;
                    }
                    if (targetCtrl == null)
                    {
                        targetCtrl = this.SensibleCtrl.Add(adrs);
                    }
                    if (!targetCtrl.HumidExcAdrs.Contains(icAdrs))
                    {
                        targetCtrl.HumidExcAdrs.Add(icAdrs);
                    }
                }
            }
        }

        /// <summary>
        /// Loads RC addresses per group into HumidOutAdrs, next to the IC addresses from the
        /// humidity include list. CreateXmlData_SensibleHumidRcList later keeps only 101 to 200
        /// from it, so an RC address outside that range is stored but never sent.
        /// </summary>
        public void LoadXml_SensibleHumidRcList(string xmlString)
        {
            // Xml読み込み
            XMLParser_SensibleControl p = new XMLParser_SensibleControl();
            p.LoadXml(xmlString);

            // Xmlデータ取得
            var paraDatas = p.GetData_SensibleHumidRcList();
            // 比較用データ保持
            this.RecvXml.SensibleHumidRcList.AddRange(paraDatas);

            // 空調管理まとめ設定マトリクス取得
            if (paraDatas.Count() == 0)
            {
                return;
            }
            this.SensibleCtrl.SetTargetAdrs = SensibleCtrlSetting.SetTargetAdrsList.SetAddress;
            foreach (var paraData in paraDatas)
            {
                int adrs;
                try
                {
                    adrs = paraData.Address;
                }
                catch (Exception)
                {
                    continue;
                }
                var targetCtrl = this.SensibleCtrl.Get(adrs);
                foreach (var rcAdrs in paraData.Records)
                {
                    int rcAdrsInt;
                    try
                    {
                        // Reads RcAddress, where the other list loaders read IcAddress.
                        rcAdrsInt = rcAdrs.RcAddress;
                    }
                    catch (Exception)
                    {
                        continue;
                    }
                    if (targetCtrl == null)
                    {
                        targetCtrl = this.SensibleCtrl.Add(adrs);
                    }
                    if (!targetCtrl.HumidOutAdrs.Contains(rcAdrsInt))
                    {
                        targetCtrl.HumidOutAdrs.Add(rcAdrsInt);
                    }
                }
            }
        }

        #endregion

        #region 空調管理まとめ設定マトリクス書き込み要求コマンド

        /// <summary>
        /// Returns null when unavailable or when Diff reports no change, so unchanged settings
        /// cause no write. The payload covers all fifty addresses because isSendXML is passed as
        /// true.
        /// </summary>
        public string CreateSetXml_SensibleControl()
        {
            if (!this.Available_SensibleControl)
            {
                return null;
            }
            if (Diff.SensibleControl.Same)
            {
                return null;
            }

            // パラメータに差分がある場合、取得XMLを作成
            var xml = new XMLParser_SensibleControl(this.Model_xml, this.Version_xml);
            foreach (var adrData in this.CreateXmlData_SensibleControl(true))
            {
                xml.AddData_SensibleControl(adrData);
            }
            // SetRequest makes this a write command carrying the values built above.
            string result = xml.ToFullXmlString(XmlCommandType.SetRequest);
            return result;
        }

        /// <summary>
        /// Writes mode and level for the groups referenced from RefSystem.Settings as a single list
        /// message, again only when Diff reports a change.
        /// </summary>
        public string CreateSetXml_SensibleControlList()
        {
            if (!this.Available_SensibleControl)
            {
                return null;
            }
            if (Diff.SensibleControlList.Same)
            {
                return null;
            }

            // パラメータに差分がある場合、取得XMLを作成
            var xml = new XMLParser_SensibleControl(this.Model_xml, this.Version_xml);
            xml.AddData_SensibleControlList(this.CreateXmlData_SensibleControlList());
            string result = xml.ToFullXmlString(XmlCommandType.SetRequest);
            return result;
        }

        /// <summary>
        /// Returns an empty list rather than null when there is nothing to send, so callers can
        /// always enumerate the result.
        /// </summary>
        public IEnumerable<string> CreateSetXml_SensibleTempInceptList()
        {
            List<string> xmlList = new List<string>();
            if (!this.Available_SensibleControl)
            {
                return xmlList;
            }
            if (Diff.SensibleTempInceptList.Same)
            {
                return xmlList;
            }

            // パラメータに差分がある場合、取得XMLを作成
            var data = this.CreateXmlData_SensibleTempInceptList(true);
            // The per-address entries are split by divide using LISTNUM_MAX_SensibleList, and each
            // part becomes its own SetRequest, returned in the order divide yields them.
            var dividedList = this.divide(data, this.LISTNUM_MAX_SensibleList);
            foreach (var list in dividedList)
            {
                var xml = new XMLParser_SensibleControl(this.Model_xml, this.Version_xml);
                xml.AddData_SensibleTempInceptLists(list);
                xmlList.Add(xml.ToFullXmlString(XmlCommandType.SetRequest));
            }
            return xmlList;
        }

        /// <summary>
        /// The temperature exclude list is written as one message holding all addresses, unlike the
        /// include list, which is split.
        /// </summary>
        public string CreateSetXml_SensibleTempExceptList()
        {
            if (!this.Available_SensibleControl)
            {
                return null;
            }
            if (Diff.SensibleTempExceptList.Same)
            {
                return null;
            }

            // パラメータに差分がある場合、取得XMLを作成
            var xml = new XMLParser_SensibleControl(this.Model_xml, this.Version_xml);
            // When SetTargetAdrs is NoSet the helper returns no entries, and the message is built
            // with no list data.
            xml.AddData_SensibleTempExceptLists(this.CreateXmlData_SensibleTempExceptList(true));
            string result = xml.ToFullXmlString(XmlCommandType.SetRequest);
            return result;
        }

        /// <summary>
        /// Follows the temperature include pattern: an empty list when nothing is to be sent,
        /// otherwise one SetRequest per divided part.
        /// </summary>
        public IEnumerable<string> CreateSetXml_SensibleHumidInceptList()
        {
            List<string> xmlList = new List<string>();
            if (!this.Available_SensibleControl)
            {
                return xmlList;
            }
            if (Diff.SensibleHumidInceptList.Same)
            {
                return xmlList;
            }

            // パラメータに差分がある場合、取得XMLを作成
            var data = this.CreateXmlData_SensibleHumidInceptList(true);
            var dividedList = this.divide(data, this.LISTNUM_MAX_SensibleList);
            foreach (var list in dividedList)
            {
                var xml = new XMLParser_SensibleControl(this.Model_xml, this.Version_xml);
                xml.AddData_SensibleHumidInceptLists(list);
                xmlList.Add(xml.ToFullXmlString(XmlCommandType.SetRequest));
            }
            return xmlList;
        }

        /// <summary>
        /// Written as a single message, like the temperature exclude list.
        /// </summary>
        public string CreateSetXml_SensibleHumidExceptList()
        {
            if (!this.Available_SensibleControl)
            {
                return null;
            }
            if (Diff.SensibleHumidExceptList.Same)
            {
                return null;
            }

            // パラメータに差分がある場合、取得XMLを作成
            var xml = new XMLParser_SensibleControl(this.Model_xml, this.Version_xml);
            xml.AddData_SensibleHumidExceptLists(this.CreateXmlData_SensibleHumidExceptList(true));
            string result = xml.ToFullXmlString(XmlCommandType.SetRequest);
            return result;
        }

        /// <summary>
        /// Split like the include lists; only HumidOutAdrs values from 101 to 200 end up in these
        /// messages.
        /// </summary>
        public IEnumerable<string> CreateSetXml_SensibleHumidRcList()
        {
            List<string> xmlList = new List<string>();
            if (!this.Available_SensibleControl)
            {
                return xmlList;
            }
            if (Diff.SensibleHumidRcList.Same)
            {
                return xmlList;
            }

            // パラメータに差分がある場合、取得XMLを作成
            var data = this.CreateXmlData_SensibleHumidRcList(true);
            var dividedList = this.divide(data, this.LISTNUM_MAX_SensibleList);
            foreach (var list in dividedList)
            {
                var xml = new XMLParser_SensibleControl(this.Model_xml, this.Version_xml);
                xml.AddData_SensibleHumidRcLists(list);
                xmlList.Add(xml.ToFullXmlString(XmlCommandType.SetRequest));
            }
            return xmlList;
        }

        #endregion

        #region XMLに書き込むためのデータを作成

        /// <summary>
        /// Builds one entry per address 51 to 100. With isSendXML true every address is included;
        /// with false, only addresses found in RefSystem. For example, with isSendXML true an
        /// address 53 missing from RefSystem still gets TempDiff 1, HumidDiff 5 and SetHumidRC 60;
        /// with false it is skipped.
        /// </summary>
        internal IEnumerable<XmlData_SensibleControl> CreateXmlData_SensibleControl(bool isSendXML)
        {
            var datas = new List<XmlData_SensibleControl>();

            for (int i = 51; i <= 100; i++)
            {
                var adrsNoItem = this.RefSystem.Get(i);
                if (adrsNoItem == null && isSendXML == false)
                {
                    continue;
                }
                var adrsData = new XmlData_SensibleControl(i);
                // Defaults are written first, so an address with no RefSystem entry or no
                // SensibleCtrl group keeps them.
                adrsData.TempDiff = (double)1;
                adrsData.HumidDiff = 5;
                adrsData.SetHumidRC = 60;
                if (adrsNoItem != null)
                {
                    var item = this.SensibleCtrl.Get(i);
                    if (item != null)
                    {
                        // The stored decimal TempDiff is cast to double, the type the parser data
                        // uses.
                        adrsData.TempDiff = (double)item.TempDiff;
                        adrsData.HumidDiff = item.HumidDiff;
                        adrsData.SetHumidRC = item.HumidRC;
                    }
                }
                datas.Add(adrsData);
            }
            return datas;
        }

        /// <summary>
        /// Groups are found through each setting's ParentUnit address; a setting whose parent has
        /// no SensibleCtrl group is skipped, and settings sharing one parent address each add a
        /// record for that group.
        /// </summary>
        internal XmlData_SensibleControlList CreateXmlData_SensibleControlList()
        {
            var adrsData = new XmlData_SensibleControlList();
            foreach (var item in this.RefSystem.Settings)
            {
                // 設定値アドレスを取得
                var defItem = this.SensibleCtrl.Get(item.ParentUnit.Address);
                if (defItem == null)
                {
                    continue;
                }
                // The converters map IsActive and CtrlLevel back to parser values, the reverse of
                // the conversion in LoadXml_SensibleControlList.
                var mode = Converter.SensibleModeConverter.toParser(defItem.IsActive);
                var level = Converter.SensibleLevelConverter.toParser(defItem.CtrlLevel);
                // Each record is keyed by the group's OCAdrsNo, not by the parent address used for
                // the lookup.
                var adrsRecode = new XmlData_SensibleControlRecord(defItem.OCAdrsNo, mode, level);
                adrsData.AddRecord(adrsRecode);
            }
            return adrsData;
        }

        /// <summary>
        /// Returns no entries while SetTargetAdrs is NoSet. Otherwise it builds one entry per
        /// address 51 to 100 (all of them with isSendXML true, only RefSystem ones with false) and
        /// fills each from TempOutAdrs.
        /// </summary>
        internal IEnumerable<XmlData_SensibleTempInceptList> CreateXmlData_SensibleTempInceptList(bool isSendXML)
        {
            var datas = new List<XmlData_SensibleTempInceptList>();
            if (this.SensibleCtrl.SetTargetAdrs == SensibleCtrlSetting.SetTargetAdrsList.NoSet)
            {
                return datas;
            }

            for (int i = 51; i <= 100; i++)
            {
                var adrsNoItem = this.RefSystem.Get(i);
                if (adrsNoItem == null && isSendXML == false)
                {
                    continue;
                }
                var adrsData = new XmlData_SensibleTempInceptList(i);
                // The entry is added before its records, so an address without RefSystem data or a
                // group still appears as an empty entry; the continue below skips only the record
                // loop.
                datas.Add(adrsData);

                if (adrsNoItem != null)
                {
                    var item = this.SensibleCtrl.Get(i);
                    if (item == null)
                    {
                        continue;
                    }
                    foreach (int rcAdrs in item.TempOutAdrs)
                    {
                        var recode = new XmlData_SensibleTempInceptRecord(rcAdrs);
                        adrsData.AddRecord(recode);
                    }
                }
            }
            return datas;
        }

        /// <summary>
        /// Same shape as the temperature include helper, filled from TempExcAdrs.
        /// </summary>
        internal IEnumerable<XmlData_SensibleTempExceptList> CreateXmlData_SensibleTempExceptList(bool isSendXML)
        {
            var datas = new List<XmlData_SensibleTempExceptList>();
            if (this.SensibleCtrl.SetTargetAdrs == SensibleCtrlSetting.SetTargetAdrsList.NoSet)
            {
                return datas;
            }

            for (int i = 51; i <= 100; i++)
            {
                var adrsNoItem = this.RefSystem.Get(i);
                if (adrsNoItem == null && isSendXML == false)
                {
                    continue;
                }
                var adrsData = new XmlData_SensibleTempExceptList(i);
                datas.Add(adrsData);

                if (adrsNoItem != null)
                {
                    var item = this.SensibleCtrl.Get(i);
                    if (item == null)
                    {
                        continue;
                    }
                    foreach (int rcAdrs in item.TempExcAdrs)
                    {
                        var recode = new XmlData_SensibleTempExceptRecord(rcAdrs);
                        adrsData.AddRecord(recode);
                    }
                }
            }
            return datas;
        }

        /// <summary>
        /// Same shape, reading HumidOutAdrs but keeping only IC addresses, because that collection
        /// also holds RC addresses.
        /// </summary>
        internal IEnumerable<XmlData_SensibleHumidInceptList> CreateXmlData_SensibleHumidInceptList(bool isSendXML)
        {
            var datas = new List<XmlData_SensibleHumidInceptList>();
            if (this.SensibleCtrl.SetTargetAdrs == SensibleCtrlSetting.SetTargetAdrsList.NoSet)
            {
                return datas;
            }

            for (int i = 51; i <= 100; i++)
            {
                var adrsNoItem = this.RefSystem.Get(i);
                if (adrsNoItem == null && isSendXML == false)
                {
                    continue;
                }
                var adrsData = new XmlData_SensibleHumidInceptList(i);
                datas.Add(adrsData);

                if (adrsNoItem != null)
                {
                    var item = this.SensibleCtrl.Get(i);
                    if (item == null)
                    {
                        continue;
                    }
                    // For example, HumidOutAdrs holding 3 and 105 gives one record for 3 here,
                    // while 105 goes only into the RC list.
                    foreach (int icAdrs in item.HumidOutAdrs.Where(adr => 1 <= adr && adr <= 50))
                    {
                        var recode = new XmlData_SensibleHumidInceptRecord(icAdrs);
                        adrsData.AddRecord(recode);
                    }
                }
            }
            return datas;
        }

        /// <summary>
        /// Same shape as the temperature exclude helper, filled from HumidExcAdrs with no range
        /// filter.
        /// </summary>
        internal IEnumerable<XmlData_SensibleHumidExceptList> CreateXmlData_SensibleHumidExceptList(bool isSendXML)
        {
            var datas = new List<XmlData_SensibleHumidExceptList>();
            if (this.SensibleCtrl.SetTargetAdrs == SensibleCtrlSetting.SetTargetAdrsList.NoSet)
            {
                return datas;
            }

            for (int i = 51; i <= 100; i++)
            {
                var adrsNoItem = this.RefSystem.Get(i);
                if (adrsNoItem == null && isSendXML == false)
                {
                    continue;
                }
                var adrsData = new XmlData_SensibleHumidExceptList(i);
                datas.Add(adrsData);

                if (adrsNoItem != null)
                {
                    var item = this.SensibleCtrl.Get(i);
                    if (item == null)
                    {
                        continue;
                    }
                    foreach (int icAdrs in item.HumidExcAdrs)
                    {
                        var recode = new XmlData_SensibleHumidExceptRecord(icAdrs);
                        adrsData.AddRecord(recode);
                    }
                }
            }
            return datas;
        }

        /// <summary>
        /// RC counterpart of the humidity include helper, drawing from the same HumidOutAdrs
        /// collection.
        /// </summary>
        internal IEnumerable<XmlData_SensibleHumidRcList> CreateXmlData_SensibleHumidRcList(bool isSendXML)
        {
            var datas = new List<XmlData_SensibleHumidRcList>();
            if (this.SensibleCtrl.SetTargetAdrs == SensibleCtrlSetting.SetTargetAdrsList.NoSet)
            {
                return datas;
            }

            for (int i = 51; i <= 100; i++)
            {
                var adrsNoItem = this.RefSystem.Get(i);
                if (adrsNoItem == null && isSendXML == false)
                {
                    continue;
                }
                var adrsData = new XmlData_SensibleHumidRcList(i);
                datas.Add(adrsData);

                if (adrsNoItem != null)
                {
                    var item = this.SensibleCtrl.Get(i);
                    if (item == null)
                    {
                        continue;
                    }
                    // Keeps only 101 to 200; with HumidOutAdrs holding 3 and 105, only 105 becomes
                    // a record here.
                    foreach (int rcAdrs in item.HumidOutAdrs.Where(adr => 101 <= adr && adr <= 200))
                    {
                        var recode = new XmlData_SensibleHumidRcRecord(rcAdrs);
                        adrsData.AddRecord(recode);
                    }
                }
            }
            return datas;
        }

        #endregion

        #region 自動切換え設定

        /// <summary>
        /// 自動切換え送信可能フラグ
        /// </summary>
        public bool Available_Send_AutoChangeOver
        {
            // Auto changeover requests are allowed only when M-NET is in use and AutoChangeOver
            // reports IsUpdate.
            get
            {
                return this.UseMnet
                    && this.AutoChangeOver.IsUpdate;
            }
        }

        /// <summary>
        /// エアコンM-NET室内機子機アドレス取得要求XMLの作成
        /// </summary>
        /// <returns>室内機子機アドレス取得要求XML</returns>
        public string CreateGetXml_MnetIndoorAddress()
        {
            // Adds only the auto changeover gate; the request itself comes from
            // CreateGetXml_MnetIndoorModel.
            if (!this.Available_Send_AutoChangeOver)
            {
                return null;
            }
            return this.CreateGetXml_MnetIndoorModel();
        }

        /// <summary>
        /// 室内機容量の取得
        /// </summary>
        /// <param name="targetAdrs">アドレス</param>
        /// <returns></returns>
        public string CreateGetXml_MnetIndoorCapacity(IEnumerable<int> targetAdrs)
        {
            // Requests the capacity code for every given address in one message; an empty
            // targetAdrs yields a request with no address entries.
            if (!this.Available_Send_AutoChangeOver)
            {
                return null;
            }
            var xml = new XMLParser_Mnet(this.Model_xml, this.Version_xml);
            foreach (int adrs in targetAdrs)
            {
                var subData = new XmlData_MnetAddress(adrs);
                subData.AddMonitorValue(XmlData_MnetAddress.MonitorValue.CapacityCode);
                xml.AddData_MnetAddress(subData);
            }
            string result = xml.ToFullXmlString(XmlCommandType.GetRequest);
            return result;
        }

        // グループ一覧取得
        public string CreateGetXml_MnetGroup(Dictionary<int, int> targetGroup)
        {
            // Only the dictionary keys are used, as group numbers; the values are ignored here.
            // Each group asks for AutoModeSWEx.
            if (!this.Available_Send_AutoChangeOver)
            {
                return null;
            }

            var xml = new XMLParser_Mnet(this.Model_xml, this.Version_xml);
            foreach (int group in targetGroup.Keys)
            {
                var xmlData = new XmlData_MnetGroup(group);
                xmlData.AddMonitorValue(XmlData_MnetGroup.MonitorValue.AutoModeSWEx);
                xml.AddData_MnetGroup(xmlData);
            }
            string result = xml.ToFullXmlString(XmlCommandType.GetRequest);
            return result;
        }

        // 自動切換え一覧取得(応答XMLないで、空調管理と自動切換えの機器を分類)
        public string CreateGetXml_ChangeoverList()
        {
            // Gated by UseMnet alone, not by AutoChangeOver.IsUpdate, so this list can be
            // requested while the other auto changeover reads return null.
            if (!this.UseMnet)
            {
                return null;
            }

            var xml = new XMLParser_AutoChangeover(this.Model_xml, this.Version_xml);
            var xmlData = new XmlData_ChangeoverList();
            xml.AddData_ChangeoverList(xmlData);
            string result = xml.ToFullXmlString(XmlCommandType.GetRequest);
            return result;
        }

        #endregion
    }
}
