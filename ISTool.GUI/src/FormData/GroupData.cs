using CcModel;
using ISTool.GUI.Utility;
using System;
using System.Collections.Generic;
using System.Linq;

namespace ISTool.GUI.FormData
{
    /// <summary>
    /// グループ設定画面のデータ (グループ1～50)
    /// </summary>
    public class GroupData
    {
        public const int GROUP_MAX = 50;

        /// <summary>グループ種別 (dlgSetIndoor の rdoSelType の並び)</summary>
        public enum SelModelList { IC, AIC, BUWH, CEH, CH, CHE, LC, ICHH, DC }

        private static readonly Type[] unitTypes = { typeof(IC), typeof(AIC), typeof(BU), typeof(CcModel.CEh), typeof(CH), typeof(CHE), typeof(LC), typeof(ICHH), typeof(DC) };

        public GroupData(CcData model)
        {
            this.m_model = model;
        }

        public void LoadFromModel(CcID ccNo)
        {
            m_currentCc = m_model.FindCC(ccNo);
            m_groups = Enumerable.Range(1, GROUP_MAX).Select(no => new GroupInfo(no)).ToList();
            foreach (Group g in m_currentCc.Group.Settings)
            {
                if (g.GroupNo >= 1 && g.GroupNo <= GROUP_MAX) m_groups[g.GroupNo - 1].LoadFromModel(g);
            }
        }

        public void SaveToModel()
        {
            m_currentCc.Group.ClearAllSettings();
            foreach (var info in m_groups.Where(i => i.HasSetting))
            {
                info.SaveToModel(m_currentCc);
            }
        }

        public bool IsDataChanged()
        {
            var read = new GroupData(m_model);
            read.LoadFromModel(m_currentCc.ID);
            return m_groups.Where((g, i) => !g.Compare(read.m_groups[i])).Any();
        }

        public GroupInfo GetGroupInfo(int grpNo)
        {
            return m_groups[grpNo - 1];
        }

        /// <summary>指定グループ以外で設定済みの室内機 (DCは接点) 数</summary>
        public int GetOtherAdrsCnt(int grpNo)
        {
            return m_groups.Where(g => g.GroupNo != grpNo).Sum(g => g.IndoorCount);
        }

        /// <summary>機種別上限を超えたグループ</summary>
        public bool IsErrAdrs(out List<int> errGrpNoList)
        {
            errGrpNoList = m_groups.Where(g => g.IndoorCount > g.GetUnitMaxCnt((int)g.SelModel)).Select(g => g.GroupNo).ToList();
            return errGrpNoList.Count > 0;
        }

        /// <summary>上限を超えた分のアドレスを削除 (大きいアドレスから)</summary>
        public void DelOverAdrs(List<int> grpNoList)
        {
            foreach (var g in grpNoList.Select(GetGroupInfo))
            {
                int max = g.GetUnitMaxCnt((int)g.SelModel);
                foreach (var adr in g.GetIndoorAdrs().Keys.Skip(max).ToList()) g.indoorAdrs.Remove(adr);
            }
        }

        /// <summary>室内機アドレスが選択可能か (他グループで未使用、DCは他のDCグループとのみ共有可)</summary>
        public bool IsEnableIndoorAdr(int grpNo, int adr, bool isDC)
        {
            return m_groups.Where(g => g.GroupNo != grpNo && g.indoorAdrs.ContainsKey(adr)).All(g => isDC && g.SelModel == SelModelList.DC);
        }

        /// <summary>DCの接点が選択可能か (他グループで未使用)</summary>
        public bool IsEnableIndoorCon(int grpNo, int adr, int con)
        {
            return !m_groups.Any(g => g.GroupNo != grpNo && g.indoorAdrs.ContainsKey(adr) && g.indoorAdrs[adr] != null && g.indoorAdrs[adr].Contains(con));
        }

        public bool IsEnableRCAdr(int grpNo, int adr) { return !m_groups.Any(g => g.GroupNo != grpNo && g.rcAdrs.Contains(adr)); }
        public bool IsEnableSCAdr(int grpNo, int adr) { return true; }
        public bool IsEnableAHCAdr(int grpNo, int adr) { return !m_groups.Any(g => g.GroupNo != grpNo && g.ahcAdrs.Contains(adr)); }

        private CcData m_model;
        private CC m_currentCc;
        private List<GroupInfo> m_groups = new List<GroupInfo>();

        public class GroupInfo
        {
            public const int DefaultIconNo_IC = UnitGroup.DEFAULT_ICON_NO;
            public const int DefaultIconNo_BUWHCEH = UnitGroup.DEFAULT_ICON_NO_BUWHCEH;
            public const int DefaultIconNo_CH = UnitGroup.DEFAULT_ICON_NO_CH;
            public const int DefaultIconNo_LC = UnitGroup.DEFAULT_ICON_NO_LC;
            public const int DefaultIconNo_DC = DcGroup.DEFAULT_ICON_NO_DC;
            public const int DefaultIconNo_CHE = UnitGroup.DEFAULT_ICON_NO_CHE;
            public const int DefaultIconNo_ICHH = UnitGroup.DEFAULT_ICON_NO_ICHH;

            /// <summary>1グループの室内機上限 / 全グループの室内機上限 / RC・SC・AHC上限</summary>
            private const int UNIT_MAX = 16, ALL_MAX = 50, RC_MAX = 2, SC_MAX = 2, AHC_MAX = 1;

            public int GroupNo { get; private set; }
            public string Name { get; set; } = "";
            public SelModelList SelModel { get; private set; }
            public int IconNo { get; private set; }
            public int OperationSW { get; private set; } = (int)DcGroup.DcOperationType.Prohibited;
            public int ViewSW { get; private set; }
            public bool IsEOA { get; set; }

            internal SortedDictionary<int, List<int>> indoorAdrs = new SortedDictionary<int, List<int>>();
            internal List<int> rcAdrs = new List<int>(), scAdrs = new List<int>(), ahcAdrs = new List<int>();

            internal bool HasSetting { get { return indoorAdrs.Count > 0; } }
            internal int IndoorCount { get { return SelModel == SelModelList.DC ? indoorAdrs.Values.Sum(c => c?.Count ?? 0) : indoorAdrs.Count; } }

            public GroupInfo(int grpNo)
            {
                GroupNo = grpNo;
            }

            public string GetGroupName()
            {
                return string.IsNullOrEmpty(Name) ? StringCreator.CreateDefaultGroupName(GroupNo) : Name;
            }

            public SortedDictionary<int, List<int>> GetIndoorAdrs()
            {
                return new SortedDictionary<int, List<int>>(indoorAdrs.ToDictionary(kv => kv.Key, kv => kv.Value?.ToList()));
            }

            public int GetUnitMaxCnt(int selModel) { return UNIT_MAX; }
            public int GetIndoorAllMaxCnt() { return ALL_MAX; }

            public void SetIndoorAdrs(SelModelList selModel, int iconNo, int operationSW, int viewSW, SortedDictionary<int, List<int>> adrs)
            {
                SelModel = selModel;
                IconNo = iconNo;
                OperationSW = operationSW;
                ViewSW = viewSW;
                indoorAdrs = new SortedDictionary<int, List<int>>(adrs.ToDictionary(kv => kv.Key, kv => kv.Value?.ToList()));
                if (!IsEnableRC()) { rcAdrs.Clear(); scAdrs.Clear(); ahcAdrs.Clear(); }
            }

            /// <summary>RC・SC・AHC は室内機を設定した DC 以外のグループのみ</summary>
            public bool IsEnableRC() { return HasSetting && SelModel != SelModelList.DC; }
            public bool IsEnableSC() { return IsEnableRC(); }
            public bool IsEnableAHC() { return IsEnableRC(); }

            public List<int> GetRCAdrs() { return rcAdrs.ToList(); }
            public List<int> GetSCAdrs() { return scAdrs.ToList(); }
            public List<int> GetAHCAdrs() { return ahcAdrs.ToList(); }
            public void SetRCAdrs(List<int> adrs) { rcAdrs = adrs.OrderBy(a => a).ToList(); }
            public void SetSCAdrs(List<int> adrs) { scAdrs = adrs.OrderBy(a => a).ToList(); }
            public void SetAHCAdrs(List<int> adrs) { ahcAdrs = adrs.OrderBy(a => a).ToList(); }
            public int GetRCMaxCnt() { return RC_MAX; }
            public int GetSCMaxCnt() { return SC_MAX; }
            public int GetAHCMaxCnt() { return AHC_MAX; }

            internal void LoadFromModel(Group g)
            {
                Name = g.GroupName;
                IconNo = g.Icon;
                IsEOA = g.IsEOA;
                var dc = g as DcGroup;
                if (dc != null)
                {
                    SelModel = SelModelList.DC;
                    OperationSW = (int)dc.OperationType;
                    ViewSW = (int)dc.ViewType;
                    foreach (var c in dc.Contacts.GroupBy(c => c.ParentDC.Address))
                        indoorAdrs[c.Key] = c.Select(x => x.No).OrderBy(n => n).ToList();
                    return;
                }
                var ug = (UnitGroup)g;
                var type = ug.GroupType;
                SelModel = type == Group.GroupTypeList.WH || type == Group.GroupTypeList.BU ? SelModelList.BUWH
                    : Enum.IsDefined(typeof(SelModelList), type.ToString()) ? (SelModelList)Enum.Parse(typeof(SelModelList), type.ToString()) : SelModelList.IC;
                foreach (var u in ug.IndoorUnits) indoorAdrs[u.Address] = null;
                rcAdrs = ug.RcUnits.Select(u => u.Address).ToList();
                scAdrs = ug.ScUnits.Select(u => u.Address).ToList();
                ahcAdrs = ug.AhcUnits.Select(u => u.Address).ToList();
            }

            internal void SaveToModel(CC cc)
            {
                if (SelModel == SelModelList.DC)
                {
                    var contacts = new List<Contact>();
                    foreach (var kv in indoorAdrs)
                    {
                        var dc = cc.Units.AddOrConvertTo(typeof(DC), kv.Key) as DC;
                        foreach (int no in kv.Value ?? new List<int>()) contacts.Add(dc.Contacts[no] ?? dc.Contacts.Add(no));
                    }
                    cc.Group.AddDC(GroupNo, Name, IconNo, (DcGroup.DcOperationType)OperationSW, (DcGroup.DcViewType)ViewSW, contacts);
                    return;
                }
                var units = new List<Unit>();
                foreach (int adr in indoorAdrs.Keys)
                {
                    var cur = cc.Units[adr];
                    // BU と WH はどちらも BUWH 種別
                    var type = SelModel == SelModelList.BUWH && cur is WH ? typeof(WH) : unitTypes[(int)SelModel];
                    var u = cc.Units.AddOrConvertTo(type, adr);
                    if (u is IC) ((IC)u).IsEOA = IsEOA;
                    units.Add(u);
                }
                // 未登録のアドレスは RC/SC/AHC を作成、別種の機器があるアドレスは除く
                Func<int, Type, Type, Unit> get = (a, kind, type) => cc.Units[a] == null ? cc.Units.Add(type, a) : kind.IsInstanceOfType(cc.Units[a]) ? cc.Units[a] : null;
                units.AddRange(rcAdrs.Select(a => get(a, typeof(RCUnit), typeof(RC)))
                    .Concat(scAdrs.Select(a => get(a, typeof(SCUnit), typeof(SC))))
                    .Concat(ahcAdrs.Select(a => get(a, typeof(AHC), typeof(AHC)))).Where(u => u != null));
                cc.Group.AddUnit(GroupNo, Name, IconNo, units);
            }

            internal bool Compare(GroupInfo o)
            {
                return GetGroupName() == o.GetGroupName() && SelModel == o.SelModel && IconNo == o.IconNo && IsEOA == o.IsEOA
                    && (SelModel != SelModelList.DC || (OperationSW == o.OperationSW && ViewSW == o.ViewSW))
                    && indoorAdrs.Count == o.indoorAdrs.Count
                    && indoorAdrs.All(kv => o.indoorAdrs.ContainsKey(kv.Key) && (kv.Value ?? new List<int>()).SequenceEqual(o.indoorAdrs[kv.Key] ?? new List<int>()))
                    && rcAdrs.SequenceEqual(o.rcAdrs) && scAdrs.SequenceEqual(o.scAdrs) && ahcAdrs.SequenceEqual(o.ahcAdrs);
            }
        }
    }
}
