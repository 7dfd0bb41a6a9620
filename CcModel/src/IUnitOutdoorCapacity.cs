namespace CcModel
{
    /// <summary>
    /// 室外機能力取得用インターフェース
    /// </summary>
    public interface IUnitOutdoorCapacity
    {
        /// <summary>
        /// Settable decimal with no range enforced; the member sits apart from the indoor standby
        /// value.
        /// </summary>
        decimal OutdoorStandbyPowerConsumption { get; set; } //室外機待機消費電力
    }
}
