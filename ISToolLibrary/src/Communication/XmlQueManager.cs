/*
 * Serializes XML requests to one controller: requests wait in one list per priority level, and at
 * most one is handed to XmlComm at a time. SendXml enqueues a request and starts sending only when
 * the state is Idle. Each XmlComm completion event (response, error or abort) reports to the
 * current request's callback and then calls sendNext, which takes the next highest-priority item
 * or returns to Idle. Abort drops matching queued items, and if the request in flight belongs to
 * the same client it asks XmlComm to abort it. All results are delivered through callbackAsync.
 * The m_queues lock guards the lists, and the instance lock guards the state.
 */
using System;
using System.Net;
using System.Collections.Generic;
using System.ComponentModel;
using ISToolLibrary.Properties;
using CcCommunication;

namespace ISToolLibrary.Communication
{
    /// <summary>
    /// xml通信キュー管理
    /// </summary>
    public class XmlQueManager
    {
        /// <summary>
        /// There is one XmlComm per instance, set to this manager's address and port. Its events
        /// drive the send state machine.
        /// </summary>
        private XmlComm m_comm = new XmlComm();
        /// <summary>
        /// The constructor adds an empty list for every level from Low to Highest, so indexing by
        /// any of those levels never misses.
        /// </summary>
        Dictionary<PriorityLevel, List<QueData>> m_queues = new Dictionary<PriorityLevel, List<QueData>>();

        /// <summary>
        /// 送信先IPアドレス
        /// </summary>
        public IPAddress RemoteIpAddress
        {
            get { return m_comm.RemoteIpAddress; }
            set { m_comm.RemoteIpAddress = value; }
        }

        /// <summary>
        /// 送信先ポート番号
        /// </summary>
        public int RemotePort
        {
            get { return m_comm.RemotePort; }
            set { m_comm.RemotePort = value; }
        }

        /// <summary>
        /// キュー内にデータを登録する
        /// </summary>
        /// <param name="data">挿入データ</param>
        private void enQueue(QueData data)
        {
            lock (m_queues)
            {
                CommunicationLogWriter.Dbg(RemoteIpAddress, "[XmlQueManager]enQueue({0}).", data.Priority);
                // Items are appended at the tail, so requests of equal priority go out in arrival
                // order.
                m_queues[data.Priority].Add(data);
            }
        }

        /// <summary>
        /// キュー内からデータを取得する
        /// </summary>
        /// <returns></returns>
        private QueData deQueue()
        {
            QueData data = null;
            lock (m_queues)
            {
                // Scans from Highest down to Low and takes the head of the first non-empty list,
                // so a lower level is served only when every higher list is empty. For example,
                // with items waiting at Low and Highest, the Highest item goes first. Returns null
                // when all lists are empty.
                for (PriorityLevel i = PriorityLevel.Highest; i >= PriorityLevel.Low; i--)
                {
                    if (m_queues[i].Count > 0)
                    {
                        data = m_queues[i][0];
                        m_queues[i].RemoveAt(0);
                        CommunicationLogWriter.Dbg(RemoteIpAddress, "[XmlQueManager]deQueue({0}).", data.Priority);
                        break;
                    }
                }
            }
            return data;
        }

        /// <summary>
        /// キューから指定IDのデータを削除する
        /// </summary>
        /// <param name="abortClientID">指定ID</param>
        private void deleteFromQueue(object abortClientID)
        {
            lock (m_queues)
            {
                for (PriorityLevel i = PriorityLevel.Highest; i >= PriorityLevel.Low; i--)
                {
                    List<QueData> queData = m_queues[i];
                    // Each list is walked from the end so that RemoveAt does not shift indices
                    // still to be visited. Every matching item gets an Aborted callback with its
                    // own XML and an empty response.
                    for (int j = queData.Count - 1; j >= 0; j--)
                    {
                        if (queData[j].ClientID.Equals(abortClientID))
                        {
                            callbackAsync(queData[j].CallbackFunc, new CallbackArgs(CallbackArgs.StatusType.Aborted, queData[j].XmlString, "", null));
                            queData.RemoveAt(j);
                        }
                    }
                }
            }
        }

        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="ipAddr">ip address</param>
        /// <param name="portNo">port no</param>
        public XmlQueManager(IPAddress ipAddr, int portNo)
        {
            // Retry count and timeout come from application settings; the setting defaults are a
            // retry count of 0 and a 60000 ms timeout.
            m_comm.RetryCount = Settings.Default.ResendCount;
            m_comm.Timeout = Settings.Default.SendTimeout_ms;
            RemoteIpAddress = ipAddr;
            RemotePort = portNo;

            // The three completion handlers are attached here, before sendNext can ever run.
            m_comm.OnReceiveXmlResponse += new ReceiveXmlResponseEventHandler(comm_OnReceiveXmlResponse);
            m_comm.OnCommError += new CommErrorEventHandler(comm_OnCommError);
            m_comm.OnCommAborted += new CommAbortedEventHandler(comm_OnCommAborted);
            m_comm.LogWriter = new CommLogWriter(m_comm.RemoteIpAddress);

            for (PriorityLevel i = PriorityLevel.Low; i <= PriorityLevel.Highest; i++)
            {
                List<QueData> queData = new List<QueData>();
                m_queues.Add(i, queData);
            }

            CommunicationLogWriter.Dbg(RemoteIpAddress, "[XmlQueManager] is created.({0}:{1})", RemoteIpAddress, RemotePort);
            // Starting in Idle lets the first SendXml start a send straight away.
            m_state = State.Idle;
        }

        /// <summary>
        /// デストラクタ
        /// </summary>
        ~XmlQueManager()
        {
            // This only logs. It runs on the finalizer thread, and not while ScCommManager still
            // holds the instance. Not at process exit: no log thread can start then (Mono).
            if (!Environment.HasShutdownStarted)
                CommunicationLogWriter.Dbg(RemoteIpAddress, "[XmlQueManager] is deleted.");
        }

        /// <summary>
        /// Xml送信要求
        /// </summary>
        /// <param name="xmlString">送信するxml文字列</param>
        /// <param name="clientID">要求者のID</param>
        /// <param name="callback">結果返信先</param>
        /// <param name="priority">要求優先度</param>
        /// <param name="kind">送信xmlの種類</param>
        public void SendXml(string xmlString, object clientID, Callback callback, PriorityLevel priority, XmlKind kind)
        {
            // The item is enqueued first, under the queue lock only. The state check below then
            // decides whether to send now or leave the item for the next completion handler.
            enQueue(new QueData(priority, kind, xmlString, clientID, callback));

            lock (this)
            {
                // In WaitResponse or Aborting a send is already in progress, and its completion
                // handler will call sendNext and pick this item up.
                if (m_state == State.Idle)
                {
                    sendNext();
                }
            }
        }

        /// <summary>
        /// 送信中止要求
        /// </summary>
        /// <param name="abortClientID">中止要求者のID</param>
        public void Abort(object abortClientID)
        {
            // Queued items are removed before the state check, so when an aborted in-flight
            // request completes and sendNext runs, no other request from this client is still
            // queued.
            deleteFromQueue(abortClientID);

            lock (this)
            {
                switch (m_state)
                {
                    case State.Idle:
                        CommunicationLogWriter.Dbg(RemoteIpAddress, "[XmlQueManager]idle.");
                        break;
                    case State.WaitResponse:
                        // Only the request in flight is compared here; the client's queued items
                        // were already removed above. The state moves to Aborting before
                        // XmlComm.Abort is called, so later Abort calls log it as already
                        // aborting.
                        if (m_curData.ClientID.Equals(abortClientID))
                        {
                            CommunicationLogWriter.Dbg(RemoteIpAddress, "[XmlQueManager]request abort.");
                            m_state = State.Aborting;
                            // Nothing is reported here. The callback and the move to the next item
                            // come from whichever completion handler fires for this communication
                            // ID.
                            m_comm.Abort(m_curData.CommunicationID);
                        }
                        break;
                    case State.Aborting:
                        CommunicationLogWriter.Dbg(RemoteIpAddress, "[XmlQueManager]already aborting.");
                        break;
                }
            }
        }

        #region 内部処理

        /// <summary>
        /// 送信状態
        /// </summary>
        private enum State
        {
            /// <summary>
            /// 待機中
            /// </summary>
            Idle,

            /// <summary>
            /// レスポンス待ち
            /// </summary>
            WaitResponse,

            /// <summary>
            /// 中止中
            /// </summary>
            Aborting
        }

        /// <summary>
        /// キューに格納される通信データ
        /// </summary>
        private class QueData
        {
            /// <summary>
            /// 要求者ID
            /// </summary>
            public object ClientID { get; private set; }

            /// <summary>
            /// 通信ID
            /// </summary>
            public object CommunicationID { get; set; }

            /// <summary>
            /// 送信優先度
            /// </summary>
            public PriorityLevel Priority { get; private set; }

            /// <summary>
            /// 送信種類
            /// </summary>
            public XmlKind Kind { get; private set; }

            /// <summary>
            /// 送信文字列
            /// </summary>
            public string XmlString { get; private set; }

            /// <summary>
            /// 結果返信先
            /// </summary>
            public Callback CallbackFunc { get; private set; }

            /// <summary>
            /// コンストラクタ
            /// </summary>
            /// <param name="priority">優先度</param>
            /// <param name="kind">種類</param>
            /// <param name="xmlString">送信文字列</param>
            /// <param name="clientID">要求者ID</param>
            /// <param name="callbackFunc">結果返信先</param>
            public QueData(PriorityLevel priority, XmlKind kind, string xmlString, object clientID, Callback callbackFunc)
            {
                Priority = priority;
                Kind = kind;
                XmlString = xmlString;
                ClientID = clientID;
                CallbackFunc = callbackFunc;
            }
        }

        /// <summary>
        /// m_state is Idle exactly when m_curData is null, because sendNext always sets the two
        /// together.
        /// </summary>
        private State m_state;
        private QueData m_curData;

        /// <summary>
        /// 次のデータ送信開始
        /// </summary>
        private void sendNext()
        {
            // Called with the instance lock held, from SendXml when Idle and from each completion
            // handler.
            m_curData = deQueue();
            if (m_curData != null)
            {
                m_state = State.WaitResponse;
                CommunicationLogWriter.Dbg(RemoteIpAddress, "[XmlQueManager]send.");
                CcCommunication.XmlKind kind = getXmlKind(m_curData.Kind);
                object id;
                // The ID returned by XmlComm is stored on the current item, so the event handlers
                // can match their events to it.
                bool result = m_comm.SendXml(kind, m_curData.XmlString, out id);
                m_curData.CommunicationID = id;

                // On a false result the item is reported as CommError with empty strings, and
                // sendNext recurses straight to the next item. One call can therefore skip several
                // refused requests before one is accepted or the queue empties.
                if (!result)
                {
                    // 失敗
                    CommunicationLogWriter.Dbg(RemoteIpAddress, "[XmlQueManager]send error.");
                    callbackAsync(m_curData.CallbackFunc, new CallbackArgs(CallbackArgs.StatusType.CommError, "", "", null));
                    sendNext();
                }
            }
            else
            {
                CommunicationLogWriter.Dbg(RemoteIpAddress, "[XmlQueManager]Queue empty.");
                // The state returns to Idle only here, once nothing is left, so the next SendXml
                // starts sending again.
                m_state = State.Idle;
            }
        }

        /// <summary>
        /// ISTool内でのxml種別をccommのxml種別に変換する
        /// </summary>
        /// <param name="kind">ISTool内で取得したxml送信種別</param>
        /// <returns>ccommのxml種別</returns>
        private CcCommunication.XmlKind getXmlKind(XmlKind kind)
        {
            // Kinds not listed here are sent as Common.
            switch (kind)
            {
                case XmlKind.Account:
                    return CcCommunication.XmlKind.Account;
                case XmlKind.AdvancedWeb:
                    return CcCommunication.XmlKind.AdvancedWeb;
                default:
                    return CcCommunication.XmlKind.Common;
            }
        }

        /// <summary>
        /// ccommのレスポンス受信イベント
        /// </summary>
        private void comm_OnReceiveXmlResponse(object obj, ReceiveXmlResponseEventArgs e)
        {
            // An event whose ID is not the current item's is dropped without touching the state or
            // any callback.
            if (!checkCurrentID(e.ID))
            {
                CommunicationLogWriter.Dbg(RemoteIpAddress, "[XmlQueManager]response event ignored.");
                return;
            }
            CommunicationLogWriter.Dbg(RemoteIpAddress, "[XmlQueManager]response event received.");
            // Only HTTP 200 counts as OK. Any other status is passed on as CommError with both
            // strings, so the caller still receives the reply text.
            if (e.Status == HttpStatusCode.OK)
            {
                // 受信成功
                callbackAsync(m_curData.CallbackFunc, new CallbackArgs(CallbackArgs.StatusType.OK, e.SendString, e.RecvString, null));
            }
            else
            {
                // 異常回信
                callbackAsync(m_curData.CallbackFunc, new CallbackArgs(CallbackArgs.StatusType.CommError, e.SendString, e.RecvString, null));
            }
            // The callback is already queued; the next item is then started under the instance
            // lock, as in SendXml.
            lock (this)
            {
                sendNext();
            }
        }

        /// <summary>
        /// ccommの通信エラーイベント
        /// </summary>
        private void comm_OnCommError(object sender, CommErrorEventArgs e)
        {
            if (!checkCurrentID(e.ID))
            {
                CommunicationLogWriter.Dbg(RemoteIpAddress, "[XmlQueManager]commError event ignored.");
                return;
            }
            // An error reports an empty reply and passes XmlComm's exception on as InnerException.
            CommunicationLogWriter.Dbg(RemoteIpAddress, "[XmlQueManager]commError event received.");
            // 通信エラー
            callbackAsync(m_curData.CallbackFunc, new CallbackArgs(CallbackArgs.StatusType.CommError, e.SendString, "", e.InnerException));
            lock (this)
            {
                sendNext();
            }
        }

        /// <summary>
        /// ccommの通信中止イベント
        /// </summary>
        private void comm_OnCommAborted(object sender, CommAbortedEventArgs e)
        {
            if (!checkCurrentID(e.ID))
            {
                CommunicationLogWriter.Dbg(RemoteIpAddress, "[XmlQueManager]abort event ignored.");
                return;
            }
            // Leaving Aborting happens only through the sendNext call below, after the caller is
            // told Aborted.
            CommunicationLogWriter.Dbg(RemoteIpAddress, "[XmlQueManager]abort event received.");
            // 中止完了
            callbackAsync(m_curData.CallbackFunc, new CallbackArgs(CallbackArgs.StatusType.Aborted, e.SendString, "", null));
            lock (this)
            {
                sendNext();
            }
        }

        /// <summary>
        /// 渡されたIDが送信中のIDかどうかを判定する
        /// </summary>
        /// <param name="id">判定するID</param>
        /// <returns>同一のIDならtrue</returns>
        private bool checkCurrentID(object id)
        {
            // Returns false when nothing is in flight; otherwise compares the given ID with Equals
            // against the one stored by sendNext.
            return m_curData == null ? false : m_curData.CommunicationID.Equals(id);
        }

        /// <summary>
        /// 非同期コールバック
        /// </summary>
        /// <param name="cb">呼び出し先</param>
        /// <param name="args">渡す値</param>
        /// <remarks>コネクタ側向けで非同期コールバックする</remarks>
        private void callbackAsync(Callback cb, CallbackArgs args)
        {
            // A null callback is skipped. Otherwise a new BackgroundWorker runs it on a
            // thread-pool thread, so it runs outside this class's locks and the caller does not
            // wait. An exception thrown by the callback is caught by the worker and does not reach
            // this class.
            if (cb != null)
            {
                BackgroundWorker wk = new BackgroundWorker();
                wk.DoWork += (o, e) =>
                {
                    cb(args);
                };
                wk.RunWorkerAsync();
            }
        }

        #endregion
    }
}
