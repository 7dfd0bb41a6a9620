/*
 * Loads the outdoor-side units of one CC from the CcModel into a map keyed and sorted by address,
 * for a form to edit. It can apply a model name to chosen addresses, write every entry back, and
 * report whether anything differs from the model. LoadFromModel must run first, because it sets
 * both OcDataList and the cached CC that SaveToModel and IsDataChanged use. Change detection loads
 * a fresh copy from the same data model and compares the entries address by address.
 */
using System.Collections.Generic;
using System.Linq;
using CcModel;

namespace ISTool.GUI.FormData
{
    /// <summary>
    /// 室外機データを保持するクラス
    /// </summary>
    public class OutdoorData
    {
        private CcData dataModel;
        /// <summary>
        /// The CC found by LoadFromModel. It stays null until a load has run.
        /// </summary>
        private CC ccData;

        /// <summary>
        /// アドレス毎の室外機データ
        /// </summary>
        public SortedDictionary<int, OutdoorInfo> OcDataList { get; private set; }

        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="data">データインスタンス</param>
        public OutdoorData(CcData data)
        {
            this.dataModel = data;
        }

        /// <summary>
        /// 室外機データの読込
        /// </summary>
        public void LoadFromModel(CcModel.CcID ccNo)
        {
            // The map is rebuilt on every load, so calling this again discards any edits not yet
            // saved.
            this.OcDataList = new SortedDictionary<int, OutdoorInfo>();

            this.ccData = this.dataModel.FindCC(ccNo);
            // In each RefSystem setting, the parent unit is tagged OC, its sub units OS and its
            // pumps PU. Add throws if the same address appears twice across these lists.
            foreach (var refSys in this.ccData.RefSystem.Settings)
            {
                this.OcDataList.Add(refSys.ParentUnit.Address, new OutdoorInfo());
                this.OcDataList[refSys.ParentUnit.Address].LoadFromModel(refSys.ParentUnit, OutdoorModelList.OC);
                foreach (var ocSub in refSys.SubOcs)
                {
                    this.OcDataList.Add(ocSub.Address, new OutdoorInfo());
                    this.OcDataList[ocSub.Address].LoadFromModel(ocSub, OutdoorModelList.OS);
                }

                foreach (var pump in refSys.Pumps)
                {
                    this.OcDataList.Add(pump.Address, new OutdoorInfo());
                    this.OcDataList[pump.Address].LoadFromModel(pump, OutdoorModelList.PU);
                }
            }

            // バックアップグループ内のユニット
            foreach (var adp in this.ccData.Group.UnitGroupSettings.Where(g => g.GroupType == CcModel.Group.GroupTypeList.BACKUP))
            {
                foreach (var adpSub in adp.IndoorUnits)
                {
                    // A backup group member that a refrigerant system has already loaded keeps its
                    // existing entry and kind. Only addresses not yet present are added, and they
                    // are added as OC.
                    if (!this.OcDataList.ContainsKey(adpSub.Address))
                    {
                        this.OcDataList.Add(adpSub.Address, new OutdoorInfo());
                        this.OcDataList[adpSub.Address].LoadFromModel(adpSub, OutdoorModelList.OC);
                    }
                }
            }
        }


        /// <summary>
        /// 選択アドレスの室外機に機種名を設定
        /// </summary>
        public void SetOutdoorData(List<int> SelAdrList, string modelname)
        {
            // Selected addresses with no entry are skipped. Matching entries are visited in
            // ascending address order.
            foreach (var outdoor in this.OcDataList.Where(x => SelAdrList.Contains(x.Key)))
            {
                outdoor.Value.SetOutdoorData(modelname);
            }
        }


        /// <summary>
        /// 室外機データの保存
        /// </summary>
        public void SaveToModel()
        {
            foreach (var oc in this.OcDataList)
            {
                oc.Value.SaveToModel(this.ccData);
            }
        }

        /// <summary>
        /// モデルデータとの差異の有無を返します。
        /// </summary>
        /// <returns>true:有り、false:なし</returns>
        public bool IsDataChanged()
        {
            // The comparison copy is rebuilt from the stored model rather than taken as a
            // snapshot, so it reflects what is saved now. Reloading uses ccData.ID, so
            // LoadFromModel must have run before this call.
            OutdoorData orgData = new OutdoorData(this.dataModel);
            orgData.LoadFromModel(this.ccData.ID);

            return !this.compare(orgData);
        }

        /// <summary>
        /// データを比較して等しいかを返す
        /// </summary>
        /// <returns>true:等しい、false:異なる</returns>
        private bool compare(OutdoorData orgData)
        {
            foreach (var cur in this.OcDataList)
            {
                // Only addresses in this map are checked, and extra addresses in orgData are
                // ignored. The indexer throws KeyNotFoundException if the reload no longer
                // contains an address.
                if (!cur.Value.Compare(orgData.OcDataList[cur.Key]))
                {
                    return false;
                }
            }

            return true;
        }

        /// <summary>
        /// 室外機の詳細を保持するクラス
        /// </summary>
        public class OutdoorInfo
        {
            public static readonly decimal STANDBY_MIN_VALUE = 0;
            public static readonly decimal STANDBY_MAX_VALUE = 1.000m;
            /// <summary>
            /// This address is the key SaveToModel uses to find the unit again in ccData.Units.
            /// </summary>
            private int ocAdrs { get; set; }
            public bool IsOcModel { get; set; }
            public OutdoorModelList OCModel { get; private set; }
            public decimal Standby { get; set; }
            public string ModelName { get; set; }
            public bool IsEnableStandby { get; private set; }

            /// <summary>
            /// コンストラクタ
            /// </summary>
            public OutdoorInfo()
            {
            }
            /// <summary>
            /// モデルデータの読込
            /// </summary>
            public void LoadFromModel(Unit ocUnit, OutdoorModelList ocModel)
            {
                this.ocAdrs = ocUnit.Address;
                this.OCModel = ocModel;

                // Units that do not implement IUnitOutdoorCapacity keep zero standby.
                this.ModelName = ocUnit.ModelName;
                if (ocUnit is IUnitOutdoorCapacity outunit)
                {
                    this.Standby = outunit.OutdoorStandbyPowerConsumption;
                }

                // 室外機待機電力計算有無
                var csc = (CC)((SubCC)ocUnit.ParentCc).ParentCc;
                // The standby mode is read from the top-level CC, reached through the unit's SubCC
                // parent and then that parent's CC. Either cast throws if the chain has a
                // different shape.
                ApportionSetting.OcStandbyModeList mode = csc.Charge.ApportionSetting.OcStandbyMode;
                this.IsEnableStandby = mode == ApportionSetting.OcStandbyModeList.On;
            }
            public void SetOutdoorData(string modelname)
            {
                this.ModelName = modelname;
            }
            /// <summary>
            /// モデルデータに値を設定する
            /// </summary>
            public void SaveToModel(CC ccData)
            {
                // The cast yields null for a unit without outdoor capacity, which has no standby
                // to write.
                var outunit = ccData.Units[this.ocAdrs] as CcModel.IUnitOutdoorCapacity;
                // Standby is written only when standby calculation is On. With the mode off, an
                // edited Standby is dropped.
                if (this.IsEnableStandby && outunit != null)
                {
                    outunit.OutdoorStandbyPowerConsumption = this.Standby;
                }
                // The model name is written back for every entry, whatever its kind.
                ccData.Units[this.ocAdrs].ModelName = this.ModelName;
            }
            public bool Compare(OutdoorInfo orgData)
            {
                if (orgData.ModelName != this.ModelName)
                {
                    return false;
                }

                // This matches SaveToModel by counting Standby only when it would be saved. For
                // example, with equal names and Standby 0.5 against 0.3, the entries count as
                // equal while IsEnableStandby is false.
                if (this.IsEnableStandby)
                {
                    if (orgData.Standby != this.Standby)
                    {
                        return false;
                    }
                }

                return true;
            }

        }

        /// <summary>
        /// 室外機の機種区別
        /// </summary>
        public enum OutdoorModelList
        {
            /// <summary>
            /// OC marks refrigerant-system parent units and backup group members. OS marks sub
            /// units, and PU marks pumps.
            /// </summary>
            OC,
            OS,
            PU,
        }
    }
}
