/*
 * Reads the version data of a given set of CCs, with one request and reply exchange per CC. The
 * IFunc_OperateSc Start stores the CCs as m_targetCcs and fires Start on the outer state machine.
 * createCommOrder gives each CC its own GetVersionXmlManager. That manager sends the version
 * request from Idle and waits in Monitor_Version for Rcv_Version. It then loads the reply string
 * into the CC as system data and raises OnCompleted.
 */
using CcModel;
using ISTool.GUI.Interfaces;
using System;
using System.Collections.Generic;

namespace ISToolLibrary.Function
{
    public class Func_GetVersion : stmCommFunctionBase, IFunc_OperateSc
    {
        #region  [Constructors]------------------------------------
        public Func_GetVersion()
        {
            stmTable = createStmTable();
            this.ChangeState(stmState.Idle);
        }
        #endregion

        #region  [IFunc_OperateSc]---------------------------------
        void IFunc_OperateSc.Start(IEnumerable<CC> ccs)
        {
            // The sequence is stored as given, so duplicate CCs are not merged here.
            m_targetCcs = ccs;
            procStm(stmEvent.Start);
        }
        #endregion

        #region  [protected 継承メソッド]--------------------------
        protected override IXmlManager createCommOrder(CC cc)
        {
            // Each order holds only its own CC, so orders for different CCs share no state.
            return new GetVersionXmlManager(cc);
        }
        #endregion

        #region  [Stm State Transition]-----------------------------
        private class GetVersionXmlManager : stmBase, IXmlManager
        {
            #region  [Type 定義]-------------------------------------
            private enum stmState
            {
                Idle,
                Monitor_Version,
                Completed,
            }
            private enum stmEvent
            {
                Start,
                Rcv_Version
            }
            #endregion

            #region  [Field 宣言]-------------------------------------
            private CC m_cc;
            #endregion

            #region  [Constructors]----------------------------------
            public GetVersionXmlManager(CC data)
                :base(data)
            {
                m_cc = data;
                stmTable = createStmTable();
                ChangeState(stmState.Idle);
            }
            #endregion

            #region  [IXmlManager]-----------------------------------
            public void Start()
            {
                procStm(stmEvent.Start);
            }
            /// <summary>
            /// With Idle 0, Monitor_Version 1 and Completed 2, Progress reads 0 before the request,
            /// 50 while waiting and 100 when done.
            /// </summary>
            public int Progress => (int)(stmState)State * 100 / (int)(stmState.Completed);


            /// <summary>
            /// receiveEvent selects the transition; anything other than Rcv_Version has no row in
            /// Monitor_Version.
            /// </summary>
            public void NotifyReceiveData(object recvData, Enum receiveEvent)
            {
                procStm(receiveEvent, recvData);
            }
            #endregion

            #region  [イベント生成メソッド]-----------------------------
            /// <summary>
            /// Empty default delegates let the events be raised without subscribers.
            /// </summary>
            public event SendRequestEventHandler OnSendNextXml = delegate { };
            public event CompletedEventHandler OnCompleted = delegate { };
            #endregion

            #region  [状態遷移表]----------------------------------
            // ステート遷移表（コールバックメソッドの型と同じにすれば引数や戻り値を省略できます）
            protected override Dictionary<Enum, Dictionary<Enum, StmFunc>> createStmTable()
            {
                // Once Completed, both Start and Rcv_Version go to stm_NOP, so the exchange is not
                // restarted by a second Start.
                var _ = new Dictionary<Enum, Dictionary<Enum, StmFunc>>()
                {
                    { stmState.Idle, new Dictionary<Enum, StmFunc>()
                     {
                         {stmEvent.Start,         stm_EvStart },
                     }
                    },
                    { stmState.Monitor_Version, new Dictionary<Enum, StmFunc>()
                     {
                         {stmEvent.Rcv_Version,   stm_EvRcvVersion},
                     }
                    },
                    { stmState.Completed, new Dictionary<Enum, StmFunc>()
                     {
                         { stmEvent.Start,       stm_NOP }, 
                         { stmEvent.Rcv_Version, stm_NOP }, 
                     }
                    },
                };
                return _;
            }
            #endregion

            #region  [コールバックメソッド]-----------------------------
            private void stm_EvStart(object userData)
            {
                // The request is tagged with Rcv_Version, the event its reply must carry to match
                // the Monitor_Version row.
                this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetVersionXml(), stmEvent.Rcv_Version));
                ChangeState(stmState.Monitor_Version);
            }
            private void stm_EvRcvVersion(object userData)
            {
                // The cast assumes the reply payload is a string and throws InvalidCastException
                // for any other type.
                m_cc.LoadXml_SystemData((string)userData);
                // Completed is set before OnCompleted is raised, so handlers see a Progress of
                // 100.
                ChangeState(stmState.Completed);
                this.OnCompleted(this, null);
            }
            #endregion
        }
        #endregion
    }
}
