/*
 * Reads a controller's configuration over XML while the other end is in monitoring mode, loading
 * each reply into the CC model. The outer function makes one MonitorForParentXmlManager per CC
 * through createCommOrder after Start stores the target list. Each manager fills a queue with one
 * request step per item in a fixed order, sends the first, and moves on only when a reply handler
 * has loaded its data. The last queued step switches to Completed and raises OnCompleted. Progress
 * is the share of queued steps already dequeued.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using CcModel;
using ISTool.GUI.Interfaces;
using CcCommunication;

namespace ISToolLibrary.Function
{
    public class Func_MonitorForParent : stmCommFunctionBase, IFunc_OperateSc
    {
        /// <summary>
        /// Per-CC request sequencer: a three-state machine (Idle, Monitoring, Completed) paired
        /// with a queue of send actions, which together make the requests go out strictly one after
        /// another.
        /// </summary>
        class MonitorForParentXmlManager : stmBase, IXmlManager
        {
            private enum stmState
            {
                Idle,
                Monitoring,
                Completed,
            }

            private enum stmEvent
            {
                Start,
                Rcv_EneBlockAreaList,
                Rcv_EneBlockList,
                Rcv_Apportion,
                Rcv_ApportionRefSystemList,
                Rcv_OcApportionDataList,
                Rcv_IcApportionDataList,
                Rcv_PuApportionDataList,
                Rcv_MeterOcConnectionList,
                Rcv_MeterIcConnectionList,
                Rcv_MeterPuConnectionList,
                Rcv_WCoreSeason,
                Rcv_WCoreTimeMasterList,
                Rcv_YCoreDateList,
                Rcv_YCoreTimeMasterList,
                Rcv_AccountDay,
                Rcv_ModelNameList,
            }

            private CC m_cc;
            /// <summary>
            /// Send steps in the order stm_EvStart builds them; a new request is raised only when a
            /// reply handler calls doNextFunction, so the queue is what keeps requests serial.
            /// </summary>
            Queue<Action> m_functions = new Queue<Action>();
            /// <summary>
            /// Total number of queued steps, taken once the queue is full and counting the final
            /// completion step; stays 0 before Start, which keeps Progress at 0.
            /// </summary>
            private int m_functionMax;

            /// <summary>
            /// Counts dequeued steps against the total, truncated by the int cast. With two
            /// model-name requests the total is 15 fixed requests + 2 + 1 completion = 18; right
            /// after Start one step is out, giving 1*100/18 = 5.
            /// </summary>
            public int Progress
            {
                get
                {
                    if (m_functionMax <= 0)
                    {
                        return 0;
                    }
                    return (int)((m_functionMax - m_functions.Count) * 100.0 / m_functionMax);
                }
            }

            public event SendRequestEventHandler OnSendNextXml = delegate { };
            public event CompletedEventHandler OnCompleted = delegate { };



            /// <summary>
            /// Builds the transition table before entering Idle, so that Start finds a handler for
            /// the Start event.
            /// </summary>
            public MonitorForParentXmlManager(CC data)
                : base(data)
            {
                stmTable = createStmTable();
                m_cc = data;

                ChangeState(stmState.Idle);
            }

            public void Start()
            {
                procStm(stmEvent.Start);
            }

            /// <summary>
            /// Runs one queued step; with an empty queue, for example after the completion step has
            /// run, it does nothing.
            /// </summary>
            void doNextFunction()
            {
                if (m_functions.Count > 0)
                {
                    m_functions.Dequeue()();
                }
            }

            /// <summary>
            /// receiveEvent picks the handler in the current state's row of the table; every
            /// handler casts recvData to string.
            /// </summary>
            public void NotifyReceiveData(object recvData, Enum receiveEvent)
            {
                // 相手端で監視状態なので、データを突き合わせ確認しない。
                // 念のため、送信文字列作成部分で文字列チェックを実施する。

                procStm(receiveEvent, recvData);
            }

            /// <summary>
            /// Idle accepts only Start, Monitoring accepts every reply event, and Completed has an
            /// empty row so no event has a handler there.
            /// </summary>
            protected override Dictionary<Enum, Dictionary<Enum, StmFunc>> createStmTable()
            {
                Dictionary<Enum, Dictionary<Enum, StmFunc>> stmTable = new Dictionary<Enum, Dictionary<Enum, StmFunc>>();

                // Idle
                stmTable.Add(stmState.Idle,
                    new Dictionary<Enum, StmFunc>
                    {
                        { stmEvent.Start, stm_EvStart }
                    }
                );

                // Monitoring
                stmTable.Add(stmState.Monitoring,
                    new Dictionary<Enum, StmFunc>
                    {
                        { stmEvent.Rcv_EneBlockAreaList, stm_EvRcvEneBlockAreaList },
                        { stmEvent.Rcv_EneBlockList, stm_EvRcvEneBlockList },
                        { stmEvent.Rcv_Apportion, stm_EvRcvApportion },
                        { stmEvent.Rcv_ApportionRefSystemList, stm_EvRcvApportionRefSystemList },
                        { stmEvent.Rcv_OcApportionDataList, stm_EvRcvOcApportionDataList },
                        { stmEvent.Rcv_IcApportionDataList, stm_EvRcvIcApportionDataList },
                        { stmEvent.Rcv_PuApportionDataList, stm_EvRcvPuApportionDataList },
                        { stmEvent.Rcv_MeterOcConnectionList, stm_EvRcvMeterOcConnectionList },
                        { stmEvent.Rcv_MeterIcConnectionList, stm_EvRcvMeterIcConnectionList },
                        { stmEvent.Rcv_MeterPuConnectionList, stm_EvRcvMeterPuConnectionList },
                        { stmEvent.Rcv_WCoreSeason, stm_EvRcvWCoreSeason },
                        { stmEvent.Rcv_WCoreTimeMasterList, stm_EvRcvWCoreTimeMasterList },
                        { stmEvent.Rcv_YCoreDateList, stm_EvRcvYCoreDateList },
                        { stmEvent.Rcv_YCoreTimeMasterList, stm_EvRcvYCoreTimeMasterList },
                        { stmEvent.Rcv_AccountDay, stm_EvRcvAccountDay },
                        { stmEvent.Rcv_ModelNameList, stm_EvRcvModelNameList },
                    }
                );

                // Completed
                stmTable.Add(stmState.Completed, new Dictionary<Enum, StmFunc>());

                return stmTable;
            }

            /// <summary>
            /// Queues every request plus a closing step, records the total, sends the first request
            /// and then enters Monitoring, where the reply handlers live.
            /// </summary>
            void stm_EvStart(object userData)
            {
                m_functions.Enqueue(() =>
                {
                    OnSendNextXml(this, new SendRequestEventArgs(DataKind.Account, m_cc.CreateGetXml_EneBlockAreaList(), stmEvent.Rcv_EneBlockAreaList));
                });

                m_functions.Enqueue(() =>
                {
                    OnSendNextXml(this, new SendRequestEventArgs(DataKind.Account, m_cc.CreateGetXml_EneBlockList(), stmEvent.Rcv_EneBlockList));
                });

                m_functions.Enqueue(() =>
                {
                    OnSendNextXml(this, new SendRequestEventArgs(DataKind.Account, m_cc.CreateGetXml_Apportion(), stmEvent.Rcv_Apportion));
                });

                // For this controller kind the reference-system list is requested as
                // DataKind.Common instead of DataKind.Account; the reply event is the same in both
                // cases.
                if (m_cc.Kind == CcModel.CcKind.AE200_NotuseMnet)
                {
                    m_functions.Enqueue(() =>
                    {
                        OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_ApportionRefSystemList(), stmEvent.Rcv_ApportionRefSystemList));
                    });
                }
                else
                {
                    m_functions.Enqueue(() =>
                    {
                        OnSendNextXml(this, new SendRequestEventArgs(DataKind.Account, m_cc.CreateGetXml_ApportionRefSystemList(), stmEvent.Rcv_ApportionRefSystemList));
                    });
                }

                m_functions.Enqueue(() =>
                {
                    OnSendNextXml(this, new SendRequestEventArgs(DataKind.Account, m_cc.CreateGetXml_OcApportionDataList(), stmEvent.Rcv_OcApportionDataList));
                });

                m_functions.Enqueue(() =>
                {
                    OnSendNextXml(this, new SendRequestEventArgs(DataKind.Account, m_cc.CreateGetXml_IcApportionDataList(), stmEvent.Rcv_IcApportionDataList));
                });

                m_functions.Enqueue(() =>
                {
                    OnSendNextXml(this, new SendRequestEventArgs(DataKind.Account, m_cc.CreateGetXml_PuApportionDataList(), stmEvent.Rcv_PuApportionDataList));
                });

                m_functions.Enqueue(() =>
                {
                    OnSendNextXml(this, new SendRequestEventArgs(DataKind.Account, m_cc.CreateGetXml_MeterOcConnectionList(), stmEvent.Rcv_MeterOcConnectionList));
                });

                m_functions.Enqueue(() =>
                {
                    OnSendNextXml(this, new SendRequestEventArgs(DataKind.Account, m_cc.CreateGetXml_MeterIcConnectionList(), stmEvent.Rcv_MeterIcConnectionList));
                });

                m_functions.Enqueue(() =>
                {
                    OnSendNextXml(this, new SendRequestEventArgs(DataKind.Account, m_cc.CreateGetXml_MeterPuConnectionList(), stmEvent.Rcv_MeterPuConnectionList));
                });

                m_functions.Enqueue(() =>
                {
                    OnSendNextXml(this, new SendRequestEventArgs(DataKind.Account, m_cc.CreateGetXml_WCoreSeason(), stmEvent.Rcv_WCoreSeason));
                });

                m_functions.Enqueue(() =>
                {
                    OnSendNextXml(this, new SendRequestEventArgs(DataKind.Account, m_cc.CreateGetXml_WCoreTimeMasterList(), stmEvent.Rcv_WCoreTimeMasterList));
                });

                m_functions.Enqueue(() =>
                {
                    OnSendNextXml(this, new SendRequestEventArgs(DataKind.Account, m_cc.CreateGetXml_YCoreDateList(), stmEvent.Rcv_YCoreDateList));
                });

                m_functions.Enqueue(() =>
                {
                    OnSendNextXml(this, new SendRequestEventArgs(DataKind.Account, m_cc.CreateGetXml_YCoreTimeMasterList(), stmEvent.Rcv_YCoreTimeMasterList));
                });

                m_functions.Enqueue(() =>
                {
                    // The account day request is always sent as DataKind.Common.
                    OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_AccountDay(), stmEvent.Rcv_AccountDay));
                });

                // One request per string returned, all sharing the Rcv_ModelNameList event; an
                // empty result adds no steps and the closing step follows directly.
                var modelNameList = m_cc.CreateGetXml_ModelNameList();
                foreach (var modelName in modelNameList)
                {
                    // Gives each queued lambda its own copy of the request string to send.
                    var tmp = modelName;
                    m_functions.Enqueue(() =>
                    {
                        OnSendNextXml(this, new SendRequestEventArgs(DataKind.Account, tmp, stmEvent.Rcv_ModelNameList));
                    });
                }

                // Runs only after the last reply has been handled, because it sits at the back of
                // the queue.
                m_functions.Enqueue(() =>
                {
                    ChangeState(stmState.Completed);
                    OnCompleted(this, null);
                });

                // Taken after all steps are queued and before the first dequeue, so Progress
                // starts just above 0 rather than at 0.
                m_functionMax = m_functions.Count;

                // The first request is raised here; every later one is raised by the handler of
                // the previous reply.
                doNextFunction();
                ChangeState(stmState.Monitoring);
            }

            void stm_EvRcvEneBlockAreaList(object userData)
            {
                // A reply payload that is not a string throws InvalidCastException here; the same
                // holds in every handler below.
                var data = (string)userData;
                m_cc.LoadXml_EneBlockAreaList(data);

                doNextFunction();
            }

            void stm_EvRcvEneBlockList(object userData)
            {
                var data = (string)userData;
                m_cc.LoadXml_EneBlockList(data);

                doNextFunction();
            }

            void stm_EvRcvApportion(object userData)
            {
                var data = (string)userData;
                m_cc.LoadXml_Apportion(data);

                doNextFunction();
            }

            void stm_EvRcvApportionRefSystemList(object userData)
            {
                var data = (string)userData;
                m_cc.LoadXml_ApportionRefSystemList(data, true);

                doNextFunction();
            }

            void stm_EvRcvOcApportionDataList(object userData)
            {
                var data = (string)userData;
                m_cc.LoadXml_OcApportionDataList(data);

                doNextFunction();
            }

            void stm_EvRcvIcApportionDataList(object userData)
            {
                var data = (string)userData;
                m_cc.LoadXml_IcApportionDataList(data);

                doNextFunction();
            }

            void stm_EvRcvPuApportionDataList(object userData)
            {
                var data = (string)userData;
                m_cc.LoadXml_PuApportionDataList(data);

                doNextFunction();
            }

            void stm_EvRcvMeterOcConnectionList(object userData)
            {
                var data = (string)userData;
                m_cc.LoadXml_MeterOcConnectionList(data);

                doNextFunction();
            }

            void stm_EvRcvMeterIcConnectionList(object userData)
            {
                var data = (string)userData;
                m_cc.LoadXml_MeterIcConnectionList(data);

                doNextFunction();
            }

            void stm_EvRcvMeterPuConnectionList(object userData)
            {
                var data = (string)userData;
                m_cc.LoadXml_MeterPuConnectionList(data);

                doNextFunction();
            }

            void stm_EvRcvWCoreSeason(object userData)
            {
                var data = (string)userData;
                m_cc.LoadXml_WCoreSeason(data);

                doNextFunction();
            }

            void stm_EvRcvWCoreTimeMasterList(object userData)
            {
                var data = (string)userData;
                m_cc.LoadXml_WCoreTimeMasterList(data);

                doNextFunction();
            }

            void stm_EvRcvYCoreDateList(object userData)
            {
                var data = (string)userData;
                m_cc.LoadXml_YCoreDateList(data);

                doNextFunction();
            }

            void stm_EvRcvYCoreTimeMasterList(object userData)
            {
                var data = (string)userData;
                m_cc.LoadXml_YCoreTimeMasterList(data);

                doNextFunction();
            }

            void stm_EvRcvAccountDay(object userData)
            {
                var data = (string)userData;

                // The account-day reply is loaded through LoadXml_Account.
                m_cc.LoadXml_Account(data);

                doNextFunction();
            }

            void stm_EvRcvModelNameList(object userData)
            {
                var data = (string)userData;
                // Called once per model-name reply; each one loads its data and releases the next
                // queued step, which after the last one is the completion step.
                m_cc.LoadXml_ModelNameList(data);

                doNextFunction();
            }
        }

        /// <summary>
        /// The outer function keeps its own state table, separate from the per-CC managers, and
        /// starts in Idle.
        /// </summary>
        public Func_MonitorForParent()
        {
            stmTable = createStmTable();

            ChangeState(stmState.Idle);
        }

        /// <summary>
        /// m_targetCcs has to be set before the Start event is processed, since the function works
        /// on that list.
        /// </summary>
        void IFunc_OperateSc.Start(IEnumerable<CcModel.CC> ccs)
        {
            m_targetCcs = ccs;

            procStm(stmEvent.Start);
        }

        /// <summary>
        /// Factory for the per-CC sequencer; each CC gets a new manager with its own queue and
        /// state.
        /// </summary>
        protected override IXmlManager createCommOrder(CC cc)
        {
            return new MonitorForParentXmlManager(cc);
        }
    }
}
