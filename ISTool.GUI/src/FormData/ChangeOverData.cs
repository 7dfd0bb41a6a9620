using CcModel;
using ISTool.GUI.Utility;
using System.Collections.Generic;
using System.Linq;

namespace ISTool.GUI.FormData
{
    /// <summary>
    /// 自動切換え画面のデータ (切換えブロック毎のモードと代表グループ)
    /// </summary>
    public class ChangeOverData
    {
        public ChangeOverData(CcData model)
        {
            this.m_model = model;
        }

        public void LoadFromModel(CcID ccNo)
        {
            m_currentCc = m_model.FindCC(ccNo);
            m_infos = m_currentCc.AutoChangeOver.Settings.ToDictionary(s => s.ModeBlockNo, s => new ChangeOverInfo(m_currentCc, s));
        }

        public void SaveToModel()
        {
            foreach (var s in m_currentCc.AutoChangeOver.Settings)
            {
                ChangeOverInfo info;
                if (!m_infos.TryGetValue(s.ModeBlockNo, out info)) continue;
                s.ChangeMode = (ChangeoverMode)info.ChangeMode;
                s.RepGroupNo = s.ChangeMode == ChangeoverMode.RepGroup ? info.RepGroupNo : 0;
                // 代表グループの重みコードは100、ほかのグループは送信時に容量比(1～99)を決める
                foreach (var g in s.Groups.Keys.ToList())
                    s.Groups[g] = g == s.RepGroupNo ? 100 : s.Groups[g] == 100 ? 0 : s.Groups[g];
            }
            m_currentCc.AutoChangeOver.IsUpdate = true;
        }

        public bool IsDataChanged()
        {
            return m_currentCc.AutoChangeOver.Settings.Any(s => m_infos.ContainsKey(s.ModeBlockNo)
                && ((int)s.ChangeMode != (int)m_infos[s.ModeBlockNo].ChangeMode || s.RepGroupNo != m_infos[s.ModeBlockNo].RepGroupNo));
        }

        /// <summary>未使用の行は null</summary>
        public ChangeOverInfo GetChangeOverInfo(int no)
        {
            ChangeOverInfo info;
            return m_infos.TryGetValue(no, out info) ? info : null;
        }

        private CcData m_model;
        private CC m_currentCc;
        private Dictionary<int, ChangeOverInfo> m_infos = new Dictionary<int, ChangeOverInfo>();

        public class ChangeOverInfo
        {
            public enum ChangeModeList { Nothing, Auto, RepGroup }

            public ChangeModeList ChangeMode { get; set; }
            public int RepGroupNo { get; set; }
            public IEnumerable<int> GroupList { get; private set; }

            private readonly CC m_cc;

            internal ChangeOverInfo(CC cc, AutoChangeOver setting)
            {
                m_cc = cc;
                ChangeMode = (ChangeModeList)setting.ChangeMode;
                RepGroupNo = setting.RepGroupNo;
                GroupList = setting.Groups.Keys.OrderBy(g => g).ToList();
            }

            public string GetGroupName(int grpNo)
            {
                var g = m_cc.Group.Get(grpNo);
                return g == null || string.IsNullOrEmpty(g.GroupName) ? StringCreator.CreateDefaultGroupName(grpNo) : g.GroupName;
            }

            /// <summary>ブロックのグループの室内機がつながる室外機アドレス</summary>
            public string DispOcString()
            {
                var ocs = GroupList.Select(m_cc.Group.GetUnitGroup).Where(g => g != null).SelectMany(g => g.IndoorUnits)
                    .Select(u => m_cc.RefSystem.FindByUnitAddress(u.Address)).Where(r => r != null && r.ParentUnit != null)
                    .Select(r => r.ParentUnit.Address).Distinct().OrderBy(a => a).ToList();
                return StringCreator.CreateAdrsString(ocs, ocs.Count);
            }
        }
    }
}
