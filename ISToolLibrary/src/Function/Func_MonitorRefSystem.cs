/*
 * Reads the reference system list from each target CC and keeps the error addresses each CC
 * reports. The outer function creates one MonitorRefSystemXmlManager per CC; each sends a single
 * request, loads the reply into its CC, stores the error addresses and completes. The interface
 * property gathers those addresses from the per-CC managers, and a CC whose reply has not been
 * loaded is left out because its list is still null.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using ISTool.GUI.Interfaces;
using CcCommunication;
using CcModel;
using ISToolLibrary.Communication;

namespace ISToolLibrary.Function
{
    /// <summary>
    /// 参照システム情報を取得するクラス
    /// </summary>
    public class Func_MonitorRefSystem : stmCommFunctionBase, IFunc_OperateSc, IFuncRefSystemMonitorError
    {
        ErrorAddresses IFuncRefSystemMonitorError.ErrorAddress
        {
            get
            {
                // The addresses are rebuilt on every read rather than cached, so the property
                // reflects whatever replies have arrived so far.
                return createErrorAddresses();
            }
        }

        protected ErrorAddresses createErrorAddresses()
        {
            var ret = new ErrorAddresses();
            foreach (var stmComm in m_stmComm)
            {
                var cont = (MonitorRefSystemXmlManager)stmComm.StmCommContents;
                var addr = cont.ErrorAddress;
                // Only CCs with at least one error address get an entry, keyed by ScNo, so an
                // empty result means no CC reported any.
                if (addr != null && addr.Count() > 0)
                {
                    ret.Add(stmComm.ScNo, addr);
                }
            }

            return ret;
        }

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public Func_MonitorRefSystem()
        {
            // ステートマシンテーブルを設定
            stmTable = createStmTable();

            // The outer state machine starts Idle, waiting for the Start event raised by
            // IFunc_OperateSc.Start.
            ChangeState(stmState.Idle);
        }

        void IFunc_OperateSc.Start(IEnumerable<CcModel.CC> ccs)
        {
            // The targets are set before the Start event is processed, so the base state machine
            // sees them when it handles it.
            m_targetCcs = ccs;
            procStm(stmEvent.Start);
        }

        protected override IXmlManager createCommOrder(CC cc)
        {
            // No progress handler is attached here; per-CC progress comes only from the Progress
            // property's state value.
            return new MonitorRefSystemXmlManager(cc);
        }


        private class MonitorRefSystemXmlManager : stmBase, IXmlManager
        {
            private CC m_cc;

            /// <summary>
            /// 通信遷移イベント
            /// </summary>
            private enum stmEvent
            {
                Start,
                Rcv_RefSystem,
            }

            /// <summary>
            /// 通信遷移状態
            /// </summary>
            private enum stmState
            {
                Idle,
                Monitor_RefSystem,
                Completed,
            }

            /// <summary>
            /// Null until the reply is loaded, then set from the out parameter of
            /// LoadXml_RefSystemList.
            /// </summary>
            public IEnumerable<int> ErrorAddress { get; private set; }

            public int Progress
            {
                get
                {
                    // Idle (0), Monitor_RefSystem (1) and Completed (2) give 0, 50 and 100
                    // percent.
                    return ((int)(stmState)State * 100) / (int)stmState.Completed;
                }
            }

            public event SendRequestEventHandler OnSendNextXml = delegate { };
            public event CompletedEventHandler OnCompleted = delegate { };

            /// <summary>
            /// コンストラクタ
            /// </summary>
            /// <param name="data">対象CC</param>
            public MonitorRefSystemXmlManager(CC data)
                : base(data)
            {
                m_cc = data;

                //
                // ステートマシンテーブルを設定
                //
                stmTable = createStmTable();

                // ステートを初期化
                ChangeState(stmState.Idle);
            }


            public void Start()
            {
                procStm(stmEvent.Start);
            }

            public void NotifyReceiveData(object recvData, Enum receiveEvent)
            {
                procStm(receiveEvent, recvData);
            }

            /// <summary>
            /// ステートマシンに登録できる関数を定義
            /// </summary>
            /// <returns></returns>
            protected override Dictionary<Enum, Dictionary<Enum, StmFunc>> createStmTable()
            {
                // Completed accepts both Start and Rcv_RefSystem as no-ops, so a repeated start or
                // a duplicate reply after completion changes nothing.
                var stmTable = new Dictionary<Enum, Dictionary<Enum, StmFunc>>()
                {
                    {
                        //===========================================================================================
                        //
                        //  ステータスがIdleの遷移可能イベント
                        //
                        //===========================================================================================
                        stmState.Idle,
                        new Dictionary<Enum, StmFunc>{
								{stmEvent.Start,    this.stm_EvStart},
                        }
                    },
                    {
                        //===========================================================================================
                        //
                        //  ステータスがMonitor_RefSystemの遷移可能イベント
                        //
                        //===========================================================================================
                        stmState.Monitor_RefSystem,
                        new Dictionary<Enum, StmFunc>{
								{stmEvent.Rcv_RefSystem,    this.stm_EvRcvRefSystem},
                        }
                    },
                    {
                        //===========================================================================================
                        //
                        //  ステータスがCompletedの遷移可能イベント
                        //
                        //===========================================================================================
                        stmState.Completed,
                        new Dictionary<Enum, StmFunc>{
                            {stmEvent.Start, 	this.stm_NOP},
                            {stmEvent.Rcv_RefSystem,    this.stm_NOP},
                        }
                    }
				};

                return stmTable;
            }

            /// <summary>
            /// Startイベント
            /// </summary>
            private void stm_EvStart(Object userData)
            {
                // The reply is tagged Rcv_RefSystem, which is accepted only while the state is
                // Monitor_RefSystem.
                OnSendNextXml(
                    this,
                    new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_RefSystemList(), stmEvent.Rcv_RefSystem)
                    );
                ChangeState(stmState.Monitor_RefSystem);
            }

            /// <summary>
            /// Rcv_RefSystemイベント
            /// </summary>
            private void stm_EvRcvRefSystem(Object userData)
            {
                //---------------------------------------------------
                // 参照システム一覧のXMLを読み込む
                //---------------------------------------------------
                IEnumerable<int> errAddr;
                // Parsing fills the CC's reference system data and returns that CC's error
                // addresses in the same call.
                m_cc.LoadXml_RefSystemList((string)userData, out errAddr);
                ErrorAddress = errAddr;

                ChangeState(stmState.Completed);
                // The state is set to Completed before OnCompleted is raised, and the args are
                // null.
                OnCompleted(this, null);
            }
        }
    }
}
