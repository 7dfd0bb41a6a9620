namespace CcModel
{
    /// <summary>
    /// Unitのための拡張メソッド集 - IUnitOutdoorCapacity
    /// </summary>
    public static class ExtIUnitOutdoorCapacity
    {
        /// <summary>
        /// 指定した Unit から各プロパティ（ModelName を除く）の値を
        /// 現在のインスタンスに設定する
        /// </summary>
        /// <param name="unit"></param>
        public static void CopyOutdoorCapacity(this IUnitOutdoorCapacity unit, Unit copySrc)
        { 
            // A source without outdoor capacity leaves the target's current value, such as the
            // 0.07 default, unchanged.
            var srcUnit = copySrc as IUnitOutdoorCapacity;

            if (srcUnit != null)
            {
                unit.OutdoorStandbyPowerConsumption = srcUnit.OutdoorStandbyPowerConsumption;
            }
        } 
    }
}
