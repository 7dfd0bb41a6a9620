/*
 * Sends one XML POST at a time per instance, serialized through a named system mutex, and turns
 * HttpClient events into XML-level events. SendXml moves the state from Idle to WaitLock, creates
 * an InterProcessMutex and starts a worker that waits for the mutex. Once the worker holds the
 * mutex, it moves the state to WaitResponse and hands the XML to HttpClient. The first result,
 * from an HttpClient handler, the watch timer or a worker failure path, returns the state to Idle,
 * releases the mutex if it was taken and raises OnReceiveXmlResponse, OnCommError or
 * OnCommAborted. State changes happen under lock(this), and the Idle checks keep a late result
 * from being reported twice.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Timers;
using System.Threading;
using System.Net;
using CcCommunication;

namespace CcCommunication
{
    public enum XmlKind
    {
        Common,
        Account,
        AdvancedWeb
    }
    public class XmlComm
    {
        /// <summary>
        /// Added to Timeout for the response watch timer. It is also the time the mutex worker
        /// keeps the lock after release is asked for, which spaces out sends that share the mutex.
        /// </summary>
        public const int SEND_INTERVAL_MS = 1000;
        /// <summary>
        /// Byte tables that decode turns into URI suffixes; getUriSuffix picks one per XmlKind.
        /// </summary>
        private static readonly byte[] URISERFIX_1 = new byte[] { 0xd0, 0x8c, 0x9a, 0x8d, 0x89, 0x93, 0x9a, 0x8b, 0xd0,
                                                0xb2, 0xb6, 0xb2, 0xba, 0xad, 0x9a, 0x9c, 0x9a, 0x96, 0x89, 0x9a,
                                                0xac, 0x9a, 0x8d, 0x89, 0x93, 0x9a, 0x8b };

        private static readonly byte[] URISERFIX_2 = new byte[] { 0xd0, 0x8c, 0x9a, 0x8d, 0x89, 0x93, 0x9a, 0x8b, 0xd0,
                                                0xbe, 0x8f, 0x8f, 0x90, 0x8d, 0x8b, 0x96, 0x90, 0x91, 0xac, 0x9a,
                                                0x8d, 0x89, 0x93, 0x9a, 0x8b };

        private static readonly byte[] URISERFIX_3 = new byte[] { 0xd0, 0x8c, 0x9a, 0x8d, 0x89, 0x93, 0x9a, 0x8b, 0xd0,
                                                0xbe, 0x9b, 0x89, 0x9e, 0x91, 0x9c, 0x9a, 0x9b, 0xa8, 0x9a, 0x9d,
                                                0xac, 0x9a, 0x8d, 0x89, 0x93, 0x9a, 0x8b};

        public IPAddress RemoteIpAddress
        {
            get
            {
                return m_http.RemoteIpAddress;
            }
            set
            {
                m_http.RemoteIpAddress = value;
            }

        }
        public int RemotePort
        {
            get
            {
                return m_http.RemotePort;
            }
            set
            {
                m_http.RemotePort = value;
            }
        }
        public int Timeout
        {
            get
            {
                return m_http.Timeout;
            }
            set
            {
                m_http.Timeout = value;
            }
        }
        public Encoding EncodingType
        {
            get
            {
                return m_http.EncodingType;
            }
            set
            {
                m_http.EncodingType = value;
            }
        }
        public int RetryCount
        {
            get
            {
                return m_http.RetryCount;
            }
            set
            {
                m_http.RetryCount = value;
            }
        }
        /// <summary>
        /// When false, the mutex name includes this process id, so only senders in this process to
        /// the same address are serialized. When true, every process uses the same name for an
        /// address.
        /// </summary>
        public bool InterProcessLock { get; set; }

        /// <summary>
        /// True in WaitLock, WaitResponse and Aborting, so SendXml is refused until the state is
        /// back to Idle.
        /// </summary>
        public bool IsBusy { get { return m_state != State.Idle; } }
        /// <summary>
        /// A null value is ignored. A new logger is also passed on to the HttpClient, and
        /// prepareLock hands it to each new mutex wrapper.
        /// </summary>
        public ILogWriter LogWriter
        {
            get
            {
                return m_logIF;
            }
            set
            {
                if (value != null)
                {
                    m_logIF = value;
                    m_http.LogWriter = m_logIF;
                }
            }
        }


        public event ReceiveXmlResponseEventHandler OnReceiveXmlResponse = delegate { };
        public event CommErrorEventHandler OnCommError = delegate { };
        public event CommAbortedEventHandler OnCommAborted = delegate { };

        private HttpClient m_http;
        private State m_state;
        /// <summary>
        /// Replaced by prepareLock on every SendXml; the release paths act on whichever wrapper is
        /// current.
        /// </summary>
        private InterProcessMutex m_locker;
        /// <summary>
        /// One-shot backstop started by SendXml and disposed by whichever result arrives first.
        /// </summary>
        private System.Threading.Timer m_responseWatchTimer;
        private ILogWriter m_logIF = new LogWriterDummy();

        /// <summary>
        /// Subscribes once to the four HttpClient events. Every send reuses this HttpClient, so
        /// settings made through the properties carry over between sends.
        /// </summary>
        public XmlComm()
        {
            InterProcessLock = false;
            m_http = new HttpClient();
            m_http.ContentType = "text/xml";
            
            m_http.OnHttpSendCompleted += http_OnHttpSendCompleted;
            m_http.OnHttpCommCompleted += http_OnHttpCommCompleted;
            m_http.OnHttpCommError += http_OnHttpCommError;
            m_http.OnHttpCommAborted += http_OnHttpCommAborted;
            m_state = State.Idle;
        }

        /// <summary>
        /// Returns false and leaves id null while a send is in progress. Otherwise id is a new
        /// object compared by reference, which the caller passes to Abort and finds again in the
        /// event arguments. Results arrive later through the events, usually on another thread.
        /// </summary>
        public bool SendXml(XmlKind xmlKind, string xmlString, out object id)
        {
            id = null;
            lock (this)
            {
                if (IsBusy)
                {
                    LogWriter.Dbg("[XmlComm]SendXml error. (state:{0})", m_state);
                    return false;
                }

                m_state = State.WaitLock;
                prepareLock();
                id = new Object();
                SendInfo sendInfo = new SendInfo(id, xmlKind, xmlString);
                startSend(sendInfo);
                // Fires once, after Timeout + SEND_INTERVAL_MS, for example 11000 ms with the
                // default 10000 ms timeout, unless a result disposes it first. It is created
                // inside the same lock as startSend, so the worker's locked sections cannot run
                // before it exists.
                m_responseWatchTimer = new System.Threading.Timer(responseWatchTimerCallback, sendInfo,
                  this.Timeout + SEND_INTERVAL_MS, System.Threading.Timeout.Infinite);
            }
            return true;
        }

        /// <summary>
        /// The name is the remote address text, with the current process id appended directly when
        /// InterProcessLock is false. A new wrapper is made for every send.
        /// </summary>
        private void prepareLock()
        {
            string name = RemoteIpAddress.ToString();
            if (!InterProcessLock)
            {
                name += System.Diagnostics.Process.GetCurrentProcess().Id.ToString();
            }
            m_locker = new InterProcessMutex(name);
            m_locker.LogWriter = LogWriter;
        }

        /// <summary>
        /// Runs on a worker thread. It blocks in Lock for up to Timeout ms and then decides under
        /// lock(this). An Abort that arrived during the wait wins even over an acquired mutex. A
        /// successful Lock moves to WaitResponse and posts. A timed out Lock reports an error
        /// without releasing, since nothing was acquired.
        /// </summary>
        private void startSend(SendInfo sendInfo)
        {
            System.ComponentModel.BackgroundWorker bgw = new System.ComponentModel.BackgroundWorker();

            bgw.DoWork +=  delegate(object sender, System.ComponentModel.DoWorkEventArgs e)
            {
                Boolean ret;
                try
                {
                  // Throws the failure the mutex worker stored when opening or waiting on the
                  // mutex failed.
                  ret = m_locker.Lock(this.Timeout);
                }
                catch (System.Exception ex)
                {
                    lock (this)
                    {
                        disposeResponseWatchTimer();
                        m_state = State.Idle;
                        OnCommError(this, new CommErrorEventArgs(sendInfo.ID, sendInfo.SendXml, ex));
                    }
                    return;
                }

                lock (this)
                {
                    if (m_state == State.Aborting)
                    {
                        disposeResponseWatchTimer();
                        // Signals the mutex worker to let go of a mutex it may have acquired
                        // before the abort reached it.
                        m_locker.Release();
                        m_state = State.Idle;
                        OnCommAborted(this, new CommAbortedEventArgs(sendInfo.ID, sendInfo.SendXml));
                        return;
                    }

                    if (ret)
                    {
                        m_state = State.WaitResponse;
                        // Set just before Send, because Send builds the URI from it right away;
                        // the suffix also decides between http and https.
                        m_http.HostUriSuffix = getUriSuffix(sendInfo.XmlKind);
                        try
                        {
                            m_http.Send(sendInfo.SendXml, sendInfo.ID, sendInfo);
                        }
                        catch (UriFormatException ex)
                        {
                            LogWriter.Err("[XmlComm]sendRequest() error : {0}", ex.ToString());
                            disposeResponseWatchTimer();
                            m_locker.Release();
                            m_state = State.Idle;
                            OnCommError(this, new CommErrorEventArgs(sendInfo.ID, sendInfo.SendXml, ex));
                        }
                    }
                    else
                    {
                        disposeResponseWatchTimer();
                        m_state = State.Idle;
                        OnCommError(this, new CommErrorEventArgs(sendInfo.ID, sendInfo.SendXml,
                                    new System.Exception("Mutex WaitOne() timed out.")));
                    }
                }
            };
            bgw.RunWorkerAsync();
        }

        /// <summary>
        /// Account and AdvancedWeb have their own tables; Common and any other value use the first
        /// one.
        /// </summary>
        private string getUriSuffix( XmlKind kind )
        {
            switch ( kind )
            {
                case XmlKind.Account:
                    return decode(URISERFIX_2);
                case XmlKind.AdvancedWeb:
                    return decode(URISERFIX_3);
                default:
                    return decode(URISERFIX_1);
            }
        }

        /// <summary>
        /// Inverts every bit of each byte and reads the result as Shift_JIS text.
        /// </summary>
        private static string decode(byte[] input)
        {
            var enc = Encoding.GetEncoding("Shift_JIS");
            var bytes = new List<byte>();
            foreach (var b in input)
            {
                bytes.Add((byte)(~b));
            }
            return enc.GetString(bytes.ToArray());
        }



        /// <summary>
        /// Acts only in WaitLock or WaitResponse, moving the state to Aborting. The result arrives
        /// later as OnCommAborted, or as the normal event if the HTTP exchange finished first. The
        /// id is used only for the HTTP abort.
        /// </summary>
        public void Abort(object id)
        {
            LogWriter.Dbg("[XmlComm]Abort (state:{0})", m_state);
            lock (this)
            {
                switch (m_state)
                {
                    case State.WaitLock:
                        m_state = State.Aborting;
                        m_locker.Abort();
                        break;
                    case State.WaitResponse:
                        m_state = State.Aborting;
                        // If no request exists yet, nothing is canceled, and the HTTP result or
                        // the watch timer ends the send instead.
                        m_http.Abort(id);
                        break;
                    case State.Idle:
                        break;
                    case State.Aborting:
                        break;
                    default:
                        break;
                }
            }
        }

        private void http_OnHttpSendCompleted(object sender, HttpSendCompletedEventArgs e)
        {
            //nothing to do
        }

        /// <summary>
        /// Disposes the watch timer, then returns early if the timer or another path has already
        /// set Idle. Otherwise it releases the mutex before forwarding the response and its status.
        /// </summary>
        private void http_OnHttpCommCompleted(object sender, HttpCommCompletedEventArgs e)
        {
            LogWriter.Dbg("[XmlComm]http_OnHttpCommCompleted (state:{0})", m_state);
            disposeResponseWatchTimer();
            lock (this)
            {
                if (m_state == State.Idle)
                    return;
                m_locker.Release();
                m_state = State.Idle;
            }
            // Raised outside the lock with the state already Idle, so a handler can start the next
            // SendXml.
            OnReceiveXmlResponse(this, new ReceiveXmlResponseEventArgs(e.Data.ID, e.Data.SendString, e.Data.RecvString,
                    e.Data.StatusCode, e.Data.StatusDescription));
        }

        /// <summary>
        /// Runs once HttpClient gives up, after its retries or on an error it does not retry, and
        /// uses the same Idle check and release as the completion handler.
        /// </summary>
        private void http_OnHttpCommError(object sender, HttpCommErrorEventArgs e)
        {
            LogWriter.Dbg("[XmlComm]http_OnHttpCommError (state:{0})", m_state);
            disposeResponseWatchTimer();
            lock (this)
            {
                if (m_state == State.Idle)
                    return;
                m_locker.Release();
                m_state = State.Idle;
            }
            OnCommError(this, new CommErrorEventArgs(e.Data.ID, e.Data.SendString, e.GetException()));
        }
        /// <summary>
        /// Reached when the HTTP request was canceled through Abort; follows the same release
        /// pattern.
        /// </summary>
        private void http_OnHttpCommAborted(object sender, HttpCommAbortedEventArgs e)
        {
            LogWriter.Dbg("[XmlComm]http_OnHttpCommAborted (state:{0})", m_state);
            disposeResponseWatchTimer();
            lock (this)
            {
                if (m_state == State.Idle)
                    return;
                m_locker.Release();
                m_state = State.Idle;
            }
            OnCommAborted(this, new CommAbortedEventArgs(e.Data.ID, e.Data.SendString));
        }

        /// <summary>
        /// Backstop for when no result arrived in time. In WaitResponse or Aborting it releases the
        /// mutex, sets Idle and reports an error, so an HTTP result that comes later is dropped by
        /// the handlers' Idle check.
        /// </summary>
        private void responseWatchTimerCallback(Object state)
        {
            SendInfo info = (SendInfo)state;
            disposeResponseWatchTimer();
            lock (this)
            {
                LogWriter.Err("[XmlComm]responseWatchTimer timedout (state:{0})", m_state);
                switch (m_state)
                {
                    case State.WaitLock:
                        //応答を待っていない場合(プローブ送信競合中)は、終了扱いではない。
                        m_locker.Abort();
                        break;
                    case State.WaitResponse:
                    case State.Aborting:
                        m_locker.Release(); //HttpClientに任す
                        m_state = State.Idle;
                        OnCommError(this, new CommErrorEventArgs(info.ID, info.SendXml,new System.Exception("responseWatchTimer timed out.")));
                        break;
                    default:
                        break;
                }
            }
        }

        /// <summary>
        /// Stops and disposes the timer and clears the field, so a second call from another path
        /// has no effect.
        /// </summary>
        private void disposeResponseWatchTimer()
        {
            if (m_responseWatchTimer != null)
            {
                m_responseWatchTimer.Change(System.Threading.Timeout.Infinite, System.Threading.Timeout.Infinite);
                m_responseWatchTimer.Dispose();
                m_responseWatchTimer = null;
            }
        }

        /// <summary>
        /// Carries one send's id, kind and XML to the worker and to the watch timer callback.
        /// </summary>
        private class SendInfo
        {
            public object ID { get; set; }
            public XmlKind XmlKind { get; set; }
            public string SendXml { get; set; }

            public SendInfo(object id, XmlKind xmlKind, string xmlString)
            {
                ID = id;
                this.XmlKind = xmlKind;
                SendXml = xmlString;
            }
        }


        /// <summary>
        /// Keeps a named system mutex on its own BackgroundWorker thread, because a Mutex must be
        /// released by the thread that acquired it. Lock waits for that thread to report back, and
        /// Release or Abort signal it to let go. Its events are set but never reset, and
        /// prepareLock creates a new instance for each send.
        /// </summary>
        private class InterProcessMutex
        {
            private System.Threading.ManualResetEvent lockEvt;
            private System.Threading.ManualResetEvent releaseEvt;
            private string m_name;
            private Boolean m_getMutexResult;
            private Exception m_getMutexException;
            public ILogWriter LogWriter { get { return m_logIF; } set { if (value != null) m_logIF = value; } }
            private ILogWriter m_logIF = new LogWriterDummy();
            private System.ComponentModel.BackgroundWorker bgw = new System.ComponentModel.BackgroundWorker();

            public InterProcessMutex(string name)
            {
                m_name = name;
                bgw.DoWork += bgw_DoWork;
                lockEvt = new System.Threading.ManualResetEvent(false);
                releaseEvt = new System.Threading.ManualResetEvent(false);
            }

            /// <summary>
            /// Starts the worker and blocks until lockEvt is set: after a successful or timed out
            /// wait, after a failure, or early by Abort. It rethrows any stored failure and
            /// otherwise returns whether the mutex was acquired.
            /// </summary>
            public bool Lock(int timeoutms)
            {
                bgw.RunWorkerAsync(timeoutms);
                lockEvt.WaitOne();
                if (m_getMutexException != null)
                {
                    throw m_getMutexException;
                }
                return m_getMutexResult;
            }

            /// <summary>
            /// Signals the worker, which then waits SEND_INTERVAL_MS before releasing the mutex. If
            /// the worker never acquired it, the event is simply left set.
            /// </summary>
            public void Release()
            {
                if (releaseEvt != null)
                {
                    releaseEvt.Set();
                }
            }
            /// <summary>
            /// Wakes a caller blocked in Lock and also signals release, so a mutex the worker
            /// acquires afterwards is still let go after the delay.
            /// </summary>
            public void Abort()
            {
                lock (this)
                {
                    if (lockEvt != null)
                    {
                        lockEvt.Set();
                    }
                    Release();
                }
            }

            /// <summary>
            /// The loop repeats only after an AbandonedMutexException. That exception means this
            /// thread now owns a mutex whose last owner ended without releasing it, so it is
            /// released and the wait is retried with a new handle.
            /// </summary>
            private void bgw_DoWork(object sender, System.ComponentModel.DoWorkEventArgs e)
            {
                int timeout = (int)e.Argument;

                while (true)
                {
                    using (Mutex mutex = new Mutex(false, m_name))
                    {
                        try
                        {
                            m_getMutexResult = mutex.WaitOne(timeout);
                            if (m_getMutexResult)
                            {
                                LogWriter.Dbg("Mutex.WaitOne() succeeded");
                            }
                            else
                            {
                                LogWriter.Dbg("Mutex.WaitOne() timed out.");
                            }
                            lockEvt.Set();
                            if (!m_getMutexResult)
                            {
                                break;
                            }
                        }
                        catch (AbandonedMutexException ex)
                        {
                            LogWriter.Err("Mutex.WaitOne() failed:{0}", ex.Message);
                            mutex.ReleaseMutex();
                            continue;
                        }
                        catch (Exception ex)
                        {
                            LogWriter.Err("Mutex.WaitOne() failed:{0}", ex.Message);
                            m_getMutexException = ex;
                            m_getMutexResult = false;
                            lockEvt.Set();
                            break;
                        }
                        // Blocks this worker, which still owns the mutex, until Release or Abort
                        // sets releaseEvt.
                        releaseEvt.WaitOne();
                        //Mutex release延期処理
                        Thread.Sleep(SEND_INTERVAL_MS);
                        LogWriter.Dbg("Mutex.ReleaseMutex()");
                        mutex.ReleaseMutex();
                        break;

                    }
                }
            }
        }

        /// <summary>
        /// SendXml moves Idle to WaitLock, and acquiring the mutex moves WaitLock to WaitResponse.
        /// Abort moves either of those to Aborting. A reported result returns every state to Idle.
        /// </summary>
        private enum State
        {
            Idle,
            WaitLock,
            WaitResponse,
            Aborting
        }
    }
}
