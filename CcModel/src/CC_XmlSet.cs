/*
 * Builds outgoing XML request strings and decides whether a reply means the system must be reset.
 * Every builder creates a parser with Model_xml and Version_xml, fills it from a CreateXmlData
 * helper and serializes it as a get or set request. Most set builders return null when the feature
 * is unavailable, M-NET is not in use, or Diff reports no change, so callers must treat null as
 * "nothing to send". The request from CreateGetXml_CheckSystemReset produces the reply that
 * CheckSystemReset compares against this model.
 */
using System;
using System.Linq;
using XmlParser;
using XmlParser.XML_ControlGroup;
using XmlParser.XML_FunctionControl;
using XmlParser.XML_GuiData;
using XmlParser.XML_Measure;
using XmlParser.XML_MeasureSelf;
using XmlParser.XML_ScheduleControl;
using XmlParser.XML_SystemData;
using XmlParser.XML_InterlockControl;
using XmlParser.XML_Unit;

namespace CcModel
{
	public abstract partial class CC
	{
		#region システムリセット応答の確認

		/// <summary>
		/// The monitor values requested here are the ones CheckSystemReset reads. ExOutput is
		/// requested only when available, matching the condition under which it is compared.
		/// </summary>
		public string CreateGetXml_CheckSystemReset()
		{
			XMLParser_SystemData xparser = new XMLParser_SystemData( Model_xml, Version_xml );
			XmlData_SystemData data = new XmlData_SystemData();
			data.AddMonitorValue( XmlData_SystemData.MonitorValue.OldTypeMode );
			data.AddMonitorValue( XmlData_SystemData.MonitorValue.MnetAdrs );
			data.AddMonitorValue( XmlData_SystemData.MonitorValue.Prohibit );
			data.AddMonitorValue( XmlData_SystemData.MonitorValue.External );
			if( Available_ExOutput ) {
				data.AddMonitorValue( XmlData_SystemData.MonitorValue.ExOutput );
			}
			xparser.SetData_SystemData( data );
			return xparser.ToFullXmlString( XmlCommandType.GetRequest );
		}

		/// <summary>
		/// Returns true at the first reported value that differs from the model, and also on any
		/// exception; it returns false only when everything matches.
		/// </summary>
		public bool CheckSystemReset( string xmlString )
		{
			XMLParser_SystemData xparser = new XMLParser_SystemData();
			xparser.LoadXml( xmlString );
			XmlData_SystemData data = xparser.GetData_SystemData();
			try {
				if( this.SystemData.OldTypeMode != Converter.OldTypeModeConverter.toModel( data.OldTypeMode ) ) {
					return true;
				}
				if( this.SystemData.MnetAdrs != data.MnetAdrs ) {
					return true;
				}
				if( this.SystemData.Prohibit != Converter.ProhibitConverter.toModel( data.Prohibit ) ) {
					return true;
				}
				SystemData.ExternalList externalKind = this.SystemData.External;
				// When LowTempStop is not available, a model value of LowTempStop is compared as
				// WithOut.
				if( !Available_SystemData_External_LowTempStop && externalKind == SystemData.ExternalList.LowTempStop ) {
					externalKind = SystemData.ExternalList.WithOut;
				}
				if( externalKind != Converter.ExternalConverter.toModel( data.External ) ) {
					return true;
				}
				if( Available_ExOutput && this.SystemData.ExOutput != Converter.ExOutputConverter.toModel( data.ExOutput ) ) {
					return true;
				}
				// Any pending sensible-control change forces a reset, whatever the reply contains.
				if( Available_SensibleControl ) {
					if( !Diff.SensibleControl.Same
						|| !Diff.SensibleControlList.Same
						|| !Diff.SensibleTempExceptList.Same
						|| !Diff.SensibleTempInceptList.Same
						|| !Diff.SensibleHumidExceptList.Same
						|| !Diff.SensibleHumidInceptList.Same
						|| !Diff.SensibleHumidRcList.Same
					) {
						return true;
					}
				}
			}
			catch( Exception ) {
				return true;
			}
			return false;
		}

		/// <summary>
		/// Tool versions below 1.1 never trigger a reset from floors. The highest floor in the
		/// reply is compared with LCDFloor.FloorNum. For example, floors 1, 2 and 5 give 5, so
		/// FloorNum 5 means no reset, and an empty record set gives 0. A missing list or parse
		/// failure returns true.
		/// </summary>
		public bool CheckSystemReset_FloorList( string xmlString )
		{
			if( ISToolVersion_xml < 1.1 ) {
				return false;
			}
			try {
				XMLParser_ControlGroup xparser = new XMLParser_ControlGroup();
				xparser.LoadXml( xmlString );
				XmlData_FloorList data = xparser.GetData_FloorList().First();
				int maxFloorNum = data.Records.Count() > 0 ? data.Records.Max( r => r.Floor ) : 0;
				return !( LCDFloor.FloorNum == maxFloorNum );
			}
			catch( Exception ) {
				return true;
			}
		}

		#endregion


		#region システムリセット命令送信

		/// <summary>
		/// Carries only the Reset operation; it does not depend on Diff.
		/// </summary>
		public string CreateSetXml_SystemReset()
		{
			XMLParser_SystemData xparser = new XMLParser_SystemData( Model_xml, Version_xml );
			XmlData_SystemData data = new XmlData_SystemData();
			data.Operation = XML_SystemData.OperationValues.Reset;
			xparser.SetData_SystemData( data );
			return xparser.ToFullXmlString( XmlCommandType.SetRequest );
		}
		#endregion

		#region システム設定値変更
		/// <summary>
		/// Returns null when the system data is unchanged.
		/// </summary>
		public string CreateSetXml_SystemData()
		{
			if( Diff.SystemData.Same ) {
				return null;
			}
			XMLParser_SystemData xparser = new XMLParser_SystemData( Model_xml, Version_xml );
			xparser.SetData_SystemData( CreateXmlData_SystemData() );
			return xparser.ToFullXmlString( XmlCommandType.SetRequest );
		}
		#endregion

		#region GUI共通設定値変更
		public string CreateSetXml_GuiData()
		{
			if( !Available_GuiData ) {
				return null;
			}
			if( Diff.GuiData.Same ) {
				return null;
			}
			XMLParser_GuiData xparser = new XMLParser_GuiData( Model_xml, Version_xml );
			xparser.SetData_GuiData( CreateXmlData_GuiData() );
			return xparser.ToFullXmlString( XmlCommandType.SetRequest );
		}
		#endregion

		#region シーズンタイプ設定
		public string CreateSetXml_SeasonType()
		{
			if( Diff.SeasonType.Same ) {
				return null;
			}
			XMLParser_ScheduleControl xparser = new XMLParser_ScheduleControl( Model_xml, Version_xml );
			xparser.SetData_ShceduleControl( CreateXmlData_SeasonType() );
			return xparser.ToFullXmlString( XmlCommandType.SetRequest );
		}
		#endregion

		#region グループ構成設定
		/// <summary>
		/// Both this and CreateSetXml_MnetGroupList test McList and MnetGroupList together, so a
		/// change in either one produces both requests.
		/// </summary>
		public string CreateSetXml_McList()
		{
			if( !UseMnet ) {
				return null;
			}
			if( Diff.McList.Same && Diff.MnetGroupList.Same ) {
				return null;
			}

			XMLParser_ControlGroup xparser = new XMLParser_ControlGroup( Model_xml, Version_xml );
			xparser.AddData_McList( CreateXmlData_McList() );
			return xparser.ToFullXmlString( XmlCommandType.SetRequest );
		}
		public string CreateSetXml_MnetGroupList()
		{
			if( !UseMnet ) {
				return null;
			}
			if( Diff.McList.Same && Diff.MnetGroupList.Same ) {
				return null;
			}

			XMLParser_ControlGroup xparser = new XMLParser_ControlGroup( Model_xml, Version_xml );
			xparser.AddData_MnetGroupList( CreateXmlData_MnetGroupList( true ) );
			return xparser.ToFullXmlString( XmlCommandType.SetRequest );
		}
		#endregion

		#region エリア名称設定
		/// <summary>
		/// The area and control-group builders below all follow the same gate: M-NET must be in use
		/// and their own Diff entry must have changed.
		/// </summary>
		public string CreateSetXml_DdcInfoList()
		{
			if( !UseMnet ) {
				return null;
			}
			if( Diff.DdcInfoList.Same ) {
				return null;
			}
			XMLParser_ControlGroup xparser = new XMLParser_ControlGroup( Model_xml, Version_xml );
			xparser.AddData_DdcInfoList( CreateXmlData_DdcInfoList() );
			return xparser.ToFullXmlString( XmlCommandType.SetRequest );
		}
		public string CreateSetXml_ViewInfoList()
		{
			if( !UseMnet ) {
				return null;
			}
			if( Diff.ViewInfoList.Same ) {
				return null;
			}
			XMLParser_ControlGroup xparser = new XMLParser_ControlGroup( Model_xml, Version_xml );
			xparser.AddData_ViewInfoList( CreateXmlData_ViewInfoList() );
			return xparser.ToFullXmlString( XmlCommandType.SetRequest );
		}
		public string CreateSetXml_MnetList()
		{
			if( !UseMnet ) {
				return null;
			}
			if( Diff.MnetList.Same ) {
				return null;
			}
			XMLParser_ControlGroup xparser = new XMLParser_ControlGroup( Model_xml, Version_xml );
			xparser.AddData_MnetList( CreateXmlData_MnetList() );
			return xparser.ToFullXmlString( XmlCommandType.SetRequest );
		}
		public string CreateSetXml_InterlockList()
		{
			if( !UseMnet ) {
				return null;
			}
			if( Diff.InterlockList.Same ) {
				return null;
			}
			XMLParser_ControlGroup xparser = new XMLParser_ControlGroup( Model_xml, Version_xml );
			xparser.AddData_InterlockList( CreateXmlData_InterlockList() );
			return xparser.ToFullXmlString( XmlCommandType.SetRequest );
		}
		public string CreateSetXml_AreaGroupList()
		{
			if( !UseMnet ) {
				return null;
			}
			if( Diff.AreaGroupList.Same ) {
				return null;
			}
			XMLParser_ControlGroup xparser = new XMLParser_ControlGroup( Model_xml, Version_xml );
			xparser.AddData_AreaGroupList( CreateXmlData_AreaGroupList() );
			return xparser.ToFullXmlString( XmlCommandType.SetRequest );
		}
		public string CreateSetXml_AreaList()
		{
			if( !UseMnet ) {
				return null;
			}
			if( Diff.AreaList.Same ) {
				return null;
			}
			XMLParser_ControlGroup xparser = new XMLParser_ControlGroup( Model_xml, Version_xml );
			xparser.AddData_AreaList( CreateXmlData_AreaList() );
			return xparser.ToFullXmlString( XmlCommandType.SetRequest );
		}
		#endregion

		#region 計測機能設定
		/// <summary>
		/// Also resent when McList changed, even if the measure settings are unchanged. One data
		/// block is added per element returned by CreateXmlData_MeasureMCps.
		/// </summary>
		public string CreateSetXml_MeasureMCp()
		{
			if( !UseMnet ) {
				return null;
			}
			if( Diff.MeasureMCp.Same && Diff.McList.Same ) {
				return null;
			}
			XMLParser_Measure xparser = new XMLParser_Measure( Model_xml, Version_xml );
			foreach( XmlData_MeasureMCp data in CreateXmlData_MeasureMCps() ) {
				xparser.AddData_MeasureMcp( data );
			}
			return xparser.ToFullXmlString( XmlCommandType.SetRequest );
		}
		/// <summary>
		/// Same rule as the MCp builder: a change to McList alone is enough to resend.
		/// </summary>
		public string CreateSetXml_MeasureMCt()
		{
			if( !UseMnet ) {
				return null;
			}
			if( Diff.MeasureMCt.Same && Diff.McList.Same ) {
				return null;
			}
			XMLParser_Measure xparser = new XMLParser_Measure( Model_xml, Version_xml );
			foreach( XmlData_MeasureMCt data in CreateXmlData_MeasureMCts() ) {
				xparser.AddData_MeasureMct( data );
			}
			return xparser.ToFullXmlString( XmlCommandType.SetRequest );
		}
		#endregion

		#region 管理滞在名情報設定
		public string CreateSetXml_McNameList()
		{
			if( !UseMnet ) {
				return null;
			}
			if( Diff.McNameList.Same ) {
				return null;
			}
			XMLParser_ControlGroup xparser = new XMLParser_ControlGroup( Model_xml, Version_xml );
			xparser.AddData_McNameList( CreateXmlData_McNameList() );
			return xparser.ToFullXmlString( XmlCommandType.SetRequest );
		}
		#endregion

		#region 冷媒系統の独立計測設定
		/// <summary>
		/// Depends only on its own Diff entry, not on McList.
		/// </summary>
		public string CreateSetXml_MeasureSelf()
		{
			if( !UseMnet ) {
				return null;
			}
			if( Diff.MeasureSelf.Same ) {
				return null;
			}

			XMLParser_MeasureSelf xparser = new XMLParser_MeasureSelf( Model_xml, Version_xml );
			xparser.AddData_MeasureSelfMcp( CreateXmlData_MeasureSelfMCp() );
			return xparser.ToFullXmlString( XmlCommandType.SetRequest );
		}
		#endregion

		#region インターロック制御設定
		/// <summary>
		/// Gated by Available_InterlockControl instead of UseMnet, unlike the M-NET builders above.
		/// </summary>
		public string CreateSetXml_InterlockControl()
		{
			if( !Available_InterlockControl ) {
				return null;
			}
			if( Diff.InterlockControl.Same ) {
				return null;
			}
			XMLParser_InterlockControl xparser = new XMLParser_InterlockControl( Model_xml, Version_xml );
			xparser.SetData_InterlockControl( CreateXmlData_InterlockControl() );
			return xparser.ToFullXmlString( XmlCommandType.SetRequest );
		}

		/// <summary>
		/// Index list is sent separately from the control settings and only when its own Diff entry
		/// has changed.
		/// </summary>
		public string CreateSetXml_InterlockIndexList()
		{
			if( !Available_InterlockControl ) {
				return null;
			}
			if( Diff.InterlockIndexList.Same ) {
				return null;
			}
			XMLParser_InterlockControl xparser = new XMLParser_InterlockControl( Model_xml, Version_xml );
			xparser.AddData_InterlockIndexList( CreateXmlData_InterlockIndexList() );
			return xparser.ToFullXmlString( XmlCommandType.SetRequest );
		}
		#endregion
	}
}
