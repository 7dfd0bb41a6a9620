/*
 * Models an LC unit whose CoolingCapacity is fixed at zero. Fan power and indoor standby power are
 * ordinary stored values.
 */
using System;

namespace CcModel
{
    [Serializable]
    /// <summary>
    /// 全熱交換器に関する情報を配置したクラス
    /// </summary>
    public class LC : IndoorUnit, IUnitGroup,
                                IUnitInterLock,
                                IUnitIndoorCapacity, 
                                IUnitMeasureIndoor,
                                IUnitEnergyManagement{
        #region IUnitIndoorCapacityインスタンス
        /// <summary>
        /// 省エネR非適用
        /// </summary>
        public decimal CoolingCapacity {
            get {
                return Decimal.Zero;
            }
            // Writes are discarded, so any value assigned here, including one from
            // InitializeIndoorCapacity, reads back as Decimal.Zero.
            set {
                //省エネR非適用のため省略
            }
        }
        /// <summary>
        /// ファン制御型の室内機の消費電力
        /// </summary>
        public decimal FanPowerConsumption { get; set; }
        /// <summary>
        /// 室内機が外し停止時の待機電力
        /// </summary>
        public decimal IndoorStandbyPowerConsumption { get; set; }
        #endregion

        public LC(CC parent, int adrs)
            : base(parent, adrs) {
                this.InitializeIndoorCapacity();
        }
    }
}
