/*
 * Writes each SC's network settings and then requests a system reset, as two steps in fixed order.
 * Start stores the target CCs and drives the outer state machine, and createCommOrder gives each
 * CC a SetNetworkXmlManager. That manager sends the set-network request built from its CC. Once
 * that reply arrives it sends the system-reset request, and after the reset reply it raises
 * OnCompleted.
 */
using CcModel;
using ISTool.GUI.Interfaces;
using System;
using System.Collections.Generic;

namespace ISToolLibrary.Function
{
    public class Func_SetNetwork : stmCommFunctionBase, IFunc_OperateSc
    {
        public Func_SetNetwork()
        {
            this.stmTable = this.createStmTable();
            this.ChangeState(stmState.Idle);
        }

        void IFunc_OperateSc.Start(IEnumerable<CC> ccs)
        {
            // The targets are stored before Start is driven so the base machine has them when
            // handling that event.
            this.m_targetCcs = ccs;
            this.procStm(stmEvent.Start);
        }

        protected override IXmlManager createCommOrder(CC cc)
        {
            return new SetNetworkXmlManager(cc);
        }

        /// <summary>
        /// Per-SC machine: Idle, Transmit_Network, Send_SystemReset, Completed. Each step waits for
        /// the reply to the request sent on entering it.
        /// </summary>
        private class SetNetworkXmlManager : stmBase, IXmlManager
        {
            private enum stmEvent
            {
                Start,
                Rcv_Network,
                Rcv_SystemReset,
            }

            private enum stmState
            {
                Idle,
                Transmit_Network,
                Send_SystemReset,
                Completed
            }
            private CC m_cc;

            public SetNetworkXmlManager(CC data) : base(data)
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
                // Completed has an empty row, unlike the NOP rows in the read functions, so no
                // event there reaches a handler.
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
                        stmState.Transmit_Network,
                        new Dictionary<Enum, StmFunc>
                        {
                            {stmEvent.Rcv_Network, this.stm_EvRcvNetwork}
                        }
                    },
                    {
                        stmState.Send_SystemReset,
                        new Dictionary<Enum, StmFunc>
                        {
                            {stmEvent.Rcv_SystemReset, this.stm_EvRcvSystemReset}
                        }
                    },
                    {
                        stmState.Completed,
                        new Dictionary<Enum, StmFunc>
                        {
                        }
                    },
                };
            }

            private void stm_EvStart(object userData)
            {
                // The request content comes from the CC's current settings. The state moves to
                // Transmit_Network after raising it, so the reply is handled once this returns.
                this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, this.m_cc.CreateSetNetworkXml(), stmEvent.Rcv_Network));
                this.ChangeState(stmState.Transmit_Network);

            }

            private void stm_EvRcvNetwork(object userData)
            {
                // The network reply's content is not read; its arrival alone triggers the reset
                // request, so the reset is only sent after the settings write was answered.
                this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, this.m_cc.CreateSetXml_SystemReset(), stmEvent.Rcv_SystemReset));
                this.ChangeState(stmState.Send_SystemReset);
            }

            private void stm_EvRcvSystemReset(object userData)
            {
                // The reset reply is also not inspected. Completion is signalled with null args
                // once it arrives.
                this.ChangeState(stmState.Completed);
                this.OnCompleted(this, null);
            }
            public int Progress
            {
                // Integer division of the state index by 3 gives 0, 33, 66 and 100; for example,
                // Send_SystemReset is 2, so 200 / 3 = 66.
                get { return (int)((stmState)this.State) * 100 / 3; }
            }
        }
    }
}
