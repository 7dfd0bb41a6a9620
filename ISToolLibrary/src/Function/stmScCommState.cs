/*
 * Drives the exchange with one controller: it resolves the controller's endpoint, relays XML
 * between an IXmlManager and ScCommManager, and owns a response timeout. The manager asks for
 * sends through OnSendNextXml and signals the end through OnCompleted, and both are turned into
 * events on this machine. Each send arms a one-shot timer; a reply, comm error, completion or
 * abort disposes it, and if it expires the machine goes to CommError. Each reply is handed to the
 * manager under the event it named and then reported as progress, and every end state reports
 * completion to the owning function. Completed, CommError and Aborted have empty tables, so any
 * later event is logged and dropped.
 */
using System;
using System.Collections.Generic;
using System.Threading;
using CcModel;
using ISToolLibrary.Communication;
using System.Net;
using ISToolLibrary.Properties;

namespace ISToolLibrary.Function
{
    /// <summary>
    /// 通信処理(1号機分)を管理するstmクラス
    /// </summary>
    public class stmScCommState : stmBase
    {
        /// <summary>
        /// Read through Result. None means the machine is still Idle or Working.
        /// </summary>
        public enum CommFunctionResult
        {
            /// <summary>
            /// 未実行
            /// </summary>
            None,
            /// <summary>
            /// 正常
            /// </summary>
            OK,
            /// <summary>
            /// 通信エラー
            /// </summary>
            CommError,
            /// <summary>
            /// 中断
            /// </summary>
            Aborted
        }

        /// <summary>
        /// 状態定義
        /// </summary>
        enum stmState
        {
            Idle,
            Working,
            Completed,
            CommError,
            Aborted
        }

        /// <summary>
        /// イベント定義
        /// </summary>
        enum stmEvent
        {
            Start,
            SendRequest,
            Received,
            Timeout,
            Completed,
            CommError,
            AbortionRequest
        }

        /// <summary>
        /// A new timer is created for each send and cleared by disposeResponseWatchTimer, which
        /// both the handlers and the timer callback call.
        /// </summary>
        Timer m_responseWatchTimer = null;
        int m_timeoutMs;

        CC m_data;
        IPEndPoint m_remoteEndPoint;

        public event EventHandler OnFunctionProgress = ((o, e) => { });
        public event EventHandler OnFunctionCompleted = ((o, e) => { });
        /// <summary>
        /// The controller number used as the key in the owning function's result collections.
        /// </summary>
        public CcID ScNo { get { return m_data.ID; } }
        /// <summary>
        /// While busy, the manager's own progress is passed through. Any end state counts as 100,
        /// including CommError and Aborted.
        /// </summary>
        public int Progress
        {
            get {
                if (IsBusy)
                    return this.StmCommContents.Progress;
                else
                    return 100;
            }
        }
        public CommFunctionResult Result {
            get {
                switch ((stmState)this.State)
                {
                    case stmState.Completed:
                        return CommFunctionResult.OK;
                    case stmState.CommError:
                        return CommFunctionResult.CommError;
                    case stmState.Aborted:
                        return CommFunctionResult.Aborted;
                    default:
                        return CommFunctionResult.None;
                }

            }
        }

        /// <summary>
        /// Idle counts as busy, so a child that has not started yet keeps the owner's
        /// checkCompletedAll false.
        /// </summary>
        public bool IsBusy {
            get {
                switch ((stmState)this.State)
                {
                    case stmState.Idle:
                    case stmState.Working:
                        return true;
                    default:
                        return false;
                }
            }
        }
        public IXmlManager StmCommContents { get; private set; }
        public stmScCommState(CC data, IXmlManager stmCommContents)
        {
            // The watch time is the configured send timeout plus 10000 ms; for example, a setting
            // of 5000 gives 15000 ms per send.
            m_timeoutMs = Settings.Default.SendTimeout_ms + 10000;
            // myName already holds the type name from the base constructor, and the controller ID
            // is appended for log lines.
            myName += " SCID:" + data.ID;
            // The table and the Idle state are set before the manager's events are hooked, so any
            // event queued later finds a valid state.
            stmTable = createStmTable();
            this.ChangeState(stmState.Idle);
            m_data = data;
            // From here on the manager talks only through this object. Its Start is called later,
            // from stm_EvStart.
            stmCommContents.OnSendNextXml += new SendRequestEventHandler(m_order_OnSendRequest);
            stmCommContents.OnCompleted += new CompletedEventHandler(m_order_OnFunctionCompleted);
            StmCommContents = stmCommContents;
        }
        public void Start()
        {
            this.procStm(stmEvent.Start);
        }
        public void Abort()
        {
            this.procStm(stmEvent.AbortionRequest);
        }

        /// <summary>
        /// stmTableを生成し、インスタンス取得する
        /// </summary>
        /// <returns></returns>
        protected override Dictionary<Enum, Dictionary<Enum, StmFunc>> createStmTable()
        {

            // 状態毎のstmTableを格納する
            Dictionary<Enum, Dictionary<Enum, StmFunc>> _stm = new Dictionary<Enum, Dictionary<Enum, StmFunc>>();

            // ------------------------------------
            // Idle時
            // ------------------------------------
            _stm.Add(
                stmState.Idle,
                    new Dictionary<Enum, StmFunc>()
                {
                    {stmEvent.Start,         stm_EvStart },
                }
            );
            // ------------------------------------
            // Working時
            // ------------------------------------
            _stm.Add(
                stmState.Working,
                    new Dictionary<Enum, StmFunc>()
                {
                    {stmEvent.Start,         stm_NOP },
                    {stmEvent.SendRequest,   stm_EvSendRequest},
                    {stmEvent.Received,      stm_EvReceiveResponse },
                    {stmEvent.Timeout,       stm_EvTimeout },
                    {stmEvent.Completed,     stm_EvCompleted },
                    {stmEvent.CommError,     stm_EvCommError },
                    {stmEvent.AbortionRequest,stm_EvAbortionRequest }
                }
            );
            // The end states have empty tables, so every later event, including Start and
            // AbortionRequest, is logged as an error and discarded.
            _stm.Add(
                stmState.Completed,
                    new Dictionary<Enum, StmFunc>()
                {

                }
            );
            _stm.Add(
                stmState.CommError,
                    new Dictionary<Enum, StmFunc>()
                {

                }
            );
            _stm.Add(
                stmState.Aborted,
                    new Dictionary<Enum, StmFunc>()
                {

                }
            );


            return _stm;

        }

        private void m_order_OnSendRequest(object sender, SendRequestEventArgs e)
        {
            // Packs the request as object[] { xml, reply event, data kind }, the layout that
            // stm_EvSendRequest unpacks.
            this.procStm(stmEvent.SendRequest, new object[] { e.SendData, e.ReceiveEvent , e.SendDataKind});
        }
        private void m_order_OnFunctionCompleted(object sender, CompletedEventArgs e)
        {
            var _e = e;
            // A manager may pass null args, as AuthXmlManager does, and null is taken as an OK
            // result.
            if (e == null)
                _e = new CompletedEventArgs(CompletedEventArgs.Results.OK);
            this.procStm(stmEvent.Completed, new object[] { _e.Result });

        }



        void stm_EvStart(object userData)
        {
            this.ChangeState(stmState.Working);

            try
            {
                // Resolving the endpoint can throw. In that case the machine ends in CommError and
                // reports completion without starting the manager.
                m_remoteEndPoint = new IPEndPoint(m_data.GetConnectionIpAddr(), m_data.Port);

            }
            catch (Exception ex)
            {
                FunctionLogWriter.Err("<{0}> stmCommFunc init error :{1}", myName.PadRight(30), ex.Message);

                this.ChangeState(stmState.CommError);
                this.OnFunctionCompleted(this, new EventArgs());

                return;
            }

            // For AuthXmlManager this raises OnSendNextXml, which reaches this machine as a queued
            // SendRequest event.
            this.StmCommContents.Start();

        }

        void stm_EvSendRequest(object userData)
        {
            object[] _u = (object[])userData;
            string _xml = (string)_u[0];
            Enum evt = (Enum)_u[1];
            DataKind kind = (DataKind)_u[2];
            // A blank XML is not sent. It is answered at once with an empty reply under the
            // requested event, so a manager can skip a step without a round trip.
            if (string.IsNullOrWhiteSpace(_xml))
            {
                this.procStm(stmEvent.Received, new object[] { "", evt});
                return;
            }

            sendXml(kind, _xml, evt);
        }

        void stm_EvReceiveResponse(object userData)
        {
            // The reply cancels this send's timer before the manager is told. If the manager then
            // asks for another send, sendXml creates a fresh timer.
            disposeResponseWatchTimer();

            object[] _u = (object[])userData;
            string _recvData = (string)_u[0];
            Enum evt = (Enum)_u[1];

            this.StmCommContents.NotifyReceiveData(_recvData,evt);

            this.OnFunctionProgress(this, new EventArgs());


        }
        void stm_EvCompleted(object userData)
        {
            disposeResponseWatchTimer();

            object[] _u = (object[])userData;
            CompletedEventArgs.Results _result = (CompletedEventArgs.Results)_u[0];

            stmState nextSt;
            // Only an explicit CommError result leads to the CommError state; OK leads to
            // Completed.
            if (_result == CompletedEventArgs.Results.CommError) 
            {
                nextSt = stmState.CommError;
            }
            else
            {
                nextSt = stmState.Completed;
            }

            this.ChangeState( nextSt);
            this.OnFunctionCompleted(this, new EventArgs());

        }
        private void stm_EvCommError(object userData)
        {
            disposeResponseWatchTimer();

            this.ChangeState(stmState.CommError);
            this.OnFunctionCompleted(this, new EventArgs());
        }
        void stm_EvAbortionRequest(object userData)
        {
            disposeResponseWatchTimer();

            // Tells the communication layer to drop this object's pending send and any floor image
            // transfer to the same endpoint. A callback that then reports Aborted status is
            // ignored in sendXml.
            ScCommManager.Instance.AbortSendXml(m_remoteEndPoint, this);
            ScCommManager.Instance.AbortFloorImageComm(m_remoteEndPoint);

            this.ChangeState(stmState.Aborted);
            this.OnFunctionCompleted(this, new EventArgs());

        }
        private void stm_EvTimeout(object userData)
        {
            // A reply or error that arrives after this is dropped, because the CommError state
            // accepts no events.
            this.ChangeState(stmState.CommError);
            this.OnFunctionCompleted(this, new EventArgs());
        }
        /// <summary>
        /// Arms the one-shot timer, then sends. If no reply arrives within m_timeoutMs, the timer
        /// queues Timeout. The callback turns the status into an event: OK queues Received with the
        /// reply text and the manager's event, CommError queues CommError, and Aborted does nothing
        /// because the abort handler has already ended the machine.
        /// </summary>
        protected void sendXml(DataKind kind, string xmlString, Enum receiveEvent)
        {
            var xmlKind = getXmlKind(kind);
            global::ISToolLibrary.Communication.Callback callback = null;
            callback = ((CallbackArgs e) => {
                switch (e.Status)
                {
                    case CallbackArgs.StatusType.OK:
                        this.procStm(stmEvent.Received, new object[] { e.RecvString, receiveEvent });
                        break;
                    case CallbackArgs.StatusType.CommError:
                        this.procStm(stmEvent.CommError);
                        break;
                    case CallbackArgs.StatusType.Aborted:
                        break;
                }
            });

            m_responseWatchTimer = new Timer(responseWatchTimerCallback, null, m_timeoutMs, Timeout.Infinite);
            ScCommManager.Instance.SendXml(m_remoteEndPoint, xmlKind, xmlString, this, callback);
        }

        /// <summary>
        /// Account and AdvancedWeb map to their own XML kinds; every other kind, including Common,
        /// is sent as Common.
        /// </summary>
        private XmlKind getXmlKind(DataKind kind)
        {
            switch (kind)
            {
                case DataKind.Account:
                    return XmlKind.Account;
                case DataKind.AdvancedWeb:
                    return XmlKind.AdvancedWeb;
                default:
                    return XmlKind.Common;
            }
        }


        /// <summary>
        /// Runs on a timer thread. It clears the timer and queues Timeout, which only the Working
        /// state handles.
        /// </summary>
        void responseWatchTimerCallback(object state)
        {
            disposeResponseWatchTimer();
            procStm(stmEvent.Timeout);
        }

        /// <summary>
        /// Stops, disposes and then nulls the timer, so calling this again, or when no timer is
        /// armed, does nothing.
        /// </summary>
        void disposeResponseWatchTimer()
        {
            if (m_responseWatchTimer != null)
            {
                m_responseWatchTimer.Change(Timeout.Infinite, Timeout.Infinite);
                m_responseWatchTimer.Dispose();
                m_responseWatchTimer = null;
            }
        }


    }
}
