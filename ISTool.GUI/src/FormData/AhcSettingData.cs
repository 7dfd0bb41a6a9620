/*
 * Gathers the contact names of every AHC unit in one CC for a form, keyed by unit address. Each
 * AhcSettingInfo flattens the six contact groups (DI, EI, AI, DO, EO, AO) into one string
 * dictionary with keys such as "DI_3". SaveToModel splits those keys back into group and channel,
 * finds each unit by address and writes the names in. IsDataChanged loads a fresh copy from the
 * model and compares names address by address. LoadFromModel must be called before SaveToModel,
 * IsDataChanged or GetAhcSettingInfo.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using ISTool;

namespace ISTool.GUI.FormData
{
    /// <summary>
    /// AHC設定情報
    /// </summary>
    public class AhcSettingData
    {

        /// <summary>
        /// AHC共通設定情報
        /// </summary>
        internal SortedDictionary<int, AhcSettingInfo> AhcDataList { get; private set; }


        /// <summary>
        /// 回路接点番号・接点名称設定情報
        /// </summary>
        public class AhcSettingInfo
        {
            /// <summary>名称最大長</summary>
            private const int   MAX_NAME_LENGTH  = 15;

            /// <summary>
            /// Group prefix and channel number are joined with KEY_SEPARATOR, so channel 3 of the
            /// DI group gets the key "DI_3", and SaveToModel splits on the same character.
            /// </summary>
            public const string KEY_DI = "DI";
            public const string KEY_EI = "EI";
            public const string KEY_AI = "AI";
            public const string KEY_DO = "DO";
            public const string KEY_EO = "EO";
            public const string KEY_AO = "AO";
            public const string KEY_SEPARATOR = "_";

            /// <summary>
            /// ユニットアドレス
            /// </summary>
            public int Address { get; set; }
 
            /// <summary>
            /// 接点名称リスト
            /// </summary>
            internal Dictionary<string, string> Contacts { get; set; }


            /// <summary>
            /// コンストラクタ
            /// </summary>
            public AhcSettingInfo()
            {
                // Contacts starts empty and LoadFromModel only adds to it, so each instance should
                // be loaded once.
                this.Contacts = new Dictionary<string, string>();
            }

            /// <summary>
            /// モデルから読み込む
            /// </summary>
            /// <param name="ahcUnit">AHCのモデルデータ（一つの制御機分）</param>
            internal void LoadFromModel(CcModel.AHC ahcUnit)
            {
                this.Address = ahcUnit.Address;
                // All six groups fill one dictionary. Dictionary.Add throws ArgumentException if a
                // key repeats, so channel numbers must be unique within each group.
                if (ahcUnit != null)
                {
                    // DI
                    foreach (var di in ahcUnit.DiContacts.Contacts)
                        this.Contacts.Add(KEY_DI + KEY_SEPARATOR + di.ChNo.ToString(), di.Name);
                    // EI
                    foreach (var ei in ahcUnit.EiContacts.Contacts)
                        this.Contacts.Add(KEY_EI + KEY_SEPARATOR + ei.ChNo.ToString(), ei.Name);
                    // AI
                    foreach (var ai in ahcUnit.AiContacts.Contacts)
                        this.Contacts.Add(KEY_AI + KEY_SEPARATOR + ai.ChNo.ToString(), ai.Name);
                    // DO
                    foreach (var some in ahcUnit.DoContacts.Contacts)
                        this.Contacts.Add(KEY_DO + KEY_SEPARATOR + some.ChNo.ToString(), some.Name);
                    // EO
                    foreach (var some in ahcUnit.EoContacts.Contacts)
                        this.Contacts.Add(KEY_EO + KEY_SEPARATOR + some.ChNo.ToString(), some.Name);
                    // AO
                    foreach (var some in ahcUnit.AoContacts.Contacts)
                        this.Contacts.Add(KEY_AO + KEY_SEPARATOR + some.ChNo.ToString(), some.Name);
                }
            }

            /// <summary>
            /// モデルへ書き出し
            /// </summary>
            /// <param name="ccData">CC-Link</param>
            internal void SaveToModel(CcModel.CC ccData)
            {
                // The unit is looked up again by address in the given CC, and nothing is written
                // if no AHC unit there has this address.
                var ahcUnit = ccData.Units.Find<CcModel.AHC>(this.Address);
                if (ahcUnit != null)
                {
                    foreach (var item in this.Contacts)
                    {
                        // A key is split on the first character of KEY_SEPARATOR, so "AO_12"
                        // becomes ["AO", "12"]; int.Parse throws if the part after the separator
                        // is not a number.
                        var key = item.Key.Split(KEY_SEPARATOR.ToCharArray()[0]);
                        // A key whose prefix matches none of the six constants is skipped without
                        // error.
                        switch (key[0])
                        {
                            // Only the Name of the contact that the group's indexer returns for
                            // the parsed channel number is set; other contact fields are left
                            // alone.
                            case KEY_DI: ahcUnit.DiContacts[int.Parse(key[1])].Name = item.Value; break;
                            case KEY_EI: ahcUnit.EiContacts[int.Parse(key[1])].Name = item.Value; break;
                            case KEY_AI: ahcUnit.AiContacts[int.Parse(key[1])].Name = item.Value; break;
                            case KEY_DO: ahcUnit.DoContacts[int.Parse(key[1])].Name = item.Value; break;
                            case KEY_EO: ahcUnit.EoContacts[int.Parse(key[1])].Name = item.Value; break;
                            case KEY_AO: ahcUnit.AoContacts[int.Parse(key[1])].Name = item.Value; break;
                        }
                    }
                }

            }

            /// <summary>
            /// Returns true when every key in this object has the same name in orgData.
            /// orgData.Contacts throws KeyNotFoundException for a key it lacks, and keys found only
            /// in orgData are not examined.
            /// </summary>
            internal bool Compare(AhcSettingInfo orgData)
            {
                foreach (var item in this.Contacts)
                {
                    if (item.Value != orgData.Contacts[item.Key])
                        return false;
                }
                return true;
            }
        }
        /// <summary>
        /// This is the shared model passed to the constructor; IsDataChanged builds its comparison
        /// copy from it.
        /// </summary>
        private CcModel.CcData m_model;
        /// <summary>
        /// Set by LoadFromModel; SaveToModel writes into this CC and IsDataChanged reloads by its
        /// ID.
        /// </summary>
        private CcModel.CC m_currentCc;


        public AhcSettingData(CcModel.CcData data)
        {
            this.m_model = data;
        }

        /// <summary>
        /// データをモデルからロードする
        /// </summary>
        /// <param name="ccNo">CC番号</param>
        public void LoadFromModel(CcModel.CcID ccNo)
        {
            // A new list is created on each load, so loading this object again replaces the
            // earlier data instead of adding to it.
            this.AhcDataList = new SortedDictionary<int, AhcSettingInfo>();
            m_currentCc = this.m_model.FindCC(ccNo);

            // Only units of type AHC are taken; other unit types in the CC are skipped.
            var units = m_currentCc.Units.Where(u => u is CcModel.AHC);
            foreach (var u in units)
            {
                // Add throws if two AHC units in the CC share the same address.
                this.AhcDataList.Add(u.Address, new AhcSettingInfo());
                this.AhcDataList[u.Address].LoadFromModel(u as CcModel.AHC);
            }
        }

        /// <summary>
        /// データをモデルへセーブする
        /// </summary>
        public void SaveToModel()
        {
            // Every unit entry writes back into the same CC that LoadFromModel found.
            foreach (var item in this.AhcDataList)
            {
                item.Value.SaveToModel(this.m_currentCc);
            }
       }

        /// <summary>
        /// 変化があるかどうか
        /// </summary>
        /// <returns>True:　異なる False** 同じ</returns>
        public bool IsDataChanged()
        {
            // The copy reflects the model as it is now, so after SaveToModel this method returns
            // false until a name is edited again.
            AhcSettingData org = new AhcSettingData(this.m_model);
            org.LoadFromModel(this.m_currentCc.ID);

            return !this.Compare(org);

        }

        /// <summary>
        /// The dictionary indexer throws KeyNotFoundException if no AHC unit was loaded at this
        /// address.
        /// </summary>
        public AhcSettingInfo GetAhcSettingInfo(int adrs)
        {
            return AhcDataList[adrs];
        }

        public bool Compare(AhcSettingData orgData)
        {
            foreach (var item in this.AhcDataList)
            {
                // A unit address in this object that is missing from orgData makes the indexer
                // throw, and addresses found only in orgData are not checked.
                if (!item.Value.Compare(orgData.AhcDataList[item.Key]))
                    return false;
            }
            return true;
        }
    }
}
