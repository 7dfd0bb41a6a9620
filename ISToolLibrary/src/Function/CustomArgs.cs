using ISToolLibrary.Communication;
using System.ComponentModel.Composition;

namespace ISToolLibrary.Function
{
    #region デリゲート
    /// <summary>
    /// リクエスト通知イベントデリゲート
    /// </summary>
    /// <param name="sender"></param>
    /// <param name="e"></param>
    public delegate void SendRequestEventHandler(object sender, SendRequestEventArgs e);

    /// <summary>
    /// 完了通知イベントデリゲート
    /// </summary>
    /// <param name="sender"></param>
    /// <param name="e"></param>
    public delegate void CompletedEventHandler(object sender, CompletedEventArgs e);
    #endregion

    /// <summary>
    /// データ種別
    /// </summary>
    public enum DataKind : int
    {
        /// <summary> 通常 </summary>
        Common,
        /// <summary> アカウント管理 </summary>
        Account,
        /// <summary> 拡張端末WEB </summary>
        AdvancedWeb,
    }
}
