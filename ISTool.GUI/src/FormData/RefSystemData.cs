/*
 * Holds an editable copy of one CC's refrigerant-system settings for a form. LoadFromModel reads
 * the CC's RefSystem settings, adds entries for AIC indoor units, sorts them by Oc address and
 * keys them 0 to 49, padding with empty entries. The CheckEnable methods test a candidate address
 * against every entry before the form assigns it. SaveToModel rebuilds the model settings from the
 * non-empty entries, and IsDataChanged reloads a second instance from the same CcData to compare.
 * MonitorRefSystemData runs the refrigerant-system monitor on the controller's model, and its
 * callback stores the error addresses that GetRefMonitorErrorAddress later filters.
 */
using CcModel;
using ISTool.GUI.Controller;
using ISTool.GUI.Interfaces;
using ISTool.GUI.Resources;
using ISTool.GUI.Resources.StringResource;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace ISTool.GUI.FormData
{
    /// <summary>
    /// 冷媒系統設定データクラス
    /// </summary>
    public partial class RefSystemData
    {
        /// <summary>
        /// Shared CcData that every load, save and change check reads, so IsDataChanged compares
        /// against whatever SaveToModel last wrote into it.
        /// </summary>
        private CcData dataModel;

        /// <summary>
        /// CC found by the last LoadFromModel; SaveToModel, IsDataChanged and CheckEnableIc read
        /// it, so LoadFromModel must run before them.
        /// </summary>
        private CC ccData;

        public const int REFSYSTEM_NUM = 50;

        /// <summary>
        /// Key：冷媒系統番号(0-49)
        /// </summary>
        private Dictionary<int, RefSystemInfo> refDataList;
        /// <summary>
        /// Error addresses per CC from the last monitor run; cleared before each run and replaced
        /// by the completion callback.
        /// </summary>
        private ErrorAddresses m_refMonitorErrorAddress = new ErrorAddresses();

        public RefSystemData(CcData data)
        {
            dataModel = data;
        }

        public void LoadFromModel(CcID ccNo)
        {
            LoadFromModel(dataModel, ccNo);
        }

        public void LoadFromModel(CcData modelData, CcID ccNo)
        {
            ccData = modelData.FindCC(ccNo);

            List<RefSystemInfo> refInfoList = new List<RefSystemInfo>();

            foreach (RefSystem rsInfo in ccData.RefSystem.Settings)
            {
                RefSystemInfo info = new RefSystemInfo();
                info.LoadFromModel(rsInfo);
                refInfoList.Add(info);
            }
            // AIC entries are added before sorting, so they take slots in address order together
            // with the loaded systems.
            getAicUnit(ref refInfoList);
            // Ascending by Oc address, so Oc 12 and 5 end up as 5 then 12; every entry has an Oc
            // here, since loaded entries take the parent unit address and AIC entries their own
            // address.
            refInfoList.Sort((a,b) => a.Oc.Value - b.Oc.Value);
            refDataList = new Dictionary<int, RefSystemInfo>();
            int refNo = 0;
            foreach (RefSystemInfo refInfo in refInfoList)
            {
                // Slots are numbered from 0 in sorted order; refInfoList[refNo] is the current
                // refInfo because refNo tracks the loop position.
                refDataList.Add(refNo, refInfoList[refNo]);
                refNo++;
            }
            // Fills the remaining slots up to REFSYSTEM_NUM with empty entries (Oc null), e.g. 3
            // systems leave keys 3 to 49 empty, so compare can look up any key in another
            // instance; nothing is padded when 50 or more entries were built.
            for (int i = refNo; i < REFSYSTEM_NUM ; i++)
            {
                refDataList.Add(i, new RefSystemInfo());
            }
        }
        /// <summary>
        /// 管理室内機が親冷媒系統に接続していないか確認する
        /// 接続していない場合は、基板空欄のため、F282となり、リモコン等と連携が取れず、エラーが発生する
        /// このため、メモリ上にて、親冷媒系統に接続させる
        /// </summary>
        private void getAicUnit(ref List<RefSystemInfo> refInfoList)
        {
            // Only AIC groups are scanned; an indoor unit that is already some entry's Oc is
            // skipped, so each AIC address gets at most one entry, with that address as both Oc
            // and sole Ic.
            foreach (UnitGroup group in ccData.Group.UnitGroupSettings)
            {
                if (group.GroupType == Group.GroupTypeList.AIC)
                {
                    foreach (CcModel.Unit unit in group.IndoorUnits)
                    {
                        if (refInfoList.FirstOrDefault((u) => u.Oc == unit.Address) == null)
                        {
                            RefSystemInfo info = new RefSystemInfo();

                            info.Oc = unit.Address;
                            info.Ics = new List<int> { unit.Address };
                            info.IsAic = true;
                            refInfoList.Add(info);
                        }
                    }
                }
            }
            return;
        }

        public void SaveToModel()
        {
            // The CC is looked up again by ID in dataModel, so the write goes to this instance's
            // model even when LoadFromModel read from another CcData.
            CC ccModel = dataModel.FindCC(ccData.ID);

            // Existing settings are cleared first, so the model ends up holding only the entries
            // written below.
            ccModel.RefSystem.ClearAllSettings();
            foreach (var item in refDataList)
            {
                // Padding slots (Oc null) and systems without any indoor unit are not written; AIC
                // entries, which carry one Ic, are written too.
                if (item.Value.Oc != null && item.Value.Ics.Count > 0)
                {
                    item.Value.SaveToModel(ccModel);
                }
            }

            //ここでゾーンとエアコンの関係を再計算する
            ccModel.CompModelForRefSystemSetting();
        }

        public bool IsDataChanged()
        {
            // A second instance built from the same CcData reflects the model's current content,
            // including any SaveToModel already done.
            RefSystemData orgdata = new RefSystemData(dataModel);
            orgdata.LoadFromModel(this.ccData.ID);

            return !compare(orgdata);
        }

        private bool compare(RefSystemData orgData)
        {
            // Walks this instance's keys and looks each one up in the other instance; both are
            // padded to the same keys when each holds at most 50 entries, and the walk stops at
            // the first slot that differs.
            foreach (var item in refDataList)
            {
                if (!item.Value.Compare(orgData.refDataList[item.Key]))
                {
                    return false;
                }
            }
            return true;
        }

        public bool CheckEnableOc(int refNo, int ocAdrs)
        {
            // Rejects an address used as Oc by another slot, or as SubOc or pump by any slot
            // including refNo itself, so re-entering the slot's own Oc is allowed: with slot 2 at
            // Oc 51, CheckEnableOc(2, 51) is true and CheckEnableOc(3, 51) is false.
            foreach (var item in refDataList)
            {
                if (item.Key != refNo)
                {
                    if(item.Value.Oc!=null && item.Value.Oc == ocAdrs)
                    {
                        return false;
                    }
                }
                if (item.Value.SubOcs.Contains(ocAdrs))
                {
                    return false;
                }

                if (item.Value.Pumps.Contains(ocAdrs))
                {
                    return false;
                }
            }
            return true;
        }

        public bool CheckEnableOs(int refNo, int osAdrs)
        {
            // Same rule for SubOcs: the address may already be a SubOc of refNo itself but not of
            // another slot, and must not be any slot's Oc or pump.
            foreach (var item in refDataList)
            {
                if (item.Key != refNo)
                {
                    if (item.Value.SubOcs.Contains(osAdrs))
                    {
                        return false;
                    }
                }
                if (item.Value.Oc != null && item.Value.Oc == osAdrs)
                {
                    return false;
                }

                if (item.Value.Pumps.Contains(osAdrs))
                {
                    return false;
                }
            }
            return true;
        }

        public bool CheckEnablePu(int refNo, int puAdrs)
        {
            // Same rule for pumps: the address may already be a pump of refNo itself but not of
            // another slot, and must not be any slot's Oc or SubOc.
            foreach (var item in refDataList)
            {
                if (item.Key != refNo)
                {
                    if (item.Value.Pumps.Contains(puAdrs))
                    {
                        return false;
                    }
                }
                if (item.Value.Oc!=null && item.Value.Oc == puAdrs)
                {
                    return false;
                }

                if (item.Value.SubOcs.Contains(puAdrs))
                {
                    return false;
                }
            }
            return true;
        }

        public bool CheckEnableIc(int refNo, int icAdrs)
        {

            // 他の冷媒系統 or AIC に使用されていないか
            foreach (var item in refDataList)
            {
                // Only other slots are checked, so an address already in refNo's own Ics is
                // accepted again; AIC entries are slots too, so an AIC indoor unit is rejected for
                // every other slot.
                if (item.Key != refNo)
                {
                    if (item.Value.Ics.Contains(icAdrs))
                    {
                        return false;
                    }
                }
            }
            // ユニットグループに使用されていないか
            foreach (Group group in ccData.Group.Settings)
            {
                // Unit groups whose attribute type implements IUnitRefSystemIndoor are ignored; a
                // unit in any other unit group cannot join a refrigerant system.
                if (group is UnitGroup && !(typeof(CcModel.IUnitRefSystemIndoor).IsAssignableFrom(group.GroupAttribute)))
                {
                    foreach (CcModel.Unit unit in (group as UnitGroup).Units)
                    {
                        if ((long)unit.Address == icAdrs)
                            return false;
                    }
                }
                // ペアリモ
                if (group.GroupType == Group.GroupTypeList.DC)
                {
                    // For DC groups, an address equal to any contact's ParentDC address is
                    // rejected.
                    if ((group as DcGroup).Contacts.FirstOrDefault((CcModel.Contact dc) => dc.ParentDC.Address == icAdrs) != null)
                        return false;
                }
            }
            // マルチユニットを使用しているか
            foreach (MC mc in ccData.Units.Where((CcModel.Unit u) => u is MC))
            {
                // An address held by any MC unit of the CC is rejected.
                if (mc.Address == icAdrs)
                    return false;
            }
            return true;
        }

        public RefSystemInfo GetRefSystemInfo(int refSystemNo)
        {
            // Throws KeyNotFoundException for a number outside the loaded keys, normally 0 to 49.
            return refDataList[refSystemNo];
        }

        /// <summary>
        /// 冷媒系統モニタ
        /// </summary>
        public FunctionMonitorResult MonitorRefSystemData(
            ctlModel model, CcID_form Cc, System.Windows.Forms.Form parentForm)
        {
            // Copies the CC data for Cc.CcNo from this dataModel into the controller's model; if
            // that fails, no monitor is started.
            if (!model.DataModel.ReplicateCCs(dataModel, Cc.CcNo))
            {
                return FunctionMonitorResult.MonitorFailed;
            }
            // 入力データをモデルに反映する
            CC ccModel = model.DataModel.CCs
                .FirstOrDefault((c) => c.CcNo == Cc.CcNo && c.CcSubNo == Cc.CcSubNo);
            // The copied CC, matched on both CcNo and CcSubNo, has its refrigerant settings
            // emptied and recomputed before monitoring; if none matches, this step is skipped.
            if (ccModel != null)
            {
                ccModel.RefSystem.ClearAllSettings();
                ccModel.CompModelForRefSystemSetting();
            }

            ctlMonitor ctlMon = new ctlMonitor(model, parentForm);
            // Cleared before the run so that addresses from an earlier monitor are not returned
            // when the callback supplies none.
            m_refMonitorErrorAddress.Clear();
            var result = ctlMon.DoFunctionMonitor(new List<CcID> { (CcID)Cc }, Functions.MonitorRefSystem, monitorCompleted);
            return result;
        }
        private void monitorCompleted(IFunction func)
        {
            // Only a function implementing IFuncRefSystemMonitorError replaces the stored
            // addresses; any other function leaves them cleared.
            if (func is IFuncRefSystemMonitorError)
            {
                m_refMonitorErrorAddress = (func as IFuncRefSystemMonitorError).ErrorAddress;
            }
        }
        public IEnumerable<int> GetRefMonitorErrorAddress(CcID ccID)
        {
            IEnumerable<int> retAdrsList = new List<int>();
            // With no entry for ccID, an empty list is returned.
            if (!m_refMonitorErrorAddress.TryGetValue(ccID, out retAdrsList))
            {
                return new List<int>();
            }

            // Addresses that are the Oc of an AIC slot are dropped; both queries are deferred, so
            // refDataList is read only when the caller enumerates the result.
            var aicAddressList = refDataList.Values.Where(x => x.IsAic).Select(y => y.Oc);
            return retAdrsList.Where(y => !aicAddressList.Contains(y));
        }



        /// <summary>
        /// 冷媒系統情報クラス
        /// </summary>
        public partial class RefSystemInfo
        {
            /// <summary>
            /// Display limits: DispOsString shows at most 14 SubOcs, 7 per line, and DispPuString
            /// at most 6 pumps, 3 per line.
            /// </summary>
            private const int DISP_MAX_OS_LINE = 7;
            private const int DISP_MAX_OS = 14;
            private const int DISP_MAX_IC_LINE = 25;
            private const int DISP_MAX_PU_LINE = 3;
            private const int DISP_MAX_PU = 6;
            /// <summary>
            /// Null marks an unused padding slot, which SaveToModel and the CheckEnable methods
            /// skip.
            /// </summary>
            public int? Oc { get; set; }
            public List<int> SubOcs { get; set; }
            public List<int> Ics { get; set; }
            public List<int> Pumps { get; set; }
            public bool IsAic { get; set; }

            public RefSystemInfo()
            {
                Oc = null;
                SubOcs = new List<int>();
                Ics = new List<int>();
                Pumps = new List<int>();
                IsAic = false;
            }

            public void LoadFromModel(RefSystem refData)
            {
                // Appends to the existing lists, so it expects a freshly constructed instance; a
                // second call on the same instance would duplicate addresses.
                Oc = refData.ParentUnit.Address;
                foreach (OutdoorUnit subOc in refData.SubOcs)
                {
                    SubOcs.Add(subOc.Address);
                }
                foreach (IndoorUnit ic in refData.Ics)
                {
                    Ics.Add(ic.Address);
                }
                foreach (OutdoorUnit pu in refData.Pumps)
                {
                    Pumps.Add(pu.Address);
                }
                // The slot counts as AIC when its parent unit has an indoor address.
                if (IndoorUnit.IsIndoorAddress(refData.ParentUnit.Address))
                {
                    IsAic = true;
                }
            }

            public string DispOsString()
            {
                string dispStr = "";
                int dispCount = 0;
                foreach (int item in SubOcs)
                {
                    if (dispCount < DISP_MAX_OS)
                    {
                        // With SubOcs 1 to 16 the result is "1 2 3 4 5 6 7", a line break, "8 9 10
                        // 11 12 13 14", then a space and the ellipsis resource; the item after the
                        // line break gets no leading space.
                        if (dispCount == DISP_MAX_OS_LINE) { dispStr += Environment.NewLine; }
                        else if (dispStr != "") { dispStr += " "; }
                        dispStr += item.ToString();
                        dispCount++;
                    }
                    else { dispStr += " " + Resources_Etc.Disp_Ellipsis; break; }
                }
                return dispStr;
            }
            public string DispPuString()
            {
                string dispStr = "";
                int dispCount = 0;
                foreach (int item in Pumps)
                {
                    if (dispCount < DISP_MAX_PU)
                    {
                        // Same pattern with 3 per line: pumps 1 to 7 give "1 2 3", a line break,
                        // "4 5 6", then the ellipsis.
                        if (dispCount == DISP_MAX_PU_LINE) { dispStr += Environment.NewLine; }
                        else if (dispStr != "") { dispStr += " "; }
                        dispStr += item.ToString();
                        dispCount++;
                    }
                    else { dispStr += " " + Resources_Etc.Disp_Ellipsis; break; }
                }
                return dispStr;
            }
            public string DispIcString()
            {
                string dispStr = "";
                int dispCount = 0;
                foreach (int item in Ics)
                {
                    // All Ics go on one line, separated by single spaces, with no limit.
                    if (dispStr != "") { dispStr += " "; }
                    dispStr += item.ToString();
                    dispCount++;
                }
                return dispStr;
            }

            public bool Compare(RefSystemInfo orgData)
            {
                // Oc values compare as nullable, so two empty slots match; each list must match in
                // the same order, so the same addresses in a different order count as a change.
                if (Oc != orgData.Oc)
                {
                    return false;
                }
                if (SubOcs.Count != orgData.SubOcs.Count)
                {
                    return false;
                }
                if (!SubOcs.SequenceEqual(orgData.SubOcs))
                {
                    return false;
                }
                if (Ics.Count != orgData.Ics.Count)
                {
                    return false;
                }
                if (!Ics.SequenceEqual(orgData.Ics))
                {
                    return false;
                }
                if (Pumps.Count != orgData.Pumps.Count)
                {
                    return false;
                }
                if (!Pumps.SequenceEqual(orgData.Pumps))
                {
                    return false;
                }
                return true;
            }
        }
    }
}
