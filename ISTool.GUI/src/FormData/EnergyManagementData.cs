/*
 * Keeps an editable copy of one CC's energy-management settings for a form: the chosen outdoor
 * temperature unit, the time source, and the meter channel assigned to each indoor unit.
 * LoadFromModel(ccNo) must run first, because it sets the current CC that every other method
 * reads. It builds the combo-box items and one entry per indoor address. SaveToModel clears the
 * model's energy settings and writes this state back. IsDataChanged reloads a fresh copy from the
 * same CC and compares it against this one.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using CcModel;
using ISTool.GUI.Utility;
using ISTool.GUI.Resources;

namespace ISTool.GUI.FormData
{
	public class EnergyManagementData
	{
		public enum TimeSourceList
		{
			FanOn,		// Fan ON
			ThermoOn,	// Thermo ON
			SaveValue   // Save Value 
		}

		/// <summary>
		/// One-to-one map between the form enum and the model enum; toForm_TimeSource searches it
		/// by value, so a model value missing here makes First throw.
		/// </summary>
		private static Dictionary<TimeSourceList, CcModel.EnergyManagementSetting.TimeSourceList> m_tbl_TimeSource =
			new Dictionary<TimeSourceList, CcModel.EnergyManagementSetting.TimeSourceList> {
				{ TimeSourceList.FanOn,			CcModel.EnergyManagementSetting.TimeSourceList.FanOn    },
				{ TimeSourceList.ThermoOn,		CcModel.EnergyManagementSetting.TimeSourceList.ThermoOn },
				{ TimeSourceList.SaveValue,		CcModel.EnergyManagementSetting.TimeSourceList.SaveValue },
			};

		public class OutTempUnitVal
		{
			public int Address { get; set; }
			public int ChNo { get; set; }
			public string Name { get; set; }

			public OutTempUnitVal(int adrs, int chNo, string name)
			{
				Address = adrs;
				ChNo = chNo;
				Name = name;
			}
			/// <summary>
			/// Equality covers Address and ChNo only, so two items with different Name still match;
			/// a null argument gives false.
			/// </summary>
			public bool Compare(OutTempUnitVal orgData)
			{
				if (orgData == null)
				{
					return false;
				}

				if (!Address.Equals(orgData.Address))
				{
					return false;
				}
				if (!ChNo.Equals(orgData.ChNo))
				{
					return false;
				}
				return true;
			}
		}
			

		public class EnergyManagementInfo
		{
			public int IndoorAdrs { get; set; }

			public string GroupName { get; set; }
			public int IconNo { get; set; }
			public int? MCpAddressNo { get; set; }
			public int? MCpChNo { get; set; }
			public string MCpName { get; set; }

			private CcModel.CC ccData;

			/// <summary>
			/// These defaults (icon 43, group "--", no channel) stay in place when LoadFromModel
			/// finds no group or no stored setting for the address.
			/// </summary>
			public EnergyManagementInfo(CcModel.CC cc, int adr)
			{
				ccData = cc;

				IndoorAdrs = adr;

				IconNo = 43;
				GroupName = "--";

				MCpAddressNo = null;
				MCpChNo = null;
				MCpName = "";
			}

			public void LoadFromModel()
			{
				// Group情報はCCモデルから参照して設定する
				Group group = ccData.Group.FindUnitgroupByAddress(IndoorAdrs);
				if (group != null)
				{
					this.GroupName = group.GroupName;
					// A blank or whitespace-only group name is replaced by a default name built
					// from the group number.
					if (GroupName.Trim().Equals(""))
					{
						this.GroupName = StringCreator.CreateDefaultGroupName(group.GroupNo);
					}
					this.IconNo = group.Icon;
					// An icon number that IconImage rejects falls back to the group's own default
					// icon.
					if(!IconImage.IsEnableIconNo(this.IconNo))
					{
						this.IconNo = group.GetDefaultIconNo();
					}
				}

				// EnergyMngデータをCCモデルから取得して設定する
				EnergyManagement energymgt = ccData.EnergyManagement.Get(IndoorAdrs);
				if (energymgt != null)
				{
					McChannel mcp = CcModel.EnergyManagementSetting.GetMCpChData(ccData, energymgt.MCpAdrs, energymgt.MCpCh);

					// The stored address and channel are copied only when that channel exists in
					// the CC, so a setting that points to a missing channel loads as unassigned
					// and is dropped on the next save.
					if (mcp != null)
					{
						MCpAddressNo = energymgt.MCpAdrs;
						MCpChNo = energymgt.MCpCh;
						MCpName = mcp.Name;
					}
				}
			}

			/// <summary>
			/// Writes only when both address and channel are set; unassigned units end up with no
			/// setting because the outer SaveToModel has already cleared them all.
			/// </summary>
			public void SaveToModel()
			{
				if( MCpAddressNo.HasValue )
				{
					if( MCpChNo.HasValue )
					{
						ccData.EnergyManagement.Add(IndoorAdrs, MCpAddressNo.Value, MCpChNo.Value);
					}
				}
			}

			public string GetMCpString()
			{
				string strData = "";
				if (MCpAddressNo != null)
				{
					if (MCpChNo != null)
					{
						// Address 0 shows the inner-MCp resource text, and other addresses show as
						// two digits; for example, address 5, channel 2, name "A" gives "05-2 A".
						string strProcNo = (MCpAddressNo != 0) ? MCpAddressNo.Value.ToString("00") : StringResource.Resources_Etc.Disp_InnerMCp_Address;
						strData = string.Format("{0}-{1} {2}", strProcNo, MCpChNo.ToString(), MCpName);
					}
				}
				return strData;
			}

			public bool Compare(EnergyManagementInfo orgData)
			{
				// Nullable Equals treats two nulls as equal, so two unassigned units match;
				// MCpName is not compared.
				if (!this.MCpAddressNo.Equals(orgData.MCpAddressNo))
				{
					return false;
				}

				if (!this.MCpChNo.Equals(orgData.MCpChNo))
				{
					return false;
				}
				return true;
			}
		}

		CcModel.CcData m_model;
		CcModel.CC m_currentCc;

		public List<OutTempUnitVal> OutTempComboBaxItems;

		public OutTempUnitVal OutTempUnit;
		public TimeSourceList TimeSource;
 
		/// <summary>
		/// Keyed by indoor address, so the list enumerates in address order.
		/// </summary>
		private SortedDictionary<int, EnergyManagementInfo> m_infoDataList = new SortedDictionary<int, EnergyManagementInfo>();
		public IEnumerable<EnergyManagementInfo> EnergyManagementDataList
		{
			get { return m_infoDataList.Values.AsEnumerable<EnergyManagementInfo>(); }
		}

		public EnergyManagementData(CcModel.CcData model)
		{
			m_model = model;
		}

		private void ClearData()
		{
			this.OutTempUnit = null;
			// After a clear, the time source defaults to SaveValue until the model value is read.
			this.TimeSource = TimeSourceList.SaveValue;

			m_infoDataList.Clear();
		}

		public void LoadFromModel(CcModel.CcID ccNo)
		{
			m_currentCc = m_model.FindCC(ccNo);

			ClearData();

			OutTempComboBaxItems = new List<OutTempUnitVal>();
			foreach( var outTemp in m_currentCc.OutTempUnit.GetOutTempUnitDatas())
			{
				OutTempUnitVal childData = new OutTempUnitVal(outTemp.Address, outTemp.ChNo, outTemp.Name);
				OutTempComboBaxItems.Add(childData);
			}
			// If the model's stored unit is not among the items, or has no address, OutTempUnit
			// stays null.
			var resultData = OutTempComboBaxItems.FirstOrDefault(u => u.Address == m_currentCc.OutTempUnit.Address && u.ChNo == m_currentCc.OutTempUnit.ChNo);
			OutTempUnit =  resultData;

			this.TimeSource = toForm_TimeSource(m_currentCc.EnergyManagement.TimeSource);

			// 対象UnitGroup全てに空の動作設定データを設定 
			// 対象IndexはUnitGroup設定と全て同じ
			foreach (var group in m_currentCc.Group.UnitGroupSettings)
			{
				if (EnergyManagementSetting.IsTargetGroup(group))
				{
					foreach(var unit in group.IndoorUnits)
					{
						// Dictionary Add throws on a duplicate key, so each indoor address must
						// appear in only one target group.
						m_infoDataList.Add(unit.Address, new EnergyManagementInfo(m_currentCc, unit.Address));
						m_infoDataList[unit.Address].LoadFromModel();
					}
				}
			}

			// Indoor units in refrigerant systems that no target group covered also get entries;
			// addresses already added are skipped.
			foreach (var sys in m_currentCc.RefSystem.Settings)
			{
				foreach (var ic in sys.Ics)
				{
					if (!m_infoDataList.ContainsKey(ic.Address))
					{
						m_infoDataList.Add(ic.Address, new EnergyManagementInfo(m_currentCc, ic.Address));
						m_infoDataList[ic.Address].LoadFromModel();
					}
				}
			}
		}

		public void SaveToModel()
		{
			// Clearing first means an assignment removed on the form is not left behind in the
			// model.
			m_currentCc.EnergyManagement.ClearAllSettings();

			if (OutTempUnit != null)
			{
				m_currentCc.OutTempUnit.Address = OutTempUnit.Address;
				m_currentCc.OutTempUnit.ChNo = OutTempUnit.ChNo;
			}
			else
			{
				m_currentCc.OutTempUnit.Address = null;
				m_currentCc.OutTempUnit.ChNo = null;
			}
			m_currentCc.EnergyManagement.TimeSource = toModel_TimeSource(this.TimeSource);

			foreach (KeyValuePair<int, EnergyManagementInfo> info in m_infoDataList)
			{
				info.Value.SaveToModel();
			}
		}

		public bool IsSubCcOfUseApportion()
		{
			return m_currentCc.IsSubCcOfUseApportion;
		}

		public bool IsDataChanged()
		{
			// The comparison is made against a copy freshly loaded from the model, so unsaved
			// edits here count as changes.
			EnergyManagementData fdat = new EnergyManagementData(m_model);
			fdat.LoadFromModel(m_currentCc.ID);
			return !Compare(fdat);
		}


		public bool Compare(EnergyManagementData fdatOther)
		{
			if (OutTempUnit != null)
			{
				if (!OutTempUnit.Compare(fdatOther.OutTempUnit))
				{
					return false;
				}
			}
			else if (fdatOther.OutTempUnit != null)
			{
				return false;
			}

			if (TimeSource != fdatOther.TimeSource)
			{
				return false;
			}

			foreach (KeyValuePair<int, EnergyManagementInfo> info in m_infoDataList)
			{
				// The indexer throws if the other copy lacks this address; both copies are loaded
				// from the same CC, so their keys match.
				EnergyManagementInfo target = fdatOther.m_infoDataList[info.Key];
				if (!info.Value.Compare(target))
				{
					return false;
				}
			}

			return true;
		}

		public bool CheckEnableAdr(int adr)
		{
			// An address is enabled when any of channels 1 to 4 exists for it.
			for (int no = 1; no <= 4; no++)
			{
				if (m_currentCc.EnergyManagement.IsExistCh(m_currentCc, adr, no))
				{
					return true;
				}
			}
			return false;
		}

		public bool CheckEnableCh(int mcpAdr, int mcpCh)
		{
			return m_currentCc.EnergyManagement.IsExistCh(m_currentCc, mcpAdr, mcpCh);
		}

		public string GetMCpName(int mcpAdr, int mcpCh)
		{
			string name = "";

			McChannel model = EnergyManagementSetting.GetMCpChData(m_currentCc, mcpAdr, mcpCh);
			if (model != null)
			{
				name = model.Name;
			}
			return name;
		}

        public void SetOutTempUnit(int? adrNo, int? chNo)
        {
			OutTempUnitVal targetUnit = null;
			if( adrNo != null && chNo != null)
			{
			    // A null argument or a pair with no matching item clears the selection to null.
			    targetUnit = OutTempComboBaxItems.FirstOrDefault(d => d.Address == adrNo && d.ChNo == chNo);
			}
			OutTempUnit = targetUnit;
        }

		private TimeSourceList toForm_TimeSource(EnergyManagementSetting.TimeSourceList value)
		{
			return m_tbl_TimeSource.First(v => v.Value == value).Key;
		}

		private EnergyManagementSetting.TimeSourceList toModel_TimeSource(TimeSourceList value)
		{
			return m_tbl_TimeSource[value];
		}
	}
}
