namespace CcModel
{
    /// <summary>
    /// 室内機能力取得用インターフェース
    /// </summary>
    public interface IUnitIndoorCapacity
    {
        /// <summary>
        /// Settable decimals, so callers may overwrite these rated values; no range is enforced
        /// here.
        /// </summary>
        decimal CoolingCapacity { get; set; } //定格冷房能力
        decimal FanPowerConsumption { get; set; } //送風機消費電力
        decimal IndoorStandbyPowerConsumption { get; set; } //室内機待機消費電力
    }
}
