/*
 * Holds the form-side list of MCP units for one CC and writes it back to the model. LoadFromModel
 * must run first: it picks the CC and builds the list with the internal MCP first when it exists,
 * then each MCp unit, then blank entries up to MCP_SETTING_LIMIT. SaveToModel removes every MCP
 * from the CC and recreates one for each entry that has a setting, using address 0 for the
 * internal MCP. CheckChanged compares against a fresh load, and the check methods test addresses
 * and MCP counts within the CC and across its system.
 */
using CcModel;
using System;
using System.Collections.Generic;
using System.Linq;

namespace ISTool.GUI.FormData
{
    /// <summary>
    /// 設定画面自身が持つデータインスタンス
    /// 設定画面は本データインスタンスを操作して動作する
    /// </summary>
    public class MCpSettingData
    {
        public const int MCP_MAX = 51;

        /// <summary>
        /// CC内MCP登録制限数
        /// </summary>
        public const int MCP_SETTING_LIMIT = 15;

        /// <summary>
        /// CC+MCP系統内MCP登録数制限数
        /// </summary>
        public const int MCP_SETTING_SYSTEM_LIMIT = 20;

        public MCpSettingData(CcModel.CcData model)
        {
            m_model = model;
        }

        /// <summary>
        /// モデルから操作対象のデータをロード
        /// </summary>
        public void LoadFromModel(CcModel.CcID ccNo)
        {
            m_currentCc = m_model.FindCC(ccNo);

            m_fdatMCps = new()
            {
                //常設MCPの初期化
                //存在するなら追加する
            };

            if (m_currentCc.InternalMCp.Exist)
            {
                MCpUnitData intMCp = new(this, m_currentCc.InternalMCp.MCp);
                m_fdatMCps.Add(intMCp);
            }

            foreach (var item in m_currentCc.Units.Where(u => u is CcModel.MCp))
            {
                MCpUnitData fdat = new(this, (CcModel.MCp)item);
                m_fdatMCps.Add(fdat);
            }

            //残りの分をMCPを追加する
            for (int i = m_fdatMCps.Count + 1; i <= MCpSettingData.MCP_SETTING_LIMIT; i++)
            {
                // Pads the list with blank entries whose Address is null. For example, the
                // internal MCP plus 3 units gives 4 entries and 11 blanks. If the model already
                // holds 15 or more, no blanks are added.
                m_fdatMCps.Add(new(this, null));
            }
        }

        /// <summary>
        /// 設定画面上での入力値をモデルに設定
        /// </summary>
        public void SaveToModel()
        {
            //ファイル上に存在しているMCP情報を削除する
            m_currentCc.Units.RemoveWhere(u => u is CcModel.MCp);
            // Both the units and the internal MCP are cleared first, so the model ends up holding
            // only what the loop below recreates.
            m_currentCc.InternalMCp.Delete();

            //Modelの再設定
            foreach (var item in m_fdatMCps)
            {
                if (item.hasSetting())
                {
                    CcModel.MCp setMcp;
                    // hasSetting has already made sure Address has a value, so Address.Value below
                    // cannot fail on null.
                    if(item.Address == 0)
                    {
                        //常設の場合
                        setMcp = m_currentCc.InternalMCp.Create();

                    }
                    else
                    {
                        //常設じゃない場合
                        setMcp = (CcModel.MCp)m_currentCc.Units.Add(typeof(CcModel.MCp), item.Address.Value);

                    }

                    item.SaveToModel(setMcp);
                }
            }

            m_currentCc.CompModelForMCpSetting();
        }

        public bool CheckChanged()
        {
            MCpSettingData orgData = new(m_model);
            orgData.LoadFromModel(m_currentCc.ID);

            // True when the edited list differs from what the model currently holds.
            return !Compare(orgData);
        }

        public IEnumerable<MCpUnitData> MCpUnitDatas
        {
            get { return this.m_fdatMCps; }
        }



        /// <summary>
        /// データ比較
        /// </summary>
        public bool Compare(MCpSettingData fdatOther)
        {
            for (int i = 0; i < this.m_fdatMCps.Count; i++)
            {
                MCpUnitData data = this.m_fdatMCps[i];
                // Entries are matched by position. Entries of fdatOther past this list's count are
                // not looked at.
                if (i >= fdatOther.m_fdatMCps.Count)
                {
                    return false;
                }
                else if (!data.Compare(fdatOther.m_fdatMCps[i]))
                {
                    return false;
                }
            }

            return true;
        }

        /// <summary>
        /// 該当アドレスが使えるか(既に使われていないか)
        /// </summary>
        public bool CheckEnableAdr(int adr)
        {
            //(常設以外は)Mnet接続していないCCは使用できない
            if (!m_currentCc.UseMnet && adr != 0)
            {
                // Address 0, the internal MCP, is allowed even without Mnet.
                return false;
            }

            // Only non-MCP units in the model block an address here; MCP addresses are checked
            // against the editor list below.
            if(adr != 0 && m_currentCc.Units.Contains(u => u.Address == adr && u is not CcModel.MCp))
            {
                //フアイル上に存在している
                return false;
            }
            // Every editor entry counts, whether it has a setting or not. Blank entries have a
            // null address and so never match.
            if(MCpUnitDatas.Count(u => u.Address == adr) > 0)
            {
                //Editor上に存在している(本来は存在しないはずだが)
                return false;
            }

            return true;
        }

        /// <summary>
        /// CC内 回路数が上限以内であるかどうか
        /// </summary>
        public bool CheckCCMcpCount()
        {
            return MCpUnitDatas.Count(mcp => mcp.hasSetting()) <= 
                MCpSettingData.MCP_SETTING_LIMIT;
        }

        /// <summary>
        /// CC+MCP系統内 デフォルト常設回路+回路数が上限以内であるかどうか
        /// </summary>
        /// <returns>OKならtrue</returns>
        public bool CheckSystemMcpCount()
        {
            // Counts only the entries in this CC's editor list that have a setting.
            int currentCount = MCpUnitDatas.Count(mcp => mcp.hasSetting());

            //現在のCC以外の、MCPのユニット数+デフォルト常設MCP数
            foreach (var item in this.m_currentCc.SystemCCs)
            {
                if (!item.Equals(this.m_currentCc))
                {
                    currentCount += item.Units.Count(u => u is CcModel.MCp);
                    if (item.InternalMCp.Exist)
                    {
                        currentCount++;
                    }
                }
            }

            // For example, 6 set here, 12 MCp units in other CCs and 2 internal MCPs there gives
            // 20, which passes; one more would fail.
            return currentCount <= MCpSettingData.MCP_SETTING_SYSTEM_LIMIT;
        }

        /// <summary>
        /// CCモデルデータ
        /// </summary>
        private CcModel.CcData m_model;

        /// <summary>
        /// 現在編集しているCC
        /// </summary>
        private CcModel.CC m_currentCc;

        /// <summary>
        /// 編集可能なMCP一覧
        /// </summary>
        private List<MCpUnitData> m_fdatMCps = new();


    }
}
