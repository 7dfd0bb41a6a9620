/*
 * Reads each SC's version data and then its function list, as two requests in fixed order. Start
 * stores the target CCs and drives the outer state machine, and createCommOrder gives each CC a
 * MonitorRegistPINXmlManager. That manager sends the version request first and loads the reply
 * through LoadXml_SystemData. Only then does it send the function-list request, load that reply
 * through LoadXml_FunctionList, and raise OnCompleted.
 */
using CcModel;
using ISTool.GUI.Interfaces;
using System;
using System.Collections.Generic;

namespace ISToolLibrary.Function
{
    public class Func_MonitorRegistPIN : stmCommFunctionBase, IFunc_OperateSc
    {
        public Func_MonitorRegistPIN()
        {
            this.stmTable = this.createStmTable();
            this.ChangeState(stmState.Idle);
        }

        void IFunc_OperateSc.Start(IEnumerable<CC> ccs)
        {
            // The targets are stored before Start is driven so the base machine can use them while
            // handling that event.
            this.m_targetCcs = ccs;
            this.procStm(stmEvent.Start);
        }

        protected override IXmlManager createCommOrder(CC cc)
        {
            return new MonitorRegistPINXmlManager(cc);
        }

        /// <summary>
        /// Per-SC machine that chains two requests: Idle, Monitor_Version, Monitor_License,
        /// Completed. Each receive state accepts only its own reply event.
        /// </summary>
        private class MonitorRegistPINXmlManager : stmBase, IXmlManager
        {
            private enum stmEvent
            {
                Start,
                Rcv_Version,
                Rcv_License
            }

            private enum stmState
            {
                Idle,
                Monitor_Version,
                Monitor_License,
                Completed
            }
            private CC m_cc;

            public MonitorRegistPINXmlManager(CC data) : base(data)
            {
                this.m_cc = data;
                this.stmTable = this.createStmTable();
                this.ChangeState(stmState.Idle);
            }

            public void Start()
            {
                this.procStm(stmEvent.Start);
            }

            public event SendRequestEventHandler OnSendNextXml = (c, e) => { };
            public event CompletedEventHandler OnCompleted = (c, e) => { };

            public void NotifyReceiveData(object recvData, Enum receiveEvent)
            {
                this.procStm(receiveEvent, recvData);
            }

            protected override Dictionary<Enum, Dictionary<Enum, StmFunc>> createStmTable()
            {
                // Each receive event has a handler only in its matching state, so a function-list
                // reply cannot be taken while the version reply is awaited. In Completed all three
                // events go to stm_NOP.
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
                        stmState.Monitor_Version,
                        new Dictionary<Enum, StmFunc>
                        {
                            {stmEvent.Rcv_Version, this.stm_EvRcvVersion}
                        }
                    },
                    {
                        stmState.Monitor_License,
                        new Dictionary<Enum, StmFunc>
                        {
                            {stmEvent.Rcv_License, this.stm_EvRcvLicense}
                        }
                    },
                    {
                        stmState.Completed,
                        new Dictionary<Enum, StmFunc>
                        {
                            {stmEvent.Start, this.stm_NOP},
                            {stmEvent.Rcv_Version, this.stm_NOP},
                            {stmEvent.Rcv_License, this.stm_NOP}
                        }
                    }
                };
            }

            private void stm_EvStart(object userData)
            {
                // The state is set after the request is raised, so the version reply is handled
                // once this handler has returned.
                this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, this.m_cc.CreateGetVersionXml(), stmEvent.Rcv_Version));
                this.ChangeState(stmState.Monitor_Version);
            }

            private void stm_EvRcvVersion(object userData)
            {
                string recvXml = (string)userData;
                this.m_cc.LoadXml_SystemData(recvXml);
                // The second request is only sent after the version data is loaded, which keeps
                // the two replies in order. The state then moves on so Rcv_License is accepted.
                this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, this.m_cc.CreateGetXml_FunctionList(), stmEvent.Rcv_License));
                this.ChangeState(stmState.Monitor_License);
            }

            private void stm_EvRcvLicense(object userData)
            {
                string recvXml = (string)userData;

                // The function list lands in the CC before OnCompleted fires. Null args mark
                // success.
                this.m_cc.LoadXml_FunctionList(recvXml);
                this.ChangeState(stmState.Completed);
                this.OnCompleted(this, null);
            }
            public int Progress
            {
                get
                {
                    // Integer division by the last index, 3, gives 0, 33, 66 and 100; for example,
                    // Monitor_License is 2, so 200 / 3 = 66.
                    return (int)((stmState)this.State) * 100 / 3;
                }
            }
        }
    }
}
