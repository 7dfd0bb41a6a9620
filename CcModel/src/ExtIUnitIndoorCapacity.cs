/*
 * Extension methods that reset or copy the three indoor capacity values (cooling capacity, fan
 * power and indoor standby power) on any IUnitIndoorCapacity.
 */
namespace CcModel
{
    /// <summary>
    /// Unitのための拡張メソッド集 - IUnitIndoorCapacity
    /// </summary>
    public static class ExtIUnitIndoorCapacity
    {
        /// <summary>
        /// 現在のインスタンス（Unit）の各プロパティ（ModelName を除く）の値を初期化する
        /// </summary>
        public static void InitializeIndoorCapacity(this IUnitIndoorCapacity unit)
        {
            unit.CoolingCapacity = 0m;
            unit.FanPowerConsumption = 0m;
            // The decimal constructor takes 5 with scale 3, which gives 0.005.
            unit.IndoorStandbyPowerConsumption = new decimal(5, 0, 0, false, 3);
        }

        /// <summary>
        /// 指定した Unit から各プロパティ（ModelName を除く）の値を
        /// 現在のインスタンスに設定する
        /// </summary>
        /// <param name="unit"></param>
        public static void CopyIndoorCapacity(this IUnitIndoorCapacity unit, Unit copySrc)
        {
            // If the source is null or does not implement IUnitIndoorCapacity, the cast yields
            // null and the target's values stay unchanged.
            var srcUnit = copySrc as IUnitIndoorCapacity;

            if (srcUnit != null)
            {
                unit.CoolingCapacity = srcUnit.CoolingCapacity;
                unit.FanPowerConsumption = srcUnit.FanPowerConsumption;
                unit.IndoorStandbyPowerConsumption = srcUnit.IndoorStandbyPowerConsumption;
            }
        }
    }
}
