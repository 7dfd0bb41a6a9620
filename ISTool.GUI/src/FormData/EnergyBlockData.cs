/*
 * Keeps an editable copy of the energy block settings of one CC as 200 numbered slots, each
 * mapping sub CC numbers to block numbers and unit addresses. LoadFromModel must run first,
 * because it selects the CC that every later call reads through ccData. It refills the slots from
 * the model and rebuilds two name tables. The tables are the same instances every slot got in the
 * constructor, so slot display text follows each reload. SaveToModel clears the model's settings
 * and writes each slot back. The check methods find blocks or units that are already used by
 * another slot or are not arrangeable.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

using CCM = CcModel;
using ISTool.GUI.Utility;
using ISTool.GUI.Resources;

namespace ISTool.GUI.FormData
{
    /// <summary>
    /// Slots are created once in the constructor and reused across loads, so each load clears them
    /// rather than replacing them.
    /// </summary>
    public class EnergyBlockData
    {
        /// <summary>
        /// Source model used to look up CCs by CcID, both here and in the fresh copy built by
        /// IsDataChanged.
        /// </summary>
        private CCM.CcData dataModel;
        /// <summary>
        /// CC selected by the last LoadFromModel; it stays null until then, so members that read it
        /// need that call first.
        /// </summary>
        private CCM.CC ccData;
        /// <summary>
        /// Slot count. Slots are keyed 1 to 200, so a model setting or a LoadFromBlockModel
        /// position outside that range throws KeyNotFoundException.
        /// </summary>
        public const int ENERGYBLOCK_NUM = 200;
        /// <summary>
        /// Energy block number to slot; also the source of "used by another slot" in the enable
        /// checks.
        /// </summary>
        private Dictionary<int, EnergyBlockInfo> eneBlockDataList;
        /// <summary>
        /// True only when the selected CC is an AE200 and also uses M-NET.
        /// </summary>
        public bool ShowAE200Selector
        {
            get
            {
                return (ccData.IsAE200 && ccData.UseMnet);
            }
        }
        /// <summary>
        /// Sub CC number to display name, filled only for sub CCs that use M-NET. Every slot holds
        /// this same instance, so it is cleared and refilled in place, never reassigned.
        /// </summary>
        private Dictionary<int, string> allAeSubNoList;
        /// <summary>
        /// Sub CC number to block number to display name, shared with every slot in the same way as
        /// allAeSubNoList.
        /// </summary>
        private Dictionary<int, Dictionary<int, string>> allBlockList;

        public int SubCCNoMax
        {
            get
            {
                return ccData.SubCCNoMax;
            }
        }

        /// <summary>
        /// SetNames hands each slot references to the two still-empty tables, which later loads
        /// fill.
        /// </summary>
        public EnergyBlockData(CCM.CcData data)
        {
            dataModel = data;
            allAeSubNoList = new Dictionary<int, string>();
            allBlockList = new Dictionary<int, Dictionary<int, string>>();
            eneBlockDataList = new Dictionary<int, EnergyBlockInfo>();
            for (int i = 1; i <= ENERGYBLOCK_NUM; i++)
            {
                eneBlockDataList.Add(i, new EnergyBlockInfo(i));
                eneBlockDataList[i].SetNames(allAeSubNoList, allBlockList);
            }
        }
        /// <summary>
        /// Clearing the shared tables in place keeps the references held by the slots valid.
        /// </summary>
        private void clearData()
        {
            foreach (KeyValuePair<int, EnergyBlockInfo> block in eneBlockDataList)
            {
                block.Value.ClearData();
            }
            allAeSubNoList.Clear();
            allBlockList.Clear();
        }
        /// <summary>
        /// Clearing first is required: the name tables are filled with Dictionary.Add, which throws
        /// ArgumentException on a second load if old keys remain.
        /// </summary>
        public void LoadFromModel(CCM.CcID ccNo)
        {
            clearData();
            ccData = dataModel.FindCC(ccNo);
            // With no energy block settings the slots stay empty, but the name tables below are
            // still built.
            if (ccData.EnergyBlock != null)
            {
                foreach (CCM.EnergyBlock item in ccData.EnergyBlock.Settings)
                {
                    // Each model setting goes to the slot with its own number; slots with no
                    // setting keep the empty state from clearData.
                    eneBlockDataList[item.EneBlockNo].LoadFromModel(item);
                }
            }
            getAllAeSubNo();
            getAllBlockInfo();
        }
        /// <summary>
        /// Assigns each block that has at least one arrangeable group to the next slot in turn,
        /// walking sub CCs and their blocks in model order. Example: sub CC 0 with qualifying
        /// blocks 1 and 2, then sub CC 1 with qualifying block 1, fills slots 1, 2 and 3. Units are
        /// not touched, and slots past the last filled one keep their names.
        /// </summary>
        public void LoadFromBlockModel()
        {
            int eneNo;

            foreach (KeyValuePair<int, EnergyBlockInfo> block in eneBlockDataList)
            {
                // Every slot's Blocks is reset first, because LoadFromBlockModel adds with
                // Dictionary.Add and would throw on a sub CC already present.
                block.Value.Blocks = new SortedDictionary<int, List<int>>();
            }
            eneNo = 1;
            foreach (CCM.CC cc in ccData.SystemCCs)
            {
                foreach (CCM.Block blockData in cc.Block.Settings)
                {
                    foreach (CCM.Group group in blockData.Groups)
                    {
                        if (CCM.EnergyBlockSetting.IsArrangeableGroup(group))
                        {
                            eneBlockDataList[eneNo].LoadFromBlockModel(blockData);
                            eneNo++;
                            // Stops at the first arrangeable group, so a block with several of
                            // them still takes only one slot.
                            break;
                        }
                    }    
                }
            }
        }
        /// <summary>
        /// All settings are removed before writing, so slots that are now empty leave nothing
        /// behind in the model.
        /// </summary>
        public void SaveToModel()
        {
            ccData.EnergyBlock.ClearAllSettings();
            foreach (KeyValuePair<int, EnergyBlockInfo> block in eneBlockDataList)
            {
                block.Value.SaveToModel(ccData);
            }
            ccData.CompModelForEnergyBlockSetting();
        }
        /// <summary>
        /// Builds a second instance from the same model and CC, then compares it slot by slot; true
        /// when any slot differs.
        /// </summary>
        public bool IsDataChanged()
        {
            EnergyBlockData orgData = new EnergyBlockData(dataModel);

            orgData.LoadFromModel(ccData.ID);
            return !compare(orgData);
        }
        /// <summary>
        /// Returns false at the first slot whose name, blocks or units differ from the other
        /// instance's slot with the same number.
        /// </summary>
        private bool compare(EnergyBlockData orgData)
        {
            foreach (KeyValuePair<int, EnergyBlockInfo> block in eneBlockDataList)
            {
                if (block.Value.Compare(orgData.eneBlockDataList[block.Key]) == false)
                {
                    return false;
                }
            }
            return true;
        }
        /// <summary>
        /// Collects blocks that sit in a slot but have no arrangeable group, shaped as energy block
        /// number to sub CC number to block numbers. Returns true when any slot has one.
        /// </summary>
        public bool IsErrEneBlock(out Dictionary<int, Dictionary<int, List<int>>> errBlockData)
        {
            errBlockData = new Dictionary<int, Dictionary<int, List<int>>>();
            foreach (KeyValuePair<int, EnergyBlockInfo> block in eneBlockDataList)
            {
                getErrBlock(block.Key, ref errBlockData);
            }
            return (errBlockData.Count > 0);
        }
        /// <summary>
        /// Expects the shape produced by IsErrEneBlock. Example: {3: {1: [4]}} removes block 4 from
        /// sub CC 1 in slot 3; the sub CC key stays even when its list becomes empty.
        /// </summary>
        public void DelBlock(Dictionary<int, Dictionary<int, List<int>>> errBlockList)
        {
            foreach (KeyValuePair<int, Dictionary<int, List<int>>> errBlocks in errBlockList)
            {
                foreach (KeyValuePair<int, List<int>> errBlock in errBlocks.Value)
                {
                    foreach(int blockNo in errBlock.Value)
                    {
                        eneBlockDataList[errBlocks.Key].Blocks[errBlock.Key].Remove(blockNo);
                    }
                }
            }
        }
        /// <summary>
        /// For each sub CC in the slot, each block number is looked up in the model and counted as
        /// an error when it has no arrangeable group. A block with zero groups also matches, since
        /// 0 equals 0. Slots and sub CCs without errors add no key.
        /// </summary>
        private void getErrBlock(int eneBlockNo, ref Dictionary<int, Dictionary<int, List<int>>> errData)
        {
            Dictionary<int, List<int>> errList = new Dictionary<int, List<int>>();
            foreach (KeyValuePair<int, List<int>> blockInfo in eneBlockDataList[eneBlockNo].Blocks)
            {
                List<int> errBlock = new List<int>();
                foreach (int blockNo in blockInfo.Value)
                {
                    CCM.CcID id = new CCM.CcID(ccData.CcNo, blockInfo.Key);
                    CCM.Block block = dataModel.FindCC(id).Block.Get(blockNo);
                    // Counts groups that are not arrangeable; equality with the total group count
                    // means none are arrangeable.
                    int enableGroupCount = 0;
                    foreach (CCM.Group group in block.Groups)
                    {
                        if (!CCM.EnergyBlockSetting.IsArrangeableGroup(group))
                        {
                            enableGroupCount++;
                        }
                    }
                    if (block.Groups.Count() == enableGroupCount)
                    {
                        errBlock.Add(blockNo);
                        continue;
                    }
                }
                if (errBlock.Count > 0)
                {
                    errList.Add(blockInfo.Key, errBlock);
                }
            }
            if (errList.Count > 0)
            {
                errData.Add(eneBlockNo, errList);
            }
        }
        public EnergyBlockInfo GetEneBlockInfo(int eneBlockNo)
        {
            return eneBlockDataList[eneBlockNo];
        }
        /// <summary>
        /// For each sub CC in allBlockList, lists blocks this slot may take: those not held by
        /// another slot that have at least one arrangeable group. Blocks the slot already holds but
        /// that fail the check are appended after them, so the current selection stays in the list.
        /// Example: slot 3 holds block 4 of sub CC 1, and all of block 4's groups are not
        /// arrangeable; block 4 is still added at the end of sub CC 1's list.
        /// </summary>
        public Dictionary<int, List<int>> GetEnableBlockList(int eneBlockNo)
        {
            Dictionary<int, List<int>> enableList = new Dictionary<int, List<int>>();

            foreach (KeyValuePair<int, Dictionary<int,string>> ccData in allBlockList)
            {
                List<int> blockList = new List<int>();
                foreach (KeyValuePair<int, string> blockData in ccData.Value)
                {
                    if (checkEnableBlock(eneBlockNo, ccData.Key, blockData.Key))
                    {
                        blockList.Add(blockData.Key);
                    }
                }
                if (eneBlockDataList[eneBlockNo].Blocks.ContainsKey(ccData.Key))
                {
                    foreach (int blockNo in eneBlockDataList[eneBlockNo].Blocks[ccData.Key])
                    {
                        if (!blockList.Contains(blockNo))
                        {
                            blockList.Add(blockNo);
                        }
                    }
                }
                enableList.Add(ccData.Key, blockList);
            }
            return enableList;
        }
        /// <summary>
        /// Same scheme for unit addresses 1 to 50 of each M-NET sub CC: addresses passing
        /// checkEnableFu come first in ascending order, then addresses this slot already holds that
        /// did not pass.
        /// </summary>
        public Dictionary<int, List<int>> GetEnableFuList(int eneBlockNo)
        {
            Dictionary<int, List<int>> enableList = new Dictionary<int, List<int>>();
            foreach (int ccNo in allAeSubNoList.Keys)
            {
                List<int> fuList = new List<int>();
                for (int fu = 1; fu <= 50; fu++)
                {
                    if (checkEnableFu(eneBlockNo, ccNo, fu))
                    {
                        fuList.Add(fu);
                    }
                }
                if (eneBlockDataList[eneBlockNo].Units.ContainsKey(ccNo))
                {
                    foreach (int fu in eneBlockDataList[eneBlockNo].Units[ccNo])
                    {
                        if (!fuList.Contains(fu))
                        {
                            fuList.Add(fu);
                        }
                    }
                }
                enableList.Add(ccNo, fuList);
            }
            return enableList;
        }
        /// <summary>
        /// True only for sub CC numbers found by the last load, that is, sub CCs that use M-NET.
        /// </summary>
        public bool CheckEnableAeSubNo(int aeSubNo)
        {
            if (!allAeSubNoList.ContainsKey(aeSubNo))
            {
                return false;
            }
            return true;
        }
        /// <summary>
        /// False when another slot already holds this block number on the same sub CC. Also false
        /// when none of the block's groups is arrangeable, which includes a block with no groups.
        /// </summary>
        private bool checkEnableBlock(int eneBlockNo, int aeSubNo, int blockNo)
        {
            CCM.CcID id = new CCM.CcID(ccData.CcNo, aeSubNo);
            CCM.CC data = dataModel.FindCC(id);

            foreach (KeyValuePair<int, EnergyBlockInfo> block in eneBlockDataList)
            {
                if (block.Key != eneBlockNo)
                {
                    if (block.Value.Blocks.ContainsKey(aeSubNo))
                    {
                        if (block.Value.Blocks[aeSubNo].Contains(blockNo))
                        {
                            return false;
                        }
                    }
                }
            }
            CCM.Block blockData = data.Block.Get(blockNo);
            int enableGroupCount = 0;
            foreach (CCM.Group group in blockData.Groups)
            {
                if (!CCM.EnergyBlockSetting.IsArrangeableGroup(group))
                {
                    enableGroupCount++;
                }
            }
            if (blockData.Groups.Count() == enableGroupCount)
            {
                return false;
            }
            return true;
        }
        /// <summary>
        /// An address is offered only when no other slot holds it on this sub CC, no unit group or
        /// DC group is found at it, and an interlock LC setting has it as its output address.
        /// </summary>
        private bool checkEnableFu(int eneBlockNo, int aeSubNo, int fuNo)
        {
            CCM.CcID id = new CCM.CcID(ccData.CcNo, aeSubNo);
            CCM.CC data = dataModel.FindCC(id);

            foreach (KeyValuePair<int, EnergyBlockInfo> block in eneBlockDataList)
            {
                if (block.Key != eneBlockNo)
                {
                    if (block.Value.Units.ContainsKey(aeSubNo))
                    {
                        if (block.Value.Units[aeSubNo].Contains(fuNo))
                        {
                            return false;
                        }
                    }
                }
            }
            if (data.Group.FindUnitgroupByAddress(fuNo) != null)
            {
                return false;
            }
            if (data.Group.FindDcgroupByAddress(fuNo) != null)
            {
                return false;
            }
            if (data.InterlockLc.GetSettingByOutAddress(fuNo) == null)
            {
                return false;
            }
            return true;
        }
        /// <summary>
        /// With isDefaultName true, an empty name is replaced by a default built from the slot
        /// number.
        /// </summary>
        public string GetEneBlockName(int eneBlockNo, bool isDefaultName)
        {
            return eneBlockDataList[eneBlockNo].GetEnergyBlockName(isDefaultName);
        }
        /// <summary>
        /// Returns the shared table itself, so changes made by the caller also show in every slot's
        /// display text.
        /// </summary>
        public Dictionary<int, Dictionary<int, string>> GetAllBlockName()
        {
            return allBlockList;
        }
        /// <summary>
        /// Each M-NET sub CC gets a map from block number to its name. An empty name becomes a
        /// default built from the sub CC number and the block number.
        /// </summary>
        private void getAllBlockInfo()
        {
            foreach (CCM.CC subData in ccData.SystemCCs.Where(cc => cc.UseMnet))
            {
                Dictionary<int, string> addData = new Dictionary<int, string>();
                foreach (CCM.Block blockData in subData.Block.Settings)
                {
                    if(blockData.Name != "")
                    {
                        addData.Add(blockData.No, blockData.Name);
                        continue;
                    }
                    addData.Add(blockData.No, StringCreator.CreateDefaultBlockWithSubCcName(subData.CcSubNo, blockData.No));
                }
                allBlockList.Add(subData.CcSubNo, addData);
            }
        }
        /// <summary>
        /// The display name stays empty unless the sub CC is an AE200 or a child. An empty name
        /// drops the prefix in CreateErrorMessageContents.
        /// </summary>
        private void getAllAeSubNo()
        {
            foreach (CCM.CC subData in ccData.SystemCCs.Where(cc => cc.UseMnet))
            {
                string displayName = "";
                if (subData.IsAE200 || subData.IsChild)
                {
                    displayName = StringCreator.CreateCCDisplay(subData.CcSubNo);
                }
                allAeSubNoList.Add(subData.CcSubNo, displayName);
            }
        }
        /// <summary>
        /// A new list of the sub CC numbers, in the order the last load added them.
        /// </summary>
        public List<int> GetAllAeSubNoList()
        {
            return allAeSubNoList.Keys.ToList();
        }
        /// <summary>
        /// Writes one line per sub CC, in name-table order, listing its error blocks gathered
        /// across all energy blocks. Example: {2: {1: [3]}, 5: {1: [7]}} gives one line for sub CC
        /// 1: three spaces, the sub CC name and a colon when the name is not empty, then
        /// CreateErrNoList of 3 and 7. Sub CC numbers absent from the name table are not written.
        /// </summary>
        public string CreateErrorMessageContents(Dictionary<int, Dictionary<int, List<int>>> errEnergyBlock)
        {
            StringBuilder sb = new StringBuilder();

            foreach (int subNo in allAeSubNoList.Keys)
            {
                // Flattens the block lists of this sub CC from every energy block, in the error
                // dictionary's order; energy blocks without this sub CC add nothing.
                IEnumerable<int> errList = errEnergyBlock.Values.SelectMany(dic => dic.ContainsKey(subNo) ? dic[subNo] : new List<int>());
                if (errList.Count() > 0)
                {
                    sb.Append("   ");
                    if (allAeSubNoList[subNo] != "")
                    {
                        sb.Append(allAeSubNoList[subNo]);
                        sb.Append(":");
                    }
                    sb.Append(StringCreator.CreateErrNoList(errList));
                    sb.AppendLine();
                }
            }
            return sb.ToString();
        }
        /// <summary>
        /// One energy block slot: its name, the block numbers and unit addresses it holds per sub
        /// CC, and display text built from the shared name tables.
        /// </summary>
        public class EnergyBlockInfo
        {
            /// <summary>
            /// Display limits: at most 5 block or sub CC entries, block names cut to 15 characters,
            /// and 10 passed on when unit addresses are formatted.
            /// </summary>
            private const int DISP_MAX_BLOCK = 5;
            private const int DISP_MAX_BLOCK_NAME = 15;
            private const int DISP_MAX_FU = 10;

            /// <summary>
            /// Own empty tables until SetNames swaps in the shared ones; the Disp methods that read
            /// them throw KeyNotFoundException for a sub CC or block missing from them.
            /// </summary>
            private Dictionary<int, string> m_ccDspStrs = new Dictionary<int,string>();
            private Dictionary<int, Dictionary<int, string>> m_blockDspStrs = new Dictionary<int,Dictionary<int,string>>();

            /// <summary>
            /// Stores references to the caller's tables, so later changes to them show up here.
            /// </summary>
            public void SetNames(Dictionary<int, string> ccNames, Dictionary<int, Dictionary<int, string>> blockNames)
            {
                this.m_ccDspStrs = ccNames;
                this.m_blockDspStrs = blockNames;
            }
            /// <summary>
            /// Set once in the constructor; used as the setting number on save and for the default
            /// name.
            /// </summary>
            private int eneBlockNo
            {
                set;
                get;
            }
            public string EneBlockName
            {
                set;
                get;
            }
            /// <summary>
            /// Sub CC number to block numbers. SortedDictionary enumerates in ascending sub CC
            /// order, which display and save follow.
            /// </summary>
            public SortedDictionary<int, List<int>> Blocks
            {
                set;
                get;
            }
            public SortedDictionary<int, List<int>> Units
            {
                set;
                get;
            }

            public EnergyBlockInfo(int no)
            {
                eneBlockNo = no;
                ClearData();
            }
            /// <summary>
            /// Creates new collections, so lists handed in earlier by SetBlocks or SetFus are no
            /// longer part of this slot.
            /// </summary>
            public void ClearData()
            {
                EneBlockName = "";
                Blocks = new SortedDictionary<int, List<int>>();
                Units = new SortedDictionary<int, List<int>>();
            }
            /// <summary>
            /// Groups consecutive entries by parent sub CC. Example: blocks from sub CCs 0, 0, 1
            /// give {0: [first, second], 1: [third]}. A sub CC that shows up again after a
            /// different one (0, 1, 0) makes Blocks.Add throw, so entries need to arrive grouped by
            /// sub CC.
            /// </summary>
            public void LoadFromModel(CCM.EnergyBlock eneBlockData)
            {
                EneBlockName = eneBlockData.Name;

                // -1 means no entry seen yet; the first entry sets the current sub CC.
                int prevSubNo = -1;
                List<int> blockNos = new List<int>();

                foreach (CCM.Block block in eneBlockData.Blocks)
                {
                    if (prevSubNo == -1)
                    {
                        prevSubNo = block.ParentCc.CcSubNo;
                    }
                    if (prevSubNo == block.ParentCc.CcSubNo)
                    {
                        blockNos.Add(block.No);
                    }
                    else
                    {
                        Blocks.Add(prevSubNo, blockNos);
                        prevSubNo = block.ParentCc.CcSubNo;
                        blockNos = new List<int>();
                        blockNos.Add(block.No);
                    }
                }
                // Flushes the last run; with no blocks the list is empty and no key is added.
                if (blockNos.Count > 0)
                {
                    Blocks.Add(prevSubNo, blockNos);
                }
                // Unit addresses are grouped with the same run logic as the blocks.
                prevSubNo = -1;
                List<int> fuNos = new List<int>();
                foreach (CCM.Unit unit in eneBlockData.Units)
                {
                    if (prevSubNo == -1)
                    {
                        prevSubNo = unit.ParentCc.CcSubNo;
                    }
                    if (prevSubNo == unit.ParentCc.CcSubNo)
                    {
                        fuNos.Add(unit.Address);
                    }
                    else
                    {
                        Units.Add(prevSubNo, fuNos);
                        prevSubNo = unit.ParentCc.CcSubNo;
                        fuNos = new List<int>();
                        fuNos.Add(unit.Address);
                    }
                }
                if (fuNos.Count > 0)
                {
                    Units.Add(prevSubNo, fuNos);
                }
            }
            /// <summary>
            /// Puts exactly one block in this slot; Add throws if the sub CC key already exists, so
            /// the caller resets Blocks first.
            /// </summary>
            public void LoadFromBlockModel(CCM.Block blockData)
            {
                EneBlockName = blockData.Name;
                Blocks.Add(blockData.ParentCc.CcSubNo, new List<int> { blockData.No });
            }
            /// <summary>
            /// A slot with no blocks and no units writes nothing, so its number is absent from the
            /// model. Otherwise blocks and then units are added under the same number, and the name
            /// is set on the object returned by the second Add.
            /// </summary>
            public void SaveToModel(CCM.CC ccData)
            {
                if (Blocks.Count == 0 && Units.Count == 0)
                {
                    return;
                }

                List<CCM.Block> blocks = new List<CCM.Block>();
                foreach (KeyValuePair<int, List<int>> block in Blocks)
                {
                    CCM.CC cnData = ccData.GetSystemCc(block.Key);
                    foreach (int bNo in block.Value)
                    {
                        blocks.Add(cnData.Block.Get(bNo));
                    }
                }
                ccData.EnergyBlock.Add(eneBlockNo, blocks.ToArray());

                List<CCM.IUnitEnergyBlock> units = new List<CCM.IUnitEnergyBlock>();
                foreach (KeyValuePair<int, List<int>> unit in Units)
                {
                    CCM.CC cnData = ccData.GetSystemCc(unit.Key);
                    foreach (int uNo in unit.Value)
                    {
                        // Each address is added to the sub CC's units as an FU, or converted to
                        // one, before it goes into the setting.
                        CCM.Unit fu = cnData.Units.AddOrConvertTo(typeof(CCM.FU), uNo);
                        units.Add(fu as CCM.IUnitEnergyBlock);
                    }
                }
                ccData.EnergyBlock.Add(eneBlockNo, units.ToArray()).Name = EneBlockName;
            }
            /// <summary>
            /// The returned dictionary is new, but its lists are the same instances as in Blocks,
            /// so editing them edits this slot.
            /// </summary>
            public Dictionary<int, List<int>> GetBlockNoList()
            {
                return Blocks.ToDictionary(b => b.Key, b => b.Value);
            }
            public Dictionary<int, List<int>> GetFuNoList()
            {
                return Units.ToDictionary(u => u.Key, u => u.Value);
            }
            public string GetEnergyBlockName(bool isDefaultName)
            {
                string ret = EneBlockName;
                if (isDefaultName && ret == "")
                {
                    ret = StringCreator.CreateDefaultEnergyBlockName(eneBlockNo);
                }
                return ret;
            }
            /// <summary>
            /// Adds the sub CC display name once per block, so a sub CC holding three blocks is
            /// listed three times, joined with CRLF. DISP_MAX_BLOCK is passed on as the limit.
            /// </summary>
            public string DispBlockAeSubNoListString()
            {
                List<string> eStrList = new List<string>();

                foreach (KeyValuePair<int, List<int>> block in Blocks)
                {
                    foreach (int blockNo in block.Value)
                    {
                        eStrList.Add(m_ccDspStrs[block.Key]);
                    }
                }
                return StringCreator.CreateNoList(eStrList, "\r\n", DISP_MAX_BLOCK);
            }
            /// <summary>
            /// Takes the first five blocks in sub CC order, each shown as the default block label
            /// plus its number.
            /// </summary>
            public string DispBlockNoString()
            {
                int count = 0;
                List<string> strList = new List<string>();

                foreach (KeyValuePair<int, List<int>> block in Blocks)
                {
                    foreach (int blockNo in block.Value)
                    {
                        if (count >= DISP_MAX_BLOCK)
                        {
                            break;
                        }
                        strList.Add(StringResource.Resources_Etc.Block_Default_Name + blockNo.ToString());
                        count++;
                    }
                    // The inner break leaves only the block loop; this second check also stops the
                    // sub CC loop.
                    if (count >= DISP_MAX_BLOCK)
                    {
                        break;
                    }
                }
                return StringCreator.CreateNoList(strList, "\r\n");
            }
            /// <summary>
            /// Like DispBlockNoString but shows names. Example: a 20-character name becomes its
            /// first 15 characters, a space, and the ellipsis resource.
            /// </summary>
            public string DispBlockNameString()
            {
                int count = 0;
                List<string> strList = new List<string>();

                foreach (KeyValuePair<int, List<int>> block in Blocks)
                {
                    foreach (int blockNo in block.Value)
                    {
                        if (count >= DISP_MAX_BLOCK)
                        {
                            break;
                        }
                        string name = m_blockDspStrs[block.Key][blockNo];

                        if (name.Length > DISP_MAX_BLOCK_NAME)
                        {
                            name = name.Substring(0, DISP_MAX_BLOCK_NAME) + " " + StringResource.Resources_Etc.Disp_Ellipsis;
                        }
                        strList.Add(name);
                        count++;
                    }
                    if (count >= DISP_MAX_BLOCK)
                    {
                        break;
                    }
                }
                return StringCreator.CreateNoList(strList, "\r\n");
            }
            /// <summary>
            /// Unlike the block version, adds one entry per sub CC that has at least one unit, not
            /// one per unit.
            /// </summary>
            public string DispFuAeSubNoListString()
            {
                List<string> eStrList = new List<string>();

                foreach (KeyValuePair<int, List<int>> unit in Units)
                {
                    if (unit.Value.Count > 0)
                    {
                        eStrList.Add(m_ccDspStrs[unit.Key]);
                    }
                }
                return StringCreator.CreateNoList(eStrList, "\r\n", DISP_MAX_BLOCK);
            }
            /// <summary>
            /// One line per sub CC with units; each address list is formatted by CreateAdrsString
            /// with a limit of 10.
            /// </summary>
            public string DispFuNoString()
            {
                List<string> strList = new List<string>();

                foreach (KeyValuePair<int, List<int>> unit in Units)
                {
                    List<int> addrs = new List<int>();

                    foreach (int addr in unit.Value)
                    {
                        addrs.Add(addr);
                    }
                    if (addrs.Count > 0)
                    {
                        strList.Add(StringCreator.CreateAdrsString(addrs, DISP_MAX_FU, true));
                    }
                }
                return StringCreator.CreateNoList(strList, "\r\n");
            }
            /// <summary>
            /// Re-sorts the entries by sub CC number; the lists are the caller's instances, not
            /// copies.
            /// </summary>
            public void SetBlocks(Dictionary<int, List<int>> blockList)
            {
                SortedDictionary<int, List<int>> blocks = new SortedDictionary<int, List<int>>();

                foreach (KeyValuePair<int, List<int>> block in blockList)
                {
                    blocks.Add(block.Key, block.Value);
                }
                Blocks = blocks;
            }
            public void SetFus(Dictionary<int, List<int>> fuList)
            {
                SortedDictionary<int, List<int>> fus = new SortedDictionary<int, List<int>>();

                foreach (KeyValuePair<int, List<int>> fu in fuList)
                {
                    fus.Add(fu.Key, fu.Value);
                }
                Units = fus;
            }
            /// <summary>
            /// Equal when the names match exactly (ordinal, case-sensitive) and each sub CC holds
            /// the same numbers in any order. Example: [1, 2] and [2, 1] are equal. The check uses
            /// list length plus membership, so [1, 1] against [1, 2] also passes.
            /// </summary>
            public bool Compare(EnergyBlockInfo orgData)
            {
                if (EneBlockName.Equals(orgData.EneBlockName) == false)
                {
                    return false;
                }
                // Each key that exists here is looked up in orgData. The key counts match
                // at this point, and a key found only on this side returns false.
                if (Blocks.Count != orgData.Blocks.Count)
                {
                    return false;
                }
                foreach (KeyValuePair<int, List<int>> block in Blocks)
                {
                    if (!orgData.Blocks.ContainsKey(block.Key) || block.Value.Count() != orgData.Blocks[block.Key].Count())
                    {
                        return false;
                    }
                }
                foreach (KeyValuePair<int, List<int>> block in Blocks)
                {
                    foreach (int blockNo in block.Value)
                    {
                        if (!orgData.Blocks[block.Key].Contains(blockNo))
                        {
                            return false;
                        }
                    }
                }
                // Units are checked with the same count, key, length and membership steps as the
                // blocks.
                if (Units.Count != orgData.Units.Count)
                {
                    return false;
                }
                foreach (KeyValuePair<int, List<int>> unit in Units)
                {
                    if (!orgData.Units.ContainsKey(unit.Key) || unit.Value.Count() != orgData.Units[unit.Key].Count())
                    {
                        return false;
                    }
                }
                foreach (KeyValuePair<int, List<int>> unit in Units)
                {
                    foreach (int blockNo in unit.Value)
                    {
                        if (!orgData.Units[unit.Key].Contains(blockNo))
                        {
                            return false;
                        }
                    }
                }
                return true;
            }
        }
    }
}
