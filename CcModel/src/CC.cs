/*
 * Builds GET request XML strings for the central controller's data categories and folds received
 * XML back into the controller model. Each request builder checks a capability or usage flag first
 * and returns null when the request does not apply. Otherwise it fills a category-specific parser
 * with empty request items and serializes it as a GetRequest, using this controller's Model_xml
 * and Version_xml. Each loader parses the received string, stores the raw text and parsed data
 * under RecvXml, and then updates model fields, mostly one field per try/catch so that a failed
 * conversion leaves only that field at its old value. The group loaders depend on call order.
 * LoadXml_MnetGroupList rebuilds the groups, and the DDC, view and M-NET list loaders only update
 * groups that already exist.
 */
using System;
using System.Collections.Generic;
using System.Linq;


using XmlParser;
using XmlParser.XML_SystemData;
using XmlParser.XML_GuiData;
using XmlParser.XML_ScheduleControl;
using XmlParser.XML_ControlGroup;
using XmlParser.XML_Unit;
using XmlParser.XML_Mnet;
using XmlParser.XML_FunctionControl;
using XmlParser.XML_Apportion;
using XmlParser.XML_AccountMaster;
using XmlParser.XML_EneBlock;
using XmlParser.XML_Account;

namespace CcModel
{
	/// <summary>
	/// 集中コントローラのクラス
	/// </summary>
	public abstract partial class CC : IComparable<CC>, IGetCurrentInstance<CC>
	{
		#region 送信XML作成

		/// <summary>
		/// EneBlockListのGetXMLを作成する
		/// </summary>
		/// <returns></returns>
		public String CreateGetXml_EneBlockList()
		{
			// Returns null rather than an empty request when the controller lacks the EneBlock
			// capability, so callers must treat null as "skip this request".
			if(!this.Available_EneBlock)
				return null;

			// A single empty EneBlockList item is enough to ask for the whole list, and it is
			// serialized with the controller's model and version strings.
			XmlParser.XML_EneBlock.XMLParser_EneBlock xml = new XmlParser.XML_EneBlock.XMLParser_EneBlock(this.Model_xml, this.Version_xml);
			xml.AddData_EneBlockList(new XmlParser.XML_EneBlock.XmlData_EneBlockList());
			return xml.ToFullXmlString(XmlCommandType.GetRequest);
		}

		/// <summary>
		/// ApportionのGetXMLを作成する
		/// </summary>
		/// <returns></returns>
		public String CreateGetXml_Apportion()
		{
			// Apportion data is requested only when apportioning is in use. Otherwise the method
			// returns null.
			if(!this.UseApportion)
				return null;

			XmlParser.XML_Apportion.XMLParser_Apportion xml = new XMLParser_Apportion(this.Model_xml, this.Version_xml);
			// Each AddMonitorValue call names one apportion setting to read back. The reply
			// carries only the items added here.
			XmlParser.XML_Apportion.XmlData_Apportion apportion = new XmlParser.XML_Apportion.XmlData_Apportion();
			apportion.AddMonitorValue(XmlData_Apportion.MonitorValue.MeterConnection);
			apportion.AddMonitorValue(XmlData_Apportion.MonitorValue.ACtrlPowerType);
			apportion.AddMonitorValue(XmlData_Apportion.MonitorValue.OcMode);
			apportion.AddMonitorValue(XmlData_Apportion.MonitorValue.AocMode);
			apportion.AddMonitorValue(XmlData_Apportion.MonitorValue.OcStandbyMode);
			apportion.AddMonitorValue(XmlData_Apportion.MonitorValue.IcMode);
			apportion.AddMonitorValue(XmlData_Apportion.MonitorValue.IcStandbyMode);
			// The two meter-warning items are requested only from tool version 1.1 upward. With
			// 1.0 the request carries seven items, and with 1.1 or higher it carries nine.
			if(this.ISToolVersion_xml >= 1.1)
			{
				apportion.AddMonitorValue(XmlData_Apportion.MonitorValue.WarnMeterCount);
				apportion.AddMonitorValue(XmlData_Apportion.MonitorValue.WarnMeterCountDayNum);
			}
			xml.SetData_Apportion(apportion);
			return xml.ToFullXmlString(XmlCommandType.GetRequest);
		}

		/// <summary>
		/// ApportionRefSystemListのGetXMLを作成する
		/// </summary>
		/// <returns></returns>
		public String CreateGetXml_ApportionRefSystemList()
		{
			// EW50 controllers are asked for the plain RefSystemList instead. That request is
			// gated by UseMnet rather than by Available_ApportionRefSystemList, so this method can
			// return null for EW50 on that flag alone.
			if(this.Kind == CcKind.EW50)
				return this.CreateGetXml_RefSystemList();

			if(!this.Available_ApportionRefSystemList)
				return null;

			XmlParser.XML_Apportion.XMLParser_Apportion xml = new XMLParser_Apportion(this.Model_xml, this.Version_xml);
			// Adds one request item per sub-number from GetAeSubNoRange, all in one request
			// string, unlike the model-name list, which sends one string per sub-number.
			foreach(int aeSubNo in XmlData_ApportionRefSystemList.GetAeSubNoRange())
				xml.AddData_ApportionRefSystemList(new XmlData_ApportionRefSystemList(aeSubNo));
			return xml.ToFullXmlString(XmlCommandType.GetRequest);
		}

		/// <summary>
		/// OcApportionDataListのGETXMLを作成する
		/// </summary>
		/// <returns></returns>
		public String CreateGetXml_OcApportionDataList()
		{
			// The outdoor-unit apportion data is gated by the same UseApportion flag as the other
			// apportion requests.
			if(!this.UseApportion)
				return null;

			XmlParser.XML_Apportion.XMLParser_Apportion xml = new XMLParser_Apportion(this.Model_xml, this.Version_xml);
			// Adds one OcApportionDataList item per sub-number in the parser-supplied range, so
			// the single reply covers every sub-number.
			foreach(int aeSubNo in XmlData_OcApportionDataList.GetAeSubNoRange())
				xml.AddData_OcApportionDataList(new XmlData_OcApportionDataList(aeSubNo));
			return xml.ToFullXmlString(XmlCommandType.GetRequest);
		}

		/// <summary>
		/// IcApportionDataListのGETXMLを作成する
		/// </summary>
		/// <returns></returns>
		public String CreateGetXml_IcApportionDataList()
		{
			// Returns null when apportioning is off, matching the outdoor-unit variant.
			if(!this.UseApportion)
				return null;

			XmlParser.XML_Apportion.XMLParser_Apportion xml = new XMLParser_Apportion(this.Model_xml, this.Version_xml);
			// Same per-sub-number pattern as the outdoor-unit data, using the indoor-unit list's
			// own sub-number range.
			foreach(int aeSubNo in XmlData_IcApportionDataList.GetAeSubNoRange())
				xml.AddData_IcApportionDataList(new XmlData_IcApportionDataList(aeSubNo));
			return xml.ToFullXmlString(XmlCommandType.GetRequest);
		}

		/// <summary>
		/// MeterOcConnectionListのGETXMLを作成する
		/// </summary>
		/// <returns></returns>
		public String CreateGetXml_MeterOcConnectionList()
		{
			// Meter-to-outdoor-unit connections are only meaningful with apportioning, so without
			// it no request is built.
			if(!this.UseApportion)
				return null;

			XmlParser.XML_Apportion.XMLParser_Apportion xml = new XMLParser_Apportion(this.Model_xml, this.Version_xml);
			// One empty list item requests the full connection list.
			xml.AddData_MeterOcConnectionList(new XmlData_MeterOcConnectionList());
			return xml.ToFullXmlString(XmlCommandType.GetRequest);
		}

		/// <summary>
		/// MeterIcConnectionListのGETXMLを作成する
		/// </summary>
		/// <returns></returns>
		public String CreateGetXml_MeterIcConnectionList()
		{
			// Indoor-unit meter connections follow the same UseApportion gate as the outdoor-unit
			// connections.
			if(!this.UseApportion)
				return null;

			XmlParser.XML_Apportion.XMLParser_Apportion xml = new XMLParser_Apportion(this.Model_xml, this.Version_xml);
			xml.AddData_MeterIcConnectionList(new XmlData_MeterIcConnectionList());
			return xml.ToFullXmlString(XmlCommandType.GetRequest);
		}

		/// <summary>
		/// WCoreSeasonのGETXMLを作成する
		/// </summary>
		/// <returns></returns>
		public String CreateGetXml_WCoreSeason()
		{
			// Core-season dates belong to the account master and are requested only when
			// apportioning is enabled.
			if(!this.UseApportion)
				return null;

			XmlParser.XML_AccountMaster.XMLParser_AccountMaster xml = new XMLParser_AccountMaster(this.Model_xml, this.Version_xml);
			// Requests the four start and end month/day values that bound the season.
			XmlParser.XML_AccountMaster.XmlData_AccountMaster accountmaster = new XmlParser.XML_AccountMaster.XmlData_AccountMaster();
			accountmaster.AddMonitorValue(XmlData_AccountMaster.MonitorValue.WCoreSeasonStartMonth);
			accountmaster.AddMonitorValue(XmlData_AccountMaster.MonitorValue.WCoreSeasonStartDay);
			accountmaster.AddMonitorValue(XmlData_AccountMaster.MonitorValue.WCoreSeasonEndMonth);
			accountmaster.AddMonitorValue(XmlData_AccountMaster.MonitorValue.WCoreSeasonEndDay);
			xml.SetData_AccountMaster(accountmaster);
			return xml.ToFullXmlString(XmlCommandType.GetRequest);
		}

		/// <summary>
		/// WCoreTimeMasterList11のGETXMLを作成する
		/// </summary>
		/// <returns></returns>
		public String CreateGetXml_WCoreTimeMasterList()
		{
			// Time masters exist only with apportioning, so null is returned otherwise.
			if(!this.UseApportion)
				return null;

			XmlParser.XML_AccountMaster.XMLParser_AccountMaster xml = new XMLParser_AccountMaster(this.Model_xml, this.Version_xml);
			// Builds the cross product of every season value with every W index value. With S
			// season values and W index values the request carries S×W items in one string.
			foreach(WCoreSeasonValues season in Enum.GetValues(typeof(WCoreSeasonValues)))
				foreach(WCoreWIndexValues wIndex in Enum.GetValues(typeof(WCoreWIndexValues)))
				{
					XmlData_WCoreTimeMasterList timeMaster = new XmlData_WCoreTimeMasterList(season, wIndex);
					xml.AddData_WCoreTimeMasterList(timeMaster);
				}
			return xml.ToFullXmlString(XmlCommandType.GetRequest);
		}

		/// <summary>
		/// YCoreDateListのGetXMLを作成する
		/// </summary>
		/// <returns></returns>
		public String CreateGetXml_YCoreDateList()
		{
			// Gated by UseApportion like the other account-master requests.
			if(!this.UseApportion)
				return null;

			XmlParser.XML_AccountMaster.XMLParser_AccountMaster xml = new XMLParser_AccountMaster(this.Model_xml, this.Version_xml);
			xml.AddData_YCoreDateList(new XmlData_YCoreDateList());
			return xml.ToFullXmlString(XmlCommandType.GetRequest);
		}

		/// <summary>
		/// YCoreTimeMasterListのGetXMLを作成する
		/// </summary>
		/// <returns></returns>
		public String CreateGetXml_YCoreTimeMasterList()
		{
			// Returns null when apportioning is not used.
			if(!this.UseApportion)
				return null;

			XmlParser.XML_AccountMaster.XMLParser_AccountMaster xml = new XMLParser_AccountMaster(this.Model_xml, this.Version_xml);
			// One time-master item is added per YPatternIndexValues member, so every pattern index
			// is read in a single request.
			foreach(YPatternIndexValues obj in Enum.GetValues(typeof(YPatternIndexValues)))
			{
				XmlData_YCoreTimeMasterList timeMaster = new XmlData_YCoreTimeMasterList(obj);
				xml.AddData_YCoreTimeMasterList(timeMaster);
			}
			return xml.ToFullXmlString(XmlCommandType.GetRequest);
		}

		/// <summary>
		/// AccountのGETXMLを作成する
		/// </summary>
		/// <returns></returns>
		public String CreateGetXml_Account()
		{
			// Unlike the other apportion requests, this one is also built for a sub-controller
			// whose main controller uses apportioning. It returns null only when both flags are
			// false.
			if(!this.UseApportion && !this.IsSubCcOfUseApportion)
				return null;

			XmlParser.XML_Account.XMLParser_Account xml = new XmlParser.XML_Account.XMLParser_Account(this.Model_xml, this.Version_xml);
			// Asks for the account day, hour and minute together.
			XmlParser.XML_Account.XmlData_Account account = new XmlParser.XML_Account.XmlData_Account();
			account.AddMonitorValue(XmlParser.XML_Account.XmlData_Account.MonitorValue.Day);
			account.AddMonitorValue(XmlParser.XML_Account.XmlData_Account.MonitorValue.Hour);
			account.AddMonitorValue(XmlParser.XML_Account.XmlData_Account.MonitorValue.Minute);
			xml.SetData_Account(account);
			return xml.ToFullXmlString(XmlCommandType.GetRequest);
		}

		/// <summary>
		/// AccountDayのGETXMLを作成する
		/// </summary>
		/// <returns></returns>
		public String CreateGetXml_AccountDay()
		{
			// Asks for the day value alone, and only for a controller that itself uses
			// apportioning, so IsSubCcOfUseApportion is not enough here.
			if(!this.UseApportion)
				return null;

			XmlParser.XML_Account.XMLParser_Account xml = new XmlParser.XML_Account.XMLParser_Account(this.Model_xml, this.Version_xml);
			XmlParser.XML_Account.XmlData_Account account = new XmlParser.XML_Account.XmlData_Account();
			account.AddMonitorValue(XmlParser.XML_Account.XmlData_Account.MonitorValue.Day);
			xml.SetData_Account(account);
			return xml.ToFullXmlString(XmlCommandType.GetRequest);
		}

		/// <summary>
		/// ModelNameListのGetXMLを作成する
		/// </summary>
		/// <returns></returns>
		public IEnumerable<String> CreateGetXml_ModelNameList()
		{
			// This builder returns an empty list rather than null when the capability is missing,
			// so callers can iterate the result without a null check.
			List<String> getXmlList = new List<String>();
			if(!this.Available_ModelName)
			{
				// 何もしない
			}
			else
			{
				// Creates a fresh parser per sub-number, so each sub-number gets its own complete
				// request string and the list holds one entry per value in the range.
				foreach(int subNo in XmlData_ModelNameList.GetAeSubNoRange())
				{
					XmlParser.XML_Unit.XMLParser_Unit xml = new XMLParser_Unit(this.Model_xml, this.Version_xml);
					xml.AddData_ModelNameList(new XmlData_ModelNameList(subNo));
					getXmlList.Add(xml.ToFullXmlString(XmlCommandType.GetRequest));
				}
			}
			return getXmlList;
		}

		/// <summary>
		/// RefSystemListのGetXMLを作成する
		/// </summary>
		/// <returns></returns>
		public String CreateGetXml_RefSystemList()
		{
			// RefSystemList is requested only when M-NET is used.
			// CreateGetXml_ApportionRefSystemList also routes EW50 controllers here.
			if(!this.UseMnet)
				return null;

			XmlParser.XML_Mnet.XMLParser_Mnet xml = new XMLParser_Mnet(this.Model_xml, this.Version_xml);
			xml.AddData_RefSystemList(new XmlData_RefSystemList());
			return xml.ToFullXmlString(XmlCommandType.GetRequest);
		}

		/// <summary>
		/// No flag is checked, so a FunctionList request is built for every controller.
		/// </summary>
		public String CreateGetXml_FunctionList()
		{

			XmlParser.XML_FunctionControl.XMLParser_FunctionControl xml = new XMLParser_FunctionControl(this.Model_xml, this.Version_xml);
			xml.AddData_FunctionList(new XmlData_FunctionList());
			return xml.ToFullXmlString(XmlCommandType.GetRequest);
		}

		#endregion
        #region 受信XMLをモデルにセットする

        //====================================================================================================

        /// <summary>
        /// パーサに受信XMLをロードして、各属性に受信文字列と
        /// モデルデータをセットする（MNET状態）
        /// </summary>
        /// <param name="xmlString">受信XML文字列</param>
        public CC.MnetStatusList LoadXml_MnetStatus(String xmlString)
        {
            // None is the fallback result when the status conversion throws. LoadXml is outside
            // the try, so an exception from parsing reaches the caller.
            CC.MnetStatusList status = CC.MnetStatusList.None;

            // SystemDataからMnet状態を取得する
            XMLParser_SystemData xml = new XMLParser_SystemData();
            // The parsed data is used only for its M-NET status. Nothing is stored in RecvXml or
            // the model.
            xml.LoadXml(xmlString);
            XmlData_SystemData data = xml.GetData_SystemData();

            // Mnet状態の変換
            try { status = Converter.MnetStatusConverter.toModel(data.MnetStatus); }
            catch(Exception) { }

            return status;
        }

        //====================================================================================================

        /// <summary>
        /// パーサに受信XMLをロードして、各属性に受信文字列と
        /// モデルデータをセットする
        /// </summary>
        /// <param name="xmlString">受信XML文字列</param>
        public void LoadXml_SystemData(String xmlString)
        {
            // SystemDataからモデルデータを取得する
            XMLParser_SystemData xml = new XMLParser_SystemData();
            // The raw string and parsed data are stored in RecvXml.BaseSystem before any model
            // field changes, so they are recorded even if every conversion below fails.
            xml.LoadXml(xmlString);
            XmlData_SystemData data = xml.GetData_SystemData();

            // 各属性にXMLをセットする
            this.RecvXml.BaseSystem.Set(xmlString, data);

            // 各属性にモデルをセットする
            // （各属性に変換ミスはないためExceptionキャッチでモデルに値をセット）
            try { this.SystemData.TimeMaster = Converter.TimeMasterConverter.toModel(data.TimeMaster); }
            catch(Exception) { }
            // Each field has its own try/catch. A conversion that throws keeps that field's
            // previous value and does not stop the fields after it.
            try { this.SystemData.HoldType = Converter.HoldTypeConverter.toModel(data.HoldType); }
            catch(Exception) { }
            try { this.SystemData.OldTypeMode = Converter.OldTypeModeConverter.toModel(data.OldTypeMode); }
            catch(Exception) { }
            try { this.SystemData.TempUnit = Converter.TempUnitConverter.toModel(data.TempUnit); }
            catch(Exception) { }
            try { this.SystemData.PressUnit = Converter.PressUnitConverter.toModel(data.PressUnit); }
            catch(Exception) { }
            try { this.SystemData.FilterSign = Converter.FilterSignConverter.toModel(data.FilterSign); }
            catch(Exception) { }
            try { this.SystemData.ShortName = Converter.ShortNameConverter.toModel(data.ShortName); }
            catch(Exception) { }
            try { this.SystemData.DecimalPoint = Converter.DecimalPointConverter.toModel(data.DecimalPoint); }
            catch(Exception) { }
            try { this.SystemData.CSVSeperater = Converter.CsvSeparatorConverter.toModel(data.CSVSeparator); }
            catch(Exception) { }
            try { this.SystemData.DateFormat = Converter.DateFormatConverter.toModel(data.DateFormat); }
            catch(Exception) { }
            try { this.SystemData.TimeFormat = Converter.TimeFormatConverter.toModel(data.TimeFormat); }
            catch(Exception) { }
            try { this.SystemData.RoomTemp = Converter.RoomTempConverter.toModel(data.RoomTemp); }
            catch(Exception) { }
            try { this.SystemData.Occupancy = Converter.OccupancyConverter.toModel(data.Occupancy); }
            catch(Exception) { }
            try { this.SystemData.Brightness = Converter.BrightnessConverter.toModel(data.Brightness); }
            catch(Exception) { }
            try { this.SystemData.RoomHumidity = Converter.RoomHumidityConverter.toModel(data.RoomHumidity); }
            catch(Exception) { }
            // Plain string fields are copied without a converter, but they are still wrapped so
            // that a throwing property read does not abort the rest.
            try { this.SystemData.Name = data.Name; }
            catch(Exception) { }
            try { this.SystemData.LocationID = data.LocationID; }
            catch(Exception) { }
            try { this.SystemData.Number = data.Number; }
            catch(Exception) { }
            try { this.SystemData.Version = data.Version; }
            catch(Exception) { }
            try { this.SystemData.VersionIF = data.VersionIF; }
            catch(Exception) { }
            try
            {
                // Address and channel share one try. If reading the channel throws, the address
                // has already been updated and the channel keeps its old value.
                this.OutTempUnit.Address = data.OutTempAdrs_Adrs;
                this.OutTempUnit.ChNo = data.OutTempAdrs_Ch;
            }
            catch(Exception) { }
            // The M-NET address is copied as received.
            try { this.SystemData.MnetAdrs = data.MnetAdrs; }
            catch(Exception) { }
            try { this.SystemData.Prohibit = Converter.ProhibitConverter.toModel(data.Prohibit); }
            catch(Exception) { }
            try
            {
                // The received external setting is filtered through precedence rules. Any rejected
                // value is replaced by the current model value, so the model keeps what it had.
                SystemData.ExternalList external = Converter.ExternalConverter.toModel(data.External);
                // 中継機機能が優先
                if(this.Country != CountryList.EU_RU)
				{
                    // Outside EU_RU the two external-input values are refused. For example,
                    // receiving External_Input_Stop while the model holds some other value leaves
                    // that other value in place.
                    if(external == SystemData.ExternalList.External_Input_Release
                    || external == SystemData.ExternalList.External_Input_Stop)
                        external = this.SystemData.External;
				}
				// AE50/200/EW50が優先
				if(!this.IsAE200 && external == SystemData.ExternalList.Alarm)
                    external = this.SystemData.External;
                // Version1.55以上が優先
                if(external == SystemData.ExternalList.LowTempStop)
                    external = this.Available_SystemData_External_LowTempStop ? external : this.SystemData.External;
                // Writes back either the received value or, when a rule refused it, the unchanged
                // current value. An Alarm on a controller that is not AE200 is also refused, and
                // LowTempStop is kept only when Available_SystemData_External_LowTempStop is true.
                this.SystemData.External = external;
            }
            catch(Exception) { }
            // Without the ExOutput capability the field is not touched at all, even if the
            // received XML carries a value.
            if(this.Available_ExOutput)
            {
                try { this.SystemData.ExOutput = Converter.ExOutputConverter.toModel(data.ExOutput); }
                catch(Exception) { }
            }
        }

        //====================================================================================================

        /// <summary>
        /// パーサに受信XMLをロードして、各属性に受信文字列と
        /// モデルデータをセットする
        /// </summary>
        /// <param name="xmlString">受信XML文字列</param>
        public void LoadXml_GuiData(String xmlString)
        {
            // GuiDataからモデルデータを取得する
            XMLParser_GuiData xml = new XMLParser_GuiData();
            // Stores the raw string and parsed data in RecvXml.GuiData first. Only the LCD
            // room-temperature setting is then converted into the model.
            xml.LoadXml(xmlString);
            XmlData_GuiData data = xml.GetData_GuiData();
            // 各属性にXMLをセットする
            this.RecvXml.GuiData.Set(xmlString, data);
            // 各属性にモデルをセットする
            // （各属性に変換ミスはないためExceptionキャッチでモデルに値をセット）
            try { this.GuiData.RoomTemp =
                Converter.RoomTempLCDConverter.toModel(data.RoomTemp); }
            catch (Exception) { }
        }
        //====================================================================================================

        /// <summary>
        /// パーサに受信XMLをロードして、各属性に受信文字列と
        /// モデルデータをセットする
        /// </summary>
        /// <param name="xmlString">受信XML文字列</param>
        public void LoadXml_ScheduleControl(String xmlString)
        {
            // SystemDataからモデルデータを取得する
            XMLParser_ScheduleControl xml = new XMLParser_ScheduleControl();
            xml.LoadXml(xmlString);
            // The parser method name is used exactly as the parser defines it.
            XmlData_ScheduleControl data = xml.GetData_ShceduleControl();

            // 各属性にXMLをセットする
            this.RecvXml.SeasonType.Set(xmlString, data);

            // 各属性にモデルをセットする
            // （各属性に変換ミスはないためExceptionキャッチでモデルに値をセット）
            try { this.ScheduleControl.SeasonType =
                Converter.SeasonTypeConverter.toModel(data.SeasonType); }
            catch (Exception) { }
        }

        //====================================================================================================

        /// <summary>
        /// パーサに受信XMLをロードして、各属性に受信文字列と
        /// モデルデータをセットする
        /// </summary>
        /// <param name="xmlString">受信XML文字列</param>
        public void LoadXml_McList(String xmlString)
        {
            // UnitListからモデルデータを取得する
            XMLParser_ControlGroup xmlParser = new XMLParser_ControlGroup();
            // Loads the received list and records it in RecvXml.McList before the model is
            // changed.
            xmlParser.LoadXml(xmlString);
            IEnumerable<XmlData_McList> mcListData = xmlParser.GetData_McList();

            // 各属性にXMLをセットする
            this.RecvXml.McList.Set(xmlString, mcListData);

            // 各属性にモデルをセットする
            // （各属性に変換ミスはないためExceptionキャッチでモデルに値をセット）
            Units.RemoveWhere(u => u is MC);

            // All MC units were removed just above, so an empty reply leaves the model with no MC
            // units at all.
            if(mcListData.Count() == 0)
                return;
            // Only the first list in the reply is read. Any further lists are ignored.
            foreach(XmlData_McRecord mcRecordData in mcListData.First().Records)
            {
                // Records whose address or model cannot be read or converted are skipped instead
                // of aborting the whole list.
                Type unitType;
                try
                {
                    // The address is read inside the try only so that an unreadable address also
                    // skips the record.
                    int adrs = mcRecordData.Address;
                    unitType = Converter.McModelConverter.toModel(mcRecordData.Model);
                }
                catch(Exception)
                {
                    continue;
                }

                // Checks for any unit at the address, not only MC units. An address already held
                // by another unit type is left as it is, and when two records share an address the
                // first one wins.
                if(!Units.Contains(u => u.Address == mcRecordData.Address))
                    Units.Add(unitType, mcRecordData.Address);
            }
        }

        //====================================================================================================

        /// <summary>
        /// パーサに受信XMLをロードして、各属性に受信文字列と
        /// モデルデータをセットする
        /// </summary>
        /// <param name="xmlString">受信XML文字列</param>
        public void LoadXml_MnetGroupList(String xmlString)
        {
            // MnetGroupListからモデルデータを取得する
            XMLParser_ControlGroup xmlParser = new XMLParser_ControlGroup();
            // Stores the raw string both through Set and in MnetGroupList_xml before the model is
            // rebuilt.
            xmlParser.LoadXml(xmlString);
            IEnumerable<XmlData_MnetGroupList> mnetGroupListData = xmlParser.GetData_MnetGroupList();

            // 各属性にXMLをセットする
            this.RecvXml.MnetGroupList.Set(xmlString, mnetGroupListData);
            // All group settings are cleared before rebuilding. If the reply is empty the method
            // returns with no groups, skipping the cleanup steps at the end.
            this.RecvXml.MnetGroupList_xml = xmlString;

            // 各属性にモデルをセットする
            // （各属性に変換ミスはないためExceptionキャッチでモデルに値をセット）
            this.Group.ClearAllSettings();

            if(mnetGroupListData.Count() == 0)
                return;
            // Collects the group numbers of CHM records. Those groups are deleted after the loop
            // rather than built.
            List<int> chm = new List<int>();
            foreach(XmlData_MnetGroupRecord mnetRecordData in mnetGroupListData.First().Records)
            {
                // contact stays 0 except for DC records, and isEOA stays false except for IC
                // records in NA.
                int groupNo, adrs, contact = 0;
                Type unitType;
                bool isEOA = false;
                try
                {
                    groupNo = mnetRecordData.Group;
                    adrs = mnetRecordData.Address;
                    // The unit type comes from the model and submodel pair. If it maps to nothing,
                    // the null check below skips the record.
                    unitType = Converter.GroupModelConverter.toModel(mnetRecordData.Model, mnetRecordData.SubModel);

                    // The EOA flag is taken from the submodel only for IC records in the NA
                    // region.
                    if(unitType == typeof(IC) && Country == CountryList.NA)
                        isEOA = Converter.GroupModelConverter.IsEOA(mnetRecordData.SubModel);

                    // Outside EU_RU a CH record is treated as CHE, so later CH/CHE rules and the
                    // Available_CHE check see the converted type.
                    if(unitType == typeof(CH) && Country != CountryList.EU_RU)
                        unitType = typeof(CHE);

                    // Only DC records carry a contact number. It selects which contact of the DC
                    // unit joins the group.
                    if(unitType == typeof(DC))
                        contact = mnetRecordData.Contact;
                }
                catch(Exception)
                {
                    // A record that throws during reading or conversion is dropped, and the loop
                    // moves to the next record.
                    continue;
                }

                // 示された機器名称が合致しない場合
                if(unitType == null)
                    continue;

                // グループに追加
                // 室内機はInddorUnit
                if(Unit.IsIndoorAddress(adrs) && !typeof(IndoorUnit).IsAssignableFrom(unitType))
                    continue;
                // 室外機はOtdoorUnit
                if(Unit.IsOutdoorAddress(adrs))
                    continue;
                // ロスナイはRCUnit
                if(Unit.IsRcAddress(adrs) && !typeof(RCUnit).IsAssignableFrom(unitType))
                    continue;
                // A record at an SC address is kept only if its type is an SCUnit, or if it is an
                // AHC at an AHC address. Outdoor addresses are always skipped, and indoor and RC
                // addresses need a matching base type.
                if(Unit.IsScAddress(adrs) && !(typeof(SCUnit).IsAssignableFrom(unitType) ||
                                              (Unit.IsAHCAddress(adrs) && typeof(AHC).IsAssignableFrom(unitType))))
                    continue;

                // In EU_RU, BU and WH records are kept but as Unknown, and AHC records are
                // dropped.
                if(this.Country == CountryList.EU_RU)
                {
                    if(unitType.Equals(typeof(BU)) || unitType.Equals(typeof(WH)))
                        unitType = typeof(Unknown);
                    else if(unitType.Equals(typeof(AHC)))
                        continue;
                }

                // iTC-SCの外部機器新_グループモデル情報取得用
                if(!Available_CHE && unitType.Equals(typeof(CHE)))
                    unitType = typeof(Unknown);

                // 0、65、127の数値でグループ削除
                if(unitType.Equals(typeof(CHM)))
                {
                    // The group number is noted, and the CHM record itself is never added as a
                    // unit or group member.
                    chm.Add(groupNo);
                    continue;
                }

                // Looks up any existing unit at the address. When none exists, a unit of the
                // converted type is created below.
                Unit unit = this.Units[adrs];
                if(unit != null)
                {
                    // An existing unit of a different type is not replaced. The record is skipped
                    // and the existing unit keeps its type.
                    if(unit.GetType() != unitType)
                        continue;
                    if(unitType != typeof(DC))
                    {
                        // For a unit that is not a DC, a record repeating the unit's current group
                        // is a duplicate. Only SCUnit types may join a second, different group.
                        Group group = this.Group.FindUnitgroupByAddress(adrs);
                        if(group != null)
                        {
                            if(group.GroupNo == groupNo)
                                continue;
                            else
                            {
                                if(!typeof(SCUnit).IsAssignableFrom(unitType))
                                    continue;
                            }
                        }
                    }
                    else
                    {
                        // For a DC, membership is tracked per contact, so the record is skipped
                        // only if this address and contact pair is already in a group.
                        if(this.Group.FindDcgroupByContact(adrs, contact) != null)
                            continue;
                    }
                }
                else
                    unit = this.Units.Add(unitType, adrs);

                // Sets the EOA flag on every IC record that reaches this point, including existing
                // units, so the last accepted record for an address decides it.
                if(unit is IC)
                    ((IC)unit).IsEOA = isEOA;

                if(unitType != typeof(DC))
                {
                    this.Group.AddUnit(groupNo, unit);
                }
                else
                {
                    // Reuses the DC's contact object when it exists and creates it otherwise. The
                    // contact, not the unit, becomes the group member.
                    Contact contactClass = ((DC)unit).Contacts[contact];
                    if(contactClass == null)
                        contactClass = ((DC)unit).Contacts.Add(contact);
                    this.Group.AddContact(groupNo, contactClass);
                }
            }

            // iTC-SC用 0、65、127の数値でグループ削除
            foreach(int groupNo in chm.Distinct())
            {
                // Each CHM group number is removed once, even if several records named it.
                this.Group.Remove(groupNo);
            }
            
            // 室内機が無い場合回復しない為、削除を行う
            foreach(var ug in this.Group.UnitGroupSettings)
            {
                // This check runs before the CH/CHE stripping below, so a CH or CHE group is
                // judged on all of its units before the units outside the indoor range are
                // dropped.
                if(ug.Units.Count(u => Unit.IsIndoorAddress(u.Address)) == 0)
                    this.Group.Remove(ug.GroupNo);
                // iTC-SCの場合はCH/CHEグループに室内機以外の機器が存在すると回復しない為、削除を行う
                if(ug.GroupType == CcModel.Group.GroupTypeList.CH || ug.GroupType == CcModel.Group.GroupTypeList.CHE)
                {
                    // ToList takes a snapshot first, because DelGroupAdrs changes the same unit
                    // collection that is being filtered.
                    foreach(Unit u in ug.Units.Where(u => !Unit.IsIndoorAddress(u.Address)).ToList())
                        ug.DelGroupAdrs(u.Address);
                }
            }
            // iTC-SCの場合、AIC化されていない機器をAIC化する
            foreach(Unit u in this.Group.UnitGroupSettings.Where(g => g.GroupType == CcModel.Group.GroupTypeList.AIC).SelectMany(g => g.IndoorUnits))
            {
                // Each indoor unit in an AIC group is added as an AIC, or converted to one, and is
                // then registered in RefSystem.
                this.RefSystem.Add((AIC)this.Units.AddOrConvertTo(typeof(AIC), u.Address));
            }

            // Update runs only after every removal and conversion, so it sees the final group
            // structure. RemoveVacantUnits is the last step.
            this.Group.Update();

            RemoveVacantUnits();
        }

        //====================================================================================================

        /// <summary>
        /// パーサに受信XMLをロードして、各属性に受信文字列と
        /// モデルデータをセットする
        /// </summary>
        /// <param name="xmlString">受信XML文字列</param>
        public void LoadXml_DdcInfoList(String xmlString)
        {
            // MnetGroupListからモデルデータを取得する
            XMLParser_ControlGroup xmlParser = new XMLParser_ControlGroup();
            // Records the reply in RecvXml.DdcInfoList. The list does not create groups, so it
            // only affects DC groups that already exist, normally after LoadXml_MnetGroupList.
            xmlParser.LoadXml(xmlString);
            IEnumerable<XmlData_DdcInfoList> ddcInfoListData = xmlParser.GetData_DdcInfoList();

            // 各属性にXMLをセットする
            this.RecvXml.DdcInfoList.Set(xmlString, ddcInfoListData);

            // 各属性にモデルをセットする
            // （各属性に変換ミスはないためExceptionキャッチでモデルに値をセット）

            if(ddcInfoListData.Count() == 0)
                return;
            // Records are applied in reverse order, so when a group number appears twice, the
            // earlier record in the document is applied last and its values remain. For example,
            // records 1 and 3 for group 5 are processed as 3 then 1.
            foreach(XmlData_DdcInfoRecord ddcInfoRecordData in ddcInfoListData.First().Records.Reverse())
            {
                try
                {
                    // The as-cast yields null for groups that are not DcGroups, so records for
                    // other group types change nothing.
                    DcGroup grp = this.Group.Get(ddcInfoRecordData.Group) as DcGroup;
                    if(grp != null)
                    {
                        // If the view conversion throws after the operation conversion succeeded,
                        // the operation type is already updated and the view type keeps its old
                        // value.
                        grp.OperationType = Converter.DcOperationSwConverter.toModel(ddcInfoRecordData.OperationSW);
                        grp.ViewType = Converter.DcViewSwConverter.toModel(ddcInfoRecordData.ViewSW);
                    }
                }
                catch(Exception)
                {
                    continue;
                }
            }
        }

        //====================================================================================================

        /// <summary>
        /// パーサに受信XMLをロードして、各属性に受信文字列と
        /// モデルデータをセットする
        /// </summary>
        /// <param name="xmlString">受信XML文字列</param>
        public void LoadXml_ViewInfoList(String xmlString)
        {
            // MnetGroupListからモデルデータを取得する
            XMLParser_ControlGroup xmlParser = new XMLParser_ControlGroup();
            // Stores the raw reply both through Set and in ViewInfoList_xml before the icons are
            // applied.
            xmlParser.LoadXml(xmlString);
            IEnumerable<XmlData_ViewInfoList> viewInfoListData = xmlParser.GetData_ViewInfoList();

            // 各属性にXMLをセットする
            this.RecvXml.ViewInfoList.Set(xmlString, viewInfoListData);
            this.RecvXml.ViewInfoList_xml = xmlString;

            // 各属性にモデルをセットする
            // （各属性に変換ミスはないためExceptionキャッチでモデルに値をセット）

            if(viewInfoListData.Count() == 0)
                return;
            // Reverse order means that, for a duplicated group number, the icon from the earliest
            // record in the document is the one left.
            foreach(XmlData_ViewInfoRecord viewInfoRecordData in viewInfoListData.First().Records.Reverse())
            {
                try
                {
                    // Icons apply to any group type. A record whose group is absent or cannot be
                    // read leaves all groups unchanged.
                    Group grp = this.Group.Get(viewInfoRecordData.Group);
                    if(grp != null)
                    {
                        grp.Icon = viewInfoRecordData.Icon;
                    }
                }
                catch(Exception)
                {
                    continue;
                }
            }
        }

        //====================================================================================================

        /// <summary>
        /// パーサに受信XMLをロードして、各属性に受信文字列と
        /// モデルデータをセットする
        /// </summary>
        /// <param name="xmlString">受信XML文字列</param>
        public void LoadXml_MnetList(String xmlString)
        {
            // MnetGroupListからモデルデータを取得する
            XMLParser_ControlGroup xmlParser = new XMLParser_ControlGroup();
            // Stores the reply through Set and in MnetList_xml, then copies the web group names
            // onto groups that already exist.
            xmlParser.LoadXml(xmlString);
            IEnumerable<XmlData_MnetList> mnetListData = xmlParser.GetData_MnetList();

            // 各属性にXMLをセットする
            this.RecvXml.MnetList.Set(xmlString, mnetListData);
            this.RecvXml.MnetList_xml = xmlString;

            // 各属性にモデルをセットする
            // （各属性に変換ミスはないためExceptionキャッチでモデルに値をセット）
            if(mnetListData.Count() == 0)
                return;
            // As with the other per-group lists, reverse processing makes the first record for a
            // duplicated group number take effect.
            foreach(XmlData_MnetRecord mnetRecordData in mnetListData.First().Records.Reverse())
            {
                try
                {
                    Group grp = this.Group.Get(mnetRecordData.Group);
                    if(grp != null)
                    {
                        // GroupNameWeb becomes the group's name. Groups not listed keep their
                        // current names.
                        grp.GroupName = mnetRecordData.GroupNameWeb;
                    }
                }
                catch(Exception)
                {
                    continue;
                }
            }
        }

        #endregion
    }
}
