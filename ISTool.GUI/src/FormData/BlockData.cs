using CcModel;
using ISTool.GUI.Utility;
using System.Collections.Generic;
using System.Linq;

namespace ISTool.GUI.FormData
{
    /// <summary>
    /// ブロック設定画面のデータ (ブロック1～50)
    /// </summary>
    public class BlockData
    {
        public const int BLOCK_MAX = 50;

        public BlockData(CcData model)
        {
            this.m_model = model;
        }

        public void LoadFromModel(CcID ccNo)
        {
            m_currentCc = m_model.FindCC(ccNo);
            m_blocks = Enumerable.Range(1, BLOCK_MAX).Select(no => new BlockInfo(no)).ToList();
            foreach (Block b in m_currentCc.Block.Settings.Where(b => b.No >= 1 && b.No <= BLOCK_MAX))
            {
                m_blocks[b.No - 1].BlockName = b.Name ?? "";
                m_blocks[b.No - 1].Groups = b.Groups.Select(g => g.GroupNo).OrderBy(n => n).ToList();
            }
        }

        /// <summary>
        /// グループ設定から作成 (配置可能なグループ毎に同じ番号・名称のブロック)
        /// </summary>
        public void LoadFromGroupModel()
        {
            m_blocks = Enumerable.Range(1, BLOCK_MAX).Select(no => new BlockInfo(no)).ToList();
            foreach (Group g in m_currentCc.Group.Settings.Where(g => g.GroupNo >= 1 && g.GroupNo <= BLOCK_MAX && BlockSetting.IsArrangeableGroup(g)))
            {
                m_blocks[g.GroupNo - 1].BlockName = g.GroupName ?? "";
                m_blocks[g.GroupNo - 1].Groups = new List<int> { g.GroupNo };
            }
        }

        public void SaveToModel()
        {
            m_currentCc.Block.ClearAllSettings();
            foreach (var info in m_blocks)
            {
                var grps = info.Groups.Select(n => m_currentCc.Group.Get(n)).Where(g => g != null).ToArray();
                if (grps.Length == 0) continue;
                m_currentCc.Block.Add(info.BlockNo, grps);
                m_currentCc.Block.SetBlockName(info.BlockNo, info.BlockName);
            }
        }

        public bool IsDataChanged()
        {
            var read = new BlockData(m_model);
            read.LoadFromModel(m_currentCc.ID);
            return m_blocks.Where((b, i) => !b.Compare(read.m_blocks[i])).Any();
        }

        public BlockInfo GetBlockInfo(int blockNo)
        {
            return m_blocks[blockNo - 1];
        }

        public string GetBlockName(int blockNo, bool isDefaultName)
        {
            return GetBlockInfo(blockNo).GetBlockName(isDefaultName);
        }

        /// <summary>グループがブロックに配置できるか (設定済みで配置可能な種別)</summary>
        public bool CheckEnableGroup(int blockNo, int grpNo)
        {
            return BlockSetting.IsArrangeableGroup(m_currentCc.Group.Get(grpNo));
        }

        public Dictionary<int, string> GetAllGroupName()
        {
            return m_currentCc.Group.Settings.ToDictionary(g => g.GroupNo, g => string.IsNullOrEmpty(g.GroupName) ? StringCreator.CreateDefaultGroupName(g.GroupNo) : g.GroupName);
        }

        /// <summary>配置できないグループ (未設定・種別) を含むブロック: ブロック番号→グループ番号</summary>
        public bool IsErrBlock(out Dictionary<int, List<int>> errBlock)
        {
            errBlock = m_blocks.Select(b => new { b.BlockNo, err = b.Groups.Where(g => !CheckEnableGroup(b.BlockNo, g)).ToList() })
                .Where(x => x.err.Count > 0).ToDictionary(x => x.BlockNo, x => x.err);
            return errBlock.Count > 0;
        }

        public void DelGroup(Dictionary<int, List<int>> errData)
        {
            if (errData == null) return;
            foreach (var kv in errData) GetBlockInfo(kv.Key).Groups.RemoveAll(kv.Value.Contains);
        }

        private CcData m_model;
        private CC m_currentCc;
        private List<BlockInfo> m_blocks = new List<BlockInfo>();

        public class BlockInfo
        {
            public int BlockNo { get; private set; }
            public string BlockName { get; set; } = "";
            public List<int> Groups { get; set; } = new List<int>();

            public BlockInfo(int blockNo)
            {
                BlockNo = blockNo;
            }

            public string GetBlockName(bool isDefaultName)
            {
                return isDefaultName && BlockName == "" ? StringCreator.CreateDefaultBlockName(BlockNo) : BlockName;
            }

            internal bool Compare(BlockInfo o)
            {
                return (Groups.Count == 0 && o.Groups.Count == 0) || (BlockName == o.BlockName && Groups.OrderBy(g => g).SequenceEqual(o.Groups.OrderBy(g => g)));
            }
        }
    }
}
