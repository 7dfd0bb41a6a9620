using System.ComponentModel;

namespace ISToolLibrary
{
	/// <summary>
    /// ログレベル設定
    /// </summary>
    public enum LogLevel : int
    {
        /// <summary> ログ出力しない</summary>
        [Description("None")]
        None,

        /// <summary> エラーのみ出力 </summary>
        [Description("Error")]
        Error,

        /// <summary> 標準 </summary>
        [Description("Standard")]
        Standard,

        /// <summary> 開発効率化 </summary>
        [Description("Debug")]
        Debug,
    }
}
