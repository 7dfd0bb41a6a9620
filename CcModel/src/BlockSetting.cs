/*
 * Keeps, for one CC, a map from block number to Block, where each Block holds a sorted set of
 * groups. Add creates a block on first use through getSetting and then adds groups to it.
 * RemoveGroup and Update drop a block once its group set is empty. Get and FindByGroupNo return
 * null instead of throwing, but SetBlockName expects the block to exist. A Block orders by parent
 * CC and then by number. It finds its current instance by asking the parent CC's current instance
 * for the block with the same number.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace CcModel
{
    [System.Serializable]
    public class BlockSetting
    {
        /// <summary>
        /// Parent CC passed to every Block that getSetting creates.
        /// </summary>
        private CC m_parentCc;

        /// <summary>
        /// Yields blocks in ascending block-number order, because the backing dictionary is sorted
        /// by key.
        /// </summary>
        public IEnumerable<Block> Settings
        {
            get
            {
                return m_settings.Values.AsEnumerable();
            }
        }

        /// <summary>
        /// ブロック番号→Blockインスタンス
        /// </summary>
        private SortedDictionary<int, Block> m_settings = new SortedDictionary<int, Block>();



        public BlockSetting(CC parent)
        {
            m_parentCc = parent;
        }

        /// <summary>
        /// ブロック番号をキーとして設定値を取得する。
        /// </summary>
        /// <param name="blockNo"></param>
        /// <returns></returns>
        public Block Get(int blockNo)
        {
            if (m_settings.ContainsKey(blockNo))
            {
                return m_settings[blockNo];
            }

            return null;
        }

        /// <summary>
        /// グループ番号をキーとしてブロック設定を取得する
        /// </summary>
        /// <param name="groupNo"></param>
        /// <returns></returns>
        public Block FindByGroupNo(int groupNo)
        {
            // Scans blocks in ascending number and returns the first one that contains a group
            // with this number, or null if none does; if blocks 1 and 3 both held group 7, block 1
            // is returned.
            Block result = Settings.
                            FirstOrDefault(b => b.Groups.
                                                    FirstOrDefault(g => g.GroupNo == groupNo
                                                                         )
                                                            != null
                                            );
            return result;
        }

        /// <summary>
        /// [全設定消去]
        /// </summary>
        public void ClearAllSettings()
        {
            m_settings.Clear();
        }

        public void Remove(int blockNo)
        {
            m_settings.Remove(blockNo);
        }

        public void RemoveGroup(int blockNo, int grpNo)
        {
            // An unknown block number makes the whole method a no-op.
            Block b = Get(blockNo);
            if (b != null)
            {
                b.m_groups.RemoveWhere(g => g.GroupNo == grpNo);
            }
            if (b != null && b.m_groups.Count() == 0)
            {
                //ブロックの中にグループがいないので、ブロック全体を削除
                Remove(blockNo);
            }
        }

        public Block Add(int blockNo, Group grp)
        {
            // Wraps the single group in a one-element array and uses the array overload.
            return Add(blockNo, new Group[] { grp });
        }

        public Block Add(int blockNo, Group[] grps)
        {
            // The block is created even when grps is empty, and then stays empty until RemoveGroup
            // or Update removes it.
            Block b = getSetting(blockNo);

            foreach (var grp in grps)
            {
                // m_groups is a SortedSet, so a group that compares equal to one already present
                // is not added again.
                b.m_groups.Add(grp);
            }

            return b;
        }

        /// <summary>
        /// Get-or-create: returns the stored block for the number, otherwise creates one tied to
        /// the parent CC and stores it.
        /// </summary>
        private Block getSetting(int blockNo)
        {
            Block b;
            if (m_settings.ContainsKey(blockNo))
            {
                b = m_settings[blockNo];
            }
            else
            {
                b = new Block(m_parentCc, blockNo);
                m_settings.Add(blockNo, b);
            }

            return b;
        }

        public void SetBlockName(int blockNo, string blockName)
        {
            // The indexer throws KeyNotFoundException when the block does not exist, so the block
            // must be added first.
            m_settings[blockNo].Name = blockName;
        }

        public void Update()
        {
            // Iterates over a snapshot array, so entries can be removed from m_settings inside the
            // loop without breaking the enumeration.
            foreach (var kv in m_settings.ToArray())
            {
                Block b = kv.Value;

                b.m_groups.UpdateInstance(null);

                // A block left with no groups after the refresh is removed.
                if (b.m_groups.Count == 0)
                {
                    m_settings.Remove(kv.Key);
                }
            }
        }


        /// <summary>
        /// Returns false for null and for the CEH, CH and CHE group types; every other type counts
        /// as arrangeable.
        /// </summary>
        public static bool IsArrangeableGroup(Group group)
        {
            if (group == null)
            {
                return false;
            }

            if (group.GroupType == Group.GroupTypeList.CEH)
            {
                return false;
            }
            else if (group.GroupType == Group.GroupTypeList.CH)
            {
                return false;
            }
            else if (group.GroupType == Group.GroupTypeList.CHE)
            {
                return false;
            }

            return true;
        }

    }


    [System.Serializable]
    public class Block : IComparable<Block>, IGetCurrentInstance<Block>
    {
        public CC ParentCc { get; private set; }

        public int No { get; private set; }

        public string Name { get; set; }

        public IEnumerable<Group> Groups
        {
            get
            {
                return m_groups;
            }
        }
        /// <summary>
        /// Mutable set behind Groups; BlockSetting adds and removes groups through it directly.
        /// </summary>
        internal SortedSet<Group> m_groups { get; private set; }


        public Block(CC parent, int blockNo)
        {
            ParentCc = parent;
            No = blockNo;
            Name = String.Empty;
            m_groups = new SortedSet<Group>();
        }

        public int CompareTo(Block other)
        {
            if (ParentCc.CompareTo(other.ParentCc) != 0)
            {
                return ParentCc.CompareTo(other.ParentCc);
            }
            else
            {
                // The sign of the number difference gives the order; block 2 against block 5
                // returns -3.
                return this.No - other.No;
            }
        }

        #region IGetCurrentInstance

        public Block GetCurrentInstance()
        {
            // Returns null when the parent CC has no current instance; otherwise returns the block
            // with this number in that CC, which is null if no such block exists there.
            var parentInstance = ParentCc.GetCurrentInstance();
            if (parentInstance == null)
            {
                return null;
            }
            return parentInstance.Block.Get(No);
        }
        #endregion
    }
}
