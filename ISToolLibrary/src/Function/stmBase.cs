/*
 * The base for table-driven state machines: each subclass builds stmTable (state to event to
 * handler), sets a starting state, and then drives itself through procStm. Each procStm call runs
 * on its own BackgroundWorker and takes lock(this). Handlers for one instance therefore run one at
 * a time, but procStm returns before the handler runs, and queued events have no guaranteed order.
 * An unknown state, an unlisted event or an exception from a handler is logged, not thrown.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using ISToolLibrary.Communication;

namespace ISToolLibrary.Function
{
    /// <summary>
    /// stm処理を実装する。
    /// stmEvントの辞書をもつstmTable(状態毎のイベントに対応する処理リストをもつ)を用いる
    /// *stmTableは用いるクラスにてインスタンスを生成する必要がある。
    /// </summary>
    public abstract class stmBase
    {
        #region privateメンバ変数
        /// <summary>
        /// stmTable
        /// </summary>
        protected Dictionary<Enum, Dictionary<Enum, StmFunc>> stmTable;

        /// <summary>
        /// stmTableを生成し、インスタンス取得する
        /// インスタンス生成直後から用いる場合は、インスタンス生成時に呼び出すこと
        /// </summary>
        /// <returns></returns>
        protected abstract Dictionary<Enum, Dictionary<Enum, StmFunc>> createStmTable();



        #endregion 

        #region protectedメンバ変数

        /// <summary>
        /// インスタンス名取得
        /// </summary>
        protected string myName { get; set; }

        /// <summary>
        /// 現在の状態を返す
        /// Enum型を実装したenum型の値が返る
        /// </summary>
        public Enum State { get; private set; }

        /// <summary>
        /// Handlers call this while holding the lock taken in procStm, so State changes are
        /// serialized with event handling.
        /// </summary>
        protected void ChangeState(Enum state)
        {
            this.State = state;
        }
        #endregion //protectedメンバ変数

        #region constructor
        protected stmBase()
        {
            // myName is the prefix of every log line this machine writes.
            this.myName = this.GetType().Name;
        }

        protected stmBase(CcModel.CC cc)
        {
            // The controller ID is appended so log lines from several per-controller machines can
            // be told apart.
            this.myName = this.GetType().Name + " SCID:" + cc.ID;
        }

        #endregion

        /// <summary>
        /// stm処理を実行させるメソッド
        /// </summary>
        /// <param name="evt"> イベントenum </param>
        protected void procStm(Enum evt)
        {
            procStm(evt, null);
        }

        /// <summary>
        ///  stm処理を実行させるメソッド
        /// </summary>
        /// <param name="evt"> イベントenum </param>
        /// <param name="userData"> stmに渡すための任意オブジェクト </param>
        protected void procStm(Enum evt, object userData)
        {
            // The caller returns at once; the event is handled later on a thread-pool thread.
            var worker = new BackgroundWorker();
            worker.DoWork += ((object o, DoWorkEventArgs e) =>
            {
                // Serializes handlers on this instance. When a handler raises an event into
                // another machine, it does not wait for it, because that machine's procStm only
                // queues work.
                lock (this)
                {
                    // stmのstatus, eventを表示する
                    FunctionLogWriter.Dbg("<{0}> procEvent[St:{1}-Ev:{2}]",
                                        this.myName.PadRight(30), this.State, evt);

                    // stmのステータスのチェック
                    if (!this.stmTable.ContainsKey(this.State))
                    {
                        FunctionLogWriter.Err("<{0}> \t stmStateError [St:{1}-Ev:{2}]",
                                        this.myName.PadRight(30), this.State, evt);
                        return;
                    }

                    // stmのイベントのチェック
                    if (!this.stmTable[this.State].ContainsKey(evt))
                    {
                        FunctionLogWriter.Err("<{0}> \t stmEventError [St:{1}-Ev:{2}]",
                                        this.myName.PadRight(30), this.State, evt);
                        return;
                    }

                    // stmのステートマシン実行
                    try
                    {
                        // 該当する処理を実行する
                        this.stmTable[this.State][evt](userData);
                    }
                    catch (Exception ex)
                    {
                        FunctionLogWriter.Err("<{0}> \t stmEventProcError [St:{1}-Ev:{2}] \r\n{3}",
                                        this.myName.PadRight(30), this.State, evt, ex.ToString());
                    }
                }
            });
            worker.RunWorkerAsync();
        }


        /// <summary>
        /// The handler for events that a state accepts but ignores. It writes only a debug line,
        /// unlike an unlisted event, which is logged as an error.
        /// </summary>
        protected void stm_NOP(object userData)
        {
            FunctionLogWriter.Dbg("<{0}> \t stmNOP",
                                    this.myName.PadRight(30));
        }

    }
}
