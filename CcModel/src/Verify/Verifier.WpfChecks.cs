/*
 * Compares the in-memory configuration reached through m_cc and static model collections with
 * record sets in the XmlData_* collections. It covers floor layouts and demand control groups,
 * refrigerant systems, MCp and MCt controllers and their channels, blocks and energy blocks. Many
 * checks filter XML records to DSConfig.Instance.m_SelectCenter.No. Each method returns true when
 * both sides agree and false at the first mismatch, often after writing to LogWriter.ErrLog and,
 * when isShowMessage is true, showing a WarningPopUpLayer or MessageBox. VerifyLayoutDc and
 * VerifyMCGroup also remove XML records, VerifyMCGroup calls VerifyMCp and VerifyMCt, and
 * VerifyRfInfoDetail depends on checkRefModel.
 */
using System.Linq;
using CcModel.Verify.V2;
using System.Collections.Generic;
using XmlParser;
using System;
using System.Configuration;
using XmlParser.XML_Mnet;
using XmlParser.XML_Measure;
using XmlParser.XML_Apportion;
using XmlParser.XML_ControlGroup;
using XmlParser.XML_EneBlock;

namespace CcModel.Verify
{
	public partial class Verifier
	{
		#region 列異常チェック（詳細版でダメだったときのみ実行）

		/// <summary>
		/// デマンドコントロールグループで設定されているフロアレイアウトと登録されているフロアレイアウトが間違っているかどうかをチェックする
		/// </summary>
		/// <param name="[bool]isShowMessage"></param>
		/// <returns>true:正常、false：異常</returns>
		public bool VerifyLayoutDc(bool isShowMessage)
		{
			// Walks every registered floor layout. A layout whose CentralNo has no MnetGroup
			// record is skipped by the count check below, so it passes without any further
			// comparison.
			foreach (FloorLayout layout in FloorLayout.Settings)
			{
				// Materialised once per layout so the Address/Contact lookup further down does not
				// re-query XmlData_MnetGroup.Records for every child group.
				List<XmlData_MnetGroupRecord> xml_MCGroup_DCDatas
					= XmlData_MnetGroup.Records.Where(o => o.CentralNo == layout.CentralNo).ToList();
				if (xml_MCGroup_DCDatas.Count == 0) continue;//存在しているデマンドコントロールコントローラーグループが無かったら次

				// The layout grid bounds. X is compared with the column count and Y with the row
				// count, both for the display location and for every cell covered by the group's
				// span.
				uint rows = layout.RowCount;
				uint cols = layout.ColumnCount;

				//デマンドグループとして登録されている室外台数+1（インデックスの数字）
				//レイアウト表のインデックスを作る
				int indexCount = xml_MCGroup_DCDatas.Count + 1;
				int[,] mcgroupIndexTable = new int[rows, cols];

				foreach (DcControlGroup dc in layout.Children)
				{
					//グループ名の比較
					string name = XmlData_MnetGroup.Records.Where(o => o.CentralNo == layout.CentralNo
																  && o.Address == dc.ParentDC.Address
																  && o.Contact == dc.No).Select(o => o.GroupName).FirstOrDefault();
					// Both lookups match on central, parent DC address and Contact equal to the
					// group's No. FirstOrDefault yields null when nothing matches, and the
					// IsNullOrEmpty guard below then skips every remaining check for this group.
					string nameWeb = XmlData_MnetGroup.Records.Where(o => o.CentralNo == layout.CentralNo
																	  && o.Address == dc.ParentDC.Address
																	  && o.Contact == dc.No).Select(o => o.GroupNameWeb).FirstOrDefault();

					//グループ名の比較
					if (String.IsNullOrEmpty(name) == true || String.IsNullOrEmpty(nameWeb) == true) continue;

					// Ordinal string comparison of both names, so a trailing space or a case
					// difference (for example "Hall" versus "hall") is enough to fail the layout
					// check.
					if (dc.Name != name || dc.NameWeb != nameWeb)
					{
						string msg = "デマンドコントロールコントローラーグループ名が他となっています。先にデマンドコントロールコントローラーグループ名を修正してください（グループ画面 → デマンド詳細設定画面 → デマンドコントロールグループ 一括登録エクセル作成）。";
						if (isShowMessage == true)
						{
							WarningPopUpLayer popup = WarningPopUpLayer.Instance;
							popup.ShowWithMessage(msg);
						}
						// The log entry is written whether or not a message was shown, so silent
						// callers still leave a trace.
						LogWriter.ErrLog.Write(msg);
						return false;
					}

					//画面に登録されていて、M-NETと登録が不一致だったらメッセージを出して終了
					//X=列=カラム、Y=行=ロウ
					if (dc.DspLocation.X >= cols || dc.DspLocation.Y >= rows)
					{
						// Reached when the display location is outside the grid. For a layout with
						// 4 rows and 6 columns, X = 6 or Y = 4 lands here, while X = 5 and Y = 3
						// is the last cell that passes.
						string msg = "デマンドレイアウトに登録されているデマンドコントロールコントローラーが他になっています。先にデマンドの登録または解除をお願いします（グループ画面 → デマンド詳細設定画面 → フロアレイアウト登録）";

						if (isShowMessage == true)
						{
							//デマンドレイアウト画面上に表示可能か
							if (MainWindow.getNowPanel() is FloorLayoutPanel)
							{
								// When the floor layout panel is current and the selected tree
								// item's name contains the layout name, the popup is shown and the
								// plain message goes to the MessageBox. Otherwise the layout name
								// is appended in 【】 first. The MessageBox is shown in both cases.
								string treeName = TreeManager.Instance.getSelectedTreeItem().Name;
								if (treeName.Contains(layout.Name))
									WarningPopUpLayer.Instance.ShowWithMessage(msg);
								else msg += "【" + layout.Name + "】";
								// Shown even after the popup, so the user sees the message twice
								// when the matching tree item is selected.
								MessageBox.Show(msg, "", MessageBoxButton.OK);
							}
							else
							{
								//画面に表示できない場合は、SunnyUIのMessageBoxで
								msg += "【" + layout.Name + "】";
								MessageBox.Show(msg, "", MessageBoxButton.OK);
							}
						}
						LogWriter.ErrLog.Write(msg);
						return false;
					}
					if (xml_MCGroup_DCDatas.Where(o => o.Address == dc.ParentDC.Address && o.Contact == dc.No).Count() <= 0)
					{
						string msg = "デマンドレイアウトに登録されているデマンドコントロールコントローラーが他になっています。先にデマンドの登録または解除をお願いします（グループ画面 → デマンド詳細設定画面 → フロアレイアウト登録）";
						if (isShowMessage == true)
						{
							//デマンドレイアウト画面上に表示可能か
							if (MainWindow.getNowPanel() is DcLayoutPanel)
							{
								string treeName = TreeManager.Instance.getSelectedTreeItem().Name;
								if (treeName.Contains(layout.Name))
									WarningPopUpLayer.Instance.ShowWithMessage(msg);
								else msg += "【" + layout.Name + "】";

								MessageBox.Show(msg, "", MessageBoxButton.OK);
							}
							else
							{
								//画面に表示できない場合は、SunnyUIのMessageBoxで
								msg += "【" + layout.Name + "】";

								MessageBox.Show(msg, "", MessageBoxButton.OK);
							}
						}
						LogWriter.ErrLog.Write(msg);
						return false;
					}

					//アイコンの比較
					List<XmlData_ViewInfoRecord> xml_ViewInfoRecords
						= XmlData_ViewInfo.Records.Where(o => o.CentralNo == layout.CentralNo
													&& o.Address == dc.ParentDC.Address
													&& o.Contact == dc.No).ToList();

					// An empty view-info result skips the icon, relay-station and span checks for
					// this group only. The loop continues with the next child.
					if (!(xml_ViewInfoRecords?.Any() ?? false)) continue;

					// When several view-info records share the central, address and contact, only
					// the first one in record order is compared.
					XmlData_ViewInfoRecord record = xml_ViewInfoRecords.FirstOrDefault();

					if (record.Icon != dc.Icon)
					{
						string msg = "デマンドコントロールコントローラーグループ名が他となっています。先にデマンドコントロールコントローラーグループ名を修正してください（グループ画面 → デマンド詳細設定画面 → デマンドコントロールグループ 一括登録エクセル作成）。";
						if (isShowMessage == true)
						{
							WarningPopUpLayer popup = WarningPopUpLayer.Instance;
							popup.ShowWithMessage(msg);
						}
						LogWriter.ErrLog.Write(msg);
						return false;
					}

					// The relay-station lookup must return exactly one record whose SystemNo,
					// StationNum and SubStationNum equal the parent DC's SystemNo, StationNo and
					// LineAddr. A null result, no records, or two or more records all fail.
					List<XmlData_RelayedStationRecord> rr = XmlRelayedStation.FindByUnitAddress(dc.ParentDC.Address);

					if (rr == null || rr.Count != 1 || rr[0].SystemNo != dc.ParentDC.SystemNo || rr[0].StationNum != dc.ParentDC.StationNo || rr[0].SubStationNum != dc.ParentDC.LineAddr)
					{
						string msg = "デマンドコントロールで登録している室内機ličникの中継мノード	к\n．器アドレスが误ってにいます。～";
						if (isShowMessage == true)
						{
							WarningPopUpLayer popup = WarningPopUpLayer.Instance;
							popup.ShowWithMessage(msg);
						}
						LogWriter.ErrLog.Write(msg);
						return false;
					}

					// The span bounds are inclusive. With DxMin 0 and DxCount 3, dxMax is 2 and
					// offsets 0, 1 and 2 are tested. If DspLocation.X is 5 and cols is 7, offset 2
					// gives column 7, which is not below 7, so the check fails. A count of 0 makes
					// the max one less than the min, and that axis contributes no cells.
					int dxMax = dc.DxMin + dc.DxCount - 1;
					int dyMax = dc.DyMin + dc.DyCount - 1;
					for (int dxIndex = dc.DxMin; dxIndex <= dxMax; dxIndex++)
					{
						for (int dyIndex = dc.DyMin; dyIndex <= dyMax; dyIndex++)
						{
							// Each covered cell is the display location shifted by the offset and
							// must lie inside the grid on both axes.
							UInt32 layoutIndexX = (uint)(dc.DspLocation.X + dxIndex);
							UInt32 layoutIndexY = (uint)(dc.DspLocation.Y + dyIndex);
							if (layoutIndexX >= cols || layoutIndexY >= rows)
							{
								string msg = "デマンドコントロールのタブレットレイアウトの下限値や表示数を確認してください。";
								if (isShowMessage == true)
								{
									WarningPopUpLayer popup = WarningPopUpLayer.Instance;
									popup.ShowWithMessage(msg);
								}
								LogWriter.ErrLog.Write(msg);
								return false;
							}
						}
					}
				}
			}

			// Runs only after every layout has passed. Type 0 view-info control-group records
			// whose Address/Contact pair matches no DcControlGroup are collected first and removed
			// in a second loop, so Records is not changed while the foreach enumerates it.
			var recordInfo = new XML_ViewInfoControlGroup();
			var deleteList = new List<XmlData_ViewInfoRecord>();
			foreach (var rec in recordInfo.Records)
			{
				if (rec.Type != 0) continue;
				if (DcControlGroup.FindByUnitAndAddr(rec.Address, rec.Contact) is null)
				{
					deleteList.Add(rec);
				}
			}

			//削除
			foreach (var row in deleteList) recordInfo.Records.Remove(row);

			// Also returned when FloorLayout.Settings is empty, since nothing above can fail in
			// that case.
			return true;
		}

		/// <summary>
		/// デマンドコントロールグループで設定されているフロスのグループと登録されているグループが間違っているかどうかをチェックする
		/// </summary>
		/// <param name="[bool]isShowMessage">メッセージを出すかどうか</param>
		/// <returns>true:正常、false：異常</returns>
		public bool VerifyGroupMatchDc(bool isShowMessage)
		{
			//フロスチェック
			foreach (FloorLayout layout in FloorLayout.Settings)
			{
				// DdcInfo records for this layout's central. A layout without any is skipped, so
				// its groups are never compared.
				List<XmlData_DdcInfoRecord> xml_DdcInfoList = XmlData_DdcInfo.Records.Where(o => o.CentralNo == layout.CentralNo).ToList();
				if (xml_DdcInfoList.Count == 0) continue;

				foreach (DcGroup g in layout.Children)
				{
					// List.Find returns the first record with the same group number, or null. A
					// group with no record passes unchecked.
					XmlData_DdcInfoRecord record = xml_DdcInfoList.Find(r => r.Group == g.GroupNo);
					if (record == null) continue;

					//運転禁止、切替禁止チェック
					if (g.PermitControlOperation != Converter.DcOperationSwConverter.toModel(record.OperationSW) ||
						g.PermitControlViewType != Converter.DcViewSwConverter.toModel(record.ViewSW))
					{
						// Reached when the group's operation permit or view permit differs from
						// the XML switch after it is converted to the model type by the Dc
						// converters.
						string msg = "デマンドコントロールグループの情報が正しく登録されていません。";
						if (isShowMessage == true)
						{
							WarningPopUpLayer popup = WarningPopUpLayer.Instance;
							popup.ShowWithMessage(msg);
						}
						LogWriter.ErrLog.Write(msg);
						return false;
					}

				}
			}
			//ビューインフォチェック
			foreach (FloorLayout layout in FloorLayout.Settings)
			{
				//USBモードによるデマンドの変更時に、ZBが";"があるデマンドを読み込んだ際に、
				//以降のモードが読み込めないのを回避するためのtry-catch
				try
				{
					// A null layout or a null CentralNo skips the layout. The continue inside the
					// try still moves on to the next layout.
					if (layout is null || layout.CentralNo is null) continue;

					List<XmlData_ViewInfoRecord> xml_ViewInfoList = XmlData_ViewInfo.Records.Where(o => o.CentralNo == layout.CentralNo).ToList();
					if (xml_ViewInfoList.Count == 0) continue;

					foreach (DcControlGroup dc in layout.Children)
					{
						// Iterates over a ToList copy of the layout's view-info records, checking
						// each record against the current group.
						foreach (var record in xml_ViewInfoList.ToList())
						{
							// The icon comparison only fires for the record whose Address and
							// Contact match the group. Records belonging to other groups fall
							// through to the two continue checks below.
							if (record.Icon != dc.Icon && record.Address == dc.ParentDC.Address && dc.No == record.Contact)
							{
								string msg = "デマンドコントローラーグループアイコンの情報が他になっています。";
								if (isShowMessage == true)
								{
									WarningPopUpLayer popup = WarningPopUpLayer.Instance;
									popup.ShowWithMessage(msg);
								}
								LogWriter.ErrLog.Write(msg);
								return false;
							}

							if (record.Address != dc.ParentDC.Address) continue;
							if (record.Contact != dc.No) continue;
							// The web group name for the same central, address and contact.
							// FirstOrDefault gives null when no MnetGroup record exists, which
							// then differs from any non-null NameWeb.
							string dcName = XmlData_MnetGroup.Records.Where(o => o.CentralNo == layout.CentralNo
																		 && o.Address == dc.ParentDC.Address
																		 && o.Contact == dc.No).Select(o => o.GroupNameWeb).FirstOrDefault();
							if (record.Contact == dc.No)
							{
								if (dc.NameWeb != dcName)
								{
									// Unlike the icon branch, this return writes no log and shows
									// no message.
									return false;
								}
							}
						}
					}
				}
				catch (Exception ex)
				{
					// An exception in one layout's checks is logged with its message and stack
					// trace, and the loop moves on to the next layout. An exception does not by
					// itself make the method return false.
					LogWriter.ErrLog.Write(ex.Message);
					LogWriter.ErrLog.Write(ex.StackTrace + Environment.NewLine);
				}
			}
			return true;
		}

		/// <summary>
		/// M-NETコントローラーと登録されているM-NETRSコントローラーのコントローラが間違っているかどうかをチェックする
		/// </summary>
		/// <param name="[bool]isShowMessage">メッセージを出すかどうか</param>
		/// <returns>true:正常、false：異常</returns>
		public bool VerifyRfInfo(bool isShowMessage)
		{
			// A deferred Where query. It is re-evaluated each time it is enumerated by the Any,
			// Count and foreach calls below.
			var xml_ApportionRefSystemList = XmlData_ApportionRefSystem.Records.Where(r => r.CentralNo == DSConfig.Instance.m_SelectCenter.No);
			//内部データに登録されていて、XMLに登録されていないリフシステム
			//内部データに登録されていない、XMLに登録されているリフシステム

			var refDatas = m_cc.RefSystem.Settings.Where(rf => !xml_ApportionRefSystemList.Any(r => r.OcAddress == rf.ParentUnit.Address));
			// refDatas holds model systems whose parent unit address matches no XML OcAddress, and
			// xmlDatas holds XML records with no matching system. For example, model {1,2} and XML
			// {2,3} put 1 in refDatas and 3 in xmlDatas.
			var xmlDatas = xml_ApportionRefSystemList.Where(r => !m_cc.RefSystem.Settings.Any(rf => rf.ParentUnit.Address == r.OcAddress));
			// These two branches only log both difference sets and return false. No popup is shown
			// even when isShowMessage is true.
			if (refDatas.Count() > 0)
			{
				string msg = "M-NETRSシステム設定が異なっています。M-NETRSシステムを一括登録エクセル作成で登録しなおしてください。" + Environment.NewLine;
				LogWriter.ErrLog.Write(msg);
				foreach (Unit u in refDatas)
					LogWriter.ErrLog.Write("【フロア情報（内）】" + u.Address.ToString());
				foreach (var r in xmlDatas)
					LogWriter.ErrLog.Write("【XML情報・フロア情報（外）】" + r.OcAddress.ToString());

				return false;
			}
			if (xmlDatas.Count() > 0)
			{
				string msg = "M-NETRSシステム設定が異なっています。M-NETRSシステムを一括登録エクセル作成で登録しなおしてください。" + Environment.NewLine;
				LogWriter.ErrLog.Write(msg);
				foreach (var r in xmlDatas)
					LogWriter.ErrLog.Write("【XML情報】" + r.OcAddress.ToString());
				foreach (Unit u in refDatas)
					LogWriter.ErrLog.Write("【フロア情報】" + u.Address.ToString());
				return false;
			}

			// Only systems present on both sides reach the unit-by-unit comparison, since both
			// difference sets are empty at this point.
			foreach (RefSystem rf in m_cc.RefSystem.Settings.Where(rf => xml_ApportionRefSystemList.Any(r => r.OcAddress == rf.ParentUnit.Address)))
			{
				var records = xml_ApportionRefSystemList.Where(r => r.OcAddress == rf.ParentUnit.Address);
				IEnumerable<IndoorUnit> rfUnitsIc = rf.RfNotHotIndoorList;
				IEnumerable<OutdoorUnit> rfUnitsOc = rf.OutDoorList;
				IEnumerable<OutdoorUnit> rfUnitsPump = rf.PumpDownList;
				// An indoor unit passes when some record has its address with model Addr or
				// PairEx. An outdoor unit needs Mur, and a pump-down unit needs Pump. Each list is
				// tested separately, so one record can satisfy units in more than one list.
				var errorUnitsIc = rfUnitsIc.Where(u => !records.Any(r => r.Address == u.Address && (r.Model == ApportionRefSystemModelValues.Addr || r.Model == ApportionRefSystemModelValues.PairEx)));
				var errorUnitsOc = rfUnitsOc.Where(u => !records.Any(r => r.Address == u.Address && r.Model == ApportionRefSystemModelValues.Mur));
				var errorUnitsPump = rfUnitsPump.Where(u => !records.Any(r => r.Address == u.Address && r.Model == ApportionRefSystemModelValues.Pump));

				// This chain keeps the records whose address appears in none of the three unit
				// lists. With record addresses {1,2,50,99}, indoor {1,2}, outdoor {50} and no
				// pump-down units, xml_Pumps ends as {99}, and that extra record fails the system.
				IEnumerable<XmlData_ApportionRefSystemRecord> xml_Ics = records.Where(r => !rfUnitsIc.Any(u => u.Address == r.Address));
				IEnumerable<XmlData_ApportionRefSystemRecord> xml_Ocs = xml_Ics.Where(r => !rfUnitsOc.Any(u => u.Address == r.Address));
				IEnumerable<XmlData_ApportionRefSystemRecord> xml_Pumps = xml_Ocs.Where(r => !rfUnitsPump.Any(u => u.Address == r.Address));

				// Any unmatched unit, any unclaimed record, or an empty record set for the system
				// fails the check. Only this branch shows the popup.
				if (errorUnitsIc.Count() > 0 || errorUnitsOc.Count() > 0 || errorUnitsPump.Count() > 0 ||
					xml_Pumps.Count() > 0 ||
					records.Count() == 0)
				{
					string msg = "M-NETRSシステム設定が異なっています。M-NETRSシステムを一括登録エクセル作成で登録しなおしてください。";
					if (isShowMessage == true)
					{
						WarningPopUpLayer popup = WarningPopUpLayer.Instance;
						popup.ShowWithMessage(msg);
					}
					LogWriter.ErrLog.Write(msg);

					return false;
				}
			}
			return true;
		}


		/// <summary>
		/// M-NETコントローラーと登録されているM-NETRSコントローラーのコントローラが間違っているかどうかをチェックする
		/// </summary>
		/// <param name="[bool]isShowMessage">メッセージを出すかどうか</param>
		/// <returns>true:正常、false：異常</returns>
		public bool VerifyRfInfoDetail(bool isShowMessage)
		{

			// Same structure as VerifyRfInfo, but compares against XmlData_RefSystem records. Unit
			// models are judged by checkRefModel instead of by the record's Model value.
			var xml_RefSystemList = XmlData_RefSystem.Records.Where(r => r.CentralNo == DSConfig.Instance.m_SelectCenter.No);
			IEnumerable<RefSystem> refSystems = m_cc.RefSystem.Settings;
			//内部データに登録されていて、XMLに登録されていないリフシステム
			//内部データに登録されていない、XMLに登録されているリフシステム
			var refDatas = refSystems.Where(rf => !xml_RefSystemList.Any(r => r.OcAddress == rf.ParentUnit.Address));
			var xmlDatas = xml_RefSystemList.Where(r => !refSystems.Any(rf => rf.ParentUnit.Address == r.OcAddress));

			if (refDatas.Count() > 0)
			{
				string msg = "M-NETRSシステム設定が異なっています。M-NETRSシステムを一括登録エクセル作成で登録しなおしてください。" + Environment.NewLine;
				LogWriter.ErrLog.Write(msg);
				foreach (Unit u in refDatas)
					LogWriter.ErrLog.Write("【フロア情報（内）】" + u.Address.ToString());
				foreach (var r in xmlDatas)
					LogWriter.ErrLog.Write("【XML情報・フロア情報（外）】" + r.OcAddress.ToString());

				return false;
			}
			if (xmlDatas.Count() > 0)
			{
				string msg = "M-NETRSシステム設定が異なっています。M-NETRSシステムを一括登録エクセル作成で登録しなおしてください。" + Environment.NewLine;
				LogWriter.ErrLog.Write(msg);
				foreach (var r in xmlDatas)
					LogWriter.ErrLog.Write("【XML情報】" + r.OcAddress.ToString());
				foreach (Unit u in refDatas)
					LogWriter.ErrLog.Write("【フロア情報】" + u.Address.ToString());
				return false;
			}

			foreach (RefSystem rf in refSystems.Where(rf => xml_RefSystemList.Any(r => r.OcAddress == rf.ParentUnit.Address)))
			{
				var records = xml_RefSystemList.Where(r => r.OcAddress == rf.ParentUnit.Address);
				IEnumerable<IndoorUnit> rfUnitsIc = rf.RfNotHotIndoorList;
				IEnumerable<OutdoorUnit> rfUnitsOc = rf.OutDoorList;
				IEnumerable<OutdoorUnit> rfUnitsPump = rf.PumpDownList;
				// checkRefModel tests the record's Address against instance fields. It answers
				// true for any model value other than Addr and Mur, so pump-down units below need
				// only an address match.
				var errorUnitsIc = rfUnitsIc.Where(u => !records.Any(r => r.Address == u.Address && checkRefModel(r, ApportionRefSystemModelValues.Addr)));
				var errorUnitsOc = rfUnitsOc.Where(u => !records.Any(r => r.Address == u.Address && checkRefModel(r, ApportionRefSystemModelValues.Mur)));
				var errorUnitsPump = rfUnitsPump.Where(u => !records.Any(r => r.Address == u.Address && checkRefModel(r, ApportionRefSystemModelValues.Pump)));

				// Same narrowing as in VerifyRfInfo: records not claimed by any indoor, outdoor or
				// pump-down unit survive to xml_Pumps and fail the system.
				IEnumerable<XmlData_RefSystemRecord> xml_Ics = records.Where(r => !rfUnitsIc.Any(u => u.Address == r.Address));
				IEnumerable<XmlData_RefSystemRecord> xml_Ocs = xml_Ics.Where(r => !rfUnitsOc.Any(u => u.Address == r.Address));
				IEnumerable<XmlData_RefSystemRecord> xml_Pumps = xml_Ocs.Where(r => !rfUnitsPump.Any(u => u.Address == r.Address));

				if (errorUnitsIc.Count() > 0 || errorUnitsOc.Count() > 0 || errorUnitsPump.Count() > 0 ||
					xml_Pumps.Count() > 0 ||
					records.Count() == 0)
				{
					string msg = "M-NETRSシステム設定が異なっています。M-NETRSシステムを一括登録エクセル作成で登録しなおしてください。";
					if (isShowMessage == true)
					{
						WarningPopUpLayer popup = WarningPopUpLayer.Instance;
						popup.ShowWithMessage(msg);
					}
					LogWriter.ErrLog.Write(msg);

					return false;
				}

			}
			return true;
		}

		/// <summary>
		/// U-Netコントローラーと登録されているU-Netコントローラーのコントローラが間違っているかどうかをチェックする
		/// </summary>
		/// <param name="[bool]isShowMessage">メッセージを出すかどうか</param>
		/// <returns>true:正常、false：異常</returns>
		public bool VerifyUnetRfInfo(bool isShowMessage)
		{
			return false;
		}

		#region デマンドコントロール用メソッド

		/// <summary>
		/// 使用RFと詳細RFの項番の設定値を比較
		/// </summary>
		/// <param name="[XmlData_RefSystemRecord]r">登録されているRFリフシステムレコード行</param>
		/// <param name="[ApportionRefSystemModelValues]refModel">RF使用監視装置のモデル名</param>
		/// <returns></returns>
		private bool checkRefModel(XmlData_RefSystemRecord r, ApportionRefSystemModelValues refModel)
		{
			// For Addr, the record passes when its Address equals one of addr, pairEx, nexA or
			// subAddr. For Mur, it must equal one of mur, murC, urm2, ceiA or nexB.
			if (refModel == ApportionRefSystemModelValues.Addr)
			{
				if (r.Address == this.addr || r.Address == this.pairEx || r.Address == this.nexA || r.Address == this.subAddr) return true;
				return false;
			}
			else if (refModel == ApportionRefSystemModelValues.Mur)
			{
				if (r.Address == mur || r.Address == murC || r.Address == this.urm2 || r.Address == this.ceiA || r.Address == this.nexB) return true;
				return false;
			}
			// Every other model value, including Pump, passes without inspecting the record.
			return true;
		}

		#endregion


		#endregion

		#region ユニットチェック

		/// <summary>
		/// MCコントローラーと登録されているMCコントローラーのユニット情報が間違っているかどうかをチェックする
		/// </summary>
		/// <param name="[bool][bool]isShowMessage">メッセージを出すかどうか</param>
		/// <returns></returns>
		public bool VerifyMCp(bool isShowMessage)
        {
			// Type 5 McControlGroup records of the selected center. VerifyMCt uses Type 6 for the
			// same comparison.
			var xmlMcListMcp = XmlData_McControlGroup.Records.Where(r => r.Type == 5 && r.CentralNo == DSConfig.Instance.m_SelectCenter.No);
			IEnumerable<Unit> mcpUnits = this.m_cc.MCp.Settings;
			// If no MCp unit's address appears among these records, including when either side is
			// empty, the check passes with no further comparison. For example, units {10,11} and
			// records {12} return true.
			if (!mcpUnits.Any(p => xmlMcListMcp.Any(r => r.Address == p.Address)))
			{
				return true;
			}

			// Difference sets in both directions. With units {10,11} and records {10,12}, unit 11
			// is reported first; only if that set were empty would record 12 be reported.
			var errorUnitsIc = mcpUnits.Where(u => !xmlMcListMcp.Any(r => r.Address == u.Address));
			var nameErrorsUnitsIcs = xmlMcListMcp.Where(r => !mcpUnits.Any(u => r.Address == u.Address));

			// フロアに登録されているが、XMLに存在しないアドレスが見つかった場合異常
			if (errorUnitsIc.Count() > 0)
			{
				// Only the offending addresses are logged; this message text goes to the popup
				// alone.
				string msg = "デマンドコントロールで登録している室内機の情報が誤っています。";
				if (isShowMessage == true)
				{
					WarningPopUpLayer popup = WarningPopUpLayer.Instance;
					popup.ShowWithMessage(msg);
				}
				foreach (Unit u in errorUnitsIc)
					LogWriter.ErrLog.Write("【フロア情報】" + u.Address.ToString());
				return false;
			}

			// xmlにあるのに存在しないアドレスが見つかった場合は、メッセージ表示してreturn false
			if (nameErrorsUnitsIcs.Count() > 0)
			{
				string msg = "デマンドコントロールで登録している室内機の情報が誤っています。";
				if (isShowMessage == true)
				{
					WarningPopUpLayer popup = WarningPopUpLayer.Instance;
					popup.ShowWithMessage(msg);
				}
				foreach (var r in nameErrorsUnitsIcs)
					LogWriter.ErrLog.Write("xml情報" + r.Address.ToString());
				return false;
			}
			return true;
		}

		/// <summary>
		/// MCコントローラーと登録されているMCコントローラーのユニット情報が間違っているかどうかをチェックする
		/// </summary>
		/// <param name="[bool][bool]isShowMessage">メッセージを出すかどうか</param>
		/// <returns></returns>
		public bool VerifyMCt(bool isShowMessage)
        {
			// Same comparison as VerifyMCp, applied to MCt units and Type 6 records.
			var xmlMcListMct = XmlData_McControlGroup.Records.Where(r => r.Type == 6 && r.CentralNo == DSConfig.Instance.m_SelectCenter.No);
			IEnumerable<Unit> mctUnits = this.m_cc.MCt.Settings;
			if (!mctUnits.Any(p => xmlMcListMct.Any(r => r.Address == p.Address)))
			{
				return true;
			}
			var errorUnitsIc = mctUnits.Where(u => !xmlMcListMct.Any(r => r.Address == u.Address));
			var nameErrorsUnitsIcs = xmlMcListMct.Where(r => !mctUnits.Any(u => r.Address == u.Address));

			// フロアに登録されているが、XMLに存在しないアドレスが見つかった場合異常
			if (errorUnitsIc.Count() > 0)
			{
				string msg = "デマンドコントロールで登録している室内機の情報が誤っています。";
				if (isShowMessage == true)
				{
					WarningPopUpLayer popup = WarningPopUpLayer.Instance;
					popup.ShowWithMessage(msg);
				}
				foreach (Unit u in errorUnitsIc)
					LogWriter.ErrLog.Write("【フロア情報】" + u.Address.ToString());
				return false;
			}

			// xmlにあるのに存在しないアドレスが見つかった場合は、メッセージ表示してreturn false
			if (nameErrorsUnitsIcs.Count() > 0)
			{
				string msg = "デマンドコントロールで登録している室内機の情報が誤っています。";
				if (isShowMessage == true)
				{
					WarningPopUpLayer popup = WarningPopUpLayer.Instance;
					popup.ShowWithMessage(msg);
				}
				foreach (var r in nameErrorsUnitsIcs)
					LogWriter.ErrLog.Write("xml情報" + r.Address.ToString());
				return false;
			}
			return true;
		}
		#endregion

		#region 見える化コントローラチャンネルチェック

		/// <summary>
		/// MCコントローラーと登録されているMCコントローラーのチャンネル情報が間違っているかどうかをチェックする
		/// </summary>
		/// <param name="[bool]isShowMessage">メッセージを出すかどうか</param>
		/// <returns>true:正常、false：異常</returns>
		public bool VerifyMCpChannel(bool isShowMessage)
        {
            string mapGlb_Language = ConfigurationManager.AppSettings["Language"];
            string msg = string.Empty;
            if (mapGlb_Language == "0")
				msg = "デマンドコントロールで登録している室内機コントローラのチャンネル設定が間違っています。先にデマンドコントロールで登録している室内機コントローラのチャンネルをフロア情報に合わせてください。";
			else if (mapGlb_Language == "1")
				msg = "Channel setting of the indoor unit controller registered in Demand Control is wrong. Please adjust the channel of the indoor unit controller registered in Demand Control to the floor information first.";

			var mCMeters = this.m_cc.MCp.Settings;

			var xmlMeasures = XmlData_MeasureMCp.Records;

			bool rtvalue = true;
			foreach (var mcp in mCMeters)
			{
				// The first measure and name records with this controller's address, or null.
				// Neither lookup filters by central.
				var xmlMeasure = xmlMeasures.Where(r => r.Address == mcp.Address).FirstOrDefault();

				var xmlMcName = XmlData_McName.Records.Where(r => r.Address == mcp.Address).FirstOrDefault();

				// Sixteen meters per MCp. The XML getters take the 0-based n while Meter takes n +
				// 1, so XML index 0 pairs with Meter(1). Pulse unit, converted unit, and name
				// (when a name record exists) must all match; these returns write no log.
				for(int n = 0; n < 16; n ++)
                {
					//見える化ユニットデータがnullだったら中身チェックを飛ばす。
					//不整合は無いので、底点等のチェックだけスルー
					if (xmlMeasure == null)
					{
						break;
					}
					//見える化ユニット情報のパルス単位(100PLUSE単位or何もなし)設定が誤っていた場合
					if (xmlMeasure.GetPulse(n) != mcp.Meter(n + 1).Model.PulseUnits) return false;
					//見える化ユニット情報の単位(kwh,kw,A,その他)設定が誤っていた場合
					if (xmlMeasure.GetUnit(n) != Converter.GetMCpMeterUnitConverter.ConvertToXmlUnit(mcp.Meter(n + 1).PlusUnit)) return false;
					//見える化ユニット情報の項番のコメンが誤っていた場合
					if (xmlMcName != null && xmlMcName.GetName(n) != mcp.Meter(n + 1).Name) return false;
				}
				

				// rtvalue becomes true when any MCp in the settings has a non-null Meter(1).Info.
				// The scan covers the whole list rather than the current controller, so it gives
				// the same answer on every outer pass, and the count check below runs only when no
				// controller has Info.
				rtvalue = false;
				foreach (MCpBasic basic in mCMeters)
				{
					if (basic.Meter(1).Info != null)
					{
						rtvalue = true;
						break;
					}
				}

				if (rtvalue == false)
				{
					//見える化コントローラーが１つでも設定されていれば以下の処理はスルー
					List<UInt32> intList = m_cc.Unit.Converter(u => u.Type == UnitType.Mnet && ((ConnAddress)u.Address.getLowAddress()).IsSubunit == false && u.Address.getLowAddress() >= 200);
					uint floarCount = (uint)intList.Count();
					// Passes when TotalCount equals the unit count or sixteen times it. With 3
					// units, 3 and 48 are accepted and anything else fails. The check is skipped
					// when there is no measure record or the count is 0.
					if (xmlMeasure != null && floarCount != 0 && xmlMeasure.TotalCount != floarCount && xmlMeasure.TotalCount != floarCount * 16)
					{
						msg = "見える化ユニットのユニット数とフロア情報の登録数が異なっています。";
						if (isShowMessage == true)
						{
							WarningPopUpLayer popup = WarningPopUpLayer.Instance;
							popup.ShowWithMessage(msg);
						}
						LogWriter.ErrLog.Write(msg);
						return false;
					}
				}
			}
            return true;
        }

        /// <summary>
        /// MCコントローラーと登録されているMCコントローラーのチャンネル情報が間違っているかどうかをチェックする
        /// </summary>
        /// <param name="[bool]isShowMessage">メッセージを出すかどうか</param>
        /// <returns>true:正常、false：異常</returns>
        public bool VerifyMCtChannel(bool isShowMessage)
        {
            string mapGlb_Language = ConfigurationManager.AppSettings["Language"];
            string msg = string.Empty;
            if (mapGlb_Language == "0")
				msg = "デマンドコントロールで登録しているセンサーコントローラのチャンネル設定が間違っています。先にデマンドコントロールで登録しているセンサーコントローラのチャンネルをフロア情報に合わせてください。";
			else if (mapGlb_Language == "1")
				msg = "Channel setting of the sensor controller registered in Demand Control is wrong. Please adjust the channel of the sensor controller registered in Demand Control to the floor information first.";


			var mCMeters = this.m_cc.MCt.Settings;

			var xmlMeasures = XmlData_MeasureMCt.Records;

			bool rtvalue = true;
			foreach (var mct in mCMeters)
			{
				var xmlMeasure = xmlMeasures.Where(r => r.Address == mct.Address).FirstOrDefault();

				var xmlMcName = XmlData_McName.Records.Where(r => r.Address == mct.Address).FirstOrDefault();
                // Eight channels per MCt. Channels is indexed by the 0-based n, while the XML
                // getters take the channel's own No.
                for (int n = 0; n < 8; n++)
				{
					//見える化ユニットデータがnullだったら中身チェックを飛ばす。
					//不整合は無いので、底点等のチェックだけスルー
					if (xmlMeasure == null)
					{
						break;
					}
					MCtCh ch = mct.Channels[n];
					// The sensor, bottom and top are compared as nullable values, so a missing XML
					// value only matches a null model value.
					if (ch.Sensor != Converter.MCtSensorValueConverter.toModel(xmlMeasure.GetSensor(ch.No))) return false;
					if ((decimal?)xmlMeasure.GetBottomValue(ch.No) != ch.Bottom) return false;
					if ((decimal?)xmlMeasure.GetTopValue(ch.No) != ch.Top) return false;
					// A missing XML offset is treated as 0 through GetValueOrDefault. For example,
					// a null XML offset with a model offset of 0 passes.
					if (((decimal?)xmlMeasure.GetOffset(ch.No)).GetValueOrDefault() != ch.Offset) return false;
					//アラームに何も入力されていない場合はnull
					if ((decimal?)xmlMeasure.GetAlarmHi(ch.No) != ch.AlarmHi.setValue() && ch.AlarmHi.Enable) return false;
					//リカバリに何も入力されていない場合はnull
					if ((decimal?)xmlMeasure.GetRecovHi(ch.No) != ch.AlarmRecoveryHi.setValue() && ch.AlarmRecoveryHi.Enable) return false;
					// Each alarm and recovery limit is compared only while that setting's Enable
					// flag is true, so a disabled limit never fails the check.
					if ((decimal?)xmlMeasure.GetAlarmLo(ch.No) != ch.AlarmLo.setValue() && ch.AlarmLo.Enable) return false;
					if ((decimal?)xmlMeasure.GetRecovLo(ch.No) != ch.AlarmRecoveryLo.setValue() && ch.AlarmRecoveryLo.Enable) return false;
					// Names are compared only when a name record exists for the address.
					if (xmlMcName != null && xmlMcName.GetName(ch.No) != ch.Name) return false;
				}

				// Same list-wide scan as in the MCp version, but it tests basic.Info instead of
				// the first meter's Info.
				rtvalue = false;
				foreach (MCtBasic basic in mCMeters)
				{
					if (basic.Info != null)
					{
						rtvalue = true;
						break;
					}
				}

				if(rtvalue == false)
                {
					//見える化コントローラーが１つでも設定されていれば以下の処理はスルー
					List<UInt32> intList = m_cc.Unit.Converter(u => u.Type == UnitType.Mnet && ((ConnAddress)u.Address.getLowAddress()).IsSubunit == false && u.Address.getLowAddress() >= 200);
					uint floarCount = (uint)intList.Count();
					// Accepts the unit count or eight times it. With 3 units, 3 and 24 pass.
					if (xmlMeasure != null && floarCount != 0 && xmlMeasure.TotalCount != floarCount && xmlMeasure.TotalCount != floarCount * 8)
					{
						msg = "見える化ユニットのユニット数とフロア情報の登録数が異なっています。";
						if (isShowMessage == true)
						{
							WarningPopUpLayer popup = WarningPopUpLayer.Instance;
							popup.ShowWithMessage(msg);
						}
						LogWriter.ErrLog.Write(msg);
						return false;
					}
				}

			}
			return true;
        }

		#endregion

		#region USBデータグループチェック

		/// <summary>
		/// USBデータグループで設定されている室内機グループが登録されている室内機グループが間違っているかどうかをチェックする
		/// </summary>
		/// <param name="[bool]isShowMessage">メッセージを出すかどうか</param>
		/// <returns>true:正常、false：異常</returns>
		public bool VerifyMCGroup(bool isShowMessage)
		{
			//--------------------------------------------------------------------
			//見える化ユニットグループの整合性チェック
			//フロスを調べて、如何しきい値を超えていなくて、項番がそれより大きかったら
			//見える化コントローラーだと判定
			int num2 = 0;
			// A unit is counted when its low address is 200 or more or when it is a subunit. Low
			// address 150 as a non-subunit is skipped, 150 as a subunit is counted, and 210 is
			// counted.
			foreach (Unit floar in m_cc.Unit.Settings.Where(u => u.Type == UnitType.Mnet))
			{
				if (floar.Address.getLowAddress() < 200 && ((ConnAddress)floar.Address.getLowAddress()).IsSubunit == false) continue;
				num2++;
			}
			// Enumerates a ToList copy, so the Records.Remove calls below do not alter the
			// sequence being iterated.
			foreach (var record in XmlData_McControlGroup.Records.ToList())
			{
				if (record.CentralNo != DSConfig.Instance.m_SelectCenter.No) continue;
				if (record.Type == 5)
				{
					// A Type 5 or Type 6 record is considered only when its Children count equals
					// num2. Otherwise it is silently skipped.
					if (num2 != record.Children.Count()) continue;
				}
				if (record.Type == 6)
				{
					if (num2 != record.Children.Count()) continue;
				}
				// Records of any type other than 5 or 6 are ignored.
				if (record.Type != 5 && record.Type != 6) continue;
				bool frag = true;

				// A record missing Group or GroupNameWeb is skipped without any check.
				if (String.IsNullOrEmpty(record.Group) == true || String.IsNullOrEmpty(record.GroupNameWeb) == true) continue;

				// A Type 5 record whose address has no MCp: if no unit has that address at all,
				// the record is removed from the XML and skipped. Otherwise the record fails only
				// when GroupName differs from GroupNameWeb, and is skipped when they match.
				if (record.Type == 5 && m_cc.MCp.Settings.FirstOrDefault(mcp => mcp.Address == record.Address) == null)
				{
					//mcp floarを削った後の場合はスルー
					if (m_cc.Unit.Settings.Where(u => u.Address == record.Address).Count() <= 0)
					{
						//スルーした場合は問題ないので、xmlファイルから該当のレコード削除
						XmlData_McControlGroup.Records.Remove(record);
						continue;
					}

					if (!record.GroupName.Equals(record.GroupNameWeb))
					{
						//MCPで登録されているが、fromat.xmlでは測定実装一括になっているアドレス。この場合は問題ないけど、全部一致していて！エラーなってしまうので、ここではじく
						string msg = "M-NETコントローラーグループが他で設定されています。【" + record.Address.ToString() + "】";

						if (isShowMessage == true)
						{
							WarningPopUpLayer popup = WarningPopUpLayer.Instance;
							popup.ShowWithMessage(msg);
						}
						LogWriter.ErrLog.Write(msg);
						return false;
					}
					continue;
				}

				// Same handling as the Type 5 branch, for Type 6 records whose address has no MCt.
				if (record.Type == 6 && m_cc.MCt.Settings.FirstOrDefault(mct => mct.Address == record.Address) == null)
				{
					//mct floarを削った後の場合はスルー
					if (m_cc.Unit.Settings.Where(u => u.Address == record.Address).Count() <= 0)
					{
						//スルーした場合は問題ないので、xmlファイルから該当のレコード削除
						XmlData_McControlGroup.Records.Remove(record);
						continue;
					}

					if (!record.GroupName.Equals(record.GroupNameWeb))
					{
						//mctで登録されているが、fromat.xmlでは測定実装一括になっているアドレス。この場合は問題ないけど、全部一致していて！エラーなってしまうので、ここではじく
						string msg = "M-NETコントローラーグループが他で設定されています。【" + record.Address.ToString() + "】";

						if (isShowMessage == true)
						{
							WarningPopUpLayer popup = WarningPopUpLayer.Instance;
							popup.ShowWithMessage(msg);
						}
						LogWriter.ErrLog.Write(msg);
						return false;
					}
					continue;

				}

				// Set only when some meter or channel matches the record's first and last Children
				// entries. If it stays false while the matching controller list is non-empty, the
				// record fails at the end of the loop.
				bool checkButtonFlag = false;
				//見える化コントローラーグループが設定されたら、そのままUSBモードへ行ってしまうので
				//VerifyMCp VerifyMCt の呼び出しを省略したので、以下では、見える化が行っていた処理を追加する
				if (record.Type == 5)
				{
					// Only controllers whose first meter has a type, and whose assembly group name
					// equals the record's GroupName, are compared with the record.
					foreach (MCpBasic basic in m_cc.MCp.Settings)
					{
						//見える化メーターが登録されていないとき
						if (basic.Meter(1).Type == MCpMeterType.None) continue;

						// The measure record found for the controller's first meter. It supplies
						// Icon2 for the machine address and GetKumikomi for each meter below.
						XmlData_MeasureMCp m = XmlData_MeasureMCp.FindByRecord(basic.Meter(1));

						//一定の見える化ユニットグループGroupNameと設定メニューのGroupNameが同じときだけ次に進む
						if (!basic.AssemblyGroup.GroupName.Equals(record.GroupName)) continue;

						//Addressの一致を確認、一致していない場合は该当メッセージを表示してreturn false
						if (basic.Address != record.Address)
						{
							// Reached when a controller carries the record's group name but has a
							// different address.
							string msg = "見える化ユニットのユニット数とフロア情報の登録数が異なっています。";
							if (isShowMessage == true)
							{
								WarningPopUpLayer popup = WarningPopUpLayer.Instance;
								popup.ShowWithMessage(msg);
							}
							LogWriter.ErrLog.Write(msg);
							return false;
						}
						else
						{
							// Runs the whole-set VerifyMCp check again for each matching
							// controller. A failure there ends this method with false.
							if (VerifyMCp(isShowMessage) == false) return false;

							foreach (MCpMeter meter in basic.Meters)
							{
								//i = 見える化ユニット。tmp = Macアドレス
								int i = 0, tmp = baseMacaddr;
								string macaddr = string.Empty;
								// Only the last four decimal digits survive the loop below. A sum
								// under 1000 gains leading zeros, so 56 becomes "0056", and 12345
								// becomes "2345".
								tmp += m.Icon2;
								// The four-pass loop prepends the last digit of tmp and then
								// drops that digit. With baseMacaddr plus Icon2 equal to
								// 1234, the passes give "4", "34", "234" and "1234".
								// The result is compared as a string with SetMachineAddress.
								for (; i < 4; tmp /= 10, ++i) macaddr = (tmp % 10).ToString() + macaddr;

								// A meter with GetKumikomi equal to 0 ends the whole method with
								// false, with no log or popup. The MCt branch instead skips such
								// channels.
								if (m.GetKumikomi(meter.No) == 0) return false;

								//各成分のMCの最初と最後は必ず入れたい
								if (!(macaddr.Equals(meter.AssemblyGroup.SetMachineAddress)  && record.Children.FirstOrDefault() == meter.AssemblyGroup.MeterAddr.ToString()
									&& record.Children.Last() == meter.AssemblyGroup.MeterAddr.ToString())) continue;

								// A meter reaching this point already has the matching machine
								// address and a MeterAddr text equal to both the first and last
								// Children entries. For example, Children ["3"] and MeterAddr 3
								// match.
								if (macaddr.Equals(meter.AssemblyGroup.SetMachineAddress)  &&
									   record.Children.FirstOrDefault() == meter.AssemblyGroup.MeterAddr.ToString())
								{
									// The number of units sharing the controller's address must
									// equal the record's Children count.
									if (m_cc.Unit.Settings.Where(o => o.Address == basic.Address).Count() != record.Children.Count()) return false;
									checkButtonFlag = true;
								}
							}

						}
					}
				}
				if (record.Type == 6)
				{
					foreach (MCtBasic basic in m_cc.MCt.Settings)
					{
						//見える化メーターが登録されていないとき
						if (basic.Channel(1).Sensor.Type == MCtSensorType.None) continue;

						// The measure record here is looked up from the whole controller, not from
						// its first channel.
						XmlData_MeasureMCt m = XmlData_MeasureMCt.FindByRecord(basic);

						//見える化ユニットグループnameと設定メニューのnameが一致するときだけ次に進む																										
						if (!basic.AssemblyGroup.GroupName.Equals(record.GroupName)) continue;

						//Addressの一致を確認、一致していない場合は該当メッセージを表示してreturn
						if (basic.Address != record.Address)
						{
							string msg = "見える化ユニットのユニット数とフロア情報の登録数が異なっています。";
							if (isShowMessage == true)
							{
								WarningPopUpLayer popup = WarningPopUpLayer.Instance;
								popup.ShowWithMessage(msg);
							}
							LogWriter.ErrLog.Write(msg);
							return false;
						}

						// As with the MCp branch, the whole-set VerifyMCt check runs for each
						// matching controller.
						if (VerifyMCt(isShowMessage) == false) return false;

						//i = 見える化ユニット。tmp = Macアドレス
						int i = 0, tmp = baseMacaddr;
						string macaddr = string.Empty;
						tmp += m.Icon2;
						// Same four-digit machine address as in the MCp branch. For example, a sum
						// of 56 gives "0056".
						for (; i < 4; tmp /= 10, ++i) macaddr = (tmp % 10).ToString() + macaddr;

						foreach (MCtCh ch in basic.Channels)
						{
							// Channels with GetKumikomi equal to 0 are skipped rather than failing
							// the method.
							if (m.GetKumikomi(ch.No) == 0) continue;
							if (macaddr == ch.AssemblyGroup.SetMachineAddress && record.Children.FirstOrDefault() == ch.AssemblyGroup.MeterAddr.ToString()
								   && record.Children.Last() == ch.AssemblyGroup.MeterAddr.ToString())
							{
								// A matched channel also requires the unit count at the
								// controller's address to equal the Children count.
								if (m_cc.Unit.Settings.Where(o => o.Address == basic.Address).Count() != record.Children.Count()) return false;
								checkButtonFlag = true;
							}
						}
					}
				}

				// A Type 5 or Type 6 record that no meter or channel matched fails, but only when
				// at least one controller of that kind is configured.
				if (checkButtonFlag == false && ((record.Type == 5 && m_cc.MCp.Settings.Count() > 0) || (record.Type == 6 && m_cc.MCt.Settings.Count() > 0)))
				{
					string msg = "見える化ユニットのユニット数とフロア情報の登録数が異なっています。";
					if (isShowMessage == true)
					{
						WarningPopUpLayer popup = WarningPopUpLayer.Instance;
						popup.ShowWithMessage(msg);
					}
					LogWriter.ErrLog.Write(msg);
					return false;
				}
			}
			// Also returned when no record qualifies for the checks above.
			return true;
		}

		#endregion

		#region グループチェック

		/// <summary>
		/// グループ設定で設定されているグループが登録されているグループが間違っているかどうかをチェックする
		/// </summary>
		/// <param name="[bool]isShowMessage">メッセージを出すかどうか</param>
		/// <returns>true:正常、false：異常</returns>
		public bool VerifyGroup(bool isShowMessage)
		{
			//--------------------------------------------------
			//グループチェック
			IEnumerable<XmlData_AreaGroupRecord> xml_AreaGroupList = XmlData_AreaGroup.Records;

			// Membership is compared both ways: blocks with no AreaGroup record, and AreaGroup
			// areas with no block.
			var blockDatas = m_cc.Block.Settings.Where(b => !xml_AreaGroupList.Any(r => r.Area == b.No));
			var xmlDatas = xml_AreaGroupList.Where(r => !m_cc.Block.Settings.Any(b => r.Area == b.No));

			// The message names only the first offending block. With blocks {1,2,3} and XML areas
			// {1,2}, it reports "Block No3".
			if (blockDatas.Count() > 0)
			{
				//エリア管理設定に存在しないエリアを検出
				string msg = "【エラー】グループ設定に存在しないエリアが検出されました。Block No" + blockDatas.First().No.ToString() + "【その他】設定からの情報登録を完了してください。";

				if (isShowMessage == true)
				{
					WarningPopUpLayer popup = WarningPopUpLayer.Instance;
					popup.ShowWithMessage(msg);
				}
				LogWriter.ErrLog.Write(msg);
				return false;
			}

			// エリアIDが誤っていたらエラー
			if (xmlDatas.Count() > 0)
			{
				string msg = "【エラー】グループ設定に存在しないエリアが検出されました。Area No" + xmlDatas.First().Area.ToString() + "【その他】設定からの情報登録を完了してください。";

				if (isShowMessage == true)
				{
					WarningPopUpLayer popup = WarningPopUpLayer.Instance;
					popup.ShowWithMessage(msg);
				}
				LogWriter.ErrLog.Write(msg);
				return false;
			}

			foreach (Block b in m_cc.Block.Settings.Where(b => xml_AreaGroupList.Any(r => r.Area == b.No)))
			{
				// The XML group numbers for this block must all appear in the block, and the
				// block's groups must all appear in XML, so both sides must hold the same set of
				// group numbers. Duplicates are not counted.
				IEnumerable<XmlData_AreaGroupRecord> xmlAreaGroups = XmlData_AreaGroup.Records.Where(r => r.Area == b.No);

				// XMLには存在するが、ブロックに登録されていないグループが存在する場合false
				if (xmlAreaGroups.Any(r => !b.Groups.Any(g => r.Group == g.GroupNo)))
				{
					string msg = "【エラー】グループ設定に存在しないエリアが検出されました。Group No" + b.No.ToString() + "【その他】設定からの情報登録を完了してください。";

					if (isShowMessage == true)
					{
						WarningPopUpLayer popup = WarningPopUpLayer.Instance;
						popup.ShowWithMessage(msg);
					}
					LogWriter.ErrLog.Write(msg);
					return false;
				}

				// The area name record, or null. When it is null, the block name check is skipped.
				XmlData_AreaRecord record = XmlData_Area.Records.Where(r => r.Area == b.No).FirstOrDefault();

				// block内でグループが違っていたらエラー
				if (b.Groups.Any(g => !xmlAreaGroups.Any(r => r.Group == g.GroupNo)))
				{
					string msg = "【エラー】グループ設定にグループが未設定、もしくは誤って設定されています。"; 

					if (isShowMessage == true)
					{
						WarningPopUpLayer popup = WarningPopUpLayer.Instance;
						popup.ShowWithMessage(msg);
					}
					LogWriter.ErrLog.Write(msg);
					return false;
				}

				// ブロック名が誤っていたらエラー
				if (record != null && b.Name != record.AreaName)
				{
					string msg = "【エラー】グループ設定のエリア名が誤っています。"; 

					if (isShowMessage == true)
					{
						WarningPopUpLayer popup = WarningPopUpLayer.Instance;
						popup.ShowWithMessage(msg);
					}
					LogWriter.ErrLog.Write(msg);
					return false;
				}
			}

			return true;
		}
		#endregion

		#region エネルギーセグメントチェック

		/// <summary>
		/// エネルギーセグメント設定で設定されているエネルギーセグメントが登録されているエネルギーセグメントが間違っているかどうかをチェックする
		/// </summary>
		/// <param name="[bool]isShowMessage">メッセージを出すかどうか</param>
		/// <returns>true:正常、false：異常</returns>
		public bool VerifyEnergy(bool isShowMessage)
		{
			//------------------------------------------------
			// エネルギーグループチェック
			IEnumerable<XmlData_EneBlockAreaRecord> xml_EneAreaList = XmlData_EneBlockArea.Records;

			// Only energy block numbers are compared, in both directions. With model {1,2} and XML
			// {2,3}, model block 1 is reported first.
			var emDatas = m_cc.EnergyBlock.Settings.Where(em => !xml_EneAreaList.Any(r => r.EneBlock == em.EneBlockNo));
			var xmlDatas = xml_EneAreaList.Where(r => !m_cc.EnergyBlock.Settings.Any(em => r.EneBlock == em.EneBlockNo));

			if (emDatas.Count() > 0)
			{
				//エリア管理設定に存在しないエネルギーセグメントを検出
				string msg = "【エラー】集計設定に存在しない集計エリアが検出されました。Energy segment No" + emDatas.First().EneBlockNo.ToString() + "【その他】設定からの情報登録を完了してください。";

				if (isShowMessage == true)
				{
					WarningPopUpLayer popup = WarningPopUpLayer.Instance;
					popup.ShowWithMessage(msg);
				}
				LogWriter.ErrLog.Write(msg);
				return false;
			}

			// エネルギーセグメントIDが誤っていたらエラー
			if (xmlDatas.Count() > 0)
			{
				string msg = "【エラー】集計設定に存在しない集計エリアが検出されました。Energy segment No" + xmlDatas.First().EneBlock.ToString() + "【その他】設定からの情報登録を完了してください。";

				if (isShowMessage == true)
				{
					WarningPopUpLayer popup = WarningPopUpLayer.Instance;
					popup.ShowWithMessage(msg);
				}
				LogWriter.ErrLog.Write(msg);
				return false;
			}


			// Returned when both sides hold the same set of energy block numbers. The areas listed
			// under each energy block are not compared here.
			return true;
		}
		#endregion

	}
}
