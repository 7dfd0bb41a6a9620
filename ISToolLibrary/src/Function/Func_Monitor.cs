/*
 * Reads a controller's data in one fixed sequence of XML requests and replies. Func_Monitor's
 * IFunc_OperateSc.Start stores the target controllers and fires its Start event, and
 * createCommOrder gives each CC its own MonitorXmlManager. That manager's Start event queues one
 * action per request, plus a final completion action. It then runs the first action, which raises
 * OnSendNextXml with the request XML and the receive event the reply must come back under. Each
 * reply passed to NotifyReceiveData is loaded into the CC and triggers the next queued action, so
 * only one request is in flight at a time until OnCompleted is raised.
 */
using CcModel;
using ISTool.GUI.Interfaces;
using System;
using System.Collections.Generic;

namespace ISToolLibrary.Function
{
    /// <summary>
    /// 監視の機能
    /// </summary>
    public class Func_Monitor : stmCommFunctionBase, IFunc_OperateSc
    {
        /// <summary>
        /// コンストラクタ
        /// </summary>
        public Func_Monitor()
        {
            // Func_Monitor has no createStmTable override of its own, so this table comes from its
            // base class. The nested MonitorXmlManager builds a separate table of its own.
            this.stmTable = createStmTable();
            ChangeState(stmState.Idle);

        }
        /// <summary>
        /// 監視開始
        /// </summary>
        /// <param name="ccs"></param>
        void IFunc_OperateSc.Start(IEnumerable<CC> ccs)
        {
            // The sequence is stored as given, not copied into a list, and it is assigned before
            // the Start event is processed so that the Start handling sees these controllers.
            m_targetCcs = ccs;
            procStm(stmEvent.Start);
        }

        /// <summary>
        /// xml電文管理クラスを生成
        /// </summary>
        /// <param name="cc"></param>
        /// <returns></returns>
        protected override IXmlManager createCommOrder(CC cc)
        {
            // This is called with one CC at a time, and each call returns a new manager. Every
            // controller therefore gets its own request queue, progress count and state.
            return new MonitorXmlManager(cc);
        }


        /// <summary>
        /// Runs the monitoring request sequence for one CC. Start and NotifyReceiveData both feed
        /// events into this class's own table, so outside code never calls the handlers directly.
        /// </summary>
        private class MonitorXmlManager : stmBase, IXmlManager
        {
            /// <summary>
            /// The Idle state accepts only Start, Monitoring accepts only the receive events, and
            /// Completed has no handlers at all. These nested names, not the ones Func_Monitor
            /// uses, are what this class's table and ChangeState calls refer to.
            /// </summary>
            private enum stmState
            {
                Idle = 0,
                Monitoring = 1,
                Completed = 2
            }
            /// <summary>
            /// Each receive event is passed out with its request in SendRequestEventArgs and must
            /// come back as receiveEvent in NotifyReceiveData. The table is keyed by boxed Enum,
            /// and boxed enums compare by type as well as value, so only values of this private
            /// type can match a handler. An outer event with the same number does not match.
            /// </summary>
            private enum stmEvent
            {
                Start = 0,
                Rcv_System = 1,
                Rcv_GuiData = 2,
                Rcv_SeasonType = 3,
                Rcv_McList = 4,
                Rcv_MnetGroupList = 5,
                Rcv_DdcInfoList = 6,
                Rcv_ViewInfoList = 7,
                Rcv_MnetList = 8,
                Rcv_InterlockList = 9,
                Rcv_AreaGroupList = 10,
                Rcv_AreaList = 11,
                Rcv_OcNameList = 12,
                Rcv_IoNameList = 13,
                Rcv_MeasureMCt = 14,
                Rcv_MeasureMCp = 15,
                Rcv_MeasureOC = 16,
                Rcv_McNameList = 17,
                Rcv_MeasureSelf = 18,
                Rcv_InterlockControl = 19,
                Rcv_InterlockIndexList = 20,
                Rcv_InterlockInputList = 21,
                Rcv_InterlockOutputList = 22,
                Rcv_SensibleControlList = 23,
                Rcv_SensibleControl = 24,
                Rcv_SensibleTempInceptList = 25,
                Rcv_SensibleTempExceptList = 26,
                Rcv_SensibleHumidInceptList = 27,
                Rcv_SensibleHumidExceptList = 28,
                Rcv_SensibleHumidRcList = 29,
                Rcv_AutoChangeover = 30,
                Rcv_EnergyManagement = 31,
                Rcv_UnitSourceList = 32,
                Rcv_MailRouteList = 33,
                Rcv_MailTitleList = 34,
                Rcv_MailRouter = 35,
                Rcv_AlarmRouteList = 36,
                Rcv_AlarmCodeList = 37,
                Rcv_PLCList = 38
            }

            /// <summary>
            /// Holds the same CC that is given to the base constructor. All request builders and
            /// LoadXml calls go through it.
            /// </summary>
            private CC m_cc;

            /// <summary>
            /// Pending steps in send order. Each step raises one request, except the last, which
            /// completes the run. The queue is filled once by stm_EvStart and drained one step per
            /// received reply.
            /// </summary>
            private Queue<Action> m_functions = new Queue<Action>();
            /// <summary>
            /// Holds the queue length right after filling, including the completion step. It stays
            /// 0 until Start is handled, and Progress depends on that.
            /// </summary>
            private int m_functionMax = 0;

            /// <summary>
            /// Both events start with an empty delegate so they can be raised with no subscriber
            /// attached and never throw on a null handler.
            /// </summary>
            public event SendRequestEventHandler OnSendNextXml = delegate { };
            public event CompletedEventHandler OnCompleted = delegate { };
            /// <summary>
            /// Gives the share of queued steps already dequeued, as a whole percent rounded down.
            /// For example, with m_functionMax 47 and 30 steps left, (47 − 30) × 100.0 / 47 ≈
            /// 36.17, which becomes 36.
            /// </summary>
            public int Progress
            {
                get
                {
                    // Before Start has filled the queue, the maximum is 0, so this returns 0
                    // instead of dividing by zero.
                    if (m_functionMax <= 0)
                    {
                        return 0;
                    }
                    // The completion step is counted too, so the value reaches 100 only when that
                    // final step is dequeued. After the last reply the count is 0 and the result
                    // is 100.
                    return (int)((m_functionMax - m_functions.Count) * 100.0 / m_functionMax);
                }
            }

            /// <summary>
            /// The CC goes both to the base and to m_cc. The table is then built and the state set
            /// to Idle, so a later Start finds the Idle entry for stmEvent.Start.
            /// </summary>
            public MonitorXmlManager(CC data) :
                base(data)
            {
                m_cc = data;
                stmTable = createStmTable();
                ChangeState(stmState.Idle);
            }
            /// <summary>
            /// Begins the sequence. Start is registered only under Idle, so once the state has
            /// moved to Monitoring it has no handler.
            /// </summary>
            public void Start()
            {
                procStm(stmEvent.Start);
            }
            /// <summary>
            /// The data must be the reply XML as a string, because every receive handler casts it
            /// to string. The event must be the one handed out with the matching request, since the
            /// next request is sent only after that handler runs.
            /// </summary>
            public void NotifyReceiveData(object recvData, Enum receiveEvent)
            {
                procStm(receiveEvent, recvData);
            }

            /// <summary>
            /// Overrides the base's table builder for this manager only. Each state maps to the
            /// events it accepts and their handlers, and an event that is not listed for the
            /// current state has no entry here.
            /// </summary>
            protected override Dictionary<Enum, Dictionary<Enum, StmFunc>> createStmTable()
            {
                // Under Monitoring, every receive event maps to a handler that loads the reply
                // into m_cc and advances the queue. The enum order here is not the send order;
                // stm_EvStart sets that order.
                Dictionary<Enum, Dictionary<Enum, StmFunc>> stmType2EventFunctions = new Dictionary<Enum, Dictionary<Enum, StmFunc>>
                {
                    // アイドル状態
                    {
                        stmState.Idle, new Dictionary<Enum, StmFunc>()
                        {
                            { stmEvent.Start, stm_EvStart },
                        }
                    },
                    // 監視状態
                    {
                        stmState.Monitoring, new Dictionary<Enum, StmFunc>()
                        {
                            { stmEvent.Rcv_System, stm_EvRcvSystem },
                            { stmEvent.Rcv_GuiData, stm_EvRcvGuiData },
                            { stmEvent.Rcv_SeasonType, stm_EvRcvSeasonType },
                            { stmEvent.Rcv_McList, stm_EvRcvMcList },
                            { stmEvent.Rcv_MnetGroupList, stm_EvRcvMnetGroupList },
                            { stmEvent.Rcv_DdcInfoList, stm_EvRcvDdcInfoList },
                            { stmEvent.Rcv_ViewInfoList, stm_EvRcvViewInfoList },
                            { stmEvent.Rcv_MnetList, stm_EvRcvMnetList },
                            { stmEvent.Rcv_InterlockList, stm_EvRcvInterlockList },
                            { stmEvent.Rcv_AreaGroupList, stm_EvRcvAreaGroupList },
                            { stmEvent.Rcv_AreaList, stm_EvRcvAreaList },
                            { stmEvent.Rcv_OcNameList, stm_EvRcvOcNameList },
                            { stmEvent.Rcv_IoNameList, stm_EvRcvIoNameList },
                            { stmEvent.Rcv_MeasureMCt, stm_EvRcvMeasureMCt },
                            { stmEvent.Rcv_MeasureMCp, stm_EvRcvMeasureMCp },
                            { stmEvent.Rcv_MeasureOC, stm_EvRcvMeasureOC },
                            { stmEvent.Rcv_McNameList, stm_EvRcvMcNameList },
                            { stmEvent.Rcv_MeasureSelf, stm_EvRcvMeasureSelf },
                            { stmEvent.Rcv_InterlockControl, stm_EvRcvInterlockControl },
                            { stmEvent.Rcv_InterlockIndexList, stm_EvRcvInterlockIndexList },
                            { stmEvent.Rcv_InterlockInputList, stm_EvRcvInterlockInputList },
                            { stmEvent.Rcv_InterlockOutputList, stm_EvRcvInterlockOutputList },
                            { stmEvent.Rcv_SensibleControlList, stm_EvRcvSensibleControlList },
                            { stmEvent.Rcv_SensibleControl, stm_EvRcvSensibleControl },
                            { stmEvent.Rcv_SensibleTempInceptList, stm_EvRcvSensibleTempInceptList },
                            { stmEvent.Rcv_SensibleTempExceptList, stm_EvRcvSensibleTempExceptList },
                            { stmEvent.Rcv_SensibleHumidInceptList, stm_EvRcvSensibleHumidInceptList },
                            { stmEvent.Rcv_SensibleHumidExceptList, stm_EvRcvSensibleHumidExceptList },
                            { stmEvent.Rcv_SensibleHumidRcList, stm_EvRcvSensibleHumidRcList },
                            { stmEvent.Rcv_AutoChangeover, stm_EvRcvAutoChangeover },
                            { stmEvent.Rcv_EnergyManagement, stm_EvRcvEnergyManagement },
                            { stmEvent.Rcv_UnitSourceList, stm_EvRcvUnitSourceList },
                            { stmEvent.Rcv_MailRouteList, stm_EvRcvMailRouteList },
                            { stmEvent.Rcv_MailTitleList, stm_EvRcvMailTitleList },
                            { stmEvent.Rcv_MailRouter, stm_EvRcvMailRouter },
                            { stmEvent.Rcv_AlarmRouteList, stm_EvRcvAlarmRouteList },
                            { stmEvent.Rcv_AlarmCodeList, stm_EvRcvAlarmCodeList },
                            { stmEvent.Rcv_PLCList, stm_EvRcvPLCList }
                        }
                    },
                    // 完了状態
                    {
                        stmState.Completed, new Dictionary<Enum, StmFunc>()
                        {
                        }
                    }

                };
                return stmType2EventFunctions;
            }


            /// <summary>
            /// Fills the queue and starts it. The steps are: 8 common lists; 5 name and area lists;
            /// 3 measurements; the MC name list; the self measurement; 2 interlock items;
            /// DIVIDENUM_MAX_InterlockInOutList input and output requests; 4 single sensible
            /// requests with 3 × LISTNUM_MAX_SensibleList indexed ones; 9 further requests; and the
            /// completion step. That makes 34 + 2D + 3L. For example, D = 2 and L = 3 would give 34
            /// + 4 + 9 = 47.
            /// </summary>
            private void stm_EvStart(object userData)
            {
                // 実行する関数をキューに貯める
                // 取得系
                m_functions.Enqueue( () =>
                {
                    // The request XML is built inside the lambda, so CreateGetXml_System runs when
                    // this step is dequeued, not when it is queued. Every later request is
                    // therefore built after all earlier replies have been loaded into m_cc.
                    OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_System(), stmEvent.Rcv_System));
                } );
                m_functions.Enqueue( () =>
                {
                    OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_GuiData(), stmEvent.Rcv_GuiData));
                } );
                m_functions.Enqueue( () =>
                {
                    OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_SeasonType(), stmEvent.Rcv_SeasonType));
                } );
                m_functions.Enqueue( () =>
                {
                    OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_McList(), stmEvent.Rcv_McList));
                } );
                m_functions.Enqueue( () =>
                {
                    OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_MnetGroupList(), stmEvent.Rcv_MnetGroupList));
                } );
                m_functions.Enqueue( () =>
                {
                    OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_DdcInfoList(), stmEvent.Rcv_DdcInfoList));
                } );
                m_functions.Enqueue( () =>
                {
                    OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_ViewInfoList(), stmEvent.Rcv_ViewInfoList));
                } );
                m_functions.Enqueue( () =>
                {
                    OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_MnetList(), stmEvent.Rcv_MnetList));
                } );
                {
                    // インターロック一覧
                    m_functions.Enqueue( () =>
                    {
                        OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_InterlockList(), stmEvent.Rcv_InterlockList));
                    } );
                    // エリアグループ一覧
                    m_functions.Enqueue( () =>
                    {
                        OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_AreaGroupList(), stmEvent.Rcv_AreaGroupList));
                    } );
                    // エリア一覧
                    m_functions.Enqueue(() =>
                    {
                        OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_AreaList(), stmEvent.Rcv_AreaList));
                    });
                    // OC名一覧
                    m_functions.Enqueue(() =>
                    {
                        OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_OcNameList(), stmEvent.Rcv_OcNameList));
                    });
                    // IO名一覧
                    m_functions.Enqueue(() =>
                    {
                        OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_IoNameList(), stmEvent.Rcv_IoNameList));
                    });

                    // 計測(MC集中)
                    m_functions.Enqueue(() =>
                    {
                        OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_MeasureMCt(), stmEvent.Rcv_MeasureMCt));
                    });
                    m_functions.Enqueue(() =>
                    {
                        OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_MeasureMCp(), stmEvent.Rcv_MeasureMCp));
                    });
                    m_functions.Enqueue(() =>
                    {
                        OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_MeasureOC(), stmEvent.Rcv_MeasureOC));
                    });
                    // MC名一覧
                    m_functions.Enqueue(() =>
                    {
                        OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_McNameList(), stmEvent.Rcv_McNameList));
                    });
                    // 計測(CC-NET単体)
                    m_functions.Enqueue(() =>
                    {
                        OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_MeasureSelf(), stmEvent.Rcv_MeasureSelf));
                    });
                    // インターロック
                    m_functions.Enqueue(() =>
                    {
                        OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_InterlockControl(), stmEvent.Rcv_InterlockControl));
                    });
                    m_functions.Enqueue(() =>
                    {
                        OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_InterlockIndexList(), stmEvent.Rcv_InterlockIndexList));
                    });
                    // Queues one input list request per division index from 0 to
                    // DIVIDENUM_MAX_InterlockInOutList − 1. If that maximum is 0 or less, no
                    // request is queued. All of these replies come back under the same
                    // Rcv_InterlockInputList event.
                    for (int divNo = 0; divNo < m_cc.DIVIDENUM_MAX_InterlockInOutList; divNo++)
                    {
                        // A for loop has one variable shared by all its iterations. Without this
                        // copy, every lambda would read divNo after the loop ended and request the
                        // same index.
                        int tmpDivNo = divNo;
                        m_functions.Enqueue(() =>
                        {
                            OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_InterlockInputList(tmpDivNo), stmEvent.Rcv_InterlockInputList));
                        });
                    }
                    // A second pass over the same division range sends every output list request
                    // only after all input list requests have been sent.
                    for (int divNo = 0; divNo < m_cc.DIVIDENUM_MAX_InterlockInOutList; divNo++)
                    {
                        int tmpDivNo = divNo;
                        m_functions.Enqueue(() =>
                        {
                            OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_InterlockOutputList(tmpDivNo), stmEvent.Rcv_InterlockOutputList));
                        });
                    }
                }
                // センシブル制御
                m_functions.Enqueue(() =>
                {
                    OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_SensibleControlList(), stmEvent.Rcv_SensibleControlList));
                });
                // Sends one temperature incept request per list index, each with its own copied
                // index, before the single temperature except request that follows.
                for (int listNo = 0; listNo < m_cc.LISTNUM_MAX_SensibleList; listNo++)
                {
                    int tmpListNo = listNo;
                    m_functions.Enqueue(() =>
                    {
                        OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_SensibleTempInceptList(tmpListNo), stmEvent.Rcv_SensibleTempInceptList));
                    });
                }
                m_functions.Enqueue(() =>
                {
                    OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_SensibleTempExceptList(), stmEvent.Rcv_SensibleTempExceptList));
                });
                // Repeats the same indexed pattern for the humidity incept lists, followed by the
                // single humidity except request.
                for (int listNo = 0; listNo < m_cc.LISTNUM_MAX_SensibleList; listNo++)
                {
                    int tmpListNo = listNo;
                    m_functions.Enqueue(() =>
                    {
                        OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_SensibleHumidInceptList(tmpListNo), stmEvent.Rcv_SensibleHumidInceptList));
                    });
                }
                m_functions.Enqueue(() =>
                {
                    OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_SensibleHumidExceptList(), stmEvent.Rcv_SensibleHumidExceptList));
                });
                // Sends the humidity Rc lists by index. The single SensibleControl request is
                // queued only after all of them.
                for (int listNo = 0; listNo < m_cc.LISTNUM_MAX_SensibleList; listNo++)
                {
                    int tmpListNo = listNo;
                    m_functions.Enqueue(() =>
                    {
                        OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_SensibleHumidRcList(tmpListNo), stmEvent.Rcv_SensibleHumidRcList));
                    });
                }
                // SensibleControl is requested last in the sensible group, after every list has
                // been loaded into m_cc.
                m_functions.Enqueue(() =>
                {
                    OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_SensibleControl(), stmEvent.Rcv_SensibleControl));
                });
                // 自動切替
                m_functions.Enqueue(() =>
                {
                    // The reply to this changeover request comes back as Rcv_AutoChangeover and is
                    // loaded by stm_EvRcvAutoChangeover.
                    OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_ChangeoverList(), stmEvent.Rcv_AutoChangeover));
                });
                // エネ機能
                m_functions.Enqueue(() =>
                {
                    OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_EnergyManagement(), stmEvent.Rcv_EnergyManagement));
                });
                // 変更点管理
                m_functions.Enqueue(() =>
                {
                    OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_UnitSourceList(), stmEvent.Rcv_UnitSourceList));
                });
                // 警報メール
                m_functions.Enqueue(() =>
                {
                    OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_MailRouteList(), stmEvent.Rcv_MailRouteList));
                });
                {
                    m_functions.Enqueue(() =>
                    {
                        OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_MailTitleList(), stmEvent.Rcv_MailTitleList));
                    });
                    m_functions.Enqueue(() =>
                    {
                        OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_MailRouter(), stmEvent.Rcv_MailRouter));
                    });
                }
                // 警報出力
                m_functions.Enqueue(() =>
                {
                    OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_AlarmRouteList(), stmEvent.Rcv_AlarmRouteList));
                });

                m_functions.Enqueue(() =>
                {
                    OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_AlarmCodeList(), stmEvent.Rcv_AlarmCodeList));
                });
                // PLC
                {
                    m_functions.Enqueue(() =>
                    {
                        OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_PLCList(), stmEvent.Rcv_PLCList));
                    });
                }
                // The completion step goes last so that it runs only after the final request's
                // reply has been handled. Because it is counted in m_functionMax, Progress reads
                // 100 when it runs.
                m_functions.Enqueue(() =>
                {
                    // The state changes before OnCompleted is raised, so subscribers see the
                    // Completed state, which has no handlers. OnCompleted is raised with null
                    // arguments.
                    ChangeState(stmState.Completed);
                    OnCompleted(this, null);
                });

                // Captured after every step has been queued, including the completion step, so
                // that Progress is measured against the full run.
                m_functionMax = m_functions.Count;

                // Dequeues and runs the first step, which raises the System request. Every later
                // step is started by a receive handler, not from here.
                doNextFunction();
                // Receive handlers are registered only under Monitoring, and the state is set here
                // after the first request has been raised.
                ChangeState(stmState.Monitoring);
            }

            /// <summary>
            /// Runs the oldest queued step. Each call starts at most one request.
            /// </summary>
            private void doNextFunction()
            {
                // On an empty queue it does nothing, so a call after the completion step has run
                // has no effect.
                if (m_functions.Count > 0)
                {
                    // The step is removed before it is invoked. If the step leads straight to
                    // another doNextFunction call, that call finds this step already gone.
                    m_functions.Dequeue()();
                }
            }

            #region EvReceive
            /// <summary>
            /// Every receive handler follows this pattern: cast the reply to string, load it into
            /// m_cc, then dequeue the next step. The next request is therefore raised only after
            /// this reply's load returns.
            /// </summary>
            private void stm_EvRcvSystem(object userData)
            {
                // The cast throws if the data is not a string. If the load throws, doNextFunction
                // is not reached and no further request is sent.
                m_cc.LoadXml_SystemData((string)userData);
                doNextFunction();
            }
            private void stm_EvRcvGuiData(object userData)
            {
                m_cc.LoadXml_GuiData((string)userData);
                doNextFunction();
            }
            private void stm_EvRcvSeasonType(object userData)
            {
                // The reply to the SeasonType request is loaded through LoadXml_ScheduleControl.
                m_cc.LoadXml_ScheduleControl((string)userData);

                doNextFunction();
            }
            private void stm_EvRcvMcList(object userData)
            {
                m_cc.LoadXml_McList((string)userData);

                doNextFunction();
            }
            private void stm_EvRcvMnetGroupList(object userData)
            {
                m_cc.LoadXml_MnetGroupList((string)userData);

                doNextFunction();
            }
            private void stm_EvRcvDdcInfoList(object userData)
            {
                m_cc.LoadXml_DdcInfoList((string)userData);

                doNextFunction();
            }
            private void stm_EvRcvViewInfoList(object userData)
            {
                m_cc.LoadXml_ViewInfoList((string)userData);

                doNextFunction();
            }
            private void stm_EvRcvMnetList(object userData)
            {
                m_cc.LoadXml_MnetList((string)userData);

                doNextFunction();
            }
            private void stm_EvRcvInterlockList(object userData)
            {
                // Loads the interlock list. The area, name and measurement requests queued after
                // it are built only once this load has run.
                m_cc.LoadXml_InterlockList((string)userData);

                doNextFunction();
            }
            private void stm_EvRcvAreaGroupList(object userData)
            {
                m_cc.LoadXml_AreaGroupList((string)userData);

                doNextFunction();
            }
            private void stm_EvRcvAreaList(object userData)
            {
                m_cc.LoadXml_AreaList((string)userData);

                doNextFunction();
            }
            private void stm_EvRcvOcNameList(object userData)
            {
                m_cc.LoadXml_OcNameList((string)userData);

                doNextFunction();
            }
            private void stm_EvRcvIoNameList(object userData)
            {
                m_cc.LoadXml_IoNameList((string)userData);

                doNextFunction();
            }
            private void stm_EvRcvMeasureMCt(object userData)
            {
                m_cc.LoadXml_MeasureMCt((string)userData);

                doNextFunction();
            }
            private void stm_EvRcvMeasureMCp(object userData)
            {
                m_cc.LoadXml_MeasureMCp((string)userData);

                doNextFunction();
            }
            private void stm_EvRcvMeasureOC(object userData)
            {
                m_cc.LoadXml_MeasureOC((string)userData);

                doNextFunction();
            }
            private void stm_EvRcvMcNameList(object userData)
            {
                m_cc.LoadXml_McNameList((string)userData);

                doNextFunction();
            }
            private void stm_EvRcvMeasureSelf(object userData)
            {
                m_cc.LoadXml_MeasureSelf((string)userData);

                doNextFunction();
            }
            private void stm_EvRcvInterlockControl(object userData)
            {
                m_cc.LoadXml_InterlockControl((string)userData);

                doNextFunction();
            }
            private void stm_EvRcvInterlockIndexList(object userData)
            {
                m_cc.LoadXml_InterlockIndexList((string)userData);

                doNextFunction();
            }
            /// <summary>
            /// Runs once per divided input list request. Each part is loaded in the order the
            /// divisions were sent, from index 0 upward.
            /// </summary>
            private void stm_EvRcvInterlockInputList(object userData)
            {
                m_cc.LoadXml_InterlockInputList((string)userData);

                doNextFunction();
            }
            /// <summary>
            /// Runs once per divided output list request and starts only after all input parts are
            /// loaded, because every input request was queued before the first output request.
            /// </summary>
            private void stm_EvRcvInterlockOutputList(object userData)
            {
                m_cc.LoadXml_InterlockOutputList((string)userData);

                doNextFunction();
            }

            private void stm_EvRcvSensibleControlList(object userData)
            {
                m_cc.LoadXml_SensibleControlList((string)userData);

                doNextFunction();
            }
            private void stm_EvRcvSensibleControl(object userData)
            {
                m_cc.LoadXml_SensibleControl((string)userData);

                doNextFunction();
            }
            private void stm_EvRcvSensibleTempInceptList(object userData)
            {
                // Runs once per indexed temperature incept request. The same handler takes every
                // list index, since they all share one receive event.
                m_cc.LoadXml_SensibleTempInceptList((string)userData);

                doNextFunction();
            }
            private void stm_EvRcvSensibleTempExceptList(object userData)
            {
                m_cc.LoadXml_SensibleTempExceptList((string)userData);

                doNextFunction();
            }
            private void stm_EvRcvSensibleHumidInceptList(object userData)
            {
                // Runs once per indexed humidity incept request, in index order.
                m_cc.LoadXml_SensibleHumidInceptList((string)userData);

                doNextFunction();
            }
            private void stm_EvRcvSensibleHumidExceptList(object userData)
            {
                m_cc.LoadXml_SensibleHumidExceptList((string)userData);

                doNextFunction();
            }
            private void stm_EvRcvSensibleHumidRcList(object userData)
            {
                // Runs once per indexed humidity Rc request. The last one leads into the
                // SensibleControl request.
                m_cc.LoadXml_SensibleHumidRcList((string)userData);

                doNextFunction();
            }

            private void stm_EvRcvAutoChangeover(object userData)
            {
                // Unlike the other handlers, this one passes a second argument, true, to
                // LoadXml_ChangeoverList.
                m_cc.LoadXml_ChangeoverList((string)userData, true);

                doNextFunction();
            }
            private void stm_EvRcvEnergyManagement(object userData)
            {
                m_cc.LoadXml_EnergyManagement((string)userData);

                doNextFunction();
            }
            private void stm_EvRcvUnitSourceList(object userData)
            {
                m_cc.LoadXml_UnitSourceList((string)userData);

                doNextFunction();
            }

            private void stm_EvRcvMailRouteList(object userData)
            {
                // Loads the mail route list. The mail title and mail router requests are queued
                // right after it.
                m_cc.LoadXml_MailRouteList((string)userData);

                doNextFunction();
            }
            private void stm_EvRcvMailTitleList(object userData)
            {
                m_cc.LoadXml_MailTitleList((string)userData);

                doNextFunction();
            }
            private void stm_EvRcvMailRouter(object userData)
            {
                m_cc.LoadXml_MailRouter((string)userData);

                doNextFunction();
            }

            private void stm_EvRcvAlarmRouteList(object userData)
            {
                // Loads the alarm route list before the alarm code list is requested.
                m_cc.LoadXml_AlarmRouteList((string)userData);

                doNextFunction();
            }
            private void stm_EvRcvAlarmCodeList(object userData)
            {
                m_cc.LoadXml_AlarmCodeList((string)userData);

                doNextFunction();
            }

            private void stm_EvRcvPLCList(object userData)
            {
                // PLC is the last request, so the doNextFunction call below dequeues the
                // completion step. That step switches to Completed and raises OnCompleted.
                m_cc.LoadXml_PLCList((string)userData);

                doNextFunction();
            }
            #endregion
        }
    }
}
