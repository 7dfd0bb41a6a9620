using System;
using System.IO;
using System.Net;

namespace CcCommunication {
    /// <summary>
    /// Httpデータ
    /// </summary>
    public class HttpCommData {
        /// <summary>
        /// 識別ID
        /// </summary>
        public object ID { get; set; }
        /// <summary>
        /// 送信データ
        /// </summary>
        public byte[] SendData { get; set; }
        /// <summary>
        /// 受信データ
        /// </summary>
        public byte[] RecvData { get; set; }
        /// <summary>
        /// レスポンスのステータスコード
        /// </summary>
        public HttpStatusCode StatusCode { get; set; }
        /// <summary>
        /// レスポンスのステータス説明
        /// </summary>
        public string StatusDescription { get; set; }
        /// <summary>
        /// 送信時に付加するパラメータ
        /// </summary>
        public object Param { get; set; }

    }

    /// <summary>
    /// 送信完了イベント データ
    /// </summary>
    public class HttpCommDataCommCompletedEventArgs : EventArgs {
        /// <summary>
        /// 受信データ
        /// </summary>
        public HttpCommData Data { get; private set; }

        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="id"></param>
        /// <param name="data"></param>
        public HttpCommDataCommCompletedEventArgs(HttpCommData data) {
            Data = data;
        }
    }
    /// <summary>
    /// 送信エラーイベント データ
    /// </summary>
    public class HttpCommDataCommErrorEventArgs : ErrorEventArgs {
        /// <summary>
        /// エラーが発生した通信のデータ
        /// </summary>
        public HttpCommData Data { get; private set; }

        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="id"></param>
        /// <param name="ex"></param>
        public HttpCommDataCommErrorEventArgs(HttpCommData data, Exception ex)
            : base(ex) {
            Data = data;
        }
    }

    /// <summary>
    /// 中断イベント データ
    /// </summary>
    public class HttpCommDataCommAbortedEventArgs : EventArgs {
        /// <summary>
        /// 中断された通信のデータ
        /// </summary>
        public HttpCommData Data { get; set; }

        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="data"></param>
        public HttpCommDataCommAbortedEventArgs(HttpCommData data) {
            Data = data;
        }
    }
}
