using CcModel;
using System.Collections.Generic;
using System.Linq;

namespace ISTool.GUI.FormData
{
    /// <summary>
    /// LC連動画面のデータ: 行毎に連動元 (LC) 1台と連動先の室内機
    /// </summary>
    public class InterLockLCData
    {
        public const int ROW_MAX = 50;
        /// <summary>1行の連動先室内機の上限</summary>
        public const int IC_MAX = 16;

        public class InterLockLCInfo
        {
            public int LCAdr { get; set; }
            public List<int> ICAdrs { get; set; } = new List<int>();
        }

        public InterLockLCData(CcData model)
        {
            this.m_model = model;
        }

        public void LoadFromModel(CcID ccNo)
        {
            m_currentCc = m_model.FindCC(ccNo);
            m_rows = Enumerable.Range(0, ROW_MAX).Select(i => new InterLockLCInfo()).ToList();
            int row = 0;
            foreach (var s in m_currentCc.InterlockLc.Settings.Take(ROW_MAX))
            {
                m_rows[row].LCAdr = s.InterlockOutUnit.Address;
                m_rows[row++].ICAdrs = s.InterlockInUnits.Select(u => u.Address).OrderBy(a => a).ToList();
            }
        }

        public void SaveToModel()
        {
            m_currentCc.InterlockLc.ClearAllSettings();
            foreach (var r in m_rows.Where(r => r.LCAdr != 0 && r.ICAdrs.Count > 0))
            {
                var lc = m_currentCc.Units[r.LCAdr] ?? m_currentCc.Units.Add(typeof(LC), r.LCAdr);
                var ics = r.ICAdrs.Select(a => m_currentCc.Units[a]).Where(u => u is IUnitInterLockIndoor).ToArray();
                if (lc is IUnitInterLock && ics.Length > 0) m_currentCc.InterlockLc.Add(lc, ics);
            }
        }

        public bool IsDataChanged()
        {
            var read = new InterLockLCData(m_model);
            read.LoadFromModel(m_currentCc.ID);
            return m_rows.Where((r, i) => r.LCAdr != read.m_rows[i].LCAdr || !r.ICAdrs.SequenceEqual(read.m_rows[i].ICAdrs)).Any();
        }

        /// <summary>行番号 1～</summary>
        public InterLockLCInfo GetInfo(int lcNo) { return m_rows[lcNo - 1]; }

        /// <summary>連動元にできるか: 連動可能な機器 (または未登録) で、他の行の連動元・どの行の連動先でもない</summary>
        public bool IsEnableLCAdr(int lcNo, int adr)
        {
            var u = m_currentCc.Units[adr];
            return (u == null || u is IUnitInterLock)
                && !m_rows.Where((r, i) => i != lcNo - 1 && r.LCAdr == adr).Any() && !m_rows.Any(r => r.ICAdrs.Contains(adr));
        }

        /// <summary>連動先にできるか: グループに属する連動先機器で、他の行の連動先・どの行の連動元でもない</summary>
        public bool IsEnableICAdr(int lcNo, int adr)
        {
            return m_currentCc.Units[adr] is IUnitInterLockIndoor && m_currentCc.Group.FindUnitgroupByAddress(adr) != null
                && !m_rows.Where((r, i) => i != lcNo - 1 && r.ICAdrs.Contains(adr)).Any() && !m_rows.Any(r => r.LCAdr == adr);
        }

        private CcData m_model;
        private CC m_currentCc;
        private List<InterLockLCInfo> m_rows = new List<InterLockLCInfo>();
    }
}
