/*
 * Performs one POST of raw bytes and reads the whole response body, as the send step for
 * HttpCommClient's retry loop. The request phase writes SendData and stores the request on the
 * CommState so the base Abort can cancel it. The response phase collects the body into RecvData,
 * copies the status code and description into HttpCommData, and leaves the response on the state
 * for the base class to close. In each phase, a cancellation gives Abort, another WebException
 * gives Retry and anything else gives Error; error status codes in IgnoreStatusCodeList come back
 * as OK together with their body.
 */
using System;
using System.IO;
using System.Net;
using System.Text;
using System.Threading;
using System.Xml.Serialization;
using System.Security.Cryptography.X509Certificates;

namespace CcCommunication {
    /// <summary>
    /// Http通信クラス(バイナリデータ用)
    /// </summary>
    public class HttpBinaryDataClient : HttpCommClient {

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public HttpBinaryDataClient() {
        }

        /// <summary>
        /// 送信処理
        /// </summary>
        /// <param name="state"></param>
        protected override commResult send(ref CommState status) {
            HttpCommData data = status.CommData;

            // Request
            HttpWebRequest req = (HttpWebRequest)HttpWebRequest.Create(status.UriObject);
            req.Method = "POST";
            req.ContentType = ContentType;
            // Taken from the array length, so an empty array posts a zero-length body.
            req.ContentLength = data.SendData.Length;
            req.Proxy = null;
            req.Timeout = Timeout;
            // With keep-alive off and this client's own ConnectionGroupName, the base class can
            // close every connection of the group once the exchange ends.
            req.KeepAlive = false;
            req.ConnectionGroupName = ConnectionGroupName;
            req.ServerCertificateValidationCallback = validCallback;
            // Stored before any network I/O so that Abort(id) on another thread can cancel it; the
            // cancellation then shows up as RequestCanceled.
            status.Request = req;

            ServicePointManager.FindServicePoint(status.UriObject).Expect100Continue = false;

            LogWriter.Dbg("[HttpBinaryDataClient]WebRequest({0}) created.", status.UriObject.OriginalString);

            Stream stream;
            // 送信開始
            try {
                // Opening the request stream makes the connection, so connect failures and
                // timeouts surface here as a WebException and lead to Retry.
                using (stream = req.GetRequestStream()) {
                    stream.Write(data.SendData, 0, data.SendData.Length);
                }
                StringBuilder sb = new StringBuilder();
                sb.AppendLine("Send");
                sb.Append(req.Headers.ToString());
                sb.AppendLine(string.Format("Path: {0} SendSize: {1}", status.UriObject.LocalPath, data.SendData.Length));
                sb.AppendLine("--------------------------------------------------");
                LogWriter.Std(sb.ToString());

            }
            catch (WebException webEx) {
                if (webEx.Status == WebExceptionStatus.RequestCanceled) {
                    LogWriter.Dbg("[HttpBinaryDataClient]Request canceled.");
                    return commResult.Abort;
                }
                else {
                    LogWriter.Err("[HttpBinaryDataClient]Request error \r\n{0}.", webEx.ToString());
                    status.InnerException = webEx;
                    return commResult.Retry;
                }
            }
            catch (Exception ex) {
                LogWriter.Err("[HttpBinaryDataClient]Request error \r\n{0}.", ex.ToString());
                status.InnerException = ex;
                return commResult.Error;
            }

            // Response
            try {
                commResult commState = commResult.OK;

                HttpWebResponse response;
                try {
                    // GetResponse throws WebException for error status codes; the catch below
                    // recovers the response in that case.
                    response = (HttpWebResponse)req.GetResponse();
                }
                catch (WebException webEx) {
                    // 404 を無視したいだけ（ なんか WebException 返して来る内部事情があったはず ）
                    if (webEx.Status != WebExceptionStatus.ProtocolError) {
                        throw;
                    }

                    response = (HttpWebResponse)webEx.Response;

                    // A status in the ignore list leaves commState as OK; any other error status
                    // becomes Error, but its body is still read, stored and logged.
                    if (!this.IsIgnoreError(response.StatusCode)) {
                        commState = commResult.Error;
                        status.InnerException = webEx;
                    }
                }

                status.Response = response;
                // This is -1 when the server sends no Content-Length, so the length check below
                // only fires when a length was declared.
                long contentLength = response.ContentLength;

                using (stream = response.GetResponseStream()) {
                    // Reads in 32 KiB chunks until Read returns 0, buffering the whole body in
                    // memory.
                    byte[] tempbuf = new byte[32768];
                    using (MemoryStream tempStream = new MemoryStream()) {
                        while (true) {
                            int count = stream.Read(tempbuf, 0, tempbuf.Length);
                            if (count <= 0) break;
                            tempStream.Write(tempbuf, 0, count);
                        }
                        // A body shorter than declared marks the result Error, yet RecvData is
                        // still filled; for example, Content-Length 1000 with 600 bytes read gives
                        // Error with a 600-byte RecvData.
                        if (contentLength > tempStream.Length) {
                            commState = commResult.Error;
                            LogWriter.Err("[HttpBinaryDataClient]Response data is insufficient. Content-Length:{0} / Download Size:{1}", contentLength, tempStream.Length);
                        }
                        data.RecvData = tempStream.ToArray();
                    }
                }
                data.StatusCode = response.StatusCode;
                data.StatusDescription = response.StatusDescription;

                StringBuilder sb = new StringBuilder();
                sb.AppendLine("Receive");
                // The status is logged as number and text, for example "404 Not Found".
                sb.AppendLine(((int)response.StatusCode).ToString() + " " + response.StatusDescription.ToString());
                sb.Append(response.Headers.ToString());
                sb.AppendLine(string.Format("Path: {0} RecvSize: {1}", status.UriObject.LocalPath, data.RecvData.Length));
                sb.AppendLine("--------------------------------------------------");
                LogWriter.Std(sb.ToString());
                return commState;
            }
            catch (WebException webEx) {
                if (webEx.Status == WebExceptionStatus.RequestCanceled) {
                    LogWriter.Dbg("[HttpBinaryDataClient]Request canceled.");
                    return commResult.Abort;
                }
                else {
                    // Response-phase failures use the same mapping as the request phase, but a
                    // retryable error is logged at debug level.
                    LogWriter.Dbg("[HttpBinaryDataClient]Response error \r\n{0}.", webEx.ToString());
                    status.InnerException = webEx;
                    return commResult.Retry;
                }
            }
            catch (Exception ex) {
                LogWriter.Err("[HttpBinaryDataClient]Response error \r\n{0}.", ex.ToString());
                status.InnerException = ex;
                return commResult.Error;
            }
        }
    }
}
