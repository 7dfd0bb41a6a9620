/*
 * Runs one communication function over several controllers in parallel and reports progress,
 * completion and abortion to the GUI. On Start it asks the subclass for one IXmlManager per target
 * through createCommOrder, wraps each in a stmScCommState, and starts them all. Each child reports
 * progress and completion back through OnFunctionProgress and OnFunctionCompleted. When a
 * completion finds no child still busy, a Completed event is queued on this machine, which then
 * raises OnCompleted. Abort is forwarded to every child, and per-controller results are read from
 * the children afterwards.
 */
using System;
using System.Collections.Generic;
using ISTool.GUI.Interfaces;




namespace ISToolLibrary.Function
{
    public abstract class stmCommFunctionBase : stmBase, IFunction, IFuncCommunication, IFunc_Abortable, IFunc_ReportProgress
    {
        //**************************************
        #region 状態、イベント定義
        public enum stmState
        {
            Idle,
            Working,
            Completed,
            Aborted
        }
        public enum stmEvent
        {
            /// <summary>
            /// 開始要求
            /// </summary>
            Start,

            /// <summary>
            /// 完了要求
            /// </summary>
            Completed,

            /// <summary>
            /// 中断要求
            /// </summary>
            AbortionRequest
        }


        #endregion //状態、イベント定義
        //************************************

        #region イベント

        public event ReportProgressEventHandler OnProgress = ((o, e) => { });
        /// <summary>
        /// Empty default handlers let this machine raise its events even when nothing has
        /// subscribed.
        /// </summary>
        public event FunctionCompletedEventHandler OnCompleted = ((o, e) => { });
        public event FunctionAbortedEventHandler OnAborted = ((o, e) => { });
        #endregion //イベント

        /// <summary>
        /// Filled only in stm_EvStart. Child callbacks read it from their own worker threads
        /// through getProgress and checkCompletedAll.
        /// </summary>
        protected List<stmScCommState> m_stmComm = new List<stmScCommState>();
        /// <summary>
        /// The subclass's Start sets this before it queues the Start event.
        /// </summary>
        protected IEnumerable<CcModel.CC> m_targetCcs;

        /// <summary>
        /// Called once per target controller; the returned manager decides which XML to send and
        /// how to read the replies.
        /// </summary>
        protected abstract IXmlManager createCommOrder(CcModel.CC sc);

        protected stmCommFunctionBase()
        {
        }



        //=======

        #region I/Fメソッド

        CommResults IFuncCommunication.ScCommResults
        {
            get
            {
                return this.createCommResults();
            }
        }

        #endregion //I/Fメソッド

        #region privateメソッド

        /// <summary>
        /// Averages the children's progress, with finished children counting 100. For example,
        /// children at 50, 100 and 0 give 150/3 = 50, and children at 33 and 34 give 33.5, which
        /// the int cast truncates to 33.
        /// </summary>
        protected int getProgress()
        {
            double _p = 0;
            foreach (var comm in m_stmComm)
            {
                _p += comm.Progress;
            }
            _p = _p / m_stmComm.Count;

            return (int)_p;
        }

        /// <summary>
        /// True once no child is Idle or Working, meaning each has reached Completed, CommError or
        /// Aborted. It is also true when the list is empty.
        /// </summary>
        protected bool checkCompletedAll()
        {
            foreach (var comm in m_stmComm)
            {
                if (comm.IsBusy)
                    return false;
            }
            return true;
        }

        /// <summary>
        /// Maps each child's end state to the GUI's CommResult, with one entry per controller
        /// number.
        /// </summary>
        protected CommResults createCommResults()
        {
            CommResults _results = new CommResults();
            foreach (var comm in m_stmComm)
            {
                CommResult _comResult = CommResult.OK;
                switch (comm.Result)
                {
                    case stmScCommState.CommFunctionResult.OK:
                        _comResult = CommResult.OK;
                        break;
                    case stmScCommState.CommFunctionResult.CommError:
                        _comResult = CommResult.CommError;
                        break;
                    case stmScCommState.CommFunctionResult.Aborted:
                        _comResult = CommResult.Aborted;
                        break;
                    default:
                        break;
                }
                _results.Add(comm.ScNo, _comResult);
            }
            return _results;
        }

        protected void updateProgress()
        {
            OnFunctionProgress(this, new EventArgs());
        }

        /// <summary>
        /// Queued like any other event. Only the Working state acts on it; Idle and the end states
        /// ignore it.
        /// </summary>
        void IFunc_Abortable.Abort()
        {
            procStm(stmEvent.AbortionRequest);
        }

        private void OnFunctionProgress(object sender, EventArgs e)
        {
            // Once every child has finished, this stays silent and leaves the final report to
            // OnFunctionCompleted.
            if (checkCompletedAll())
                return;

            OnProgress(this, new ReportProgressEventArgs(this.getProgress()));
        }

        /// <summary>
        /// Every child completion reports progress first. If several completions see all children
        /// done, each queues Completed, but only the first acts, since Completed in the Completed
        /// state is a no-op. After an abort it is also a no-op, so OnCompleted is not raised.
        /// </summary>
        private void OnFunctionCompleted(object sender, EventArgs e)
        {
            OnProgress(this, new ReportProgressEventArgs(this.getProgress()));
            if (checkCompletedAll())
            {
                procStm(stmEvent.Completed);
            }
        }

        #endregion

        #region stmTable

        /// <summary>
        /// stmTableを生成する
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
                                    { stmEvent.AbortionRequest,   stm_NOP },
                                    { stmEvent.Completed,         null},
                                }
                },
                // ------------------------------------
                { 
                    stmState.Working, new Dictionary<Enum, StmFunc>
                                {
                                    { stmEvent.Start,            stm_NOP },
                                    { stmEvent.AbortionRequest,  stm_EvAbortionRequest },
                                    { stmEvent.Completed,        stm_EvCompleted },
                                }
                },
                // ------------------------------------
                {
                    stmState.Completed, new Dictionary<Enum, StmFunc>
                    {
                        { stmEvent.Start,             stm_NOP },
                        { stmEvent.AbortionRequest,   stm_NOP },
                        { stmEvent.Completed,         stm_NOP },
                    }
                },
                {
                    stmState.Aborted, new Dictionary<Enum, StmFunc>
                    {
                        { stmEvent.Start,             stm_NOP },
                        { stmEvent.AbortionRequest,   stm_NOP },
                        { stmEvent.Completed,         stm_NOP }
                    }
                },

            };
            return _stm;

        }
        private void stm_EvStart(object userData)
        {
            // Working is set before any child starts, so completion events from the children find
            // stm_EvCompleted in the table.
            this.ChangeState(stmState.Working);

            // Every child is created and added before any is started, so checkCompletedAll never
            // sees a partial list and reports the function finished too early.
            foreach (var sc in m_targetCcs)
            {
                var _send = this.createCommOrder(sc);
                stmScCommState commState = new stmScCommState(sc,_send );
                commState.OnFunctionProgress += OnFunctionProgress;
                commState.OnFunctionCompleted += OnFunctionCompleted;

                m_stmComm.Add(commState);
            }

            foreach (var scComm in m_stmComm)
            {
                scComm.Start();
            }

        }

        private void stm_EvCompleted(object userData)
        {
            this.ChangeState(stmState.Completed);

            // Always reports OK at this level; per-controller failures are read through
            // ScCommResults.
            FunctionCompletedEventArgs args = new FunctionCompletedEventArgs(FunctionResult.OK);
            OnCompleted(this, args);
        }

        private void stm_EvAbortionRequest(object userData)
        {
            // Aborted is set first so the completions that children raise while aborting land on
            // no-op entries instead of raising OnCompleted.
            this.ChangeState(stmState.Aborted);

            foreach (var comm in m_stmComm)
            {
                comm.Abort();
            }

            FunctionAbortedEventArgs args = new FunctionAbortedEventArgs();
            OnAborted(this, args);
        }
        #endregion

    }
}
