/*
 * Works out, category by category, whether the settings this CC would send match the settings held
 * in the received CC's RecvXml, and stores each verdict in an Item field. The two-CC constructor
 * runs update, which builds the send side with CreateXmlData_* calls and pairs each category with
 * its received counterpart. The diff_ methods remove attributes, records or devices that should
 * not count, then hand both sides to the shared equals overloads. Those overloads match attributes
 * by type and records in any order. HasDifference reads the finished fields and reports whether
 * any category differs.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Xml.Linq;
using System.Xml.Serialization;

namespace CcModel
{
	/// <summary>
	/// 差分設定
	/// </summary>
	public class SettingDiff
	{
		/// <summary>
		/// One verdict per compared category; each is filled only by update, and HasDifference
		/// finds them all by reflection, so a new category needs only a public Item field here and
		/// a line in update.
		/// </summary>
		public Item SystemData;
		public Item GuiData;
		public Item SeasonType;
		public Item McList;
		public Item MnetGroupList;
		public Item DdcInfoList;
		public Item ViewInfoList;
		public Item MnetList;
		public Item InterlockList;
		public Item AreaGroupList;
		public Item AreaList;
		public Item IoNameList;
		public Item MeasureMCp;
		public Item MeasureMCt;
		public Item MeasureOC;
		public Item McNameList;
		public Item MeasureSelf;
		public Item InterlockControl;
		public Item InterlockIndexList;
		public Item InterlockInputList;
		public Item InterlockOutputList;
		public Item SensibleControl;
		public Item SensibleControlList;
		public Item SensibleTempInceptList;
		public Item SensibleTempExceptList;
		public Item SensibleHumidInceptList;
		public Item SensibleHumidExceptList;
		public Item SensibleHumidRcList;
		public Item ChangeoverList;
		public Item EnergyManagement;
		public Item UnitSourceList;
		public Item OcNameList;
		public Item MailRouteList;
		public Item MailTitleList;
		public Item FloorList;
		public Item FloorGroupList;
		public Item ControlAEList;
		public Item AdvancedWebFloorNum;
		public Item AdvancedWebFloorList;
		public Item AdvancedWebFloorGroupList;
		public Item EneBlockAreaList;
		public Item EneBlockList;
		public Item Apportion;
		public Item ApportionRefSystemList;
		public Item OcApportionDataList;
		public Item IcApportionDataList;
		public Item PuApportionDataList;
		public Item MeterOcConnectionList;
		public Item MeterIcConnectionList;
		public Item MeterPuConnectionList;
		public Item WCoreSeason;
		public Item WCoreTimeMasterList;
		public Item YCoreDateList;
		public Item YCoreTimeMasterList;
		public Item AccountDay;
		public Item ModelNameList;
		/// <summary>
		/// The CC whose generated settings form the send side; read by every diff method.
		/// </summary>
		CC m_thisCC;
		/// <summary>
		/// The CC whose RecvXml supplies the received side; also consulted for SensibleCtrl and,
		/// for child CCs, for its ParentCc.
		/// </summary>
		CC m_recvCC;


		/// <summary>
		/// 差分が存在することを確認する。
		/// </summary>
		/// <returns>存在するならtrueを返す。</returns>
		public bool HasDifference()
		{
			// The private m_thisCC and m_recvCC fields are excluded by the Public flag, and the
			// type check skips any non-Item public field, so only the verdict fields are examined;
			// the loop stops at the first one whose Same is false.
			var myType = GetType();
			var flags = System.Reflection.BindingFlags.Public | System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.GetField;
			var fields = myType.GetFields(flags);
			foreach (var fieldInfo in fields) {
				if (fieldInfo.FieldType != typeof(Item))
					continue;
				var itemValue = (Item)fieldInfo.GetValue(this);
				if (!itemValue.Same)
					return true;
			}
			return false;
		}
		/// <summary>
		/// Every Item field keeps default(Item), whose Same is false, so HasDifference on an
		/// instance built this way returns true until the fields are filled in.
		/// </summary>
		public SettingDiff()
		{ // デシリアライズ用
		}


		public SettingDiff(CC cc, CC other)
		{
			m_thisCC = cc;
			m_recvCC = other;

			// The comparison is computed once here; the fields are not refreshed if either CC
			// changes later.
			update();
		}
		void update()
		{
			SystemData = diff_SystemData();
			GuiData = new Item(equals(m_thisCC.CreateXmlData_GuiData(), m_recvCC.RecvXml.GuiData.Value));
			SeasonType = new Item(equals(m_thisCC.CreateXmlData_SeasonType(), m_recvCC.RecvXml.SeasonType.Value));

			// Stays null when this CC does not use Mnet, and a null makes diff_ViewInfoList and
			// diff_MnetList report Same without comparing.
			GroupSetting chmGroups = null;
			if (m_thisCC.UseMnet) {
				chmGroups = m_recvCC.GetCHM_MnetGroupList(m_recvCC.RecvXml.MnetGroupList_xml);
			}

			McList = new Item(equals(m_thisCC.CreateXmlData_McList(), m_recvCC.RecvXml.McList.Value));
			MnetGroupList = diff_MnetGroupList();
			DdcInfoList = new Item(equals(m_thisCC.CreateXmlData_DdcInfoList(), m_recvCC.RecvXml.DdcInfoList.Value));
			ViewInfoList = diff_ViewInfoList(chmGroups);
			MnetList = diff_MnetList(chmGroups);
			InterlockList = diff_InterlockList();
			AreaGroupList = new Item(equals(m_thisCC.CreateXmlData_AreaGroupList(), m_recvCC.RecvXml.AreaGroupList.Value));
			AreaList = new Item(equals(m_thisCC.CreateXmlData_AreaList(), m_recvCC.RecvXml.AreaList.Value));
			IoNameList = new Item(equals(m_thisCC.CreateXmlData_IoNameList(), m_recvCC.RecvXml.IoNameList.Value));
			MeasureMCt = new Item(equals(m_thisCC.CreateXmlData_MeasureMCts(), m_recvCC.RecvXml.MeasureMCt.Value));
			MeasureMCp = diff_MeasureMCp();
			MeasureOC = diff_MeasureOC();
			McNameList = new Item(equals(m_thisCC.CreateXmlData_McNameList(), m_recvCC.RecvXml.McNameList.Value));
			MeasureSelf = diff_MeasureSelf();
			InterlockControl = new Item(equals(m_thisCC.CreateXmlData_InterlockControl(), m_recvCC.RecvXml.InterlockControl.Value));
			InterlockIndexList = new Item(equals(m_thisCC.CreateXmlData_InterlockIndexList(), m_recvCC.RecvXml.InterlockIndexList.Value));
			InterlockInputList = new Item(equals(m_thisCC.CreateXmlData_InterlockInputList(), m_recvCC.RecvXml.InterlockInputList));
			InterlockOutputList = new Item(equals(m_thisCC.CreateXmlData_InterlockOutputList(), m_recvCC.RecvXml.InterlockOutputList));
			SensibleControl = diff_SensibleControl();
			SensibleControlList = diff_SensibleControlList();
			SensibleTempInceptList = diff_SensibleTempInceptList();
			SensibleTempExceptList = diff_SensibleTempExceptList();
			SensibleHumidInceptList = diff_SensibleHumidInceptList();
			SensibleHumidExceptList = diff_SensibleHumidExceptList();
			SensibleHumidRcList = diff_SensibleHumidRcList();
			ChangeoverList = diff_ChangeoverList();
			EnergyManagement = new Item(equals(m_thisCC.CreateXmlData_EnergyManagement(), m_recvCC.RecvXml.EnergyManagement.Value));
			UnitSourceList = new Item(equals(m_thisCC.CreateXmlData_UnitSourceList(), m_recvCC.RecvXml.UnitSourceList.Value));
			OcNameList = new Item(equals(m_thisCC.CreateXmlData_OcNameList(), m_recvCC.RecvXml.OcNameList.Value));
			MailRouteList = new Item(equals(m_thisCC.CreateXmlData_MailRouteList(), m_recvCC.RecvXml.MailRouteList.Value));
			MailTitleList = new Item(equals(m_thisCC.CreateXmlData_MailTitleList(), m_recvCC.RecvXml.MailTitleList.Value));
			FloorList = diff_FloorList();
			FloorGroupList = diff_FloorGroupList();
			ControlAEList = new Item(equals(m_thisCC.CreateXmlData_ControlAEList(true), m_recvCC.RecvXml.ControlAEList.Value));
			AdvancedWebFloorNum = diff_AdvancedWebFloorNum();
			AdvancedWebFloorList = new Item(equals(m_thisCC.CreateXmlData_AdvancedWebFloorList(), m_recvCC.RecvXml.AdvancedWebFloorList.Value));
			AdvancedWebFloorGroupList = new Item(equals(m_thisCC.CreateXmlData_AdvancedWebFloorGroupList(), m_recvCC.RecvXml.AdvancedWebFloorGroupList.Value));
			EneBlockAreaList = new Item(equals(m_thisCC.CreateXmlData_EneBlockAreaList(), m_recvCC.RecvXml.EneBlockAreaList.Value));
			EneBlockList = new Item(equals(m_thisCC.CreateXmlData_EneBlockList(), m_recvCC.RecvXml.EneBlockList.Value));
			Apportion = new Item(equals(m_thisCC.CreateXmlData_Apportion(), m_recvCC.RecvXml.Apportion.Value));
			ApportionRefSystemList = new Item(equals(m_thisCC.CreateXmlData_ApportionRefSystemList(), m_recvCC.RecvXml.ApportionRefSystemList.Value));
			OcApportionDataList = new Item(equals(m_thisCC.CreateXmlData_OcApportionDataList(), m_recvCC.RecvXml.OcApportionDataList.Value));
			IcApportionDataList = new Item(equals(m_thisCC.CreateXmlData_IcApportionDataList(), m_recvCC.RecvXml.IcApportionDataList.Value));
			PuApportionDataList = new Item(equals(m_thisCC.CreateXmlData_PuApportionDataList(), m_recvCC.RecvXml.PuApportionDataList.Value));
			MeterOcConnectionList = new Item(equals(m_thisCC.CreateXmlData_MeterOcConnectionList(), m_recvCC.RecvXml.MeterOcConnectionList.Value));
			MeterIcConnectionList = new Item(equals(m_thisCC.CreateXmlData_MeterIcConnectionList(), m_recvCC.RecvXml.MeterIcConnectionList.Value));
			MeterPuConnectionList = new Item(equals(m_thisCC.CreateXmlData_MeterPuConnectionList(), m_recvCC.RecvXml.MeterPuConnectionList.Value));
			WCoreSeason = new Item(equals(m_thisCC.CreateXmlData_WCoreSeason(), m_recvCC.RecvXml.WCoreSeason.Value));
			WCoreTimeMasterList = new Item(equals(m_thisCC.createXmlData_WCoreTimeMasterList(), m_recvCC.RecvXml.WCoreTimeMasterList.Value));
			YCoreDateList = new Item(equals(m_thisCC.CreateXmlData_YCoreDateList(), m_recvCC.RecvXml.YCoreDateList.Value));
			YCoreTimeMasterList = new Item(equals(m_thisCC.CreateXmlData_YCoreTimeMasterList(), m_recvCC.RecvXml.YCoreTimeMasterList.Value));
			AccountDay = diff_AccountDay();
			ModelNameList = new Item(equals(m_thisCC.CreateXmlData_ModelNameList(), m_recvCC.RecvXml.ModelNameList));
		}
		/// <summary>
		/// A missing received SystemData counts as same; otherwise Number and VersionIF are
		/// stripped from the received side so they cannot remain as unmatched received attributes
		/// in equalAttrs.
		/// </summary>
		Item diff_SystemData()
		{
			if (m_recvCC.RecvXml.BaseSystem.Value == null)
				return new Item(true);

			// Number, VersionIF以外を比較する系統情報に取得し直してしまう。
			var recvBase = m_recvCC.RecvXml.BaseSystem.Value;
			recvBase.RemoveAttribute(typeof(XmlParser.XML_SystemData.XmlElm_SystemData.XmlAttr_Number));
			recvBase.RemoveAttribute(typeof(XmlParser.XML_SystemData.XmlElm_SystemData.XmlAttr_VersionIF));
			return new Item(equals(m_thisCC.CreateXmlData_SystemData(), recvBase));
		}
		/// <summary>
		/// Checks the group list through the Verifier rather than through equals, and only the
		/// seven listed codes count as a difference.
		/// </summary>
		Item diff_MnetGroupList()
		{
			// グループ情報 逆変換用に読み込んで展開
			// もとのDataを直接書き換えてしまっているが、変換後引き続き使う予定はない
			m_thisCC.Verifier.LoadXml_MnetGroupList(m_recvCC.RecvXml.MnetGroupList_xml);
			// The DiffResult is read before Initialize is called on the Verifier.
			m_thisCC.Verifier.CompareGroup();
			var diff = m_thisCC.Verifier.DiffResult;
			m_thisCC.Verifier.Initialize();

			// どの差分が出れば「違う」になるか。
			return new Item(!(diff.Contains(m_thisCC.ID, new Verify.DiffCode(1, 1, 1)) || // description
												diff.Contains(m_thisCC.ID, new Verify.DiffCode(1, 1, 2)) || // chgdate
												diff.Contains(m_thisCC.ID, new Verify.DiffCode(1, 1, 3)) || // creatdata
												diff.Contains(m_thisCC.ID, new Verify.DiffCode(1, 1, 4)) || // supportflag
												diff.Contains(m_thisCC.ID, new Verify.DiffCode(1, 1, 5)) || // unit
												diff.Contains(m_thisCC.ID, new Verify.DiffCode(1, 1, 6)) || // viewro
											  diff.Contains(m_thisCC.ID, new Verify.DiffCode(1, 1, 7)))); // othercontrol
		}

		/// <summary>
		/// Drops received records whose Group equals a GroupNo in chmGroups.UnitGroupSettings, then
		/// compares what is left against the generated list; records without a Group attribute are
		/// always kept.
		/// </summary>
		Item diff_ViewInfoList(GroupSetting chmGroups)
		{
			if (chmGroups == null || m_recvCC.RecvXml.ViewInfoList.Value == null)
				return new Item(true);

			// グループ情報に無いグループの情報は除く。
			var recvData = m_recvCC.RecvXml.ViewInfoList.Value;
			foreach (var chmGrp in chmGroups.UnitGroupSettings) {
				recvData.RemoveRecords(r =>
					r.Exists<XmlParser.XML_ControlGroup.XmlElm_ViewInfoRecord.XmlAttr_Group>() &&
					r.Group == chmGrp.GroupNo);
			}

			return new Item(equals(m_thisCC.CreateXmlData_ViewInfoList(), recvData));
		}
		/// <summary>
		/// Same filtering as diff_ViewInfoList, applied to the received MnetList records before the
		/// comparison.
		/// </summary>
		Item diff_MnetList(GroupSetting chmGroups)
		{
			if (chmGroups == null || m_recvCC.RecvXml.MnetList.Value == null)
				return new Item(true);

			var recvData = m_recvCC.RecvXml.MnetList.Value;
			foreach (var chmGrp in chmGroups.UnitGroupSettings) {
				recvData.RemoveRecords(r =>
					r.Exists<XmlParser.XML_ControlGroup.XmlElm_MnetRecord.XmlAttr_Group>() &&
					r.Group == chmGrp.GroupNo);
			}

			return new Item(equals(m_thisCC.CreateXmlData_MnetList(), recvData));
		}
		/// <summary>
		/// Model is removed from every record on both sides, so two interlock lists that differ
		/// only in model still count as same.
		/// </summary>
		Item diff_InterlockList()
		{
			if (m_recvCC.RecvXml.InterlockList.Value == null)
				return new Item(true);

			// 送信データから、機種の値を削除。
			var sendData = m_thisCC.CreateXmlData_InterlockList();
			var recvData = m_recvCC.RecvXml.InterlockList.Value;
			foreach (var ir in sendData.Records) {
				ir.RemoveAttribute(typeof(XmlParser.XML_ControlGroup.XmlElm_InterlockRecord.XmlAttr_Model));
			}
			foreach (var ir in recvData.Records) {
				ir.RemoveAttribute(typeof(XmlParser.XML_ControlGroup.XmlElm_InterlockRecord.XmlAttr_Model));
			}

			return new Item(equals(sendData, recvData));
		}
		/// <summary>
		/// Pairs each generated MCp entry with the first received entry that has the same Address
		/// and compares its four channels. A count mismatch, a missing address or any exception
		/// counts as a difference.
		/// </summary>
		Item diff_MeasureMCp()
		{
			if (m_recvCC.RecvXml.MeasureMCp.Value == null)
				return new Item(true);

			var sendData = m_thisCC.CreateXmlData_MeasureMCps();
			var recvData = m_recvCC.RecvXml.MeasureMCp.Value;

			// データ件数が異なるなら確認不要
			if (sendData.Count() != recvData.Count())
				return new Item(false);

			// 同じアドレスのデータを探して、各chで確認
			foreach (var srcMCp in sendData) {
				var target = recvData.FirstOrDefault(i =>
					i.Exists<XmlParser.XML_Measure.XmlElm_Measure.XmlAttr_Address>() &&
					i.Address == srcMCp.Address);
				if (target == null)
					return new Item(false);
				try {
					if (!equalsMCpCh(srcMCp.Unit1, srcMCp.Pulse1, null, target.Unit1, target.Pulse1, target.Pulse1MC, null))
						return new Item(false);
					if (!equalsMCpCh(srcMCp.Unit2, srcMCp.Pulse2, null, target.Unit2, target.Pulse2, target.Pulse2MC, null))
						return new Item(false);
					if (!equalsMCpCh(srcMCp.Unit3, srcMCp.Pulse3, null, target.Unit3, target.Pulse3, target.Pulse3MC, null))
						return new Item(false);
					if (!equalsMCpCh(srcMCp.Unit4, srcMCp.Pulse4, null, target.Unit4, target.Pulse4, target.Pulse4MC, null))
						return new Item(false);
				}
				catch {
					return new Item(false);
				}
			}
			return new Item(true);
		}
		/// <summary>
		/// Unit and name must match exactly. If the send pulse is absent, only the received MC
		/// pulse has to be absent as well. Otherwise the send pulse is compared with the received
		/// MC pulse, or with the plain pulse when there is no MC pulse. Example: send 10, received
		/// Pulse 10 and PulseMC null gives true; received Pulse 10 and PulseMC 5 gives false.
		/// </summary>
		static bool equalsMCpCh(XmlParser.XML_Measure.UnitValues unit, double? pulse, string name, XmlParser.XML_Measure.UnitValues recvUnit, double? recvPulse, double? recvPulseMC, string recvName)
		{
			if (unit != recvUnit)
				return false;
			if (name != recvName)
				return false;
			if (!pulse.HasValue)
				return !recvPulseMC.HasValue;
			return pulse == (recvPulseMC ?? recvPulse);
		}
		/// <summary>
		/// Received entries whose Address has no device in this CC's RefSystem are ignored; the
		/// generated side is not filtered.
		/// </summary>
		Item diff_MeasureOC()
		{
			if (m_recvCC.RecvXml.MeasureOC.Value == null)
				return new Item(true);

			var sendData = m_thisCC.CreateXmlData_MeasureOC();
			var recvData = m_recvCC.RecvXml.MeasureOC.Value
											.Where(i => m_thisCC.RefSystem.Get(i.Address) != null)
											.ToArray();
			return new Item(equals(sendData, recvData));
		}
		/// <summary>
		/// Compares the four self-measurement channels through equalsMCpCh, including the names;
		/// any exception counts as a difference.
		/// </summary>
		Item diff_MeasureSelf()
		{
			if (m_recvCC.RecvXml.MeasureSelf.Value == null)
				return new Item(true);

			var sendData = m_thisCC.CreateXmlData_MeasureSelfMCp();
			var recvData = m_recvCC.RecvXml.MeasureSelf.Value;

			try {
				// 省略できるプロパティを手でnullにする。
				for (int ch = 1; ch <= 4; ch++) {
					// A channel whose received unit is the default value has its pulse and MC
					// pulse cleared, so values left on an unused channel do not cause a mismatch.
					// Example: a default unit with PulseMC 3 matches a send channel with no pulse.
					var recvUnit = recvData.GetUnit(ch);
					if (recvUnit != default(XmlParser.XML_Measure.UnitValues))
						continue;

					recvData.SetPulse(ch, null);
					recvData.SetPulseMC(ch, null);
				}

				if (!equalsMCpCh(sendData.Unit1, sendData.Pulse1, sendData.Name1, recvData.Unit1, recvData.Pulse1, recvData.Pulse1MC, recvData.Name1))
					return new Item(false);
				if (!equalsMCpCh(sendData.Unit2, sendData.Pulse2, sendData.Name2, recvData.Unit2, recvData.Pulse2, recvData.Pulse2MC, recvData.Name2))
					return new Item(false);
				if (!equalsMCpCh(sendData.Unit3, sendData.Pulse3, sendData.Name3, recvData.Unit3, recvData.Pulse3, recvData.Pulse3MC, recvData.Name3))
					return new Item(false);
				if (!equalsMCpCh(sendData.Unit4, sendData.Pulse4, sendData.Name4, recvData.Unit4, recvData.Pulse4, recvData.Pulse4MC, recvData.Name4))
					return new Item(false);
			}
			catch {
				return new Item(false);
			}

			return new Item(true);
		}
		/// <summary>
		/// Both sides keep only devices known to RefSystem, then drop devices whose received
		/// SensibleCtrl entry exists with SensibleSW off. After that, SensibleSW is removed from
		/// the received records only.
		/// </summary>
		Item diff_SensibleControl()
		{
			if (m_recvCC.RecvXml.SensibleControl.Value == null)
				return new Item(true);

			// 送信データから、空調機単体で空調サーモON/OFFタイマ稼動していない機器は除く
			var sendData = m_thisCC.CreateXmlData_SensibleControl(true)
												.Where(i => m_thisCC.RefSystem.Get(i.Address) != null)
												.ToArray();
			var recvData = m_recvCC.RecvXml.SensibleControl.Value
												.Where(i => m_thisCC.RefSystem.Get(i.Address) != null)
												.ToArray();

			// 対象外機器は除く
			Func<int, bool> isSensibleDisable = adr =>
			{
				var airC = m_recvCC.SensibleCtrl.Get(adr);
				return airC != null && !airC.SensibleSW;
			};
			sendData = sendData.Where(i => !isSensibleDisable(i.Address)).ToArray();
			recvData = recvData.Where(i => !isSensibleDisable(i.Address)).ToArray();

			// DDC側は空調単体タイマ稼動を削除する。
			foreach (var ir in recvData) {
				ir.RemoveAttribute(typeof(XmlParser.XML_SensibleControl.XmlElm_SensibleControl.XmlAttr_SensibleSW));
			}

			return new Item(equals(sendData, recvData));
		}
		Item diff_SensibleControlList()
		{
			if (m_recvCC.RecvXml.SensibleControlList.Value == null)
				return new Item(true);

			// Only the generated records are filtered by the received SensibleSW state; every
			// received record still has to be matched.
			var sendData = m_thisCC.CreateXmlData_SensibleControlList();
			// 空調機単体で空調サーモON/OFFタイマ稼動していない機器の設定値を除く
			sendData.RemoveRecords(r =>
			{
				var airC = m_recvCC.SensibleCtrl.Get(r.Address);
				return airC != null && !airC.SensibleSW;
			});
			var recvData = m_recvCC.RecvXml.SensibleControlList.Value;
			return new Item(equals(sendData, recvData));
		}

		/// <summary>
		/// 機器の空調サーモON/OFFタイマが稼動しているかどうか。
		/// </summary>
		/// <param name="address">機器</param>
		/// <returns>サーモON/OFFタイマが稼動しているならtrue。</returns>
		bool isSensibleCheckTarget(int address)
		{
			// The complement of isSensibleDisable in diff_SensibleControl: a device without a
			// SensibleCtrl entry is a check target, and otherwise its SensibleSW decides.
			var airC = m_recvCC.SensibleCtrl.Get(address);
			if (airC == null)
				return true;
			return airC.SensibleSW;
		}
		/// <summary>
		/// Both sides keep only check-target devices before the order-independent record
		/// comparison; the received list is read directly, with no null early return.
		/// </summary>
		Item diff_SensibleTempInceptList()
		{
			// 送信データから、空調機単体で空調サーモON/OFFタイマ稼動していない機器は除く
			var a1 = m_thisCC.CreateXmlData_SensibleTempInceptList(true)
									.Where(i => isSensibleCheckTarget(i.Address)).ToArray();
			var a2 = m_recvCC.RecvXml.SensibleTempInceptList
									.Where(i => isSensibleCheckTarget(i.Address)).ToArray();
			return new Item(equals(a1, a2));
		}
		/// <summary>
		/// Returns Same when nothing was received; otherwise it filters both sides by
		/// isSensibleCheckTarget, as the other sensible lists do.
		/// </summary>
		Item diff_SensibleTempExceptList()
		{
			if (m_recvCC.RecvXml.SensibleTempExceptList.Value == null)
				return new Item(true);

			// 送信データから、空調機単体で空調サーモON/OFFタイマ稼動していない機器は除く
			var a1 = m_thisCC.CreateXmlData_SensibleTempExceptList(true)
									.Where(i => isSensibleCheckTarget(i.Address)).ToArray();
			var a2 = m_recvCC.RecvXml.SensibleTempExceptList.Value
									.Where(i => isSensibleCheckTarget(i.Address)).ToArray();
			return new Item(equals(a1, a2));
		}
		/// <summary>
		/// Same filtering and comparison as diff_SensibleTempInceptList, for the humidity incept
		/// list.
		/// </summary>
		Item diff_SensibleHumidInceptList()
		{
			// 送信データから、空調機単体で空調サーモON/OFFタイマ稼動していない機器は除く
			var a1 = m_thisCC.CreateXmlData_SensibleHumidInceptList(true)
									.Where(i => isSensibleCheckTarget(i.Address)).ToArray();
			var a2 = m_recvCC.RecvXml.SensibleHumidInceptList
									.Where(i => isSensibleCheckTarget(i.Address)).ToArray();
			return new Item(equals(a1, a2));
		}
		/// <summary>
		/// Same as diff_SensibleTempExceptList, for the humidity except list.
		/// </summary>
		Item diff_SensibleHumidExceptList()
		{
			if (m_recvCC.RecvXml.SensibleHumidExceptList.Value == null)
				return new Item(true);

			// 送信データから、空調機単体で空調サーモON/OFFタイマ稼動していない機器は除く
			var a1 = m_thisCC.CreateXmlData_SensibleHumidExceptList(true)
									.Where(i => isSensibleCheckTarget(i.Address)).ToArray();
			var a2 = m_recvCC.RecvXml.SensibleHumidExceptList.Value
									.Where(i => isSensibleCheckTarget(i.Address)).ToArray();
			return new Item(equals(a1, a2));
		}
		/// <summary>
		/// Same filtering and comparison as the incept lists, for the RC humidity list, again with
		/// no null early return on the received side.
		/// </summary>
		Item diff_SensibleHumidRcList()
		{
			// 送信データから、空調機単体で空調サーモON/OFFタイマ稼動していない機器は除く
			var a1 = m_thisCC.CreateXmlData_SensibleHumidRcList(true)
									.Where(i => isSensibleCheckTarget(i.Address)).ToArray();
			var a2 = m_recvCC.RecvXml.SensibleHumidRcList
									.Where(i => isSensibleCheckTarget(i.Address)).ToArray();
			return new Item(equals(a1, a2));
		}
		/// <summary>
		/// Records are grouped by RefBlock, and the groups are sorted by their smallest Group
		/// number so that blocks are paired by position. The RefBlock values themselves are never
		/// compared.
		/// </summary>
		Item diff_ChangeoverList()
		{
			if (m_recvCC.RecvXml.ChangeoverList.Value == null)
				return new Item(true);

			var sendData = m_thisCC.CreateXmlData_ChangeoverList(null)
				.Records
				.GroupBy(i => i.RefBlock)
				.OrderBy(i => i.Min(j => j.Group))
				.ToArray();
			var recvData = m_recvCC.RecvXml.ChangeoverList.Value
				.Records
				.GroupBy(i => i.RefBlock)
				.OrderBy(i => i.Min(j => j.Group))
				.ToArray();
			// Each send record needs a received record with the same Group, and the sizes must
			// match. WeightCode is compared only when either side is 100, and nothing else is
			// compared. Example: 50 against 70 passes, but 100 against 70 fails.
			bool equalsChangeInc(List<XmlParser.XML_AutoChangeover.XmlData_ChangeoverRecord> send, List<XmlParser.XML_AutoChangeover.XmlData_ChangeoverRecord> recv)
			{
				if (send.Count() != recv.Count())
					return false;
				foreach (var s in send) {
					var r = recv.FirstOrDefault(x => s.Group == x.Group);
					if (r == null)
						return false;
					// 外気温以外は省略可能とする
					if (s.WeightCode == 100 ||
							r.WeightCode == 100) {
						if (s.WeightCode != r.WeightCode)
							return false;
					}
				}
				return true;
			};
			// A different number of RefBlock groups is a difference before any pairing is tried.
			if (sendData.Count() != recvData.Count())
				return new Item(false);
			for (int i = 0; i < sendData.Count(); i++) {
				if (sendData[i].Count() != recvData[i].Count())
					return new Item(false);
				if (!equalsChangeInc(sendData[i].ToList(), recvData[i].ToList()))
					return new Item(false);
			}
			return new Item(true);
		}
		/// <summary>
		/// Removes the list-level AeEx attribute from the received FloorList before comparing.
		/// </summary>
		Item diff_FloorList()
		{
			if (m_recvCC.RecvXml.FloorList.Value == null)
				return new Item(true);

			// DDC側ではFloorList/AeExは使用しない。
			var recvData = m_recvCC.RecvXml.FloorList.Value;
			recvData.RemoveAttribute(typeof(XmlParser.XML_ControlGroup.XmlElm_FloorList.XmlAttr_AeEx));

			return new Item(equals(m_thisCC.CreateXmlData_FloorList(), recvData));
		}
		/// <summary>
		/// On the send side, a record whose AeSubNo is 0 loses that attribute, so it matches a
		/// received record without AeSubNo. On the received side, the list-level AeEx attribute is
		/// removed.
		/// </summary>
		Item diff_FloorGroupList()
		{
			if (m_recvCC.RecvXml.FloorGroupList.Value == null)
				return new Item(true);

			var sendData = m_thisCC.CreateXmlData_FloorGroupList();
			foreach (var fgr in sendData.Records) {
				if (fgr.AeSubNo == 0)
					fgr.RemoveAttribute(typeof(XmlParser.XML_ControlGroup.XmlElm_FloorGroupRecord.XmlAttr_AeSubNo));
			}

			var recvData = m_recvCC.RecvXml.FloorGroupList.Value;
			recvData.RemoveAttribute(typeof(XmlParser.XML_ControlGroup.XmlElm_FloorGroupList.XmlAttr_AeEx));

			return new Item(equals(sendData, recvData));
		}
		Item diff_AdvancedWebFloorNum()
		{
			// The send side holds only FloorNum, so only that attribute and whatever the received
			// object carries are compared.
			var sendData = new XmlParser.XML_AdvancedWeb.XmlData_AdvancedWeb() {
				FloorNum = m_thisCC.WebFloor.FloorNum
			};
			return new Item(equals(sendData, m_recvCC.RecvXml.AdvancedWebFloorNum.Value));
		}
		Item diff_AccountDay()
		{
			// サブ機では1号機と同様に扱って比較される。
			XmlParser.XML_Account.XmlData_Account accountDataSent;
			XmlParser.XML_Account.XmlData_Account accountDataRecv;
			// For a child CC both sides come from the parent CCs, so the account day compares the
			// same way it does on the parent.
			if (m_thisCC.IsChild) {
				// recvはsubccが持っている。
				accountDataSent = (m_thisCC as SubCC).ParentCc.CreateXmlData_Account();
				accountDataRecv = (m_recvCC as SubCC).ParentCc.RecvXml.AccountDay.Value;
			}
			else {
				accountDataSent = m_thisCC.CreateXmlData_Account();
				accountDataRecv = m_recvCC.RecvXml.AccountDay.Value;
			}

			// The null check comes after choosing the source, so a child whose parent has no
			// received AccountDay counts as same.
			if (accountDataRecv == null)
				return new Item(true);

			// 時・分は比較しない。
			accountDataSent.RemoveAttribute(typeof(XmlParser.XML_Account.XmlElm_Account.XmlAttr_Hour));
			accountDataSent.RemoveAttribute(typeof(XmlParser.XML_Account.XmlElm_Account.XmlAttr_Minute));
			accountDataRecv.RemoveAttribute(typeof(XmlParser.XML_Account.XmlElm_Account.XmlAttr_Hour));
			accountDataRecv.RemoveAttribute(typeof(XmlParser.XML_Account.XmlElm_Account.XmlAttr_Minute));

			return new Item(equals(accountDataSent, accountDataRecv));
		}
		/// <summary>
		/// 各プロパティの差分情報を表す構造体。
		/// </summary>
		public struct Item
		{
			/// <summary>
			/// 差分がない状態の時、true。
			/// </summary>
			public bool Same;

			/// <summary>
			/// Same is true when the category matched, or when it was not compared because data was
			/// missing.
			/// </summary>
			public Item(bool isSame)
			{
				Same = isSame;
			}
			public override string ToString()
			{
				return Same.ToString();
			}
		}
		/// <summary>
		/// 全てが等しいならtrueを返します。
		/// </summary>
		/// <typeparam name="T"></typeparam>
		/// <param name="sendData"></param>
		/// <param name="recvData"></param>
		/// <returns></returns>
		static bool equals<T>(IEnumerable<XmlParser.ListDataIfBase<T>> sendData, IEnumerable<XmlParser.ListDataIfBase<T>> recvData)
					where T : XmlParser.DataIfBase
		{
			// An absent or empty side counts as equal. Otherwise each send list uses up the first
			// remaining received list that equals it, and leftover received lists mean a
			// difference. Example: send [A, A] against received [A, B] fails on the second A.
			if (sendData == null || !sendData.Any() || recvData == null || !recvData.Any())
				return true;

			var restRecvData = new List<XmlParser.ListDataIfBase<T>>(recvData);
			foreach (var sendList in sendData) {
				var recvList = restRecvData.FirstOrDefault(i => equals(sendList, i));
				if (recvList == null)
					return false;
				restRecvData.Remove(recvList);
			}
			// 送信データではカバーされなかった受信データがあれば、異なるデータセットです。
			return !restRecvData.Any();
		}
		/// <summary>
		/// Lists are equal when their list-level attributes match and their records match as an
		/// unordered set; a null on either side counts as equal.
		/// </summary>
		static bool equals<T>(XmlParser.ListDataIfBase<T> sendData, XmlParser.ListDataIfBase<T> recvData)
			where T : XmlParser.DataIfBase
		{
			if (sendData == null || recvData == null)
				return true;

			if (!equalAttrs(sendData.Attributes, recvData.Attributes))
				return false;
			return equalRecords(sendData.Records, recvData.Records);
		}
		/// <summary>
		/// Only attributes are compared for a single data object, and null on either side counts as
		/// equal.
		/// </summary>
		static bool equals(XmlParser.DataIfBase sendData, XmlParser.DataIfBase recvData)
		{
			if (sendData == null || recvData == null)
				return true;

			return equalAttrs(sendData.Attributes, recvData.Attributes);
		}

		static bool equals(IEnumerable<XmlParser.DataIfBase> sendData, IEnumerable<XmlParser.DataIfBase> recvData)
		{
			if (sendData == null || recvData == null)
				return true;
			// Unlike the list-of-lists overload, an empty collection is not treated as equal here,
			// so an empty send set only matches an empty received set.
			return equalRecords(sendData, recvData);
		}

		/// <summary>
		/// レコードセットが同じならtrue。
		/// </summary>
		/// <param name="sendData"></param>
		/// <param name="recvData"></param>
		/// <returns></returns>
		static bool equalRecords(IEnumerable<XmlParser.DataIfBase> sendData, IEnumerable<XmlParser.DataIfBase> recvData)
		{
			// Each send record uses up the first remaining received record with equal attributes,
			// so duplicates must occur the same number of times on both sides and order does not
			// matter.
			var restRecvData = new List<XmlParser.DataIfBase>(recvData);
			foreach (var sendRecord in sendData) {
				var recvRecord = restRecvData.FirstOrDefault(i => equalAttrs(sendRecord.Attributes, i.Attributes));
				if (recvRecord == null)
					return false;
				restRecvData.Remove(recvRecord);
			}
			// 送信データではカバーされなかった受信データがあれば、異なるデータセットです。
			return !restRecvData.Any();
		}

		static bool equalAttrs(
			Dictionary<Type, XmlParser.XmlAttrBase> sendAttrs,
			Dictionary<Type, XmlParser.XmlAttrBase> recvAttrs)
		{
			// 値が同じ、もしくは送信データにあって、受信データにない属性のみ。
			var restRecvAttr = new Dictionary<Type, XmlParser.XmlAttrBase>(recvAttrs);
			foreach (var sendAttDic in sendAttrs) {
				var attKey = sendAttDic.Key;
				var sendAttr = sendAttDic.Value;

				// 接続文字列属性（全要素空文字はないのとおなじ）だった場合は値を確認して、比較対象かどうか決める。
				if (sendAttr is XmlParser.XmlConnectStringAttrBase) {
					// こうしないと接続文字列属性ではない他の属性と共存している場合も、接続文字列が全部空文字のなら比較対象になってしまう。
					if (((XmlParser.XmlConnectStringAttrBase)sendAttr).Value.All(i => string.IsNullOrWhiteSpace(i)) && !restRecvAttr.ContainsKey(attKey)) {
						// A connect-string attribute whose parts are all null or whitespace, and
						// which is absent from the received set, is skipped. Example: send {A:1,
						// C:["",""]} against received {A:1} is equal.
						continue;
					}
				}

				if (!restRecvAttr.ContainsKey(attKey))
					return false;
				var recvAttr = restRecvAttr[attKey];
				if (!equalsAttr(sendAttr, recvAttr))
					return false;
				restRecvAttr.Remove(attKey);
			}
			// 送信データではカバーされなかった受信データがあれば、異なるデータセットです。
			return !restRecvAttr.Any();
		}

		static bool equalsAttr(XmlParser.XmlAttrBase sendAttr, XmlParser.XmlAttrBase recvAttr)
		{
			// dynamic lets == use the runtime types of the values, so boxed numbers compare by
			// value rather than by reference.
			dynamic sendVal = ((dynamic)sendAttr).Value;
			dynamic recvVal = ((dynamic)recvAttr).Value;
			// A string is IEnumerable too, so two strings go through the element-wise path and
			// compare character by character.
			if (sendVal is IEnumerable && recvVal is IEnumerable) {
				return equalsIEnumerableValue(sendVal, recvVal);
			}
			return sendVal == recvVal;
		}
		/// <summary>
		/// IEnumerableな値。
		/// </summary>
		/// <param name="sendVal"></param>
		/// <param name="recvVal"></param>
		/// <returns></returns>
		static bool equalsIEnumerableValue(IEnumerable sendVal, IEnumerable recvVal)
		{
			// Walks both sequences in step, so order matters. Example: [1,2] against [1,2,3] fails
			// when only one side advances on the third step.
			var left = sendVal.GetEnumerator();
			var right = recvVal.GetEnumerator();
			while (true) {
				var moveNext = left.MoveNext();
				if (moveNext != right.MoveNext())
					return false; // 要素の数が違う
				if (!moveNext)
					return true; // 双方終了

				// A null element matches only a null element; any other pair uses Equals on the
				// send element.
				if (left.Current == null) {
					if (right.Current == null)
						continue;
					return false;
				}
				if (!left.Current.Equals(right.Current))
					return false;
			}
		}
	}

}
