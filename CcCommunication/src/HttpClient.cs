/*
 * Posts a string over HTTP or HTTPS on a background worker and reports the result through events.
 * Send stores a CommState under the caller's id in the states dictionary, which is guarded by a
 * lock because Abort and the workers touch it from other threads. Send then hands that state to
 * sendThreadProc. The worker calls send once per attempt, retries only on network failures, and
 * reports the final result through the completed, aborted or error event. Its finally block closes
 * the response and the connection group and drops the id from states.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Net;
using System.IO;
using System.Timers;
using System.ComponentModel;
using System.Threading;

namespace CcCommunication
{
    public class HttpClient
    {
        private int m_remotePort;

        public IPAddress RemoteIpAddress { get; set; }

        public int RemotePort { get { return m_remotePort;} set { m_remotePort = value; } }
        /// <summary>
        /// Appended after host and port when Send builds the URI, and also chooses between http and
        /// https in createUriString. Only this class can read it.
        /// </summary>
        public string HostUriSuffix { private get; set; }
        /// <summary>
        /// Milliseconds, applied as HttpWebRequest.Timeout on each attempt.
        /// </summary>
        public int Timeout { get; set; }
        public Encoding EncodingType { get; set; }
        public string ContentType { get; set; }
        /// <summary>
        /// Extra attempts after the first on a retryable failure: 0 means one attempt, 2 means up
        /// to three.
        /// </summary>
        public int RetryCount { get; set; }
        /// <summary>
        /// A null value is ignored, so the logger is never null and callers need no check.
        /// </summary>
        public ILogWriter LogWriter { get { return m_logIF; } set { if (value != null) m_logIF = value; } }
        private ILogWriter m_logIF = new LogWriterDummy();
        /// <summary>
        /// A fresh GUID per instance, so closing this group after each send tears down only this
        /// client's connections.
        /// </summary>
        public string ConnectionGroupName { get; set; }

        /// <summary>
        /// Each event starts with an empty handler, so raising it needs no null check even without
        /// subscribers.
        /// </summary>
        public event HttpSendCompletedEventHandler OnHttpSendCompleted = delegate { };
        public event HttpCommCompletedEventHandler OnHttpCommCompleted = delegate { };
        public event HttpCommErrorEventHandler OnHttpCommError = delegate { };
        public event HttpCommAbortedEventHandler OnHttpCommAborted = delegate { };

        /// <summary>
        /// Maps the caller's id to its in-flight CommState so that Abort can find the current
        /// request. Sending again with an equal id replaces the entry.
        /// </summary>
        private Dictionary<object, CommState> states = new Dictionary<object, CommState>();

        /// <summary>
        /// Pause in milliseconds between retry attempts.
        /// </summary>
        private static readonly int WAIT_FOR_RETRY = 1000;
        /// <summary>
        /// Port used whenever https is chosen, whatever RemotePort says.
        /// </summary>
        private static int PORTNO_SSL = 443;

        public HttpClient()
        {
            RemoteIpAddress = IPAddress.Loopback;
            RemotePort = 80;
            HostUriSuffix = "";
            RetryCount = 0;
            EncodingType = Encoding.UTF8;
            Timeout = 10000;
            ContentType = "text";
            ConnectionGroupName = Guid.NewGuid().ToString();
        }

        //trust any certificate
        private bool validCallback(Object sender, System.Security.Cryptography.X509Certificates.X509Certificate certificate, System.Security.Cryptography.X509Certificates.X509Chain chain, System.Net.Security.SslPolicyErrors sslPolicyErrors)
        {
            return true;
        }

        /// <summary>
        /// Uses https on port 443 unless the NoSSLUri setting contains HostUriSuffix, in which case
        /// http and RemotePort are kept. For example, with RemotePort 8080 an unlisted suffix gives
        /// https on 443, while a listed one gives http on 8080.
        /// </summary>
        private string createUriString()
        {
            int portNo = RemotePort;
            string scheme = "http";
            if (!CcComm.Properties.Settings.Default.NoSSLUri.Contains(HostUriSuffix))
            {
                portNo = PORTNO_SSL;
                scheme = "https";
            }

            return string.Format("{0}://{1}:{2}{3}", scheme, RemoteIpAddress.ToString(), portNo.ToString(), HostUriSuffix);
        }

        /// <summary>
        /// Returns as soon as the worker is started, and results arrive later on the worker thread
        /// through the events. The URI is built here under the lock, so an invalid suffix throws
        /// UriFormatException to the caller before any worker runs.
        /// </summary>
        public void Send(string sendString, object id, object param)
        {
            HttpData data = new HttpData();
            data.SendString = sendString;
            data.ID = id;
            data.Param = param;

            CommState status = new CommState();

            lock (states)
            {
                states[id] = status;
                status.UriObject = new Uri(createUriString());
                status.CommData = data;
            }

            BackgroundWorker bgw = new BackgroundWorker();
            bgw.DoWork += sendThreadProc;
            bgw.RunWorkerAsync(status);
        }

        /// <summary>
        /// Aborting the current HttpWebRequest makes the blocked call fail with RequestCanceled,
        /// which send maps to Abort. If the id is unknown or no request has been created yet,
        /// nothing is canceled.
        /// </summary>
        public void Abort(Object id)
        {
            lock (states)
            {
                if (states.ContainsKey(id))
                {
                    var status = states[id];

                    if (status.Request != null)
                        status.Request.Abort();
                }
            }
        }

        /// <summary>
        /// Worker body: runs attempts and maps each result to one event. OK and Abort end at once.
        /// Error is reported without retrying. Retry waits and tries again while attempts remain.
        /// </summary>
        private void sendThreadProc(object sender, DoWorkEventArgs e)
        {
            CommState status = (CommState)e.Argument;
            int retryCount = 0;

            try
            {
                // With RetryCount 2 and three Retry results, attempts 1 to 3 run with a 1000 ms
                // sleep after the first and second. retryCount then reaches 3 and the loop exits.
                while (retryCount <= RetryCount)
                {
                    commResult result = send(ref status);

                    switch (result)
                    {
                        case commResult.OK:
                            OnHttpCommCompleted(this, new HttpCommCompletedEventArgs(status.CommData));
                            return;
                        case commResult.Abort:
                            OnHttpCommAborted(this, new HttpCommAbortedEventArgs(status.CommData));
                            return;
                        case commResult.Retry:
                            {
                                retryCount++;
                                if (retryCount <= RetryCount)
                                    Thread.Sleep(WAIT_FOR_RETRY);
                                continue;
                            }
                        // Error, which also covers an HTTP error status, is not retried and falls
                        // through to the error event below.
                        default:
                            break;
                    }
                    OnHttpCommError(this, new HttpCommErrorEventArgs(status.CommData, status.InnerException));
                    return;
                }
                // Reached only when every attempt returned Retry; it carries the last attempt's
                // exception.
                OnHttpCommError(this, new HttpCommErrorEventArgs(status.CommData, status.InnerException));
            }
            finally
            {
                // Runs on every exit path. KeepAlive is off and the group belongs to this client
                // only, so closing it drops the finished connection. After the id is removed, a
                // later Abort with it does nothing.
                if (status.Response != null)
                    status.Response.Close();
                var service_point = ServicePointManager.FindServicePoint(status.UriObject);
                service_point.CloseConnectionGroup(ConnectionGroupName);

                lock (states)
                {
                    states.Remove(status.CommData.ID);
                }
            }
        }

        private enum commResult
        {
            OK,
            Retry,
            Error,
            Abort
        }

        /// <summary>
        /// Performs one POST attempt and classifies it. A canceled request gives Abort, any other
        /// WebException gives Retry, and any other exception gives Error. A response with an HTTP
        /// error status is read in full but returned as Error. Each call builds a new request and
        /// stores it in status, so Abort always targets the current attempt.
        /// </summary>
        private commResult send(ref CommState status)
        {
            HttpData data = status.CommData;
            HttpWebRequest req = (HttpWebRequest)WebRequest.Create(status.UriObject);
            req.Method = "POST";
            req.ContentType = ContentType;
            // Must equal the number of bytes written below, and both come from EncodingType. For
            // example, 'é' counts as 2 bytes in UTF-8.
            req.ContentLength = EncodingType.GetByteCount(data.SendString);
            req.Proxy= null;
            req.Timeout = Timeout;
            req.KeepAlive = false;
            req.ConnectionGroupName = ConnectionGroupName;
            req.ServerCertificateValidationCallback = validCallback;
            status.Request = req;

            ServicePoint svp = ServicePointManager.FindServicePoint(status.UriObject);
            // Turns off the 100-continue handshake, so the body follows the headers without
            // waiting for a server acknowledgement.
            svp.Expect100Continue = false;
            LogWriter.Dbg("[HttpClient]WebRequest({0}) created.", status.UriObject.OriginalString);

            // Write POST data
            try
            {
                using (Stream st = req.GetRequestStream())
                {
                    byte[] buffer = EncodingType.GetBytes(data.SendString);
                    st.Write(buffer, 0, buffer.Length);
                }

                StringBuilder sb = new StringBuilder();
                sb.AppendLine("Send");
                sb.Append(req.Headers.ToString()); //header
                sb.AppendLine(data.SendString); //body
                sb.AppendLine("--------------------------------------------------");
                LogWriter.Std(sb.ToString());
            }
            catch (WebException ex)
            {
                if (ex.Status == WebExceptionStatus.RequestCanceled)
                {
                    LogWriter.Dbg("[HttpClient]Request canceled.");
                    return commResult.Abort;
                }
                else
                {
                    LogWriter.Err("[HttpClient]Request error \r\n{0}.", ex.ToString());
                    status.InnerException = ex;
                    return commResult.Retry;
                }
            }
            catch (Exception ex)
            {
                LogWriter.Err("[HttpClient]Request error \r\n{0}.", ex.ToString());
                status.InnerException = ex;
                return commResult.Error;
            }

            // Raised only once the body has been written; the response can still fail after this.
            OnHttpSendCompleted(this, new HttpSendCompletedEventArgs(status.CommData));

            // Get response
            try
            {
                commResult result = commResult.OK;
                HttpWebResponse resp;
                try
                {
                    resp = (HttpWebResponse)req.GetResponse();
                }
                catch (WebException ex)
                {
                    // ProtocolError means the server answered with an error status. That response
                    // is kept and read like a success, so the caller gets its body and code, but
                    // the attempt counts as Error. Any other status is rethrown to the outer
                    // catch.
                    if (ex.Status != WebExceptionStatus.ProtocolError)
                        throw;
                    resp = (HttpWebResponse)ex.Response;
                    result = commResult.Error;
                    status.InnerException = ex;
                }

                // Stored so that the finally in sendThreadProc closes it even if reading below
                // throws.
                status.Response = resp;

                // Get the response stream
                using (Stream st = resp.GetResponseStream())
                {
                    using (StreamReader sr = new StreamReader(st, EncodingType))
                    {
                        data.RecvString = sr.ReadToEnd();
                        data.StatusCode = resp.StatusCode;
                        data.StatusDescription = resp.StatusDescription;
                    }
                }

                StringBuilder sb = new StringBuilder();
                sb.AppendLine("Receive");
				sb.AppendLine(((int)resp.StatusCode).ToString() + " " +  resp.StatusDescription.ToString());//header
                sb.Append(resp.Headers.ToString()); //header
                sb.AppendLine(data.RecvString); //body
                sb.AppendLine("--------------------------------------------------");
                LogWriter.Std(sb.ToString());
                return result;
            }
            catch (WebException ex)
            {
                if (ex.Status == WebExceptionStatus.RequestCanceled)
                {
                    LogWriter.Dbg("[HttpClient]Request canceled.");
                    return commResult.Abort;
                }
                else
                {
                    LogWriter.Dbg("[HttpClient]Request error \r\n{0}.", ex.ToString());
                    status.InnerException = ex;
                    return commResult.Retry;
                }
            }
            catch (Exception ex)
            {
                LogWriter.Err("[HttpClient]Response error \r\n{0}.", ex.ToString());
                status.InnerException = ex;
                return commResult.Error;
            }
        }

        /// <summary>
        /// Per-send state shared by Send, Abort and the worker. Request and Response are replaced
        /// on each attempt, and InnerException keeps the latest failure.
        /// </summary>
        private class CommState
        {
            public HttpWebRequest Request { get; set; }
            public HttpWebResponse Response { get; set; }
            public Uri UriObject { get; set; }
            public Exception InnerException { get; set; }
            public HttpData CommData { get; set; }
        }
    }

}
