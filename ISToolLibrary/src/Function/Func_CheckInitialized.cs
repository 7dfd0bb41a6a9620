/*
 * Waits, per SC, until its Mnet status has read Normal without a break for a set span, or gives up
 * after a fail-safe timeout. Start on the outer function stores the target CCs and drives its own
 * state machine, and createCommOrder gives each CC a CheckInitializedXmlManager. Each manager
 * polls by raising OnSendNextXml with an Mnet status request and gets the reply back through
 * NotifyReceiveData. It re-arms its one-shot poll timer after every reply that does not finish it.
 * TimeoutCc then reports the SC numbers whose manager ended in Timeout.
 */
using CcModel;
using ISTool.GUI.Interfaces;
using System;
using System.Collections.Generic;
using System.Linq;

namespace ISToolLibrary.Function
{
    public class Func_CheckInitialized : stmCommFunctionBase , IFunc_OperateSc,IFunc_Timeout
    {
        /// <summary>
        /// タイムアウトしたSC一覧を返す
        /// </summary>
        public TimeoutCCs TimeoutCc
        {
            get
            {
                TimeoutCCs timeoutScs = new TimeoutCCs();
                // The cast holds because createCommOrder only builds CheckInitializedXmlManager.
                // SCs that completed or are still polling are left out, so an empty list means
                // none has timed out.
                timeoutScs.AddRange(this.m_stmComm.Where(cc => ((CheckInitializedXmlManager)cc.StmCommContents).State == CheckInitializedXmlManager.stmState.Timeout).Select(cc => cc.ScNo));
                return timeoutScs;
            }
        }
        public Func_CheckInitialized()
        {
            this.stmTable = this.createStmTable();
            this.ChangeState(stmState.Idle);
        }

        void IFunc_OperateSc.Start(IEnumerable<CC> ccs)
        {
            // The targets are stored before Start is driven, so they are in place when the base
            // state machine handles that event.
            this.m_targetCcs = ccs;
            this.procStm(stmEvent.Start);
        }

        protected override IXmlManager createCommOrder(CC cc)
        {
            return new CheckInitializedXmlManager(cc);
        }

        /// <summary>
        /// Per-SC state machine that goes from Idle to Check_MnetStatus while polling and ends in
        /// Completed or Timeout. It keeps one stopwatch for unbroken normal time and another for
        /// overall progress.
        /// </summary>
        class CheckInitializedXmlManager : stmBase, IXmlManager
        {
            /// <summary>
            /// イベント一覧
            /// </summary>
            private enum stmEvent
            {
                Start,
                Rcv_MnetStatus,
                Timeout_MnetStatus,
            }

            /// <summary>
            /// 状態一覧
            /// </summary>
            internal enum stmState
            {
                Idle,
                Check_MnetStatus,
                /// <summary>
                /// MNetStatusタイムアウト
                /// </summary>
                Timeout,
                Completed
            }

            /// <summary>
            /// Mnetステータス監視タイマ
            /// </summary>
            private System.Threading.Timer m_mnetStatusMonitorTimer;
            /// <summary>
            /// Mnetの正常状態をカウントするストップウォッチ
            /// </summary>
            private System.Diagnostics.Stopwatch m_mnetNormalCounter;
            /// <summary>
            /// MnetタイムアウトのタイマーCb
            /// </summary>
            private System.Threading.Timer mnetCheckTimeoutTimer;

            /// <summary>
            /// SCの管理情報
            /// </summary>
            private CC m_cc;

            public CheckInitializedXmlManager(CC data) : base(data)
            {
                this.m_cc = data;
                this.stmTable = this.createStmTable();
                this.ChangeState(stmState.Idle);
            }

            public void Start()
            {
                this.procStm(stmEvent.Start);
            }

            /// <summary>
            /// Both events start with an empty handler, so raising them needs no null check when
            /// nothing has subscribed.
            /// </summary>
            public event SendRequestEventHandler OnSendNextXml = (c, e) => { };
            public event CompletedEventHandler OnCompleted = (c, e) => { };

            /// <summary>
            /// The event is looked up in the current state's table, with the reply as userData.
            /// Rcv_MnetStatus and Timeout_MnetStatus have handlers only in Check_MnetStatus.
            /// </summary>
            public void NotifyReceiveData(object recvData, Enum receiveEvent)
            {
                this.procStm(receiveEvent, recvData);
            }


            protected override Dictionary<Enum, Dictionary<Enum, StmFunc>> createStmTable()
            {
                // Timeout has no row and Completed has an empty one, so neither end state has a
                // handler for a late reply or timer event.
                return new Dictionary<Enum, Dictionary<Enum, StmFunc>>
                {
                    {
                        stmState.Idle,
                        new Dictionary<Enum, StmFunc>
                        {
                            {stmEvent.Start, this.stm_EvStart}
                        }
                    },
                    {
                        stmState.Check_MnetStatus,
                        new Dictionary<Enum, StmFunc>
                        {
                            {stmEvent.Rcv_MnetStatus, this.stm_EvRcvMnetStatus},
                            {stmEvent.Timeout_MnetStatus, this.stm_EvTimeoutCheckMnetStatus}
                        }
                    },
                    {
                        stmState.Completed,
                        new Dictionary<Enum, StmFunc>
                        {
                        }
                    }
                };
            }
            /// <summary>
            /// stmEvent.Start
            /// </summary>
            private void stm_EvStart(object userData)
            {
                // The state changes first because the poll timer below fires at once, and its
                // reply is only handled in Check_MnetStatus. The normal stopwatch is created but
                // not started, and the fail-safe timer fires once after NormalCheckTimeout_ms.
                this.ChangeState(stmState.Check_MnetStatus);
                //MNetステータス正常を時間をストップウォッチで開始
                this.m_mnetNormalCounter = new System.Diagnostics.Stopwatch();
                //Mnetタイムアウトのフェールセーフ用に監視開始
                this.mnetCheckTimeoutTimer = new System.Threading.Timer(
                    state => this.procStm(stmEvent.Timeout_MnetStatus),
                    null,
                    Properties.Settings.Default.MnetStatus_NormalCheckTimeout_ms,
                    System.Threading.Timeout.Infinite);

                // Progress is measured from here. The poll timer has due time 0 and no period, and
                // only a reply re-arms it, so one status request is outstanding at a time.
                this.m_elapased.Restart();
                //Mnetは周期的に問い合わせを行う
                this.m_mnetStatusMonitorTimer = new System.Threading.Timer(
                    state => this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, this.m_cc.CreateGetXml_MnetStatus(), stmEvent.Rcv_MnetStatus)),
                    null,
                    0,
                    System.Threading.Timeout.Infinite
                );
            }

            /// <summary>
            /// stmEvent.Rcv_MnetStatus
            /// </summary>
            private void stm_EvRcvMnetStatus(object userData)
            {
                string recvXml = (string)userData;
                switch (this.m_cc.LoadXml_MnetStatus(recvXml))
                {
                    // Start has no effect on a stopwatch that is already running, so normal time
                    // counts from the first Normal reply of an unbroken run. With
                    // NormalCheckSpan_ms 3000 and WatchInterval_ms 1000, Normal replies at roughly
                    // 0, 1, 2 and 3 s complete on about the fourth.
                    case CC.MnetStatusList.Normal:
                        //ステータス正常の場合、確認した時間を累積して指定時間以上が過ぎた場合は正常としcompleted
                        this.m_mnetNormalCounter.Start();
                        if (this.m_mnetNormalCounter.ElapsedMilliseconds >= Properties.Settings.Default.MnetStatus_NormalCheckSpan_ms)
                        {
                            //Timeoutのflagをクリア
                            this.mnetCheckTimeoutTimer.Dispose();
                            // Both timers are disposed so no further poll or fail-safe is
                            // scheduled. OnCompleted gets null args on this success path, unlike
                            // the CommError args on timeout.
                            this.m_mnetStatusMonitorTimer.Dispose();
                            this.ChangeState(stmState.Completed);
                            this.OnCompleted(this, null);
                            return;
                        }
                        break;
                    // Any other status zeroes and stops the stopwatch, so a single abnormal
                    // reading restarts the required span. Every reply that does not complete then
                    // re-arms the poll for WatchInterval_ms later.
                    default:
                        //正常以外の場合はストップウォッチリセット
                        this.m_mnetNormalCounter.Reset();
                        break;
                }
                //次回数秒後に確認
                this.m_mnetStatusMonitorTimer.Change(Properties.Settings.Default.MnetStatus_WatchInterval_ms, System.Threading.Timeout.Infinite);
            }

            /// <summary>
            /// Reached when the normal span was not met within NormalCheckTimeout_ms of Start. The
            /// Timeout state is what TimeoutCc and Progress read.
            /// </summary>
            private void stm_EvTimeoutCheckMnetStatus(object user)
            {
                this.mnetCheckTimeoutTimer.Dispose();
                this.m_mnetStatusMonitorTimer.Dispose();
                this.ChangeState(stmState.Timeout);
                this.OnCompleted(this, new CompletedEventArgs(CompletedEventArgs.Results.CommError));
            }

            public int Progress
            {
                get
                {
                    switch (this.State)
                    {
                        case stmState.Completed:
                        case stmState.Timeout:
                            //通信が終了したら進捗は100%
                            return 100;
                        // This compares elapsed time since Start with the fail-safe timeout: 15000
                        // ms of 60000 ms gives 25. Before Start the stopwatch reads 0, giving 0.
                        default:
                            //通信中はストップウォッチでの経過時間を進捗の目安に出す
                            return (int)(this.m_elapased.ElapsedMilliseconds * 100 / Properties.Settings.Default.MnetStatus_NormalCheckTimeout_ms);
                    }
                }
            }

            private System.Diagnostics.Stopwatch m_elapased = new System.Diagnostics.Stopwatch();


            /// <summary>
            /// Hides the base State to expose the inner enum, which the Progress switch and
            /// TimeoutCc compare against.
            /// </summary>
            public new stmState State
            {
                get { return (stmState)base.State; }
            }
        }
    }
}
