/*
 * Models an IC unit holding the three indoor capacity values plus the IsEOA flag. Through its
 * interfaces it can act as a grouped, interlocked, measured refrigerant-system indoor member under
 * energy management.
 */
using System;

namespace CcModel
{
    [Serializable]
    /// <summary>
    /// インテリジェントコントローラ、AIRコントローラに関する情報を配置したクラス
    /// </summary>
    public class IC : IndoorUnit, IUnitGroup,
                                IUnitInterLockIndoor,
                                IUnitRefSystemIndoor, 
                                IUnitIndoorCapacity, 
                                IUnitMeasureIndoor,
                                IUnitEnergyManagement {
        #region IUnitIndoorCapacityインスタンス
        /// <summary>
        /// 冷房能力
        /// </summary>
        public decimal CoolingCapacity { get; set; }
        /// <summary>
        /// ファン制御型の室内機の消費電力
        /// </summary>
        public decimal FanPowerConsumption { get; set; }
        /// <summary>
        /// 室内機が外し停止時の待機電力
        /// </summary>
        public decimal IndoorStandbyPowerConsumption { get; set; }
        #endregion

        /// <summary>
        /// AIRコントローラ有無
        /// </summary>
        public bool IsEOA { get; set; }

        public IC(CC parent, int adrs)
            : base(parent, adrs) {
            this.InitializeIndoorCapacity();
            // Set explicitly after capacity initialisation, so every new IC starts with IsEOA
            // false.
            this.IsEOA = false;
        }
    }
}
