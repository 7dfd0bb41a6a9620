/*
 * Base class for asynchronous HTTP exchanges. Send wraps the bytes, id and param in HttpCommData,
 * builds the URI from the current address, port and HostUriSuffix, registers a CommState under the
 * id and starts a BackgroundWorker that calls the subclass's send. sendThreadProc loops on the
 * returned commResult, sleeping between retries, and raises the event that matches the final
 * result; afterwards it closes the response and the connection group and removes the state. Abort
 * looks up the id in the same lock-guarded dictionary to cancel whatever request send has stored.
 * Properties must be set before Send, because the URI is built at call time and the other settings
 * are read by send on the worker thread.
 */
using System;
using System.Collections.Generic;
using System.Net;
using System.ComponentModel;
using System.Text;
using System.Threading;
using System.Xml.Serialization;
using System.Net.Security;
using System.Security.Cryptography.X509Certificates;
using CcComm;

namespace CcCommunication {
    /// <summary>
    /// Http通信クラス（基底クラス）
    /// </summary>
    public abstract class HttpCommClient {
        // リトライの間隔
        static readonly int WAIT_FOR_RETRY = 1000;

        /// <summary>
        /// 送信の経過を表すデータ
        /// </summary>
        protected class CommState {
            /// <summary>
            /// 送信してるWebリクエスト
            /// </summary>
            public HttpWebRequest Request { get; set; }
            /// <summary>
            /// 受信したWebレスポンス
            /// </summary>
            public HttpWebResponse Response { get; set; }
            /// <summary>
            /// Uri情報
            /// </summary>
            public Uri UriObject { get; set; }
            /// <summary>
            /// 発生したエラー
            /// </summary>
            public Exception InnerException { get; set; }
            /// <summary>
            /// 通信データ
            /// </summary>
            public HttpCommData CommData { get; set; }
        }

        /// <summary>
        /// 通信結果
        /// </summary>
        protected enum commResult {
            /// <summary>
            /// Retry re-runs send after a wait; each of the other three results ends the loop.
            /// </summary>
            OK,
            Retry,
            Error,
            Abort,
        }

        /// <summary>
        /// Keyed by the caller's id. Sending again with an id that is still in use replaces the
        /// entry, and the first worker to finish removes the key for both.
        /// </summary>
        private Dictionary<object, CommState> states = new Dictionary<object, CommState>();

        private int m_remotePort;

        /// <summary>
        /// A no-op default, so LogWriter is never null; the setter ignores null.
        /// </summary>
        private ILogWriter m_logIF = new LogWriterDummy();

        //--------------------
        // プロパティ
        //--------------------
        /// <summary>
        /// 宛先IPアドレス
        /// </summary>
        public IPAddress RemoteIpAddress { get; set; }
        /// <summary>
        /// 宛先ポート番号
        /// </summary>
        public int RemotePort {
            get { return m_remotePort; }
            set { m_remotePort = value; }
        }

        // ホスト部分のサフィックス
        private string uriHostSuffix;
        /// <summary>
        /// URIホスト部分のサフィックス
        /// </summary>
        public string HostUriSuffix {
            // The getter is private: only createUriString reads the suffix.
            private get { return uriHostSuffix; }
            set { uriHostSuffix = value; }
        }

        /// <summary>
        /// 通信のタイムアウト[ms]
        /// </summary>
        public int Timeout { get; set; }

        /// <summary>
        /// Content-Typeヘッダ
        /// </summary>
        public string ContentType { get; set; }

        /// <summary>
        /// リトライ回数
        /// </summary>
        public int RetryCount { get; set; }

        /// <summary>
        /// エンコード
        /// </summary>
        public Encoding EncodingType { get; set; }

        /// <summary>
        /// ログ出力
        /// </summary>
        public ILogWriter LogWriter {
            get {
                return m_logIF;
            }
            set {
                if (value != null) {
                    m_logIF = value;
                }
            }
        }

        /// <summary>
        /// HttpWenRequest.ConnectionGroupName プロパティ
        /// </summary>
        public string ConnectionGroupName { get; set; }

        /// <summary>
        /// エラーを無視するステータスコードのリスト
        /// </summary>
        public System.Collections.Generic.List<System.Net.HttpStatusCode> IgnoreStatusCodeList {
            // Null means that no status code is ignored.
            get;
            set;
        }

        //--------------------
        // コンストラクタ
        //--------------------
        /// <summary>
        /// コンストラクタ
        /// </summary>
        public HttpCommClient() {
            RemoteIpAddress = IPAddress.Loopback;
            RemotePort = 80;
            HostUriSuffix = "";
            RetryCount = 0;
            // 10000 ms unless the caller sets Timeout.
            Timeout = 10000;   // 10secs.
            ContentType = "application/octet-stream";
            // A unique group name per instance, so that CloseConnectionGroup affects only this
            // client's connections.
            ConnectionGroupName = Guid.NewGuid().ToString();

        }

        //--------------------
        // イベント
        //--------------------
        /// <summary>
        /// データ送信通知 イベント
        /// </summary>
        public event HttpCommDataCommCompletedEventHandler OnHttpCommCompleted = delegate { };

        /// <summary>
        /// エラー通知 イベント
        /// </summary>
        public event HttpCommDataCommErrorEventHandler OnHttpCommError = delegate { };

        /// <summary>
        /// アボート通知 イベント
        /// </summary>
        public event HttpCommDataCommAbortedEventHandler OnHttpCommAborted = delegate { };

        /// HttpServerへの送受信のバリデーション
        protected static bool validCallback(Object sender, System.Security.Cryptography.X509Certificates.X509Certificate certificate,
            System.Security.Cryptography.X509Certificates.X509Chain chain, System.Net.Security.SslPolicyErrors sslPolicyErrors) {
            // Both subclasses set this as ServerCertificateValidationCallback on each request; it
            // returns true whatever certificate, chain or policy errors are passed.
            return true;
        }

        private string createUriString() {
            int port = RemotePort;
            string uriPrefix = "http";

            //Uriの先頭がNoSSLUriに含まれている時は、httpsにしない
            if (!CcComm.Properties.Settings.Default.NoSSLUri.Contains(HostUriSuffix)) {        
                // https always uses 443 and ignores RemotePort.
                port = PORTNO_SSL;
                uriPrefix = "https";
            }
            return string.Format("{0}://{1}:{2}{3}", uriPrefix, RemoteIpAddress.ToString(), port.ToString(), HostUriSuffix);
        }

        /// <summary>
        /// 送信を要求
        /// </summary>
        /// <param name="data">送信データ</param>
        public void Send(byte[] sendData, object id, object param) {
            HttpCommData data = new HttpCommData();
            data.SendData = sendData;
            data.ID = id;
            data.Param = param;

            CommState state = new CommState();
            // The entry is registered before the URI is built; if new Uri throws, the exception
            // goes back to the caller and no worker starts.
            lock (states) {
                states[id] = state;
                state.UriObject = new Uri(createUriString());
                state.CommData = data;
            }
            BackgroundWorker worker = new BackgroundWorker();
            worker.DoWork += new DoWorkEventHandler(sendThreadProc);
            // Returns at once; the result arrives later through the events, raised on a
            // thread-pool thread.
            worker.RunWorkerAsync(state);

        }

        /// <summary>
        /// 実行中のhttp通信を中断
        /// </summary>
        public void Abort(object id) {
            lock (states) {
                // A null id is skipped because Dictionary rejects null keys. An unknown or
                // finished id does nothing, and so does a state whose request send has not yet
                // stored.
                if (id != null) {
                    if (states.ContainsKey(id)) {
                        CommState state = states[id];
                        if (state.Request != null) state.Request.Abort();
                    }
                }
            }
        }

        // 送信スレッド
        private void sendThreadProc(object sender, DoWorkEventArgs e) {
            CommState state = (CommState)e.Argument;
            // Counts Retry results, so there are at most RetryCount + 1 attempts; for example,
            // RetryCount 2 allows three sends with two 1000 ms waits, and the default 0 reports an
            // error on the first Retry.
            int retry = 0;
            try {
                while (true) {
                    switch (send(ref state)) {
                        case commResult.OK:     // 結果 : 正常
                            OnHttpCommCompleted(this, new HttpCommDataCommCompletedEventArgs(state.CommData));
                            return;
                        case commResult.Error:  // 結果 : エラー
                            OnHttpCommError(this, new HttpCommDataCommErrorEventArgs(state.CommData, state.InnerException));
                            return;
                        case commResult.Abort:  // 中断シグナル
                            OnHttpCommAborted(this, new HttpCommDataCommAbortedEventArgs(state.CommData));
                            return;
                        case commResult.Retry:  // 結果 : タイムアウト
                            // リトライ回数オーバーならエラーを通知
                            retry++;
                            if (retry > RetryCount) {
                                OnHttpCommError(this, new HttpCommDataCommErrorEventArgs(state.CommData, state.InnerException));
                                return;
                            }
                            Thread.Sleep(WAIT_FOR_RETRY);
                            break;
                    }
                }
            }
            finally {
                // Runs on every exit, including when send or an event handler throws.
                if (state.Response != null) state.Response.Close();
                // The group is shared by every request of this instance, so closing it also drops
                // connections that concurrent requests on the same client are using.
                ServicePointManager.FindServicePoint(state.UriObject).CloseConnectionGroup(ConnectionGroupName);
                lock (states) {
                    // Removes the entry by CommData.ID, the same id that Send registered.
                    states.Remove(state.CommData.ID);
                }
            }
        }

        /// <summary>
        /// 送信処理
        /// </summary>
        /// <param name="state"></param>
        protected abstract commResult send(ref CommState status);

        /// <summary>
        /// 指定したステータスコードのエラーを無視するか
        /// </summary>
        /// <param name="statusCode"></param>
        /// <returns></returns>
        public bool IsIgnoreError(System.Net.HttpStatusCode statusCode) {
            // Returns false when the list is null or does not contain the code.
            if (IgnoreStatusCodeList != null && IgnoreStatusCodeList.Contains(statusCode)) {
                return true;
            }
            return false;
        }
        /// <summary>
        /// Used for every URI built with the https scheme.
        /// </summary>
        private static int PORTNO_SSL = 443;  // 常設webカメラの SSL接続ポート番号
    }
}
