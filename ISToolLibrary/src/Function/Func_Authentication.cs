/*
 * Authenticates against each target controller and collects one AuthResult per controller.
 * Func_Authentication reuses the shared function state machine. On Start it gets one
 * AuthXmlManager per controller through createCommOrder, and the base class wraps each in a
 * stmScCommState that does the sending. AuthXmlManager has three states: Start builds the
 * user-auth XML and asks for it to be sent, naming RcvAuthResult as the reply event. The reply is
 * then mapped to an AuthResult, and OnCompleted is raised. ScAuthResults reads AuthResult back
 * from every manager, and a manager that never got a reply reports None.
 */
using System;
using System.Collections.Generic;
using ISTool.GUI.Interfaces;
using ISToolLibrary.Properties;
using CcModel;

namespace ISToolLibrary.Function
{
    /// <summary>
    /// 認証
    /// </summary>
    public class Func_Authentication : stmCommFunctionBase, IFuncAuth, IFunc_OperateSc
    {
        private class AuthXmlManager : stmBase, IXmlManager
        {
            #region 状態、イベント定義
            enum stmState
            {
                Idle,
                Monitor_AuthResult,
                Completed
            }
            enum stmEvent
            {
                /// <summary>
                /// 開始要求
                /// </summary>
                Start,

                RcvAuthResult
            }
            #endregion //状態、イベント定義

            public AuthResult AuthResult { get; private set; }
            /// <summary>
            /// Scales the state's position in stmState to 0–100: Idle gives 0, Monitor_AuthResult
            /// gives 1*100/2 = 50 and Completed gives 2*100/2 = 100.
            /// </summary>
            public int Progress
            {
                get
                {
                    return (int)((stmState)this.State) * 100/ (int)(stmState.Completed);
                }
            }

            private CC m_cc;
            /// <summary>
            /// Starting with empty handlers lets both events be raised even when nothing has
            /// subscribed.
            /// </summary>
            public event SendRequestEventHandler OnSendNextXml = ((o, e) => { });
            public event CompletedEventHandler OnCompleted = ((o, e) => { });

            public AuthXmlManager( CC data) : base(data) 
            {

                this.m_cc = data;
                // The table and the Idle state must exist before any event is queued, because
                // procStm looks up stmTable[State].
                stmTable = createStmTable();
                this.ChangeState(stmState.Idle);

                // Only stm_EvRcvAuthResult changes this, so a controller that errors, times out or
                // is aborted keeps None.
                this.AuthResult = AuthResult.None;
            }


            public void Start()
            {
                this.procStm(stmEvent.Start);
            }

            /// <summary>
            /// stmScCommState calls this with the reply string and the event named in the send
            /// request (here RcvAuthResult), and that event is fed into this machine's own table.
            /// </summary>
            public void NotifyReceiveData(object recvData, Enum receiveEvent)
            {
                this.procStm(receiveEvent, recvData);
            }



            /// <summary>
            /// stmTableを生成し、インスタンス取得する
            /// </summary>
            /// <returns></returns>
            protected override Dictionary<Enum, Dictionary<Enum, StmFunc>> createStmTable()
            {

                // 状態毎のstmTableを格納する
                Dictionary<Enum, Dictionary<Enum, StmFunc>> _stm = new Dictionary<Enum, Dictionary<Enum, StmFunc>>
                {
                    // ------------------------------------
                    { 
                        stmState.Idle, new Dictionary<Enum, StmFunc>
                        {
                            { stmEvent.Start,             stm_EvStart },
                            { stmEvent.RcvAuthResult,     stm_NOP },
                        }
                    },
                    { 
                        stmState.Monitor_AuthResult, new Dictionary<Enum, StmFunc>
                        {
                            { stmEvent.Start,             stm_NOP},
                            { stmEvent.RcvAuthResult,     stm_EvRcvAuthResult},
                        }
                    },
                    {
                        stmState.Completed, new Dictionary<Enum, StmFunc>
                        {
                            { stmEvent.Start,             stm_NOP},
                            { stmEvent.RcvAuthResult,     stm_NOP},
                        }
                    },
                };
                return _stm;

            }
            private void stm_EvStart(object userData)
            {
                // The XML is sent as Common data, and RcvAuthResult is named as the event for the
                // reply. Because this handler holds lock(this), the reply's queued event cannot be
                // handled before the state below becomes Monitor_AuthResult.
                string _auth = m_cc.UserAuth.CreateUserAuthXml();
                OnSendNextXml(this, new SendRequestEventArgs( DataKind.Common, _auth, stmEvent.RcvAuthResult));
                this.ChangeState(stmState.Monitor_AuthResult);
            }

            private void stm_EvRcvAuthResult(object userData)
            {
                // 認証結果チェック
                switch (m_cc.UserAuth.GetAuthResult((string)userData))
                {
                    case UserAuth.AuthResult.Standard:
                        this.AuthResult = AuthResult.OK_Maintenance;
                        break;
                    case UserAuth.AuthResult.Administrator:
                        this.AuthResult = AuthResult.OK_Administrator;
                        break;
                    case UserAuth.AuthResult.NoAuthority:
                        this.AuthResult = AuthResult.OK_PublicUser;
                        break;
                    case UserAuth.AuthResult.AuthError:
                    default:
                        this.AuthResult = AuthResult.NG;
                        break;
                }

                // The state is set first so Progress already reads 100 when the owner reacts. The
                // null args are read by stmScCommState as an OK result.
                this.ChangeState(stmState.Completed);
                OnCompleted( this, null);
            }
        }

        /// <summary>
        /// No per-controller managers exist yet; they are created when the Start event is handled.
        /// </summary>
        public Func_Authentication()
        {
            this.stmTable = this.createStmTable();
            this.ChangeState(stmState.Idle);
        }

        /// <summary>
        /// Meant to be read after the run. It is keyed by controller number and holds only the
        /// controllers created at Start.
        /// </summary>
        AuthResults IFuncAuth.ScAuthResults
        {
            get { return this.createAuthResults(); }
        }

        void IFunc_OperateSc.Start(IEnumerable<CcModel.CC> ccs)
        {
            // The targets must be stored before Start is queued, because the base stm_EvStart
            // iterates m_targetCcs on a worker thread.
            m_targetCcs = ccs;
            procStm(stmEvent.Start);
        }

        protected AuthResults createAuthResults()
        {
            AuthResults _results = new AuthResults();
            foreach (var comm in m_stmComm)
            {
                // The cast holds because createCommOrder in this class only ever builds
                // AuthXmlManager instances.
                AuthResult _comResult = ((AuthXmlManager)comm.StmCommContents).AuthResult;
                _results.Add(comm.ScNo, _comResult);
            }
            return _results;
        }

        /// <summary>
        /// protectedメソッドはオーバーライドして置き換えることができる。
        /// </summary>
        /// <param name="cc"></param>
        /// <returns></returns>
        protected override IXmlManager createCommOrder(global::CcModel.CC cc)
        {
            // Called by the base class once for each target controller while Start is being
            // handled.
            return new AuthXmlManager(cc);
        }

    }
}
