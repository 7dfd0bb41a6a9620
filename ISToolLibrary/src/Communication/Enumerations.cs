namespace ISToolLibrary.Communication
{
    using System.ComponentModel;

    /// <summary>
    /// コールバックデリゲート
    /// </summary>
    /// <param name="e"></param>
    public delegate void Callback(CallbackArgs e);

    /// <summary>
    /// 通番状態
    /// </summary>
    public enum XmlKind : int
    {
        // 特記なしは0からの連番
        /// <summary>
        ///  通常
        /// </summary>
        [Description("通常")]
        Common,
        /// <summary>
        ///  アカウント管理
        /// </summary>
        [Description("アカウント管理")]
        Account,
        /// <summary>
        ///  拡張端末WEB
        /// </summary>
        [Description("拡張端末WEB")]
        AdvancedWeb,
    }

    /// <summary> 通信優先度 数値低→高 </summary>
    public enum PriorityLevel : int
    {
        // 最小値・最大値
        _MIN = Low,
        /// <summary>
        /// _MIN and _MAX mark the range bounds, so callers can iterate or validate priorities
        /// without naming specific levels. They must be updated if a level is added above Highest
        /// or below Low.
        /// </summary>
        _MAX = Highest,

        // -----優先度-----
        /// <summary> 低優先度通信 </summary>
        Low = 0,
        /// <summary> 中優先度通信 </summary>
        Middle,
        /// <summary> 高優先度通信 </summary>
        High,
        /// <summary> 最高優先度通信 </summary>
        Highest,
    }
}
