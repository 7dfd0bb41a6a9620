/*
 * Uploads a local file over HTTP with Basic authentication, as the send step that HttpCommClient's
 * background retry loop calls. The shared HttpCommData's SendData holds the file path encoded with
 * EncodingType, not the file contents; send decodes it and uploads through the nested
 * UploadWebClient. That client applies Timeout, KeepAlive off, no proxy and the certificate
 * callback to each request, and send maps the outcome to OK, Abort, Retry or Error.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Text;
using System.Threading;
using System.Xml.Serialization;

namespace CcCommunication {
    /// <summary>
    /// HTTP ファイルアップロード用Hystoryデータ通信クラス
    /// </summary>
    public class FileUploadClient : HttpCommClient {
        /// <summary>
        /// Joined as "user:pass" and Base64-encoded on every send to build the Authorization
        /// header.
        /// </summary>
        private string AuthUser;
        private string AuthPass;

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public FileUploadClient(string authUser, string authPass) {
            AuthUser = authUser;
            AuthPass = authPass;
        }

        /// <summary>
        /// 送信処理
        /// </summary>
        /// <param name="state"></param>
        protected override commResult send(ref CommState status) {
            HttpCommData data = status.CommData;

            // Request
            UploadWebClient myWebClient = new UploadWebClient(Timeout, false);
            String url = status.UriObject.ToString();
            // Turns off the Expect: 100-continue handshake on the service point for this host, so
            // the body is sent without waiting for an interim reply; the setting is shared by
            // every request to that endpoint.
            ServicePointManager.FindServicePoint(status.UriObject).Expect100Continue = false;
            
            string authHeader = AuthUser + ":" + AuthPass;
            // EncodingType is read here, outside the try block, so it must be assigned before
            // Send; the same encoding must be used to turn the path into SendData.
            string authHeaderBase64 = Convert.ToBase64String(EncodingType.GetBytes(authHeader));
            myWebClient.Headers.Add("Authorization", "Basic " + authHeaderBase64);
            try {
                // 送信処理
								
                string path = EncodingType.GetString(data.SendData);

                // ファイルアップロード
                myWebClient.UploadFile(url, path);
                
                // Runs only after UploadFile returns; headers are copied into a separate
                // collection so the Authorization entry can be dropped from the log text without
                // touching the client.
                StringBuilder sb = new StringBuilder();
                sb.AppendLine("Send");
                WebHeaderCollection logHeaders = new WebHeaderCollection();
                logHeaders.Add(myWebClient.Headers);
                logHeaders.Remove("Authorization");
                sb.Append(logHeaders.ToString());
                sb.AppendLine(string.Format("URL : {0}", url));
                sb.AppendLine(string.Format("File: {0}", path));
                sb.AppendLine("--------------------------------------------------");
                LogWriter.Std(sb.ToString());

								// No response status is read; OK is recorded once UploadFile
								// returns, because WebClient throws WebException for error status
								// codes.
								status.CommData.StatusCode = HttpStatusCode.OK;

                return commResult.OK;
            }
            catch (WebException webEx) {
                // A cancelled request ends the exchange as Abort; any other WebException (timeout,
                // error status, connect failure) becomes Retry, which the base loop repeats up to
                // RetryCount times.
                if (webEx.Status == WebExceptionStatus.RequestCanceled) {
                    LogWriter.Dbg("[FileUploadClient]Request canceled.");
                    return commResult.Abort;
                }
                else {
                    LogWriter.Err("[FileUploadClient]Request error \r\n{0}.", webEx.ToString());
                    status.InnerException = webEx;
                    return commResult.Retry;
                }
            }
            catch (Exception ex) {
                // Any other exception, for example the path not naming a readable file, ends as
                // Error with no retry.
                LogWriter.Err("[FileUploadClient]Request error \r\n{0}.", ex.ToString());
                status.InnerException = ex;
                return commResult.Error;
            }
        }

        /// <summary>
        /// Extending Web Client Class
        /// http通信でのTimeoutを変更するために、WebClientクラスを拡張する
        /// </summary>
        public class UploadWebClient : WebClient {
            /// <summary>
            /// Milliseconds, applied to each HttpWebRequest that the client creates.
            /// </summary>
            public int Timeout {get; private set;}
            public bool KeepAlive { get; private set; }

            /// <summary>
            /// コンストラクタ
            /// </summary>
            /// <param name="timeout"></param>
            /// <param name="keepAlive"></param>
            public UploadWebClient(int timeout, bool keepAlive) {
                Timeout = timeout;
                KeepAlive = keepAlive;
                // A null proxy makes requests bypass the system proxy.
                this.Proxy = null;
            }

            /// <summary>
            /// WebRequestにTimeout値などを設定
            /// </summary>
            /// <param name="address"></param>
            /// <returns></returns>
            protected override WebRequest GetWebRequest(Uri address) {
                // The as-cast leaves non-HTTP requests unchanged; they get none of these settings.
                var request = base.GetWebRequest(address) as HttpWebRequest;
                if (request != null) {
                    request.Timeout = Timeout;
                    request.KeepAlive = KeepAlive;
                    request.ServerCertificateValidationCallback = validCallback;
                }
                return request;
            }
        }
    }
}
