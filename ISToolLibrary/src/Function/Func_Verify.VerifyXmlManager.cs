/*
 * Reads a fixed series of lists from one controller, loads each reply into that controller's
 * verifier, and then runs the verification. Start raises the Start event, and its handler queues
 * every step and sends the first request through OnSendNextXml. The caller sends the XML and then
 * hands the reply back through NotifyReceiveData, tagged with the event that came with the
 * request. procStm uses that event to pick a handler from the current state's table, and the
 * handler loads the reply and dequeues the next step. The step queue, its starting size and the
 * current state are the only state shared across these calls.
 */
using System;
using System.Collections.Generic;
using CcModel;


namespace ISToolLibrary.Function
{
    partial class Func_Verify
    {
        /// <summary>
        /// Reads each list from the controller in a fixed order, one request per reply, and then
        /// runs the verifier on what it loaded.
        /// </summary>
        private class VerifyXmlManager : stmBase, IXmlManager
        {
            /// <summary>
            /// The controller model that builds each request XML and owns the Verifier that every
            /// reply is loaded into; the same object is also passed to the base constructor.
            /// </summary>
            private CC m_cc;
            /// <summary>
            /// Set once in stm_EvStart to the full queue size, 29 with the steps queued there, and
            /// used only as the divisor in Progress.
            /// </summary>
            private int m_functionMax = 0;
            public int Progress
            {
                get
                {
                    // Before Start the maximum is 0, so this reports 0 instead of dividing by
                    // zero.
                    if (this.m_functionMax <= 0)
                        return 0;
                    // For example, 29 steps with 10 left gives (29-10)*100/29 = 65 after integer
                    // truncation.
                    return (int)(((this.m_functionMax - this.m_functions.Count) * 100.0) / this.m_functionMax);
                }
            }
            /// <summary>
            /// An empty queue is ignored, so nothing is sent once the final step has run.
            /// </summary>
            private void doNextFunction()
            {
                // The verify step is the last entry, so after it runs the queue is empty and later
                // calls return without sending anything.
                if (m_functions.Count > 0)
                {
                    // The step is dequeued before it is invoked, so Progress already counts it as
                    // done while its request is out. For example, right after the first send 28 of
                    // 29 steps remain, which gives (29-28)*100/29 = 3.
                    m_functions.Dequeue().Invoke();
                }
            }

            /// <summary>
            /// Entries run in the order they were enqueued. Every entry but the last raises
            /// OnSendNextXml, and the last one runs the verifier and completes.
            /// </summary>
            private Queue<Action> m_functions = new Queue<Action>();
            /// <summary>
            /// Starts with an empty handler, so raising the event with no subscriber does not throw
            /// a NullReferenceException. Each args object carries the data kind, the request XML
            /// and the stmEvent that selects the handler for the reply.
            /// </summary>
            public event SendRequestEventHandler OnSendNextXml = (c, e) => { return; };
            /// <summary>
            /// Also starts with an empty handler. It is raised only from the final queued step,
            /// with null args.
            /// </summary>
            public event CompletedEventHandler OnCompleted = (c, e) => { return; };

            /// <summary>
            /// The controller goes to the base class and is also kept in m_cc for building requests
            /// and reaching the verifier.
            /// </summary>
            public VerifyXmlManager(CC data)
                : base(data)
            {
                this.m_cc = data;
                // This class's own table is assigned before ChangeState so the state machine has
                // it before the first event arrives.
                stmTable = createStmTable();
                ChangeState(stmState.Idle);
            }

            /// <summary>
            /// Only the Idle state maps the Start event, so a Start raised in any other state has
            /// no handler in this table.
            /// </summary>
            public void Start()
            {
                procStm(stmEvent.Start);
            }

            /// <summary>
            /// receiveEvent should be the stmEvent that travelled with the matching request. Every
            /// handler casts recvData to string, so a reply object that is not a string throws
            /// InvalidCastException in the handler.
            /// </summary>
            public void NotifyReceiveData(object recvData, Enum receiveEvent)
            {
                procStm(receiveEvent, recvData);
            }

            /// <summary>
            /// Three states. Idle accepts only Start, Monitoring maps each of the 28 reply events
            /// to its loader, and Completed has no entries, so a reply that arrives after
            /// verification has no handler.
            /// </summary>
            protected override Dictionary<Enum, Dictionary<Enum, StmFunc>> createStmTable()
            {
                var table = new Dictionary<Enum, Dictionary<Enum, StmFunc>>()
                {
                    { stmState.Idle, 
                        new Dictionary<Enum, StmFunc>(){
                            { stmEvent.Start, stm_EvStart }}},
                    { stmState.Monitoring, 
                        new Dictionary<Enum, StmFunc>(){
                            { stmEvent.Rcv_McList, this.stm_EvRcvMcList },
                            { stmEvent.Rcv_MnetGroupList, this.stm_EvRcvMnetGroupList },
                            { stmEvent.Rcv_DdcInfoList, this.stm_EvRcvDdcInfoList },
                            { stmEvent.Rcv_ViewInfoList, this.stm_EvRcvViewInfoList },
                            { stmEvent.Rcv_MnetList, this.stm_EvRcvMnetList },
                            { stmEvent.Rcv_InterlockList, this.stm_EvRcvInterlockList },
                            { stmEvent.Rcv_AreaGroupList, this.stm_EvRcvAreaGroupList },
                            { stmEvent.Rcv_AreaList, this.stm_EvRcvAreaList },
                            { stmEvent.Rcv_MeasureMCt, this.stm_EvRcvMeasureMCt },
                            { stmEvent.Rcv_MeasureMCp, this.stm_EvRcvMeasureMCp },
                            { stmEvent.Rcv_McNameList, this.stm_EvRcvMcNameList },
                            { stmEvent.Rcv_MeasureSelf, this.stm_EvRcvMeasureSelf },
                            { stmEvent.Rcv_EneBlockAreaList, this.stm_EvRcvEneBlockAreaList },
                            { stmEvent.Rcv_EneBlockList, this.stm_EvRcvEneBlockList },
                            { stmEvent.Rcv_Apportion, this.stm_EvRcvApportion },
                            { stmEvent.Rcv_ApportionRefSystemList, this.stm_EvRcvApportionRefSystemList },
                            { stmEvent.Rcv_RefSystemList, this.stm_EvRcvRefSystemList },
                            { stmEvent.Rcv_OcApportionDataList, this.stm_EvRcvOcApportionDataList },
                            { stmEvent.Rcv_IcApportionDataList, this.stm_EvRcvIcApportionDataList },
                            { stmEvent.Rcv_PuApportionDataList, this.stm_EvRcvPuApportionDataList },
                            { stmEvent.Rcv_MeterOcConnectionList, this.stm_EvRcvMeterOcConnectionList },
                            { stmEvent.Rcv_MeterIcConnectionList, this.stm_EvRcvMeterIcConnectionList },
                            { stmEvent.Rcv_MeterPuConnectionList, this.stm_EvRcvMeterPuConnectionList },
                            { stmEvent.Rcv_WCoreSeason, this.stm_EvRcvWCoreSeason },
                            { stmEvent.Rcv_WCoreTimeMasterList, this.stm_EvRcvWCoreTimeMasterList },
                            { stmEvent.Rcv_YCoreDateList, this.stm_EvRcvYCoreDateList },
                            { stmEvent.Rcv_YCoreTimeMasterList, this.stm_EvRcvYCoreTimeMasterList },
                            { stmEvent.Rcv_Account, this.stm_EvRcvAccount }}},
                    { stmState.Completed, new Dictionary<Enum, StmFunc>()},
                };
                // Each reply event has exactly one entry here and one queued request, so adding a
                // read means adding an enum value, a table entry, a handler and a queue step
                // together.
                return table;
            }

            /// <summary>
            /// Queues 28 reads and one final verify step, 29 steps in all, each sent only after the
            /// previous reply is loaded.
            /// </summary>
            private void stm_EvStart(object userData)
            {
                // The verifier is cleared first so data from an earlier run does not mix into this
                // one.
                m_cc.Verifier.Initialize();
                // Each step calls its Create method when it is dequeued, not when it is queued, so
                // the request XML is built just before it is sent.
                this.m_functions.Enqueue(() => { this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_McList(), stmEvent.Rcv_McList)); });
                this.m_functions.Enqueue(() => { this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_MnetGroupList(), stmEvent.Rcv_MnetGroupList)); });
                this.m_functions.Enqueue(() => { this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_DdcInfoList(), stmEvent.Rcv_DdcInfoList)); });
                this.m_functions.Enqueue(() => { this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_ViewInfoList(), stmEvent.Rcv_ViewInfoList)); });
                this.m_functions.Enqueue(() => { this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_MnetList(), stmEvent.Rcv_MnetList)); });
                this.m_functions.Enqueue(() => { this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_InterlockList(), stmEvent.Rcv_InterlockList)); });
                this.m_functions.Enqueue(() => { this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_AreaGroupList(), stmEvent.Rcv_AreaGroupList)); });
                this.m_functions.Enqueue(() => { this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_AreaList(), stmEvent.Rcv_AreaList)); });
                this.m_functions.Enqueue(() => { this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_MeasureMCt(), stmEvent.Rcv_MeasureMCt)); });
                this.m_functions.Enqueue(() => { this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_MeasureMCp(), stmEvent.Rcv_MeasureMCp)); });
                this.m_functions.Enqueue(() => { this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_McNameList(), stmEvent.Rcv_McNameList)); });
                this.m_functions.Enqueue(() => { this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_MeasureSelf(), stmEvent.Rcv_MeasureSelf)); });
                // From here on, the energy block, apportion, metering and schedule reads are sent
                // as Account data. The reference system list and the account read are sent as
                // Common.
                this.m_functions.Enqueue(() => { this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Account, m_cc.CreateGetXml_EneBlockAreaList(), stmEvent.Rcv_EneBlockAreaList)); });
                // The Account-kind block runs from the energy block area list to the Y schedule
                // time master list. Only the reference system read and the account read in this
                // range go as Common.
                this.m_functions.Enqueue(() => { this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Account, m_cc.CreateGetXml_EneBlockList(), stmEvent.Rcv_EneBlockList)); });
                this.m_functions.Enqueue(() => { this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Account, m_cc.CreateGetXml_Apportion(), stmEvent.Rcv_Apportion)); });
                this.m_functions.Enqueue(() => { this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Account, m_cc.CreateGetXml_ApportionRefSystemList(), stmEvent.Rcv_ApportionRefSystemList)); });
                // The reference system list is read after the apportion reference system list, and
                // its reply is loaded in the same order.
                this.m_functions.Enqueue(() => { this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_RefSystemList(), stmEvent.Rcv_RefSystemList)); });
                this.m_functions.Enqueue(() => { this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Account, m_cc.CreateGetXml_OcApportionDataList(), stmEvent.Rcv_OcApportionDataList)); });
                this.m_functions.Enqueue(() => { this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Account, m_cc.CreateGetXml_IcApportionDataList(), stmEvent.Rcv_IcApportionDataList)); });
                this.m_functions.Enqueue(() => { this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Account, m_cc.CreateGetXml_PuApportionDataList(), stmEvent.Rcv_PuApportionDataList)); });
                this.m_functions.Enqueue(() => { this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Account, m_cc.CreateGetXml_MeterOcConnectionList(), stmEvent.Rcv_MeterOcConnectionList)); });
                this.m_functions.Enqueue(() => { this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Account, m_cc.CreateGetXml_MeterIcConnectionList(), stmEvent.Rcv_MeterIcConnectionList)); });
                this.m_functions.Enqueue(() => { this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Account, m_cc.CreateGetXml_MeterPuConnectionList(), stmEvent.Rcv_MeterPuConnectionList)); });
                this.m_functions.Enqueue(() => { this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Account, m_cc.CreateGetXml_WCoreSeason(), stmEvent.Rcv_WCoreSeason)); });
                this.m_functions.Enqueue(() => { this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Account, m_cc.CreateGetXml_WCoreTimeMasterList(), stmEvent.Rcv_WCoreTimeMasterList)); });
                this.m_functions.Enqueue(() => { this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Account, m_cc.CreateGetXml_YCoreDateList(), stmEvent.Rcv_YCoreDateList)); });
                this.m_functions.Enqueue(() => { this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Account, m_cc.CreateGetXml_YCoreTimeMasterList(), stmEvent.Rcv_YCoreTimeMasterList)); });
                // The last read. Its reply is the only one followed by a step that sends no
                // request.
                this.m_functions.Enqueue(() => { this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_Account(), stmEvent.Rcv_Account)); });
                // This last step sends no request. It runs right after the account reply is
                // loaded, so verification sees every list. It then completes with null args.
                this.m_functions.Enqueue(() => 
                {
                    // The verifier works on the lists loaded since the Initialize call at the top
                    // of stm_EvStart, which by now means all 28 replies.
                    m_cc.Verifier.Verify();
                    // The state moves to Completed before listeners are told, so a listener that
                    // reads the state or feeds in a late reply sees the empty Completed table.
                    ChangeState(stmState.Completed);
                    // Listeners get null args on this path and must not read a result from them.
                    OnCompleted(this, null);
                });

                // Counted after every step is queued, so Progress reaches 100 only when the verify
                // step has been dequeued.
                m_functionMax = m_functions.Count;
                // This first send happens while the state is still Idle, and only the Start event
                // maps there.
                this.doNextFunction();
                // The state changes after the first send, so a reply handled before this change
                // finds no entry in Idle.
                ChangeState(stmState.Monitoring);
            }

            /// <summary>
            /// Every reply handler loads its list into the verifier and then moves to the next
            /// step. If a step is left out, the sequence stalls and never completes.
            /// </summary>
            private void stm_EvRcvMcList(object userData)
            {
                // Each loader receives the reply XML as a string. Progress advances only when the
                // next step is dequeued, not when a reply is loaded.
                m_cc.Verifier.LoadXml_McList((string)userData);
                doNextFunction();
            }
            private void stm_EvRcvMnetGroupList(object userData)
            {
                // The handlers share one pattern: load into the verifier, then send the next
                // queued request. The table, not the handler, decides which loader a reply
                // reaches.
                m_cc.Verifier.LoadXml_MnetGroupList((string)userData);
                doNextFunction();
            }
            private void stm_EvRcvDdcInfoList(object userData)
            {
                m_cc.Verifier.LoadXml_DdcInfoList((string)userData);
                doNextFunction();
            }
            private void stm_EvRcvViewInfoList(object userData)
            {
                m_cc.Verifier.LoadXml_ViewInfoList((string)userData);
                doNextFunction();
            }
            private void stm_EvRcvMnetList(object userData)
            {
                m_cc.Verifier.LoadXml_MnetList((string)userData);
                doNextFunction();
            }
            private void stm_EvRcvInterlockList(object userData)
            {
                m_cc.Verifier.LoadXml_InterlockList((string)userData);
                doNextFunction();
            }
            private void stm_EvRcvAreaGroupList(object userData)
            {
                m_cc.Verifier.LoadXml_AreaGroupList((string)userData);
                doNextFunction();
            }
            private void stm_EvRcvAreaList(object userData)
            {
                m_cc.Verifier.LoadXml_AreaList((string)userData);
                doNextFunction();
            }
            private void stm_EvRcvMeasureMCt(object userData)
            {
                // Measurement replies are handled like the list replies, with no check on their
                // content before the next request is sent.
                m_cc.Verifier.LoadXml_MeasureMCt((string)userData);
                doNextFunction();
            }
            private void stm_EvRcvMeasureMCp(object userData)
            {
                m_cc.Verifier.LoadXml_MeasureMCp((string)userData);
                doNextFunction();
            }
            private void stm_EvRcvMcNameList(object userData)
            {
                m_cc.Verifier.LoadXml_McNameList((string)userData);
                doNextFunction();
            }
            private void stm_EvRcvMeasureSelf(object userData)
            {
                m_cc.Verifier.LoadXml_MeasureSelf((string)userData);
                doNextFunction();
            }
            private void stm_EvRcvEneBlockAreaList(object userData)
            {
                // This is the first reply to an Account-kind request. The handler does the same
                // work as the Common ones, because the data kind matters only when the request is
                // sent.
                m_cc.Verifier.LoadXml_EneBlockAreaList((string)userData);
                doNextFunction();
            }
            private void stm_EvRcvEneBlockList(object userData)
            {
                m_cc.Verifier.LoadXml_EneBlockList((string)userData);
                doNextFunction();
            }
            private void stm_EvRcvApportion(object userData)
            {
                m_cc.Verifier.LoadXml_Apportion((string)userData);
                doNextFunction();
            }
            private void stm_EvRcvApportionRefSystemList(object userData)
            {
                m_cc.Verifier.LoadXml_ApportionRefSystemList((string)userData);
                doNextFunction();
            }
            private void stm_EvRcvRefSystemList(object userData)
            {
                // This reply comes from the one Common-kind request in the middle of the
                // Account-kind block.
                m_cc.Verifier.LoadXml_RefSystemList((string)userData);
                doNextFunction();
            }
            private void stm_EvRcvOcApportionDataList(object userData)
            {
                m_cc.Verifier.LoadXml_OcApportionDataList((string)userData);
                doNextFunction();
            }
            private void stm_EvRcvIcApportionDataList(object userData)
            {
                m_cc.Verifier.LoadXml_IcApportionDataList((string)userData);
                doNextFunction();
            }
            private void stm_EvRcvPuApportionDataList(object userData)
            {
                m_cc.Verifier.LoadXml_PuApportionDataList((string)userData);
                doNextFunction();
            }
            private void stm_EvRcvMeterOcConnectionList(object userData)
            {
                m_cc.Verifier.LoadXml_MeterOcConnectionList((string)userData);
                doNextFunction();
            }
            private void stm_EvRcvMeterIcConnectionList(object userData)
            {
                m_cc.Verifier.LoadXml_MeterIcConnectionList((string)userData);
                doNextFunction();
            }
            private void stm_EvRcvMeterPuConnectionList(object userData)
            {
                m_cc.Verifier.LoadXml_MeterPuConnectionList((string)userData);
                doNextFunction();
            }
            private void stm_EvRcvWCoreSeason(object userData)
            {
                // The season reply is loaded before the W time master list, following the queue
                // order set in stm_EvStart.
                m_cc.Verifier.LoadXml_WCoreSeason((string)userData);
                doNextFunction();
            }
            private void stm_EvRcvWCoreTimeMasterList(object userData)
            {
                m_cc.Verifier.LoadXml_WCoreTimeMasterList((string)userData);
                doNextFunction();
            }
            private void stm_EvRcvYCoreDateList(object userData)
            {
                m_cc.Verifier.LoadXml_YCoreDateList((string)userData);
                doNextFunction();
            }
            private void stm_EvRcvYCoreTimeMasterList(object userData)
            {
                // After this load the next step sent is the account read, the last request in the
                // sequence.
                m_cc.Verifier.LoadXml_YCoreTimeMasterList((string)userData);
                doNextFunction();
            }
            private void stm_EvRcvAccount(object userData)
            {
                // The account reply is the last read, so calling doNextFunction here runs the
                // verify-and-complete step.
                m_cc.Verifier.LoadXml_Account((string)userData);
                doNextFunction();
            }

            /// <summary>
            /// These values are both the keys of the Monitoring table and the tags sent with each
            /// request. Start is the only one raised from inside the class, through the Start
            /// method.
            /// </summary>
            private enum stmEvent
            {
                Start,
                Rcv_McList,
                Rcv_MnetGroupList,
                Rcv_DdcInfoList,
                Rcv_ViewInfoList,
                Rcv_MnetList,
                Rcv_InterlockList,
                Rcv_AreaGroupList,
                Rcv_AreaList,
                Rcv_MeasureMCt,
                Rcv_MeasureMCp,
                Rcv_McNameList,
                Rcv_MeasureSelf,
                Rcv_EneBlockAreaList,
                Rcv_EneBlockList,
                Rcv_Apportion,
                Rcv_ApportionRefSystemList,
                Rcv_RefSystemList,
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
                Rcv_Account,
            }

            /// <summary>
            /// Idle lasts until the first request is sent, Monitoring lasts while replies are still
            /// expected, and Completed follows the verify step.
            /// </summary>
            private enum stmState
            {
                Idle,
                Monitoring,
                Completed,
            }
        }
    }
}
