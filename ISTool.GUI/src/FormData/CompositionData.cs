using CcModel;
using System.Collections.Generic;
using System.Linq;

namespace ISTool.GUI.FormData
{
    /// <summary>
    /// 機器構成画面のデータ: CC番号 1～40 毎に親 (子機番号0) と子 (1～4) の有無・種別・IPアドレス
    /// </summary>
    public class CompositionData
    {
        /// <summary>設定できるCCの総数</summary>
        public const int CC_MAX = 40;

        private class Entry
        {
            public CCKindList Kind;
            public string IP = "";
        }

        public CompositionData(CcData model)
        {
            this.m_model = model;
        }

        public void LoadFromModel()
        {
            m_entries.Clear();
            foreach (CC cc in m_model.CCs)
            {
                m_entries[key(cc.CcNo, cc.CcSubNo)] = new Entry
                {
                    Kind = cc.CcSubNo == 0 ? (CCKindList)cc.Kind : CCKindList.AE200,
                    IP = cc.SystemData.IPAddress ?? ""
                };
            }
        }

        public void SaveToModel()
        {
            foreach (CC cc in m_model.CCs.ToArray())
            {
                if (!m_entries.ContainsKey(key(cc.CcNo, cc.CcSubNo))) m_model.RemoveCC(cc.CcNo, cc.CcSubNo);
            }
            foreach (var kv in m_entries.OrderBy(kv => kv.Key))
            {
                int no = kv.Key / 10, sub = kv.Key % 10;
                CC cc;
                if (sub == 0)
                {
                    cc = m_model.AddParentCC((CcKind)kv.Value.Kind, no);
                    if (cc.Kind != (CcKind)kv.Value.Kind) ((ParentCC)cc).ChangeKind((CcKind)kv.Value.Kind);
                }
                else
                {
                    cc = m_model.AddSubCC(no, sub);
                }
                if (cc != null) cc.SystemData.IPAddress = kv.Value.IP;
            }
        }

        public bool IsDataChanged()
        {
            var read = new CompositionData(m_model);
            read.LoadFromModel();
            return m_entries.Count != read.m_entries.Count
                || m_entries.Any(kv => !read.m_entries.TryGetValue(kv.Key, out var o) || o.IP != kv.Value.IP || (kv.Key % 10 == 0 && o.Kind != kv.Value.Kind));
        }

        public bool IsExistData(int ccNo, int subNo) { return m_entries.ContainsKey(key(ccNo, subNo)); }

        /// <summary>種別 (コンボボックスの選択位置)。未設定は先頭</summary>
        public int GetCCKind(int ccNo, int subNo) { return IsExistData(ccNo, subNo) ? (int)m_entries[key(ccNo, subNo)].Kind : 0; }

        public void SetCCKind(int ccNo, int subNo, CCKindList kind)
        {
            if (IsExistData(ccNo, subNo)) m_entries[key(ccNo, subNo)].Kind = kind;
        }

        public string GetIPAdrs(int ccNo, int subNo) { return IsExistData(ccNo, subNo) ? m_entries[key(ccNo, subNo)].IP : ""; }

        public void SetIPAdrs(int ccNo, int subNo, string ip)
        {
            if (IsExistData(ccNo, subNo)) m_entries[key(ccNo, subNo)].IP = ip;
        }

        /// <summary>種別の変更は台数を増やさないので常に可 (設定のない親は不可)</summary>
        public bool CanChangeKind(int ccNo, CCKindList kind) { return IsExistData(ccNo, 0) || !IsMaxCnt(); }

        public bool IsMaxCnt() { return m_entries.Count >= CC_MAX; }

        public void AddCCList(int ccNo, int subNo)
        {
            if (!IsExistData(ccNo, subNo)) m_entries[key(ccNo, subNo)] = new Entry();
        }

        /// <summary>親を削除するとその子も削除</summary>
        public void DelCCList(int ccNo, int subNo)
        {
            foreach (var k in m_entries.Keys.Where(k => k == key(ccNo, subNo) || (subNo == 0 && k / 10 == ccNo)).ToList()) m_entries.Remove(k);
        }

        private static int key(int ccNo, int subNo) { return ccNo * 10 + subNo; }

        private CcData m_model;
        private SortedDictionary<int, Entry> m_entries = new SortedDictionary<int, Entry>();
    }
}
