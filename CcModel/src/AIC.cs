/*
 * Models an AIC unit held at an address under a CC parent. It stores indoor capacity values and an
 * outdoor standby value. It is the one parent type for which RefSystemSetting creates a
 * RefSystemACtrl, and that system counts the AIC itself as an indoor member.
 */
using System;

namespace CcModel
{
    /// <summary>
    /// アドバンスドAIRコントローラに関する情報を配置したクラス
    /// </summary>
    [Serializable]
    public class AIC : IndoorUnit, IUnitGroup,
                                IUnitInterLockIndoor,
                                IUnitIndoorCapacity, IUnitOutdoorCapacity,
                                IUnitMeasureIndoor {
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
        #region IUnitOutdoorCapacityインスタンス
        /// <summary>
        /// 冷房停止中の待機電力
        /// </summary>
        public decimal OutdoorStandbyPowerConsumption { get; set; }
        #endregion

        public AIC(CC parent, int adrs)
            : base(parent, adrs) {
            // The standby value is assigned after InitializeIndoorCapacity, so this default is the
            // value the constructor leaves in OutdoorStandbyPowerConsumption.
            this.InitializeIndoorCapacity();
            //AICのみ省エネRを持つのでデフォルトの値を代入する
            this.OutdoorStandbyPowerConsumption = 0.07M;
        }
    }
}
