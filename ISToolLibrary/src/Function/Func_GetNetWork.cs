/*
 * Reads each SC's network settings with a single request and reply. Start stores the target CCs
 * and drives the outer state machine, and createCommOrder gives each CC a GetNetworkXmlManager.
 * That manager raises OnSendNextXml with a network get request, loads the reply into its CC
 * through LoadXml_Network, and raises OnCompleted.
 */
using CcModel;
using ISTool.GUI.Interfaces;
using System;
using System.Collections.Generic;

namespace ISToolLibrary.Function
{
    public class Func_GetNetWork : stmCommFunctionBase, IFunc_OperateSc
    {
        public Func_GetNetWork()
        {
            this.stmTable = this.createStmTable();
            this.ChangeState(stmState.Idle);
        }

        void IFunc_OperateSc.Start(IEnumerable<CC> ccs)
        {
            // The targets are stored before Start is driven, so the base machine has them when it
            // handles the event.
            this.m_targetCcs = ccs;
            this.procStm(stmEvent.Start);
        }

        protected override IXmlManager createCommOrder(CC cc)
        {
            return new GetNetworkXmlManager(cc);
        }

        /// <summary>
        /// Per-SC machine: Idle, then Monitor_Network while the request is out, then Completed.
        /// </summary>
        private class GetNetworkXmlManager : stmBase, IXmlManager
        {
            private enum stmEvent
            {
                Start,
                Rcv_Network,
            }

            private enum stmState
            {
                Idle,
                Monitor_Network,
                Completed
            }
            private CC m_cc;

            public GetNetworkXmlManager(CC data) : base(data)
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
                // In Completed, Start and Rcv_Network are routed to stm_NOP instead of their
                // handlers, so a second Start or a late reply neither resends nor reloads.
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
                        stmState.Monitor_Network,
                        new Dictionary<Enum, StmFunc>
                        {
                            {stmEvent.Rcv_Network, this.stm_EvRcvNetwork}
                        }
                    },
                    {
                        stmState.Completed,
                        new Dictionary<Enum, StmFunc>
                        {
                            {stmEvent.Start, this.stm_NOP},
                            {stmEvent.Rcv_Network, this.stm_NOP}
                        }
                    }
                };
            }

            private void stm_EvStart(object userData)
            {
                // The state changes only after the request is raised, so the Rcv_Network reply is
                // handled once this handler has returned and the state is Monitor_Network.
                this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, this.m_cc.CreateGetNetworkXml(), stmEvent.Rcv_Network));
                this.ChangeState(stmState.Monitor_Network);
            }

            private void stm_EvRcvNetwork(object userData)
            {
                string recvXml = (string)userData;
                // The reply is written into the shared CC before completion is signalled, so
                // OnCompleted subscribers see the loaded network data. Null args mark success.
                this.m_cc.LoadXml_Network(recvXml);
                this.ChangeState(stmState.Completed);
                this.OnCompleted(this, null);
            }
            public int Progress
            {
                // The enum value is scaled by its last index, 2, which gives 0 for Idle, 50 for
                // Monitor_Network and 100 for Completed.
                get { return (int)((stmState)this.State) * 100 / 2; }
            }
        }
    }
}
