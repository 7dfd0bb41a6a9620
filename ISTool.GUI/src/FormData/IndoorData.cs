/*
 * Gathers the indoor units of one CC into an address-keyed list of editable values (model name,
 * cooling capacity, fan power, standby power) and writes them back. LoadFromModel takes units
 * first from RefSystem.Settings and then adds IC and LC group units not yet present, giving each
 * unit the icon of the group that contains it. SetIndoorData applies an edit to a selection of
 * addresses. Cooling and standby values change only under the IsLc and IsEnableStandby conditions,
 * and SaveToModel and Compare follow the same conditions. IsDataChanged loads a fresh copy from
 * the model and compares it unit by unit.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using CcModel;

namespace ISTool.GUI.FormData
{
    public class IndoorData
    {
        /// <summary>
        /// Editable values of one indoor unit, stored in the owning list under its address.
        /// </summary>
        public class IndoorInfo
        {
            /// <summary>
            /// 冷房最小値
            /// </summary>
            public const decimal COOL_MIN_VALUE = 0;
            /// <summary>
            /// 冷房最大値
            /// </summary>
            public const decimal COOL_MAX_VALUE = 999.999m;
            /// <summary>
            ///  ファン最小値
            /// </summary>
            public const decimal FAN_MIN_VALUE = 0;
            /// <summary>
            /// ファン最大値
            /// </summary>
            public const decimal FAN_MAX_VALUE = 999.999m;
            /// <summary>
            /// 待機最小値
            /// </summary>
            public const decimal STANDBY_MIN_VALUE = 0;
            /// <summary>
            /// 待機最大値
            /// </summary>
            public const decimal STANDBY_MAX_VALUE = 1.000m;

            /// <summary>
            /// Unit address recorded by LoadFromModel and used by SaveToModel to find the same unit
            /// in the CC.
            /// </summary>
            private int icAdrs { get; set; }
            /// <summary>
            /// アイコンNo
            /// </summary>
            public int IconNo { get; set; }
            /// <summary>
            /// 型式
            /// </summary>
            public string ModelName { get; set; }
            /// <summary>
            /// 冷房熱量
            /// </summary>
            public decimal Cool { get; set; }
            /// <summary>
            /// ファン電力
            /// </summary>
            public decimal Fan { get; set; }
            /// <summary>
            /// 待機電力
            /// </summary>
            public decimal Standby { get; set; }
            /// <summary>
            /// LCかどうか
            /// </summary>
            public bool IsLc { get; set; }
            /// <summary>
            /// 待機が編集可能かどうか
            /// </summary>
            public bool IsEnableStandby { get; private set; }
            public IndoorInfo()
            {
                IsLc = false;
            }

            /// <summary>
            /// The default icon number applies when the caller has no group icon for the unit.
            /// </summary>
            public void LoadFromModel(IndoorUnit icUnit, int iconNo=43)
            {
                icAdrs = icUnit.Address;
                IconNo = iconNo;
                // ユニットがない場合は空白でよい
                IUnitIndoorCapacity capa = icUnit as IUnitIndoorCapacity;
                // A unit without capacity data keeps ModelName unset and zero values.
                if (capa != null)
                {
                    ModelName = icUnit.ModelName;
                    Cool = capa.CoolingCapacity;
                    Fan = capa.FanPowerConsumption;
                    Standby = capa.IndoorStandbyPowerConsumption;
                }
                
                //==待機電力を編集不可にする場合をSWで変更
                var icStandbyMode = (((CC)((SubCC)icUnit.ParentCc).ParentCc).Charge.ApportionSetting.IcStandbyMode);
                // Standby editing is enabled only when the apportion setting of the CC reached
                // through the unit's SubCC parent is On; the casts rely on that parent chain.
                IsEnableStandby = (icStandbyMode == ApportionSetting.IcStandbyModeList.On);
            }

            public void SetIndoorData(string modelname, decimal cool, decimal fan, decimal standby)
            {
                ModelName = modelname;
                // LC以外は冷房が編集できないようにする（changedに含まれない）
                if (!IsLc)
                {
                    // Cooling is updated only for non-LC units and standby only when enabled;
                    // otherwise the passed values are dropped silently.
                    Cool = cool;
                }
                Fan = fan;
                // //==待機電力を編集不可にする場合をSWで変更
                if (IsEnableStandby) //モードが0の時に更新可能
                {
                    Standby = standby;
                }
            }

            public void SaveToModel(CC ccData)
            {
                // A unit without capacity data was loaded with no values, so nothing is written back to it.
                IUnitIndoorCapacity capa = ccData.Units[icAdrs] as IUnitIndoorCapacity;
                if (capa == null) return;
                ccData.Units[icAdrs].ModelName = ModelName;
                // LC以外は冷房が編集できないようにする（changedに含まれない）
                if (!IsLc)
                {
                    capa.CoolingCapacity = Cool;
                }
                capa.FanPowerConsumption = Fan;
                // //==待機電力を編集不可にする場合をSWで変更
                if (IsEnableStandby)
                {
                    capa.IndoorStandbyPowerConsumption = Standby;
                }
            }
            /// <summary>
            /// Compares only the fields that SetIndoorData can change, under the same IsLc and
            /// IsEnableStandby conditions taken from this instance.
            /// </summary>
            public bool Compare(IndoorInfo orgData)
            {
                if (orgData.ModelName != this.ModelName)
                    return false;
                if (!IsLc) // LC以外は冷房が編集できない
                {
                    if (orgData.Cool != this.Cool)
                        return false;
                }
                if (orgData.Fan != this.Fan)
                    return false;
                //==待機電力を編集不可にする場合をSWで変更
                if (IsEnableStandby)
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
        /// モデル 
        /// </summary>
        private CcData dataModel;
        /// <summary>
        /// 室内機リスト
        /// </summary>
        public SortedDictionary<int, IndoorInfo> IcDataList { get; private set; }
        /// <summary>
        /// ccデータ
        /// </summary>
        private CC ccData;

        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="data"></param>
        public IndoorData(CcData data)
        {
            dataModel = data;
        }

        /// <summary>
        /// モデルからGUI用にデータ変換
        /// </summary>
        public void LoadFromModel(CcID ccNo)
        {
            // A new dictionary on each load, so earlier entries are discarded.
            IcDataList = new SortedDictionary<int, IndoorInfo>();

            this.ccData = dataModel.FindCC(ccNo);
            // Icons are built after ccData is set, because getIcon reads its group settings.
            Dictionary<int, int> icons = getIcon();
            foreach (var info in this.ccData.RefSystem.Settings)
            {
                foreach (IndoorUnit icUnit in info.Ics)
                {
                    // SortedDictionary.Add throws ArgumentException if an address appears twice in
                    // the settings.
                    IcDataList.Add(icUnit.Address, new IndoorInfo());
                    if (icons.ContainsKey(icUnit.Address))
                    {
                        IcDataList[icUnit.Address].LoadFromModel(icUnit, icons[icUnit.Address]);
                    }
                    else
                    {
                        IcDataList[icUnit.Address].LoadFromModel(icUnit);
                    }
                }
            }
            // LC/CASの対応のためにLCも登録する
            foreach (UnitGroup ugp in this.ccData.Group.UnitGroupSettings)
            {
                // Only IC and LC group units missing from the first pass are added. Here
                // icons[address] always exists, because getIcon added every unit of every group.
                if (ugp.GroupType == Group.GroupTypeList.IC || ugp.GroupType == Group.GroupTypeList.LC)
                {
                    foreach (IndoorUnit icUnit in ugp.IndoorUnits)
                    {
                        if (!IcDataList.ContainsKey(icUnit.Address))
                        {
                            IcDataList.Add(icUnit.Address, new IndoorInfo());
                            IcDataList[icUnit.Address].LoadFromModel(icUnit, icons[icUnit.Address]);
                            if (ugp.GroupType == Group.GroupTypeList.LC)
                            {
                                // Only units added in this loop are marked LC; a unit already
                                // listed from the first pass keeps IsLc false.
                                IcDataList[icUnit.Address].IsLc = true;
                            }
                        }
                    }
                }
            }
        }

        public void SetIndoorData(List<int> SelAdrList, string modelname, decimal cool, decimal fan, decimal standby)
        {
            // Selected addresses that are not in the list are ignored.
            foreach(var kvp in IcDataList.Where(x => SelAdrList.Contains(x.Key)))
            {
                kvp.Value.SetIndoorData(modelname, cool, fan, standby);
            }
        }

        /// <summary>
        /// GUI⇒モデル変換
        /// </summary>
        public void SaveToModel()
        {
            foreach (var info in IcDataList)
            {
                // Each unit decides for itself which fields to write.
                info.Value.SaveToModel(this.ccData);
            }
        }

        public bool IsDataChanged()
        {
            // 保持しているデータと比較する準備
            IndoorData orgData = new IndoorData(this.dataModel);
            orgData.LoadFromModel(this.ccData.ID);

            if (!this.compare(orgData))
            {
                return true;
            }
            return false;
        }

        private bool compare(IndoorData orgData)
        {
            foreach(var kvp in IcDataList)
            {
                // Indexing the original throws KeyNotFoundException if it lacks an address present
                // here.
                if (!kvp.Value.Compare(orgData.IcDataList[kvp.Key])) return false;
            }
            return true;
        }

        private Dictionary<int, int> getIcon()
        {
            Dictionary<int, int> icons = new Dictionary<int, int>();

            // Maps each indoor unit's address to its group's icon, falling back to the group's
            // default icon when the stored number is not in IconImage.IconNoList. Dictionary.Add
            // throws ArgumentException if a unit belongs to two groups.
            foreach (UnitGroup ugp in this.ccData.Group.UnitGroupSettings)
            {
                int iconNo = ugp.Icon;
                if (!IconImage.IconNoList.Contains(iconNo))
                {
                    iconNo = ugp.GetDefaultIconNo();
                }
                foreach (Unit icUnit in ugp.IndoorUnits)
                {
                    icons.Add(icUnit.Address, iconNo);
                }
            }

            return icons;
        }
    }
}
