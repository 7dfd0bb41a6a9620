/*
 * Reads each SC's function list with one request and reply and stores it in the CC. Start stores
 * the target CCs and drives the outer state machine, and createCommOrder gives each CC a
 * MonitorLicenseXmlManager. That manager raises OnSendNextXml with a function-list get request,
 * loads the reply through LoadXml_FunctionList, and raises OnCompleted.
 */
using CcModel;
using ISTool.GUI.Interfaces;
using System;
using System.Collections.Generic;

namespace ISToolLibrary.Function
{
    public class Func_MonitorLicense : stmCommFunctionBase, IFunc_OperateSc
    {
        public Func_MonitorLicense()
        {
            this.stmTable = this.createStmTable();
            this.ChangeState(stmState.Idle);
        }

        void IFunc_OperateSc.Start(IEnumerable<CC> ccs)
        {
            // The targets must be in place before Start is driven, since the base machine handles
            // that event.
            this.m_targetCcs = ccs;
            this.procStm(stmEvent.Start);
        }

        protected override IXmlManager createCommOrder(CC cc)
        {
            return new MonitorLicenseXmlManager(cc);
        }

        /// <summary>
        /// Per-SC machine: Idle, then Monitor_License while the request is out, then Completed.
        /// </summary>
        private class MonitorLicenseXmlManager : stmBase, IXmlManager
        {
            private enum stmEvent
            {
                Start,
                Rcv_License,
            }

            private enum stmState
            {
                Idle,
                Monitor_License,
                Completed
            }
            private CC m_cc;

            public MonitorLicenseXmlManager(CC data) : base(data)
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
                // Completed sends both Start and Rcv_License to stm_NOP, so a repeated Start or a
                // late reply does not resend the request or reload the list.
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
                            {stmEvent.Rcv_License, this.stm_NOP}
                        }
                    }
                };
            }

            private void stm_EvStart(object userData)
            {
                // The request is raised before the state moves to Monitor_License, so the reply is
                // only accepted after this handler returns.
                this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, this.m_cc.CreateGetXml_FunctionList(), stmEvent.Rcv_License));
                this.ChangeState(stmState.Monitor_License);
            }

            private void stm_EvRcvLicense(object userData)
            {
                string recvXml = (string)userData;
                // The list is loaded into the CC before OnCompleted, so listeners see the updated
                // data. Null args mark success.
                this.m_cc.LoadXml_FunctionList(recvXml);
                this.ChangeState(stmState.Completed);
                this.OnCompleted(this, null);
            }
            public int Progress
            {
                get
                {
                    // The state index is divided by its last index, 2: Idle gives 0,
                    // Monitor_License gives 50 and Completed gives 100.
                    return (int)((stmState)this.State) * 100 / 2;
                }
            }
        }
    }
}
