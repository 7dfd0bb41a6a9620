using System;

namespace ISToolLibrary.Communication
{
    /// <summary>
    /// 結果返信先呼び出しクラス
    /// </summary>
    public class CallbackArgs
    {
        /// <summary>
        /// 通信状態
        /// </summary>
        public enum StatusType
        {
            /// <summary>
            /// 受信成功
            /// </summary>
            OK,

            /// <summary>
            /// 通信エラー
            /// </summary>
            CommError,

            /// <summary>
            /// 中止完了
            /// </summary>
            Aborted
        }

        /// <summary>
        /// 通信状態
        /// </summary>
        public StatusType Status { get; set; }

        /// <summary>
        /// 送信xml文字列
        /// </summary>
        public string SendString { get; set; }

        /// <summary>
        /// 応答xml文字列
        /// </summary>
        public string RecvString { get; set; }

        /// <summary>
        /// 通信例外
        /// </summary>
        public Exception InnerException { get; set; }

        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="status">状態</param>
        /// <param name="sendStr">送信文字列</param>
        /// <param name="recvStr">受信文字列</param>
        /// <param name="ex">例外</param>
        public CallbackArgs(StatusType status, string sendStr, string recvStr, Exception ex)
        {
            // On a send that failed to start, both strings are empty and ex is null. For Aborted,
            // RecvString is empty. InnerException is set only when the comm layer raised an error
            // event carrying one.
            Status = status;
            SendString = sendStr;
            RecvString = recvStr;
            InnerException = ex;
        }
    }
}
