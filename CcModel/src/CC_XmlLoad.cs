/*
 * Turns XML strings received from the controller into the CC model. It covers meter-to-unit links
 * for charge apportioning, the weekly and yearly core time tables, the billing cutoff day, outdoor
 * unit model names, refrigerant systems and licenses. Each LoadXml method builds a parser, loads
 * the string and extracts typed data; most also store the raw string and parsed data in RecvXml
 * before applying records. A record is skipped silently when reading its fields throws, or when
 * its addresses do not resolve to a CC, meter channel or unit, so one bad record never aborts the
 * load. Meter and unit records name an AE sub number, so GetSystemCc may route them to a CC other
 * than this one.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using XmlParser.XML_Account;
using XmlParser.XML_AccountMaster;
using XmlParser.XML_Apportion;
using XmlParser.XML_FunctionControl;
using XmlParser.XML_Mnet;
using XmlParser.XML_ScheduleControl;
using XmlParser.XML_Unit;

namespace CcModel
{
	public abstract partial class CC
	{
		#region 電気料金計算指標情報
		/// <summary>
		/// Links a watt-hour meter channel to an outdoor-side unit in Charge.MeterConnection. An
		/// indoor-address unit is accepted only if its group is AIC. Any other unit must be the
		/// parent of its refrigerant system, and its HVRF status must match every unit already
		/// linked to the meter. For example, a meter already linked to an HVRF system rejects a
		/// non-HVRF parent unit.
		/// </summary>
		public void LoadXml_MeterOcConnectionList( string xmlString )
		{
			XMLParser_Apportion xparser = new XMLParser_Apportion();
			xparser.LoadXml( xmlString );
			IEnumerable<XmlData_MeterOcConnectionList> dataList = xparser.GetData_MeterOcConnectionList();
			RecvXml.MeterOcConnectionList.Set( xmlString, dataList );
			foreach( XmlData_MeterOcConnectionList data in dataList ) {
				foreach( XmlData_MeterOcConnectionRecord record in data.Records ) {
					int meterAeSubNo;
					int meterAddress;
					int meterChannelNo;
					int connectedUnitAeSubNo;
					int connectedUnitAddress;
					// Any exception while reading these fields drops only this record.
					try {
						meterAeSubNo = record.MeterAeSubNo;
						meterAddress = record.MeterAddress;
						meterChannelNo = record.MeterChannelNo;
						connectedUnitAeSubNo = record.ConnectedUnitAeSubNo;
						connectedUnitAddress = record.ConnectedUnitAddress;
					}
					catch( Exception ) {
						continue;
					}
					// The meter's CC and the connected unit's CC are resolved separately and can
					// be different controllers.
					CC cc1 = GetSystemCc( meterAeSubNo );
					if( cc1 == null ) {
						continue;
					}
					MCpCh mc = cc1.getMCpAsWhm( meterAddress, meterChannelNo );
					if( mc == null ) {
						continue;
					}
					CC cc2 = GetSystemCc( connectedUnitAeSubNo );
					if( cc2 == null ) {
						continue;
					}
					Unit unit = cc2.Units[connectedUnitAddress];
					if( unit == null ) {
						continue;
					}
					if( Unit.IsIndoorAddress( unit.Address ) ) {
						Group group = cc2.Group.FindUnitgroupByAddress( unit.Address );
						if( group == null ) {
							continue;
						}
						if( group.GroupType != CcModel.Group.GroupTypeList.AIC ) {
							continue;
						}
					}
					else {
						RefSystem refsystem = cc2.RefSystem.FindByUnitAddress( unit.Address );
						// Only the refrigerant system's parent unit may be linked; a unit in a
						// system headed by another address is skipped.
						if( refsystem == null || refsystem.ParentUnit.Address != unit.Address ) {
							continue;
						}
						WhmConnectionInfo info = Charge.MeterConnection.Get( mc );
						if( info != null ) {
							// 所属冷媒系統の方式が異なる場合は除外する
							bool isHVRF = cc2.RefSystem.IsHVRFUnit( unit.Address );
							// Each existing unit is checked through its own ParentCc, because
							// linked units can belong to other CCs.
							if( info.Units.Any( u => u.ParentCc.RefSystem.IsHVRFUnit( u.Address ) != isHVRF ) ) {
								continue;
							}
						}
					}


					// Reached only after every check for the indoor or outdoor branch has passed.
					Charge.MeterConnection.AddOcConnection( mc, unit );
				}
			}


		}

		/// <summary>
		/// Address 0 selects the internal MCp; any other address returns null unless the unit there
		/// is an MCp.
		/// </summary>
		internal MCp getMCp( int address )
		{
			if( address == 0 ) {
				return InternalMCp.MCp;
			}
			return Units[address] as MCp;
		}
		/// <summary>
		/// Returns the channel only when the MCp exists, has that channel, and the channel is set
		/// up as a watt-hour meter. Otherwise it returns null, which the connection loaders treat
		/// as "skip record".
		/// </summary>
		internal MCpCh getMCpAsWhm( int address, int chNo )
		{
			MCp mcp = getMCp( address );
			if( mcp == null ) {
				return null;
			}
			MCpCh mc = mcp.GetChannel( chNo );
			if( mc == null ) {
				return null;
			}
			if( !MeterConnectionSetting.IsWhmChannel( mc ) ) {
				return null;
			}
			return mc;
		}
		/// <summary>
		/// Indoor-side counterpart of the OC loader: the unit only has to implement
		/// IUnitMeasureIndoor, with no group, parent or HVRF checks.
		/// </summary>
		public void LoadXml_MeterIcConnectionList( string xmlString )
		{
			XMLParser_Apportion xparser = new XMLParser_Apportion();
			xparser.LoadXml( xmlString );
			IEnumerable<XmlData_MeterIcConnectionList> dataList = xparser.GetData_MeterIcConnectionList();
			RecvXml.MeterIcConnectionList.Set( xmlString, dataList );
			foreach( XmlData_MeterIcConnectionList data in dataList ) {
				foreach( XmlData_MeterIcConnectionRecord record in data.Records ) {
					int meterAeSubNo;
					int meterAddress;
					int meterChannelNo;
					int connectedUnitAeSubNo;
					int connectedUnitAddress;
					try {
						meterAeSubNo = record.MeterAeSubNo;
						meterAddress = record.MeterAddress;
						meterChannelNo = record.MeterChannelNo;
						connectedUnitAeSubNo = record.ConnectedUnitAeSubNo;
						connectedUnitAddress = record.ConnectedUnitAddress;
					}
					catch( Exception ) {
						continue;
					}
					CC cc1 = GetSystemCc( meterAeSubNo );
					if( cc1 == null ) {
						continue;
					}
					MCpCh mc = cc1.getMCpAsWhm( meterAddress, meterChannelNo );
					if( mc == null ) {
						continue;
					}
					CC cc2 = GetSystemCc( connectedUnitAeSubNo );
					if( cc2 == null ) {
						continue;
					}
					Unit unit = cc2.Units[connectedUnitAddress];
					if( unit == null || unit is IUnitMeasureIndoor == false ) {
						continue;
					}
					Charge.MeterConnection.AddIcConnection( mc, unit );
				}
			}
		}
		#endregion

		#region 基本契約と時間帯masterの取得
		public void LoadXml_WCoreSeason( string xmlString )
		{
			XMLParser_AccountMaster xpaser = new XMLParser_AccountMaster();
			xpaser.LoadXml( xmlString );
			XmlData_AccountMaster data = xpaser.GetData_AccountMaster();
			RecvXml.WCoreSeason.Set( xmlString, data );

			// 時間帯基本料金季節日設定（W）
			Charge.CoreSetting.WeekSetting.SetDisableSeasonalPeriod();
			int? startMonth, startDay;
			int? endMonth, endDay;
			try {
				startMonth = data.WCoreSeasonStartMonth;	// 季節期間開始月
				startDay = data.WCoreSeasonStartDay;		// 季節期間開始日
				endMonth = data.WCoreSeasonEndMonth;		// 季節期間終了月
				endDay = data.WCoreSeasonEndDay;			// 季節期間終了日
			}
			catch( Exception ) {
				return;
			}
			if( !startMonth.HasValue || !startDay.HasValue ||
				!endMonth.HasValue || !endDay.HasValue ) {
				return;
			}
			Charge.CoreSetting.WeekSetting.SetEnableSeasonalPeriod( startMonth.Value, startDay.Value, endMonth.Value, endDay.Value );
		}
		/// <summary>
		/// Each list picks the normal or seasonal weekly table by Season and a weekday by WIndex; a
		/// conversion failure or any other season skips the whole list.
		/// </summary>
		public void LoadXml_WCoreTimeMasterList( string xmlString )
		{
			XMLParser_AccountMaster xparser = new XMLParser_AccountMaster();
			xparser.LoadXml( xmlString );
			IEnumerable<XmlData_WCoreTimeMasterList> dataList = xparser.GetData_WCoreTimeMasterList();
			RecvXml.WCoreTimeMasterList.Set( xmlString, dataList );
			foreach( XmlData_WCoreTimeMasterList data in dataList ) {
				WCoreSeasonValues season;
				CoreWeekday coreWeekday;
				try {
					season = data.Season;
					coreWeekday = Converter.WCoreWIndexConverter.toModel( data.WIndex );
				}
				catch( Exception ) {
					continue;
				}
				WeekCoreSetting.WeekCoreTimeSetting weekSetting;
				switch( season ) {
					case WCoreSeasonValues.NormalPeriod:		// 通常期間
						weekSetting = Charge.CoreSetting.WeekSetting.NormalCoreTimeSetting;
						break;
					case WCoreSeasonValues.SeasonalPeriod:	// 季節時間帯基本料金
						weekSetting = Charge.CoreSetting.WeekSetting.SeasonalCoreTimeSetting;
						break;
					default:
						continue;
				}
				CoreTimeMasterSetting masterSetting = weekSetting[coreWeekday];
				// StartConstruct and EndConstruct bracket the AddCoreTimeSpan calls for this
				// weekday, so they must stay paired around the record loop.
				masterSetting.StartConstruct();
				foreach( XmlData_WCoreTimeMasterRecord record in data.Records ) {
					int recordNumber;
					CoreTimeKind kind;
					int startHour;
					int startMinute;
					int endHour;
					int endMinute;
					try {
						recordNumber = record.Index;
						kind = Converter.CoreTimeKindConverter.toModel( record.CoreIndex );
						startHour = record.StartHour;
						startMinute = record.StartMinute;
						endHour = record.EndHour;
						endMinute = record.EndMinute;
					}
					catch( Exception ) {
						continue;
					}
					// Records numbered above 10 or with an invalid span are dropped. Only the
					// start time is passed on; the end time serves only for validation here.
					if( recordNumber <= 10 && checkCoreTime( startHour, startMinute, endHour, endMinute ) ) {
						masterSetting.AddCoreTimeSpan( recordNumber, kind, startHour, startMinute );
					}
				}
				masterSetting.EndConstruct();
			}
		}
		/// <summary>
		/// Accepts a span only when the end is strictly later than the start. 8:30–8:30 and
		/// 10:30–10:00 fail on equal hours, 9:00–8:59 fails on the hour check, and 8:30–9:00
		/// passes.
		/// </summary>
		bool checkCoreTime( int startHour, int startMinute, int endHour, int endMinute )
		{
			if( startHour == endHour ) {
				if( startMinute >= endMinute ) {		// endMinuteが0であった時に対応。
					return false;
				}
			}
			else if( startHour > endHour ) {
				return false;
			}
			return true;
		}
		/// <summary>
		/// Assigns core patterns to calendar dates and ignores record numbers above 50. Nothing
		/// here clears DateSetting beforehand, so entries are added to whatever it already holds.
		/// </summary>
		public void LoadXml_YCoreDateList( string xmlString )
		{
			XMLParser_AccountMaster xparser = new XMLParser_AccountMaster();
			xparser.LoadXml( xmlString );
			IEnumerable<XmlData_YCoreDateList> dataList = xparser.GetData_YCoreDateList();
			RecvXml.YCoreDateList.Set( xmlString, dataList );
			foreach( XmlData_YCoreDateList data in dataList ) {
				foreach( XmlData_YCoreDateRecord record in data.Records ) {
					int recordNumber;
					CorePattern pattern;
					int year;
					int month;
					int day;
					try {
						recordNumber = record.Index;
						pattern = Converter.YPatternIndexConverter.toModel( record.Pattern );
						year = record.Year;
						month = record.Month;
						day = record.Day;
					}
					catch( Exception ) {
						continue;
					}
					if( recordNumber <= 50 ) {
						Charge.CoreSetting.YearSetting.DateSetting.Add( pattern, year, month, day );
					}
				}
			}
		}
		/// <summary>
		/// Yearly counterpart of the weekly loader, keyed only by pattern, with the same limit of
		/// 10 records and the same span check.
		/// </summary>
		public void LoadXml_YCoreTimeMasterList( string xmlString )
		{
			XMLParser_AccountMaster xparser = new XMLParser_AccountMaster();
			xparser.LoadXml( xmlString );
			IEnumerable<XmlData_YCoreTimeMasterList> dataList = xparser.GetData_YCoreTimeMasterList();
			RecvXml.YCoreTimeMasterList.Set( xmlString, dataList );
			foreach( XmlData_YCoreTimeMasterList data in dataList ) {
				CorePattern pattern;
				try {
					pattern = Converter.YPatternIndexConverter.toModel( data.Pattern );
				}
				catch( Exception ) {
					continue;
				}
				CoreTimeMasterSetting masterSetting = Charge.CoreSetting.YearSetting.CoreTimeSetting[pattern];
				masterSetting.StartConstruct();
				foreach( XmlData_YCoreTimeMasterRecord record in data.Records ) {
					int recordNumber;
					CoreTimeKind kind;
					int startHour;
					int startMinute;
					int endHour;
					int endMinute;
					try {
						recordNumber = record.Index;
						kind = Converter.CoreTimeKindConverter.toModel( record.CoreIndex );
						startHour = record.StartHour;
						startMinute = record.StartMinute;
						endHour = record.EndHour;
						endMinute = record.EndMinute;
					}
					catch( Exception ) {
						continue;
					}
					if( recordNumber <= 10 && checkCoreTime( startHour, startMinute, endHour, endMinute ) ) {
						masterSetting.AddCoreTimeSpan( recordNumber, kind, startHour, startMinute );
					}
				}
				masterSetting.EndConstruct();
			}
		}
		#endregion

		#region 料金締日取得
		public void LoadXml_Account( string xmlString )
		{
			XMLParser_Account xparser = new XMLParser_Account();
			xparser.LoadXml( xmlString );
			XmlData_Account data = xparser.GetData_Account();
			RecvXml.AccountDay.Set( xmlString, data );
			try {
				// A Day of 0 means the cutoff is the end of the month; any other value is a
				// specific day. If reading Day throws, the previous settings stay as they were.
				Charge.AccountDay = data.Day;
				if( Charge.AccountDay == 0 ) {
					Charge.AccountDayKind = AccountKind.EndOfMonth;
				}
				else {
					Charge.AccountDayKind = AccountKind.SpecifiedDay;
				}

			}
			catch( Exception ) {
			}
		}
		#endregion

		#region 室外機形名情報
		/// <summary>
		/// Raw lists are appended with AddRange rather than replaced with Set, then each list is
		/// handed to the CC for its AE sub number.
		/// </summary>
		public void LoadXml_ModelNameList( string xmlString )
		{
			XMLParser_Unit xparser = new XMLParser_Unit();
			xparser.LoadXml( xmlString );
			IEnumerable<XmlData_ModelNameList> dataList = xparser.GetData_ModelNameList();
			RecvXml.ModelNameList.AddRange( dataList );
			foreach( XmlData_ModelNameList data in dataList ) {
				int aeSubNo;
				try {
					aeSubNo = data.AeSubNo;
				}
				catch( Exception ) {
					continue;
				}
				CC cc = GetSystemCc( aeSubNo );
				if( cc == null ) {
					continue;
				}
				cc.loadXmlData_ModelName( data.Records );
			}
		}
		/// <summary>
		/// A failing record is ignored, and addresses with no unit are left untouched.
		/// </summary>
		void loadXmlData_ModelName( IEnumerable<XmlData_ModelNameRecord> records )
		{
			foreach( XmlData_ModelNameRecord record in records ) {
				try {
					Unit unit = this.Units[record.Address];
					if( unit != null ) {
						unit.ModelName = record.ModelName;
					}
				}
				catch( Exception ) {
				}
			}
		}
		#endregion

		#region 冷媒システム情報
		/// <summary>
		/// Builds refrigerant systems from the first list only; an empty result changes nothing.
		/// The sorted set gives ascending, unique error addresses. It receives an OC address that
		/// already belongs to a system as a non-parent, a unit address already in any system, or an
		/// indoor unit that cannot join a refrigerant system. Wrong address ranges, unknown models
		/// and unavailable pump models are skipped without being reported.
		/// </summary>
		public void LoadXml_RefSystemList( string xmlString, out IEnumerable<int> errorAddress )
		{
			SortedSet<int> errorSet = new SortedSet<int>();
			// Assigned before the early return so the out parameter is set on every path.
			errorAddress = errorSet;

			XMLParser_Mnet xparser = new XMLParser_Mnet();
			xparser.LoadXml( xmlString );
			IEnumerable<XmlData_RefSystemList> dataList = xparser.GetData_RefSystemList();
			if( dataList.Count() == 0 ) {
				return;
			}
			foreach( XmlData_RefSystemRecord record in dataList.First().Records ) {
				int ocAddress;
				int unitOrLowerOutdoorAddress;
				RefSystemModelValues model;
				try {
					ocAddress = record.OcAddress;
					unitOrLowerOutdoorAddress = record.Address;
					model = record.Model;
				}
				catch( Exception ) {
					continue;
				}
				// An OC that is already a parent is allowed, so several records can add units to
				// the same system.
				RefSystem exCreate = this.RefSystem.FindByUnitAddress( ocAddress );
				if( exCreate != null && exCreate.ParentUnit.Address != ocAddress ) {
					errorSet.Add( ocAddress );
					continue;
				}
				if( this.RefSystem.FindByUnitAddress( unitOrLowerOutdoorAddress ) != null ) {
					errorSet.Add( unitOrLowerOutdoorAddress );
					continue;
				}
				Unit unit;
				switch( model ) {
					case RefSystemModelValues.FU:
					case RefSystemModelValues.FD:
					case RefSystemModelValues.FML:
					case RefSystemModelValues.FSL:
					case RefSystemModelValues.FH:
						if( !Unit.IsIndoorAddress( unitOrLowerOutdoorAddress ) ) {
							continue;
						}
						unit = this.Units[unitOrLowerOutdoorAddress];
						if( unit == null ) {
							// A missing indoor unit is created as FU before the type check.
							unit = this.Units.Add( typeof( FU ), unitOrLowerOutdoorAddress );
						}
						if( unit is IUnitRefSystemIndoor == false ) {
							errorSet.Add( unitOrLowerOutdoorAddress );
							continue;
						}
						break;

					case RefSystemModelValues.OS:
						if( !Unit.IsOutdoorAddress( unitOrLowerOutdoorAddress ) ) {
							continue;
						}
						unit = this.Units.GetOrCreate( typeof( OC ), unitOrLowerOutdoorAddress );
						break;

					case RefSystemModelValues.BC:
					case RefSystemModelValues.BCP:
					case RefSystemModelValues.BCM:
						if( !Available_ApportionRefSystem_PumpUnit || !Unit.IsOutdoorAddress( unitOrLowerOutdoorAddress ) ) {
							continue;
						}

						unit = this.Units.GetOrCreate( typeof( PU ), unitOrLowerOutdoorAddress );
						break;
					default:
						continue;
				}

				// The OC is fetched or created only after the unit has passed validation.
				OC oc = this.Units.GetOrCreate( typeof( OC ), ocAddress ) as OC;

				this.RefSystem.Add( oc, unit );
			}
		}
		#endregion

		#region 機能設定リスト情報
		/// <summary>
		/// An empty reply leaves the license data as it was. Otherwise the data is cleared and
		/// rebuilt from the first list, skipping licenses that fail conversion or are not available
		/// on this CC.
		/// </summary>
		public void LoadXml_FunctionList( string xmlString )
		{
			XMLParser_FunctionControl xparser = new XMLParser_FunctionControl();
			xparser.LoadXml( xmlString );
			IEnumerable<XmlData_FunctionList> dataList = xparser.GetData_FunctionList();
			if( dataList.Count() == 0 ) {
				return;
			}
			this.FunctionList.ClearLicenseData();
			foreach( XmlData_FunctionRecord record in dataList.First().Records ) {
				FunctionList.LicenseIndexList license;
				FunctionList.LicenseStatusList status;
				int timeLeft;
				bool isUnlimited;
				try {
					license = Converter.LicenseIndexConverter.toModel( record.Index );
					status = Converter.LicenseStatusConverter.toModel( record.Status );
					timeLeft = record.TimeLimit;
					isUnlimited = record.IsUnlimited;
					if( !Available_License( license ) ) {
						continue;
					}
				}
				catch( Exception ) {
					continue;
				}
				this.FunctionList.AddLicenseData( license, status, timeLeft, isUnlimited );
			}
		}
		#endregion
	}
}
