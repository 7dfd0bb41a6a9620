/*
 * Uploads or downloads floor images through one HttpCommClient, chosen once in the constructor: an
 * Upload kind gets FileUploadClient with credentials decoded from byte tables, and every other
 * kind gets HttpBinaryDataClient. Each SendData or GetData call sets the client's shared
 * HostUriSuffix, creates a fresh object as CurrentCommId and hands the request to the client,
 * which runs it on a background worker. The client's completion and error events are translated
 * into this class's events, while its abort event is dropped because Abort raises one itself.
 * Because CurrentCommId is a single field, a new request replaces the previous id, so Abort
 * reaches only the latest.
 */
using System;
using System.Collections.Generic;
using System.Net;
using System.Text;
using System.Threading;

namespace CcCommunication {
    /// <summary>
    /// Carries the fields of a finished request's HttpCommData to subscribers of the response
    /// event.
    /// </summary>
    public class ReceiveFloorImageDataResponseEventArgs : EventArgs {
        public object ID { get; set; }
        public byte[] SendData { get; set; }
        public byte[] RecvData { get; set; }
        public HttpStatusCode Status { get; private set; }
        public string StatusDesctiption { get; private set; }
        public object Param { get; private set; }
        public ReceiveFloorImageDataResponseEventArgs(object id, byte[] sendData, byte[] recvData, HttpStatusCode status, string statusStr, object param) {
            ID = id;
            SendData = sendData;
            RecvData = recvData;
            Status = status;
            StatusDesctiption = statusStr;
            Param = param;
        }
    }

    public class FloorImageComm {
        /// <summary>
        /// Byte tables turned into strings only through decode; they are kept in this form and
        /// never read directly.
        /// </summary>
        static readonly byte[] UPLOAD_URISERFIX = new byte[] { 208, 140, 154, 141, 137, 147, 154, 139, 208, 179, 158, 134, 144, 138, 139, 182, 146, 158, 152, 154, 170, 143, 147, 144, 158, 155, 172, 154, 141, 137, 147, 154, 139 };
        static readonly byte[] DOWNLOAD_LCD_URISERFIX = new byte[] { 208, 152, 138, 150, 208, 179, 158, 134, 144, 138, 139, 182, 146, 158, 152, 154 };
        static readonly byte[] DOWNLOAD_WEB_URISERFIX = new byte[] { 208, 156, 144, 145, 139, 141, 144, 147, 208, 179, 158, 134, 144, 138, 139, 182, 146, 158, 152, 154 };
        static readonly byte[] AUTH_USER = new byte[] { 166, 176, 170, 173, 160, 170, 172, 186, 173 };
        static readonly byte[] AUTH_PASS = new byte[] { 166, 176, 170, 173, 160, 175, 190, 172, 172, 168, 176, 173, 187 };
        /// <summary>
        /// Either the upload or the binary client, fixed for the life of this object.
        /// </summary>
        HttpCommClient m_http;

        /// <summary>
        /// シーケンス間隔[ms]
        /// </summary>
        public const int SEND_IMAGE_INTERVAL_MS = 1000;


        /// <summary>
        /// IPアドレス
        /// </summary>
        public IPAddress RemoteIpAddress {
            // Forwards to the client; the change takes effect on the next request, because the URI
            // is built when Send is called.
            get { return m_http.RemoteIpAddress; }
            set { m_http.RemoteIpAddress = value; }
        }

        /// <summary>
        /// 文字コード
        /// </summary>
        public Encoding EncodingType {
            // Copied into the client only in the constructor, so a later assignment here does not
            // reach m_http.
            get;
            set;
        }

        /// <summary>
        /// 現在、処理中のID
        /// </summary>
        public object CurrentCommId {
            // A new object per request; the client keys its state dictionary by this reference, so
            // two ids never compare equal.
            get;
            private set;
        }

        /// <summary>
        /// データ受信完了通知 イベント
        /// </summary>
        public event ReceiveFloorImageDataResponseEventHandler OnReceiveFloorImageDataResponse = delegate { };

        /// <summary>
        /// エラー通知 イベント
        /// </summary>
        public event CommErrorEventHandler OnCommError = delegate { };

        /// <summary>
        /// アボート通知 イベント
        /// </summary>
        public event CommAbortedEventHandler OnCommAborted = delegate { };

        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="ipAddr"></param>
        /// <param name="portNo"></param>
        /// <param name="commKind"></param>
        public FloorImageComm(IPAddress ipAddr, int portNo, FloorCommKind commKind, int timeout, ILogWriter logIF) {
            // Only Upload selects the upload client; Download and any other value use the binary
            // client.
            if (commKind == FloorCommKind.Upload) {
                m_http = new FileUploadClient(decode(AUTH_USER), decode(AUTH_PASS));
            }
            else {
                m_http = new HttpBinaryDataClient();
            }
            EncodingType = Encoding.GetEncoding("UTF-8");

            m_http.RemoteIpAddress = ipAddr;
            m_http.RemotePort = portNo;
            m_http.EncodingType = EncodingType;
            m_http.Timeout = timeout;
            // 404 is treated as a normal response: the binary client returns OK with the body, and
            // http_OnHttpCommCompleted forwards it rather than reporting an error.
            m_http.IgnoreStatusCodeList = new List<System.Net.HttpStatusCode>() { HttpStatusCode.NotFound };
            m_http.LogWriter = logIF;
            // The client raises these from its worker thread, so this class's events also fire off
            // the caller's thread.
            m_http.OnHttpCommCompleted += new HttpCommDataCommCompletedEventHandler(http_OnHttpCommCompleted);
            m_http.OnHttpCommError += new HttpCommDataCommErrorEventHandler(http_OnHttpCommError);
            m_http.OnHttpCommAborted += new HttpCommDataCommAbortedEventHandler(http_OnHttpCommAborted);
        }

        /// <summary>
        /// 画像の送信を要求
        /// </summary>
        /// <param name="fileName"></param>
        /// <param name="data"></param>
        public void SendData(string fileName, byte[] data, object param) {
            // The upload suffix ignores fileName; with the upload client, send reads data as the
            // encoded local file path, not the file contents.
            m_http.HostUriSuffix = getUriSuffix(FloorCommKind.Upload, FloorImageKind.None, fileName);
            try {
                // The id is created before Send so that a UriFormatException thrown while Send
                // builds the URI can be reported under it, synchronously on the caller's thread.
                CurrentCommId = new object();
                m_http.Send(data, CurrentCommId, param);
            }
            catch (UriFormatException e) {
                OnCommError(this, new CommErrorEventArgs(CurrentCommId, "", e));
            }
        }

        /// <summary>
        /// 画像の取得を要求
        /// </summary>
        /// <param name="fileName"></param>
        /// <param name="imageKind"></param>
        public void GetData(string fileName, object param, FloorImageKind imageKind) {
            m_http.HostUriSuffix = getUriSuffix(FloorCommKind.Download, imageKind, fileName);
            try {
                CurrentCommId = new object();
                // An empty body makes the binary client POST with Content-Length 0 and return
                // whatever the server sends back.
                m_http.Send(new byte[0], CurrentCommId, param);
            }
            catch (UriFormatException e) {
                OnCommError(this, new CommErrorEventArgs(CurrentCommId, "", e));
            }
        }

        /// <summary>
        /// 実行中のhttp通信を中断
        /// </summary>
        public void Abort() {
            // The aborted event is raised straight away, whether or not a request was running; the
            // client cancels only a request it has already stored.
            m_http.Abort(CurrentCommId);
            OnCommAborted(this, new CommAbortedEventArgs(CurrentCommId, ""));
        }

        public void WaitForNext() {
            // Blocks the calling thread for SEND_IMAGE_INTERVAL_MS (1000 ms) between requests.
            Thread.Sleep(SEND_IMAGE_INTERVAL_MS);
        }

        /// <summary>
        /// Upload gives the decoded upload suffix alone. Download gives the LCD suffix for
        /// FloorImageKind.LCD and the other suffix for every other image kind, then appends "/" and
        /// fileName; for example, GetData("a.png", p, FloorImageKind.LCD) yields the LCD suffix
        /// followed by "/a.png". Any other comm kind falls back to the upload suffix.
        /// </summary>
        private string getUriSuffix(FloorCommKind commKind, FloorImageKind imageKind, string fileName) {
            string uriSuffix;
            if (commKind == FloorCommKind.Upload) {
                uriSuffix = decode(UPLOAD_URISERFIX);
            }
            else if (commKind == FloorCommKind.Download) {
                if (imageKind == FloorImageKind.LCD) {
                    uriSuffix = decode(DOWNLOAD_LCD_URISERFIX);
                }
                else {
                    uriSuffix = decode(DOWNLOAD_WEB_URISERFIX);
                }
                uriSuffix = uriSuffix + "/" + fileName;
            }
            else {
                uriSuffix = decode(UPLOAD_URISERFIX);
            }

            return uriSuffix;
        }

        /// <summary>
        /// Each byte is bitwise complemented (0x0F becomes 0xF0) and the result is read as
        /// Shift_JIS text.
        /// </summary>
        private static string decode(byte[] input) {
            var encoding = Encoding.GetEncoding("Shift_JIS");
            var bytes = new List<byte>();
            foreach (var i in input) {
                bytes.Add((byte)~i);
            }
            return encoding.GetString(bytes.ToArray());
        }

        void http_OnHttpCommCompleted(object sender, HttpCommDataCommCompletedEventArgs e) {
            HttpCommData data = e.Data;
            // A 404 arrives here with status NotFound and passes through IsIgnoreError, so
            // subscribers must check Status rather than assume success.
            if (data.StatusCode == HttpStatusCode.OK || m_http.IsIgnoreError(data.StatusCode) ) {
                OnReceiveFloorImageDataResponse(this, new ReceiveFloorImageDataResponseEventArgs(data.ID, data.SendData, data.RecvData, data.StatusCode, data.StatusDescription, data.Param));
            }
            else {
                // Any other status is reported as an error with no exception attached.
                OnCommError(this, new CommErrorEventArgs(data.ID, "", null));
            }
        }
        private void http_OnHttpCommError(object sender, HttpCommDataCommErrorEventArgs e) {
            OnCommError(this, new CommErrorEventArgs(e.Data.ID, "", e.GetException()));
        }
        /// <summary>
        /// The client's abort is not forwarded, because Abort already raised OnCommAborted.
        /// </summary>
        private void http_OnHttpCommAborted(object sender, HttpCommDataCommAbortedEventArgs e) {
            // DO NOTHING
        }
    }
}
