using System;
namespace ISToolLibrary.Function
{
    /// <summary>
    /// XMLデータ管理インターフェース
    /// </summary>
    public interface IXmlManager
    {
        #region リクエスト送信イベント
        /// <summary>
        /// リクエスト送信イベント
        /// </summary>
        event SendRequestEventHandler OnSendNextXml;
        #endregion


        #region 完了イベント
        /// <summary>
        /// 完了イベント
        /// </summary>
        event CompletedEventHandler OnCompleted;
        #endregion


        #region 進捗パーセント
        /// <summary>
        /// 進捗パーセント(0～100)
        /// </summary>
        int Progress { get; }
        #endregion


        #region インスタンスメソッド

        /// <summary>
        /// 開始
        /// </summary>
        void Start();


        /// <summary>
        /// サーバ応答通知
        /// </summary>
        /// <param name="recvData">応答データ</param>
        /// <param name="receiveEvent">イベント種別</param>
        void NotifyReceiveData(object recvData, Enum receiveEvent);


        #endregion
    }
}
