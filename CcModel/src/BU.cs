/*
 * Models a BU unit under a CC parent. It adds the three indoor capacity values to IndoorUnit and
 * implements the group, refrigerant-system indoor, measurement and energy-management interfaces.
 */
using System;

namespace CcModel
{
    [Serializable]
    /// <summary>
    /// 全熱交換器に関する情報を配置したクラス
    /// </summary>
    public class BU : IndoorUnit, IUnitGroup,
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

        public BU(CC parent, int adrs)
            : base(parent, adrs) {
                // Unlike AIC, no type-specific default is assigned after InitializeIndoorCapacity.
                this.InitializeIndoorCapacity();
        }
    }
}
