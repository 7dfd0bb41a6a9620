/*
 * Sends a CC's settings as a fixed sequence of XML requests, one request at a time, each sent only
 * after the reply to the one before. Func_Transmit is the outer function: Start stores the target
 * CCs and fires its Start event, and createCommOrder gives each CC its own TransmitXmlManager. A
 * manager's Start fills a queue of actions and raises OnSendNextXml for the first one. After that,
 * each reply passed to NotifyReceiveData is routed by its event tag through the state table, and
 * the handler runs the next action. Partway through, the queue pauses while two timers poll MNET
 * status until it stays normal long enough or the wait times out. The run ends by raising
 * OnCompleted, either directly or after the reply to a system reset request.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using ISToolLibrary.Properties;
using CcModel;
using LogManager;
using System.Diagnostics;
using System.Threading;
using ISTool.GUI.Interfaces;

namespace ISToolLibrary.Function
{
    /// <summary>
    /// 転送(スクリプト実行・登録)機能
    /// </summary>
    public class Func_Transmit : stmCommFunctionBase, IFunc_OperateSc
    {
        #region // パブリック

            /// <summary>
            /// 転送(スクリプト実行・登録)機能
            /// </summary>
            public Func_Transmit()
            {
                // stmTable maps each state and event to a handler, so it is filled before
                // ChangeState and before any event can be looked up.
                stmTable = createStmTable();

                ChangeState(stmState.Idle);
            }

            /// <summary>
            /// 開始
            /// </summary>
            /// <param name="ccs">対象CCリスト</param>
            void IFunc_OperateSc.Start(IEnumerable<CC> ccs)
            {
                // procStm(Start) carries no argument, so the target list reaches the Start
                // handling only through this field and must be stored first.
                m_targetCcs = ccs;
                procStm(stmEvent.Start);
            }

        #endregion

        #region // プライベート

            /// <summary>
            /// Gives each CC a new TransmitXmlManager, so its queue, reset flag, timers and fields
            /// belong to that CC alone.
            /// </summary>
            protected override IXmlManager createCommOrder(CC cc) { return new TransmitXmlManager(cc); }

            /// <summary>
            /// XMLマネージャクラス
            /// </summary>
            private class TransmitXmlManager : stmBase, IXmlManager
            {
                #region // パブリック

                    /// <summary>
                    /// Both events start with an empty handler, so raising them never meets a null
                    /// delegate, even when nothing has subscribed.
                    /// </summary>
                    public event SendRequestEventHandler OnSendNextXml = (c,e) => { };
                    public event CompletedEventHandler OnCompleted = (c, e) => { };
                    /// <summary>
                    /// Gives the percentage of queued actions already dequeued, not the percentage
                    /// of replies received.
                    /// </summary>
                    public int Progress
                    {
                        get
                        {
                            // m_functionMax stays 0 until stm_EvStart has filled the queue, and
                            // this guard returns 0 instead of dividing by zero.
                            if(m_functionMax <= 0) { return 0; }
                            // Example: 80 actions queued with 20 still waiting gives (80 - 20) *
                            // 100.0 / 80 = 75. The first action is dequeued inside stm_EvStart, so
                            // the value is already above 0 once sending starts. The cast
                            // truncates, so 79 of 80 dequeued gives 98.
                            return (int)((m_functionMax - m_functions.Count) * 100.0 / m_functionMax);
                        }
                    }

                    /// <summary>
                    /// Keeps the CC that every request is built from. Building the table and
                    /// entering Idle here lets Start be handled right after construction.
                    /// </summary>
                    public TransmitXmlManager(CC data) : base(data)
                    {
                        m_cc = data;

                        stmTable = createStmTable();

                        ChangeState(stmState.Idle);
                    }
                    /// <summary>
                    /// The table maps Start only in Idle, so only the first call fills the queue
                    /// and begins sending.
                    /// </summary>
                    public void Start() { procStm(stmEvent.Start); }

                    /// <summary>
                    /// Entry point for every reply. receiveEvent selects the handler in the current
                    /// state's table, and recvData reaches that handler as userData, which the
                    /// handlers cast to string.
                    /// </summary>
                    public void NotifyReceiveData(object recvData, Enum receiveEvent) { procStm(receiveEvent, recvData); }

                #endregion

                #region // プライベート

                    /// <summary>
                    /// Decides whether the final step sends a system reset. It is assigned by the
                    /// first check reply and then ORed with the floor list check, so either check
                    /// alone is enough to cause a reset.
                    /// </summary>
                    private bool m_doReset;
                    /// <summary>
                    /// Raises the MNET status request. It starts with due time 0 and no period, and
                    /// each status reply re-arms it for one more request.
                    /// </summary>
                    private Timer m_mnetStatusMonitorTimer;
                    /// <summary>
                    /// Measures how long MNET status has stayed normal over consecutive replies.
                    /// Any other status clears it.
                    /// </summary>
                    private Stopwatch m_mnetNormalCounter;
                    /// <summary>
                    /// One-shot limit for the whole MNET status wait. When it expires, the transfer
                    /// ends with CommError.
                    /// </summary>
                    private Timer m_mnetCheckTimeoutTimer;
                    private CC m_cc;
                    /// <summary>
                    /// Length of the queue right after stm_EvStart filled it. Progress is computed
                    /// against this value.
                    /// </summary>
                    private int m_functionMax;
                    /// <summary>
                    /// Group data read from the MNET group list monitor reply, which is only
                    /// requested for China. The view info and MNET list replies then fill it
                    /// further.
                    /// </summary>
                    private GroupSetting m_groupCHM;
                    /// <summary>
                    /// Addresses taken from the indoor address reply. The capacity request reads
                    /// this field when it is dequeued, so that request must stay after the address
                    /// request.
                    /// </summary>
                    private IEnumerable<int> m_targetAdrs;
                    /// <summary>
                    /// Map built from the capacity reply and updated in place by the group mode
                    /// reply. The group request and the changeover request then read it.
                    /// </summary>
                    private Dictionary<int, int> m_targetGroup;
                    /// <summary>
                    /// Ordered steps of the whole transfer. Each handled reply dequeues and runs
                    /// the next step, so the order of the Enqueue calls is the order of the
                    /// requests.
                    /// </summary>
                    private Queue<Action> m_functions = new Queue<Action>();
                    /// <summary>
                    /// Runs the next step. On an empty queue it does nothing.
                    /// </summary>
                    private void doNextFunction()
                    {
                        if(m_functions.Count > 0)
                        {
                            // The step is removed before it runs, so Progress already counts it
                            // while its request is still outstanding.
                            m_functions.Dequeue().Invoke();
                        }
                    }

                    /// <summary>
                    /// Sending accepts a tag for every queued request. Most tags go to stm_EvRcv,
                    /// which only advances the queue, while the check, monitor and changeover tags
                    /// go to handlers that read the reply first. Check_MnetStatus accepts only
                    /// status replies and the timeout, Send_SystemReset only the reset reply, and
                    /// Completed accepts nothing.
                    /// </summary>
                    protected override Dictionary<Enum, Dictionary<Enum, StmFunc>> createStmTable()
                    {
                        return new Dictionary<Enum, Dictionary<Enum, StmFunc>>
                        {
                            // 送信メッセージ生成
                            {
                                stmState.Idle,
                                new Dictionary<Enum, StmFunc>
                                {
                                    { stmEvent.Start, stm_EvStart },
                                }
                            },

                            // 送信
                            {
                                stmState.Sending,
                                new Dictionary<Enum, StmFunc>
                                {
                                    { stmEvent.Rcv_Check, stm_EvRcvCheck },
                                    { stmEvent.Rcv_Check_FloorList, stm_EvRcvCheck_FloorList },
                                    { stmEvent.Rcv_Monitor_MnetGroupList, stm_EvRcvMonitor_MnetGroupList },
                                    { stmEvent.Rcv_Monitor_ViewInfoList, stm_EvRcvMonitor_ViewInfoList },
                                    { stmEvent.Rcv_Monitor_MnetList, stm_EvRcvMonitor_MnetList },
                                    { stmEvent.Rcv_SystemData, stm_EvRcv },
                                    { stmEvent.Rcv_GuiData, stm_EvRcv },
                                    { stmEvent.Rcv_SeasonType, stm_EvRcv },
                                    { stmEvent.Rcv_McList, stm_EvRcv },
                                    { stmEvent.Rcv_MnetGroupList, stm_EvRcv },
                                    { stmEvent.Rcv_DdcInfoList, stm_EvRcv },
                                    { stmEvent.Rcv_ViewInfoList, stm_EvRcv },
                                    { stmEvent.Rcv_MnetList, stm_EvRcv },
                                    { stmEvent.Rcv_InterlockList, stm_EvRcv },
                                    { stmEvent.Rcv_AreaGroupList, stm_EvRcv },
                                    { stmEvent.Rcv_AreaList, stm_EvRcv },
                                    { stmEvent.Rcv_IoNameList, stm_EvRcv },
                                    { stmEvent.Rcv_MeasureMCt, stm_EvRcv },
                                    { stmEvent.Rcv_MeasureMCp, stm_EvRcv },
                                    { stmEvent.Rcv_MeasureOC, stm_EvRcv },
                                    { stmEvent.Rcv_McNameList, stm_EvRcv },
                                    { stmEvent.Rcv_MeasureSelf, stm_EvRcv },
                                    { stmEvent.Rcv_McList2, stm_EvRcv },
                                    { stmEvent.Rcv_InterlockControl, stm_EvRcv },
                                    { stmEvent.Rcv_InterlockIndexList, stm_EvRcv },
                                    { stmEvent.Rcv_InterlockInputList_Clear, stm_EvRcv },
                                    { stmEvent.Rcv_InterlockInputList, stm_EvRcv },
                                    { stmEvent.Rcv_InterlockOutputList_Clear, stm_EvRcv },
                                    { stmEvent.Rcv_InterlockOutputList, stm_EvRcv },
                                    { stmEvent.Rcv_SensibleControlList, stm_EvRcv },
                                    { stmEvent.Rcv_SensibleControl, stm_EvRcv },
                                    { stmEvent.Rcv_SensibleTempInceptList, stm_EvRcv },
                                    { stmEvent.Rcv_SensibleTempExceptList, stm_EvRcv },
                                    { stmEvent.Rcv_SensibleHumidInceptList, stm_EvRcv },
                                    { stmEvent.Rcv_SensibleHumidExceptList, stm_EvRcv },
                                    { stmEvent.Rcv_SensibleHumidRcList, stm_EvRcv },
                                    { stmEvent.Rcv_Monitor_MnetAddress, stm_EvRcvMonitor_MnetAddress},
                                    { stmEvent.Rcv_Monitor_MnetCapacity, stm_EvRcvMonitor_MnetCapacity},
                                    { stmEvent.Rcv_Monitor_MnetGroup, stm_EvRcvMonitor_MnetGroup},
                                    { stmEvent.Rcv_AutoChangeover, stm_EvRcvChangeoverList},
                                    { stmEvent.Rcv_EnergyManagement, stm_EvRcv },
                                    { stmEvent.Rcv_UnitSourceList, stm_EvRcv },
                                    { stmEvent.Rcv_OcNameList, stm_EvRcv },
                                    { stmEvent.Rcv_FloorList, stm_EvRcv },
                                    { stmEvent.Rcv_FloorGroupList, stm_EvRcv },
                                    { stmEvent.Rcv_ControlAEList, stm_EvRcv },
                                    { stmEvent.Rcv_AdvancedWebFloorNum, stm_EvRcv },
                                    { stmEvent.Rcv_AdvancedWebFloorGroupList, stm_EvRcv },
                                    { stmEvent.Rcv_AdvancedWebFloorList, stm_EvRcv },
                                    { stmEvent.Rcv_MailRouteList, stm_EvRcv },
                                    { stmEvent.Rcv_MailTitleList, stm_EvRcv },
                                    { stmEvent.Rcv_MailRouter, stm_EvRcv },
                                    { stmEvent.Rcv_AlarmRouteList, stm_EvRcv },
                                    { stmEvent.Rcv_AlarmCodeList, stm_EvRcv },
                                    { stmEvent.Rcv_PLCList, stm_EvRcv },
                                    { stmEvent.Rcv_EneBlockAreaList, stm_EvRcv },
                                    { stmEvent.Rcv_EneBlockList, stm_EvRcv },
                                    { stmEvent.Rcv_Apportion, stm_EvRcv },
                                    { stmEvent.Rcv_ApportionRefSystemList, stm_EvRcv },
                                    { stmEvent.Rcv_OcApportionDataList, stm_EvRcv },
                                    { stmEvent.Rcv_IcApportionDataList, stm_EvRcv },
                                    { stmEvent.Rcv_PuApportionDataList, stm_EvRcv },
                                    { stmEvent.Rcv_MeterOcConnectionList, stm_EvRcv },
                                    { stmEvent.Rcv_MeterIcConnectionList, stm_EvRcv },
                                    { stmEvent.Rcv_MeterPuConnectionList, stm_EvRcv },
                                    { stmEvent.Rcv_WCoreSeason, stm_EvRcv },
                                    { stmEvent.Rcv_WCoreTimeMasterList, stm_EvRcv },
                                    { stmEvent.Rcv_YCoreDateList, stm_EvRcv },
                                    { stmEvent.Rcv_YCoreTimeMasterList, stm_EvRcv },
                                    { stmEvent.Rcv_AccountDay, stm_EvRcv },
                                    { stmEvent.Rcv_CreateCoreTime, stm_EvRcv },
                                    { stmEvent.Rcv_ModelNameList, stm_EvRcv }
                                }
                            },

                            // MNET情報確認待機
                            {
                                stmState.Check_MnetStatus,
                                new Dictionary<Enum, StmFunc>
                                {
                                    { stmEvent.Rcv_MnetStatus, stm_EvRcvMnetStatus },
                                    { stmEvent.Timeout_MnetStatus, stm_EvTimeoutCheckMnetStatus },
                                }
                            },

                            // 最終リセット送信
                            {
                                stmState.Send_SystemReset,
                                new Dictionary<Enum, StmFunc>
                                {
                                    { stmEvent.Rcv_SystemReset, stm_EvRcvSystemReset },
                                }
                            },

                            // 送信完了
                            {
                                stmState.Completed,
                                new Dictionary<Enum, StmFunc>
                                {
                                }
                            },
                        };
                    }

                    /// <summary>
                    /// スクリプト実行要求
                    /// </summary>
                    /// <param name="userData"></param>
                    private void stm_EvStart(object userData)
                    {
                        #region // 共通

                            // Each lambda calls the CC's builder only when it is dequeued, not
                            // now, so a request reflects the CC as changed by the replies handled
                            // before it. The two check requests come first because their replies
                            // set m_doReset, which the final step reads.
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_CheckSystemReset(), stmEvent.Rcv_Check));});
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_FloorList(), stmEvent.Rcv_Check_FloorList));});
                            
                            // Only for China: three monitor requests read group data, and their
                            // handlers merge it into m_cc.Group. These must come before the set
                            // requests below, because those are built later, from the updated CC.
                            if(m_cc.Country == CountryList.China)
                            {
                                m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_MnetGroupList(), stmEvent.Rcv_Monitor_MnetGroupList));});
                                m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_ViewInfoList(), stmEvent.Rcv_Monitor_ViewInfoList));});
                                m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_MnetList(), stmEvent.Rcv_Monitor_MnetList));});
                            }
                            
                            // From here on, set requests are sent. Their replies are not read,
                            // only taken as acknowledgements by stm_EvRcv.
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, m_cc.CreateSetXml_SystemData(), stmEvent.Rcv_SystemData));});
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, m_cc.CreateSetXml_GuiData(), stmEvent.Rcv_GuiData));});
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, m_cc.CreateSetXml_SeasonType(), stmEvent.Rcv_SeasonType));});
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, m_cc.CreateSetXml_McList(), stmEvent.Rcv_McList));});
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, m_cc.CreateSetXml_MnetGroupList(), stmEvent.Rcv_MnetGroupList));});
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, m_cc.CreateSetXml_DdcInfoList(), stmEvent.Rcv_DdcInfoList));});
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, m_cc.CreateSetXml_ViewInfoList(), stmEvent.Rcv_ViewInfoList));});
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, m_cc.CreateSetXml_MnetList(), stmEvent.Rcv_MnetList));});
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, m_cc.CreateSetXml_InterlockList(), stmEvent.Rcv_InterlockList));});
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, m_cc.CreateSetXml_AreaGroupList(), stmEvent.Rcv_AreaGroupList));});
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, m_cc.CreateSetXml_AreaList(), stmEvent.Rcv_AreaList));});
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, m_cc.CreateSetXml_IoNameList(), stmEvent.Rcv_IoNameList));});
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, m_cc.CreateSetXml_MeasureMCt(), stmEvent.Rcv_MeasureMCt));});
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, m_cc.CreateSetXml_MeasureMCp(), stmEvent.Rcv_MeasureMCp));});
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, m_cc.CreateSetXml_MeasureOC(), stmEvent.Rcv_MeasureOC));});
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, m_cc.CreateSetXml_McNameList(), stmEvent.Rcv_McNameList));});
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, m_cc.CreateSetXml_MeasureSelf(), stmEvent.Rcv_MeasureSelf));});
                            // McList is sent a second time under its own tag, Rcv_McList2, which
                            // also maps to stm_EvRcv.
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, m_cc.CreateSetXml_McList(), stmEvent.Rcv_McList2));});
                            // At this step the queue pauses in Check_MnetStatus. Only a status
                            // that stays normal for the required span resumes it, at
                            // InterlockControl, while a timeout ends the run here.
                            m_functions.Enqueue(() => {waitingNormal();});
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, m_cc.CreateSetXml_InterlockControl(), stmEvent.Rcv_InterlockControl));});
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, m_cc.CreateSetXml_InterlockIndexList(), stmEvent.Rcv_InterlockIndexList));});
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, m_cc.CreateSetXml_InterlockInputList_Clear(), stmEvent.Rcv_InterlockInputList_Clear));});
                            // Unlike the single requests, this sequence is built now, during
                            // Start. Each element becomes its own step with the same reply tag, so
                            // N elements add N steps to m_functionMax, and an empty sequence adds
                            // none.
                            foreach(var xml in m_cc.CreateSetXml_InterlockInputList())
                            {
                                var tmp = xml; // クロージャ対策
                                m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, tmp, stmEvent.Rcv_InterlockInputList));});
                            }
                            // The clear request for the output list is queued before its elements,
                            // in the same way as for the input list above.
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, m_cc.CreateSetXml_InterlockOutputList_Clear(), stmEvent.Rcv_InterlockOutputList_Clear));});
                            foreach(var xml in m_cc.CreateSetXml_InterlockOutputList())
                            {
                                var tmp = xml; // クロージャ対策
                                m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, tmp, stmEvent.Rcv_InterlockOutputList));});
                            }
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, m_cc.CreateSetXml_SensibleControlList(), stmEvent.Rcv_SensibleControlList));});
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, m_cc.CreateSetXml_SensibleControl(), stmEvent.Rcv_SensibleControl));});
                            // Temperature incept entries are expanded into one step each, with no
                            // separate clear request before them.
                            foreach(var xml in m_cc.CreateSetXml_SensibleTempInceptList())
                            {
                                var tmp = xml; // クロージャ対策
                                m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, tmp, stmEvent.Rcv_SensibleTempInceptList));});
                            }
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, m_cc.CreateSetXml_SensibleTempExceptList(), stmEvent.Rcv_SensibleTempExceptList));});
                            foreach(var xml in m_cc.CreateSetXml_SensibleHumidInceptList())
                            {
                                var tmp = xml; // クロージャ対策
                                m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, tmp, stmEvent.Rcv_SensibleHumidInceptList));});
                            }
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, m_cc.CreateSetXml_SensibleHumidExceptList(), stmEvent.Rcv_SensibleHumidExceptList));});
                            // The humid RC list is expanded into one request per element, each
                            // tagged Rcv_SensibleHumidRcList.
                            foreach(var xml in m_cc.CreateSetXml_SensibleHumidRcList())
                            {
                                var tmp = xml; // クロージャ対策
                                m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, tmp, stmEvent.Rcv_SensibleHumidRcList));});
                            }
                            // Three reads are chained through fields. The address reply fills
                            // m_targetAdrs, which the capacity request uses. The capacity reply
                            // fills m_targetGroup, which the group request uses. The group reply
                            // updates m_targetGroup, which the changeover request uses. Each
                            // lambda reads its field when dequeued, so these four lines must keep
                            // this order.
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_MnetIndoorAddress(), stmEvent.Rcv_Monitor_MnetAddress));});
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_MnetIndoorCapacity(m_targetAdrs), stmEvent.Rcv_Monitor_MnetCapacity));});
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_MnetGroup(m_targetGroup), stmEvent.Rcv_Monitor_MnetGroup));});
                            // The changeover reply goes to stm_EvRcvChangeoverList, which clears
                            // the CC's AutoChangeOver update flag.
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, m_cc.CreateSetXml_ChangeoverList(m_targetGroup), stmEvent.Rcv_AutoChangeover));});
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, m_cc.CreateSetXml_EnergyManagement(), stmEvent.Rcv_EnergyManagement));});
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, m_cc.CreateSetXml_UnitSourceList(), stmEvent.Rcv_UnitSourceList)); });
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, m_cc.CreateSetXml_OcNameList(), stmEvent.Rcv_OcNameList));});
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, m_cc.CreateSetXml_MailRouteList(), stmEvent.Rcv_MailRouteList));});
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, m_cc.CreateSetXml_MailTitleList(), stmEvent.Rcv_MailTitleList));});
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, m_cc.CreateSetXml_FloorList(), stmEvent.Rcv_FloorList));});
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, m_cc.CreateSetXml_FloorGroupList(), stmEvent.Rcv_FloorGroupList));});

                        #endregion

                        #region // アドバンスドWeb

                            // Requests in this block are tagged DataKind.AdvancedWeb instead of
                            // Common, and the kind travels inside SendRequestEventArgs.
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.AdvancedWeb, m_cc.CreateSetXml_ControlAEList(), stmEvent.Rcv_ControlAEList));});
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.AdvancedWeb, m_cc.CreateSetXml_AdvancedWebFloorNum(), stmEvent.Rcv_AdvancedWebFloorNum));});
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.AdvancedWeb, m_cc.CreateSetXml_AdvancedWebFloorGroupList(), stmEvent.Rcv_AdvancedWebFloorGroupList));});
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.AdvancedWeb, m_cc.CreateSetXml_AdvancedWebFloorList(), stmEvent.Rcv_AdvancedWebFloorList));});

                        #endregion

                        #region // アカウント

                            // Requests in this block are tagged DataKind.Account. Their replies
                            // are acknowledged only through stm_EvRcv.
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Account, m_cc.CreateSetXml_EneBlockAreaList(), stmEvent.Rcv_EneBlockAreaList));});
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Account, m_cc.CreateSetXml_EneBlockList(), stmEvent.Rcv_EneBlockList));});
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Account, m_cc.CreateSetXml_Apportion(), stmEvent.Rcv_Apportion));});
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Account, m_cc.CreateSetXml_ApportionRefSystemList(), stmEvent.Rcv_ApportionRefSystemList));});
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Account, m_cc.CreateSetXml_OcApportionDataList(), stmEvent.Rcv_OcApportionDataList));});
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Account, m_cc.CreateSetXml_IcApportionDataList(), stmEvent.Rcv_IcApportionDataList));});
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Account, m_cc.CreateSetXml_PuApportionDataList(), stmEvent.Rcv_PuApportionDataList));});
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Account, m_cc.CreateSetXml_MeterOcConnectionList(), stmEvent.Rcv_MeterOcConnectionList));});
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Account, m_cc.CreateSetXml_MeterIcConnectionList(), stmEvent.Rcv_MeterIcConnectionList));});
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Account, m_cc.CreateSetXml_MeterPuConnectionList(), stmEvent.Rcv_MeterPuConnectionList));});
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Account, m_cc.CreateSetXml_WCoreSeason(), stmEvent.Rcv_WCoreSeason));});
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Account, m_cc.CreateSetXml_WCoreTimeMasterList(), stmEvent.Rcv_WCoreTimeMasterList));});
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Account, m_cc.CreateSetXml_YCoreDateList(), stmEvent.Rcv_YCoreDateList));});
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Account, m_cc.CreateSetXml_YCoreTimeMasterList(), stmEvent.Rcv_YCoreTimeMasterList));});
                            // アカウント締日
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Common, m_cc.CreateSetXml_AccountDay(), stmEvent.Rcv_AccountDay));});
                            // コア作成日時
                            m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Account, m_cc.CreateSetXml_CreateCoreTime(), stmEvent.Rcv_CreateCoreTime));});
                            // モデルネーム
                            foreach(var xml in m_cc.CreateSetXml_ModelNameList())
                            {
                                var tmp = xml; // クロージャ対策
                                m_functions.Enqueue(() => {OnSendNextXml( this,new SendRequestEventArgs(DataKind.Account, tmp, stmEvent.Rcv_ModelNameList));});
                            }

                        #endregion

                        // 最終リセット送信
                        m_functions.Enqueue(() => {sendSystemResetOrSettingEnd();});

                        // Counted after every step is queued, including the MNET wait and the
                        // final step, so Progress reaches 100 only once the final step has been
                        // dequeued.
                        m_functionMax = m_functions.Count;
                        // The first request is raised here, and the state then switches to
                        // Sending, whose table holds every request tag.
                        doNextFunction();
                        ChangeState(stmState.Sending);
                    }
                    /// <summary>
                    /// リセット情報受信
                    /// </summary>
                    /// <param name="userData"></param>
                    private void stm_EvRcvCheck(object userData)
                    {
                        // Plain assignment, because this is the first reply of the run. It sets
                        // the baseline that the floor list check can only raise.
                        m_doReset = m_cc.CheckSystemReset((string)userData);
                        doNextFunction();
                    }
                    /// <summary>
                    /// フロアリスト登録確認受信
                    /// </summary>
                    /// <param name="userData"></param>
                    private void stm_EvRcvCheck_FloorList(object userData)
                    {
                        // OR keeps a reset already required by the first check. Example: true from
                        // the first check and false here leaves m_doReset true.
                        m_doReset |= m_cc.CheckSystemReset_FloorList((string)userData);
                        doNextFunction();
                    }
                    /// <summary>
                    /// MNETグループ確認要求受信
                    /// </summary>
                    /// <param name="userData"></param>
                    private void stm_EvRcvMonitor_MnetGroupList(object userData)
                    {
                        // Stored for the next two replies, which add to the same object. The view
                        // info and MNET list requests are queued right after this one to keep that
                        // order.
                        m_groupCHM = m_cc.GetCHM_MnetGroupList((string)userData);
                        doNextFunction();
                    }
                    /// <summary>
                    /// システムグループ確認要求受信
                    /// </summary>
                    /// <param name="userData"></param>
                    private void stm_EvRcvMonitor_ViewInfoList(object userData)
                    {
                        // Fills m_groupCHM further from the view info reply. It relies on
                        // m_groupCHM having been set by the previous reply.
                        m_cc.SetCHM_ViewInfoList((string)userData, m_groupCHM);
                        doNextFunction();
                    }
                    /// <summary>
                    /// MNET側グループ確認要求受信
                    /// </summary>
                    /// <param name="userData"></param>
                    private void stm_EvRcvMonitor_MnetList(object userData)
                    {
                        // Completes m_groupCHM, then adds each unit group to m_cc.Group, copying
                        // its units into a list. Set requests built later read the CC with these
                        // groups added.
                        m_cc.SetCHM_MnetList((string)userData, m_groupCHM);
                        foreach(var data in m_groupCHM.UnitGroupSettings)
                        {
                            m_cc.Group.AddUnit(data.GroupNo, data.GroupName, data.Icon, data.Units.ToList());
                        }
                        doNextFunction();
                    }

                    /// <summary>
                    /// 室内機アドレス要求受信
                    /// </summary>
                    /// <param name="userData"></param>
                    private void stm_EvRcvMonitor_MnetAddress(object userData)
                    {
                        // Stored for the capacity request, which is queued directly after this
                        // one.
                        m_targetAdrs = m_cc.GetChangeOverTarget((string)userData);
                        doNextFunction();
                    }
                    /// <summary>
                    /// 機主馬力・冷暖情報 受信
                    /// </summary>
                    /// <param name="userData"></param>
                    private void stm_EvRcvMonitor_MnetCapacity(object userData)
                    {
                        // Replaces m_targetGroup with a map built from the capacity reply. The
                        // group mode request reads it next.
                        m_targetGroup = m_cc.GetGroupCapacity((string)userData);
                        doNextFunction();
                    }
                    /// <summary>
                    /// グループ冷暖モード受信
                    /// </summary>
                    /// <param name="userData"></param>
                    private void stm_EvRcvMonitor_MnetGroup(object userData)
                    {
                        // GetGroupAutoMode updates m_targetGroup by ref, and UpdateWeightCode then
                        // uses the updated map. The changeover request dequeued next reads the
                        // same map.
                        m_cc.GetGroupAutoMode((string)userData, ref m_targetGroup);
                        m_cc.UpdateWeightCode(m_targetGroup);
                        doNextFunction();
                    }
                    /// <summary>
                    /// 自動切り替え登録完了
                    /// </summary>
                    /// <param name="userData"></param>
                    private void stm_EvRcvChangeoverList(object userData)
                    {
                        // Clears the CC's AutoChangeOver update flag once the changeover list
                        // reply arrives.
                        m_cc.AutoChangeOver.IsUpdate = false;
                        doNextFunction();
                    }

                    /// <summary>
                    /// 受信処理
                    /// </summary>
                    /// <param name="userData"></param>
                    private void stm_EvRcv(object userData)
                    {
                        // Generic acknowledgement: the reply content is ignored and the next step
                        // runs.
                        doNextFunction();
                    }
                    
                    /// <summary>
                    /// リセット必要のない項目設定後の、MNET StatusXML定期送信処理    
                    /// </summary>
                    private void waitingNormal()
                    {
                        // The state switches first, so that status replies and the timeout are
                        // accepted. Sending's handlers are not reachable while waiting.
                        ChangeState(stmState.Check_MnetStatus);
                        // Each wait gets a new, stopped stopwatch. It starts on the first normal
                        // reply.
                        m_mnetNormalCounter = new Stopwatch();

                        // Overall limit for the wait. It fires once after
                        // MnetStatus_NormalCheckTimeout_ms, on a thread-pool thread, and posts
                        // Timeout_MnetStatus through procStm.
                        m_mnetCheckTimeoutTimer = new Timer((state) => { procStm(stmEvent.Timeout_MnetStatus); }, null,
                            Settings.Default.MnetStatus_NormalCheckTimeout_ms, Timeout.Infinite);

                        // Due time 0 sends the first status request at once. With no period, the
                        // next request goes out only when stm_EvRcvMnetStatus re-arms the timer
                        // after a reply.
                        m_mnetStatusMonitorTimer = new Timer((state) =>
                        {
                            OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_MnetStatus(), stmEvent.Rcv_MnetStatus));
                        }, null, 0, Timeout.Infinite);
                    }

                    /// <summary>
                    /// 最終リセット送信処理
                    /// </summary>
                    private void sendSystemResetOrSettingEnd()
                    {
                        // No reset is needed, so the run completes at once with null event
                        // arguments.
                        if(!m_doReset)
                        {
                            ChangeState(stmState.Completed);
                            OnCompleted(this, null);
                        }
                        else
                        {
                            // A reset is needed, so the request is sent and the run waits for its
                            // reply in Send_SystemReset.
                            OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateSetXml_SystemReset(), stmEvent.Rcv_SystemReset));
                            ChangeState(stmState.Send_SystemReset);
                        }
                    }

                    /// <summary>
                    /// MNETステータス受信
                    /// </summary>
                    /// <param name="userData"></param>
                    private void stm_EvRcvMnetStatus(object userData)
                    {
                        // Normal status starts the stopwatch. Calling Start on a running Stopwatch
                        // has no effect, so time keeps adding up across consecutive normal
                        // replies.
                        if(m_cc.LoadXml_MnetStatus((string)userData) == CC.MnetStatusList.Normal)
                        {
                            m_mnetNormalCounter.Start();

                            // Example: with a span of 3000 ms and a watch interval of 1000 ms, the
                            // first normal reply starts the stopwatch at 0. The check passes on
                            // the first consecutive normal reply that arrives at least 3000 ms
                            // later, at the earliest the fourth one.
                            if(m_mnetNormalCounter.ElapsedMilliseconds >= Settings.Default.MnetStatus_NormalCheckSpan_ms)
                            {
                                // 処理終了。正常状態のままCCへの通信を行う。
                                m_mnetCheckTimeoutTimer.Dispose();
                                m_mnetStatusMonitorTimer.Dispose();

                                ChangeState(stmState.Sending);
                                doNextFunction();
                                return;
                            }
                        }
                        else
                        {
                            // Any other status stops the stopwatch and zeroes it, so normal status
                            // must then last the full span again.
                            m_mnetNormalCounter.Reset();
                        }

                        // 処理続行
                        m_mnetStatusMonitorTimer.Change(Settings.Default.MnetStatus_WatchInterval_ms, Timeout.Infinite);
                    }

                    /// <summary>
                    /// MNETステータスチェックタイムアウト
                    /// </summary>
                    /// <param name="userData"></param>
                    private void stm_EvTimeoutCheckMnetStatus(object userData)
                    {
                        // 処理終了。一旦の処理終了
                        m_mnetCheckTimeoutTimer.Dispose();
                        // A timeout ends the whole transfer. The steps left in the queue,
                        // including the final reset step, never run.
                        m_mnetStatusMonitorTimer.Dispose();

                        ChangeState(stmState.Completed);
                        // Unlike the two success paths, this completion carries CommError in its
                        // event arguments.
                        OnCompleted(this, new CompletedEventArgs(CompletedEventArgs.Results.CommError));
                    }

                    /// <summary>
                    /// システムリセット応答
                    /// </summary>
                    /// <param name="userData"></param>
                    private void stm_EvRcvSystemReset(object userData)
                    {
                        // The reset reply is not read. Any reply with this tag completes the run
                        // with null event arguments, the same as the no-reset path.
                        ChangeState(stmState.Completed);
                        OnCompleted(this, null);
                    }

                #endregion

                #region // 内包型

                    /// <summary>
                    /// イベント
                    /// </summary>
                    private enum stmEvent
                    {
                        /// <summary>
                        /// Each request carries one of these tags so that its reply finds its
                        /// handler. Start and Timeout_MnetStatus are raised locally, not by
                        /// replies. The order of the members has no effect, because the table is
                        /// keyed by value.
                        /// </summary>
                        Start,
                        Rcv_Check,
                        Rcv_Check_FloorList,
                        Rcv_Monitor_MnetGroupList,
                        Rcv_Monitor_ViewInfoList,
                        Rcv_Monitor_MnetList,
                        Rcv_SystemData,
                        Rcv_GuiData,
                        Rcv_SeasonType,
                        Rcv_McList,
                        Rcv_MnetGroupList,
                        Rcv_DdcInfoList,
                        Rcv_ViewInfoList,
                        Rcv_MnetList,
                        Rcv_InterlockList,
                        Rcv_AreaGroupList,
                        Rcv_AreaList,
                        Rcv_OcNameList,
                        Rcv_IoNameList,
                        Rcv_MeasureMCt,
                        Rcv_MeasureMCp,
                        Rcv_MeasureOC,
                        Rcv_McNameList,
                        Rcv_MeasureSelf,
                        Rcv_McList2,
                        Rcv_InterlockControl,
                        Rcv_InterlockIndexList,
                        Rcv_InterlockInputList_Clear,
                        Rcv_InterlockInputList,
                        Rcv_InterlockOutputList_Clear,
                        Rcv_InterlockOutputList,
                        Rcv_SensibleControlList,
                        Rcv_SensibleControl,
                        Rcv_SensibleTempInceptList,
                        Rcv_SensibleTempExceptList,
                        Rcv_SensibleHumidInceptList,
                        Rcv_SensibleHumidExceptList,
                        Rcv_SensibleHumidRcList,
                        Rcv_Monitor_MnetAddress,
                        Rcv_Monitor_MnetCapacity,
                        Rcv_Monitor_MnetGroup,
                        Rcv_AutoChangeover,
                        Rcv_EnergyManagement,
                        Rcv_UnitSourceList,
                        Rcv_FloorList,
                        Rcv_FloorGroupList,
                        Rcv_ControlAEList,

                        Rcv_AdvancedWebFloorNum,
                        Rcv_AdvancedWebFloorGroupList,
                        Rcv_AdvancedWebFloorList,

                        Rcv_MailRouteList,
                        Rcv_MailTitleList,
                        Rcv_MailRouter,
                        Rcv_AlarmRouteList,
                        Rcv_AlarmCodeList,

                        Rcv_PLCList,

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
                        Rcv_CreateCoreTime,

                        /// <summary>
                        /// Accepted only in Send_SystemReset.
                        /// </summary>
                        Rcv_SystemReset,
                        /// <summary>
                        /// Status replies and the timeout below are accepted only in
                        /// Check_MnetStatus.
                        /// </summary>
                        Rcv_MnetStatus,
                        Timeout_MnetStatus,
                    };

                    /// <summary>
                    /// ステート
                    /// </summary>
                    private enum stmState
                    {
                        /// <summary>
                        /// Idle until Start, Sending while the queue runs, Check_MnetStatus during
                        /// the status wait, Send_SystemReset after the reset request, and Completed
                        /// at the end, where no event has a handler.
                        /// </summary>
                        Idle,
                        Sending,
                        Check_MnetStatus,
                        Send_SystemReset,
                        Completed,
                    };

                #endregion
            }

        #endregion
    }
}
