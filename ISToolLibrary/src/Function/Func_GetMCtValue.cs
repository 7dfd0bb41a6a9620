/*
 * Requests the MCt values of a set of channels and writes each reply back into the CC that owns
 * those channels, with one exchange per CC. The public Start groups the channels by owning CC in
 * m_targetChs, publishes the distinct CCs as m_targetCcs and then fires Start on the outer state
 * machine. createCommOrder looks a CC up in that dictionary, so Start must run before any order is
 * created. Each GetMCtValueXmlManager raises OnSendNextXml with the request, waits in
 * Monitor_MCtValue for Rcv_MCtValue, and then passes the reply string to the CC before raising
 * OnCompleted.
 */
using System;
using System.Linq;
using System.Collections.Generic;
using CcModel;
using ISTool.GUI.Interfaces;

namespace ISToolLibrary.Function
{
    public class Func_GetMCtValue : stmCommFunctionBase, IFunc_OperateChannel
    {
        /// <summary>
        /// Channels keyed by owning CC; it is null until Start runs and is rebuilt on every Start
        /// call.
        /// </summary>
        private Dictionary<CC, List<McChannel>> m_targetChs;
        #region  [Constructors]------------------------------------
        public Func_GetMCtValue()
        {
            stmTable = createStmTable();
            this.ChangeState(stmState.Idle);
        }
        #endregion

        void IFunc_OperateChannel.Start(IEnumerable<McChannel> channels)
        {
            // A fresh dictionary is used so channels from an earlier run do not carry over.
            m_targetChs = new Dictionary<CC, List<McChannel>>();

            foreach (var ch in channels)
            {
                // This is the grouping key, for example ch1 and ch2 under CC A and ch3 under CC B
                // give {A:[ch1,ch2], B:[ch3]}.
                var cc = ch.ParentMc.ParentCc;
                if (m_targetChs.ContainsKey(cc))
                {
                    m_targetChs[cc].Add(ch);
                }
                else
                {
                    m_targetChs.Add(cc, new List<McChannel>() { ch });
                }
            }

            // One entry per distinct CC; an empty channel sequence gives an empty array.
            m_targetCcs = m_targetChs.Keys.ToArray();

            this.procStm(stmEvent.Start);
        }



        #region  [protected 継承メソッド]--------------------------
        protected override IXmlManager createCommOrder(CC cc)
        {
            // The indexer throws KeyNotFoundException for a CC that was not among the channels
            // passed to Start.
            return new GetMCtValueXmlManager(cc, m_targetChs[cc]);
        }
        #endregion

        #region  [Stm State Transition]-----------------------------
        private class GetMCtValueXmlManager : stmBase, IXmlManager
        {
            #region  [Type 定義]-------------------------------------
            private enum stmState
            {
                Idle,
                Monitor_MCtValue,
                Completed,
            }
            private enum stmEvent
            {
                Start,
                Rcv_MCtValue
            }
            #endregion

            #region  [Field 宣言]-------------------------------------
            private CC m_cc;
            private IEnumerable<MCtCh> m_mctChs;


            #endregion


            #region  [Constructors]----------------------------------
            public GetMCtValueXmlManager(CC ccData, IEnumerable<McChannel> chDatas)
                :base(ccData)
            {
                m_cc = ccData;
                var _m_mctChs = new List<MCtCh>();
                // Channels that are not MCtCh are dropped here; if none remain, the request is
                // built from an empty sequence.
                foreach (var ch in chDatas.Where(c => c is MCtCh))
                {
                    var mctCh = (MCtCh)ch;
                    _m_mctChs.Add(mctCh);
                }
                m_mctChs = _m_mctChs;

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
            /// Uses the enum positions Idle 0, Monitor_MCtValue 1 and Completed 2, so the value is
            /// 0, 50 or 100.
            /// </summary>
            public int Progress => (int)(stmState)State * 100 / (int)(stmState.Completed);

            /// <summary>
            /// The event passed in must be the one given in SendRequestEventArgs, Rcv_MCtValue, or
            /// no row matches it in Monitor_MCtValue.
            /// </summary>
            public void NotifyReceiveData(object recvData, Enum receiveEvent)
            {
                procStm(receiveEvent, recvData);
            }
            #endregion

            #region  [イベント生成メソッド]-----------------------------
            /// <summary>
            /// Both events start with an empty delegate, so raising them with no subscriber does
            /// not throw.
            /// </summary>
            public event SendRequestEventHandler OnSendNextXml = delegate { };
            public event CompletedEventHandler OnCompleted = delegate { };
            #endregion

            #region  [状態遷移表]----------------------------------
            // ステート遷移表（コールバックメソッドの型と同じにすれば引数や戻り値を省略できます）
            protected override Dictionary<Enum, Dictionary<Enum, StmFunc>> createStmTable()
            {
                // Completed maps Start and Rcv_MCtValue to stm_NOP, so a repeated Start or a late
                // reply after completion only reaches that handler.
                var _ = new Dictionary<Enum, Dictionary<Enum, StmFunc>>()
                {
                    { stmState.Idle, new Dictionary<Enum, StmFunc>()
                     {
                         {stmEvent.Start,          stm_EvStart },
                     }
                    },
                    { stmState.Monitor_MCtValue, new Dictionary<Enum, StmFunc>()
                     {
                         {stmEvent.Rcv_MCtValue,   stm_EvRcvMCtValue},
                     }
                    },                    {
                        stmState.Completed, new Dictionary<Enum, StmFunc>()
                         { 
                             { stmEvent.Start,           stm_NOP }, 
                             { stmEvent.Rcv_MCtValue,    stm_NOP }, 
                         }
                    },
                };
                return _;
            }
            #endregion

            #region  [コールバックメソッド]-----------------------------
            private void stm_EvStart(object userData)
            {
                // The request is raised before the state changes, tagged with Rcv_MCtValue as the
                // event the reply must carry.
                this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetMonXml_MCtValue(m_mctChs), stmEvent.Rcv_MCtValue));
                ChangeState(stmState.Monitor_MCtValue);
            }
            private void stm_EvRcvMCtValue(object userData)
            {
                // userData must be the reply string; any other payload type makes the cast throw
                // InvalidCastException.
                m_cc.UpdateMCtValueFromXml((string)userData);
                // State moves to Completed before OnCompleted fires, so handlers read a Progress
                // of 100.
                ChangeState(stmState.Completed);
                this.OnCompleted(this, null);
            }
            #endregion
        }
        #endregion
    }
}
