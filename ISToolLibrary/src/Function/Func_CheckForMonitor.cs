/*
 * Runs a fixed chain of checks for each CC over XML requests and replies, and reports one
 * CheckResult per CC. Start stores the target CCs and drives the base state machine.
 * createCommOrder gives a CC its own MonitorCheckXmlManager, and createCheckResults later reads
 * each manager back from m_stmComm, keyed by ScNo. Each manager raises OnSendNextXml with a
 * request and the event its reply must come back with, then moves to the matching wait state. When
 * NotifyReceiveData delivers the reply, the manager checks it and either requests the next item or
 * stops in Completed. The chain runs model, IS tool version, AE50 system data, then Mnet usage
 * share, and the first failing check ends it.
 */
using System;
using System.Collections.Generic;
using CcModel;
using ISTool;
using GUI = ISTool.GUI;

namespace ISToolLibrary.Function
{
    /// <summary>
    /// モニター確認機能実行クラス。
    /// </summary>
    public class Func_CheckForMonitor : stmCommFunctionBase, GUI.Interfaces.IFunc_OperateSc, GUI.Interfaces.IFuncCheck
    {
        #region プロパティ
        /// <summary>
        /// CCの確認結果を取得する
        /// </summary>
        GUI.Interfaces.CheckResults GUI.Interfaces.IFuncCheck.CheckResult
        {
            // The result map is rebuilt from the managers on every read. A manager that has not
            // failed a check still reports OK, its starting value, even while its chain is
            // running.
            get { return this.createCheckResults(); }
        }
        #endregion

        #region 確認結果
        /// <summary>
        /// CCの確認結果を取得する
        /// </summary>
        /// <returns>CCの確認結果</returns>
        protected GUI.Interfaces.CheckResults createCheckResults()
        {
            GUI.Interfaces.CheckResults rets = new GUI.Interfaces.CheckResults();
            foreach (var scCommState in this.m_stmComm)
            {
                // The cast expects every entry's StmCommContents to be the manager made by
                // createCommOrder. Any other contents type throws InvalidCastException here.
                var xmlstm = (MonitorCheckXmlManager)scCommState.StmCommContents;
                var result = xmlstm.CheckResult;
                rets.Add(scCommState.ScNo, result);
            }
            return rets;
        }
        #endregion

        #region CE/CHM確認の結果詳細
        /// <summary>
        /// LED結線チェック(モニター)を実行しないため、CE結果詳細は必ず空のものとなる
        /// </summary>
        public GUI.Interfaces.CeErrorAddresses CeErrorAddress
        {
            // A new empty collection is returned on every read, because this chain never records
            // address details.
            get { return new GUI.Interfaces.CeErrorAddresses(); }
        }

        /// <summary>
        /// LED結線チェック(モニター)を実行しないため、CHMアドレス結果詳細は必ず空のものとなる
        /// </summary>
        public GUI.Interfaces.ChmErrorAddresses ChmErrorAddress
        {
            // A new empty collection is returned on every read, as with CeErrorAddress.
            get { return new GUI.Interfaces.ChmErrorAddresses(); }
        }

        /// <summary>
        /// LED結線チェック(モニター)を実行しないため、CHMグループ結果詳細は必ず空のものとなる
        /// </summary>
        public GUI.Interfaces.ChmErrorGroups ChmErrorGroup
        {
            // A new empty collection is returned on every read, as with CeErrorAddress.
            get { return new GUI.Interfaces.ChmErrorGroups(); }
        }
        #endregion

        #region 初期化

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public Func_CheckForMonitor()
        {
            // The constructor builds the function-level transition table and sets the state to
            // Idle, which is where the Start event raised by IFunc_OperateSc.Start is handled.
            this.stmTable = this.createStmTable();
            this.ChangeState(stmState.Idle);
        }
        #endregion

        #region パブリック関数
        /// <summary>
        /// 指定CCのモニター確認機能を開始する
        /// </summary>
        /// <param name="ccs">モニター確認対象のCCList</param>
        void GUI.Interfaces.IFunc_OperateSc.Start(IEnumerable<CC> ccs)
        {
            // The targets are stored before the Start event is processed, so they are in place
            // when the base state machine handles that event.
            this.m_targetCcs = ccs;
            base.procStm(stmEvent.Start);
        }
        #endregion

        #region プライベート関数
        /// <summary>
        /// CC毎の状態遷移管理部の作成を返す
        /// </summary>
        /// <param name="cc"></param>
        /// <returns>CC 毎の送受信部</returns>
        protected override IXmlManager createCommOrder(CC cc)
        {
            // Each CC passed in gets its own manager, with separate state, CheckResult and events.
            return new MonitorCheckXmlManager(cc);
        }
        #endregion

        #region CC毎のXmlHandle
        /// <summary>
        /// CC毎の状態遷移管理部
        /// </summary>
        private class MonitorCheckXmlManager : stmBase, IXmlManager
        {
            #region メンバー変数
            /// <summary>
            /// モニター対象CC
            /// </summary>
            private CC m_cc = null;
            #endregion

            #region イベント
            /// <summary>
            /// メイン制御にXmlを送信したことを通知するイベント
            /// </summary>
            public event SendRequestEventHandler OnSendNextXml = (c, e) => { };

            /// <summary>
            /// Both events start with an empty handler, so they are never null and raising them
            /// with no subscriber does nothing. OnCompleted is raised with null event args when a
            /// manager reaches Completed.
            /// </summary>
            public event CompletedEventHandler OnCompleted = (c, e) => { };
            #endregion

            #region プロパティ
            /// <summary>
            /// CCの結果
            /// </summary>
            public GUI.Interfaces.CheckResult CheckResult { get; private set; }

            /// <summary>
            /// 確認進捗を取得する。
            /// </summary>
            public int Progress
            {
                // The percentage is the state's ordinal times 100, divided by Completed (5) with
                // integer division. That gives Idle 0, Monitor_Model 20, Monitor_ISToolVersion 40,
                // Monitor_AE50SystemData 60, Monitor_UseMnetApportion 80 and Completed 100. A
                // failure at any step jumps straight to 100.
                get { return (int)(stmState)this.State * 100 / (int)stmState.Completed; }
            }
            #endregion

            #region 状態一覧
            /// <summary>
            /// Declaration order matters because Progress uses the ordinals. Completed must stay
            /// last for the percentage to reach 100.
            /// </summary>
            private enum stmState
            {
                Idle,
                Monitor_Model,
                Monitor_ISToolVersion,
                Monitor_AE50SystemData,
                Monitor_UseMnetApportion,
                Completed
            }
            #endregion

            #region イベント一覧
            /// <summary>
            /// Each Rcv_ value is named inside a SendRequestEventArgs, and the caller must hand the
            /// same value back to NotifyReceiveData together with the reply.
            /// </summary>
            private enum stmEvent
            {
                Start,
                Rcv_Model,
                Rcv_ISToolVersion,
                Rcv_AE50SystemData,
                Rcv_UseMnetApportion,
            }
            #endregion

            #region コンストラクタ
            public MonitorCheckXmlManager(CC data)
                : base(data)
            {
                this.m_cc = data;
                this.stmTable = this.createStmTable();
                this.ChangeState(stmState.Idle);
                // CheckResult starts as OK. Every failure path overwrites it before moving to
                // Completed.
                this.CheckResult = GUI.Interfaces.CheckResult.OK;
            }
            #endregion

            #region パブリック関数
            /// <summary>
            /// 指定CCのモニター確認機能のスレッドを開始する
            /// </summary>
            public void Start()
            {
                base.procStm(stmEvent.Start);
            }

            /// <summary>
            /// データ受信通知
            /// </summary>
            /// <param name="recvData">受信データ</param>
            public void NotifyReceiveData(object recvData, Enum receiveEvent)
            {
                // The reply is dispatched with the event the caller supplies. In each wait state
                // the table maps only one event, for example Rcv_Model in Monitor_Model.
                base.procStm(receiveEvent, recvData);
            }
            #endregion

            #region CC毎のモニター状態制御テーブルを作成する
            /// <summary>
            /// CC毎のモニター状態制御テーブルを作成する
            /// </summary>
            /// <returns>CC 毎のモニター状態制御テーブル</returns>
            protected override Dictionary<Enum, Dictionary<Enum, StmFunc>> createStmTable()
            {
                // Each wait state maps exactly one event, so replies are handled one at a time in
                // the order of the chain. Completed maps nothing, so the table has no handler for
                // any event once the chain ends.
                Dictionary<Enum, Dictionary<Enum, StmFunc>> stmTable = new Dictionary<Enum, Dictionary<Enum, StmFunc>>()
                {
                    {stmState.Idle, new Dictionary<Enum, StmFunc>(){
                        {stmEvent.Start, new StmFunc(stm_EvStart)},
                    }},
                    {stmState.Monitor_Model, new Dictionary<Enum, StmFunc>() {
                        {stmEvent.Rcv_Model, new StmFunc(stm_EvRcvModel)},
                    }},
                    {stmState.Monitor_ISToolVersion, new Dictionary<Enum, StmFunc>() {
                        {stmEvent.Rcv_ISToolVersion, new StmFunc(stm_EvRcvISToolVersion)},
                    }},
                    {stmState.Monitor_AE50SystemData, new Dictionary<Enum, StmFunc>() {
                        {stmEvent.Rcv_AE50SystemData, new StmFunc(stm_EvRcvAE50SystemData)},
                    }},
                    {stmState.Monitor_UseMnetApportion, new Dictionary<Enum, StmFunc>() {
                        {stmEvent.Rcv_UseMnetApportion, new StmFunc(stm_EvRcvUseMnetApportion)},
                    }},
                    { stmState.Completed, new Dictionary<Enum, StmFunc>{}}
                };
                return stmTable;
            }
            #endregion

            #region CC毎のモニター状態制御処理
            /// <summary>
            /// モニター確認処理開始
            /// </summary>
            /// <param name="userData">渡されたパラメータ</param>
            void stm_EvStart(object userData)
            {
                // 【自動遷移(Idle→MonitorModel)】
                // Modelの取得リクエスト
                this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, this.m_cc.CreateGetXml_ModelVersion(), stmEvent.Rcv_Model));
                // Entering Monitor_Model arms the table for the Rcv_Model reply to the request
                // raised just above.
                this.ChangeState(stmState.Monitor_Model);
            }

            /// <summary>
            /// Model取得完了
            /// </summary>
            /// <param name="userData">渡されたパラメータ</param>
            void stm_EvRcvModel(object userData)
            {
                var xml = (string)userData;

                // ベーシック確認
                bool checkResult = false;
                // The checks run in this order: AE-200 model, then country, then CC version. The
                // first one that fails decides the result, so a reply that is not AE-200 gives
                // ModelError even if its country would also differ.
                if (!this.m_cc.CheckModel_IsAE200(xml))
                {
                    //AE-200ではない
                    this.CheckResult = GUI.Interfaces.CheckResult.ModelError;
                }
                else if (!this.m_cc.CheckModel_Country(xml))
                {
                    // 画面で選択した国違い
                    this.CheckResult = GUI.Interfaces.CheckResult.ModelCountryError;
                }
                else if (!this.m_cc.CheckCcVersionFromXml(xml))
                {
                    this.CheckResult = GUI.Interfaces.CheckResult.CcVersionError;
                }
                else
                {
                    checkResult = true;
                }

                if (!checkResult)
                {
                    // The error result is already set in the branch above. Stopping here skips
                    // UpdateModelVersion and every later request.
                    this.ChangeState(stmState.Completed);
                    this.OnCompleted?.Invoke(this, null);
                    return;
                }

                // ここまで来たらCCに合わせた国Enumになってるはず
                this.m_cc.UpdateModelVersion(xml);

                // 異常チェック完了でなければ次に進む
                // 【自動遷移(MonitorModel→MonitorISToolVersion)】
                // ISToolバージョンのリクエスト
                this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, this.m_cc.CreateGetXml_ISToolVersion(), stmEvent.Rcv_ISToolVersion));
                // The next wait state is set only after UpdateModelVersion has updated the CC from
                // the model reply.
                this.ChangeState(stmState.Monitor_ISToolVersion);
            }

            /// <summary>
            /// ISToolバージョン取得完了
            /// </summary>
            /// <param name="userData">渡されたパラメータ</param>
            void stm_EvRcvISToolVersion(object userData)
            {
                // The version is stored on the CC before it is validated, so the CC keeps it even
                // when CheckISToolVersion fails. That check is static and reads only the XML.
                var xml = (string)userData;

                // CCインスタンスに保存
                this.m_cc.SetISToolVersionFromXml(xml);

                // 機能に必要なバージョンであることを確認
                if (!CC.CheckISToolVersion(xml))
                {
                    // 異常あり
                    this.CheckResult = GUI.Interfaces.CheckResult.IsToolVersionError;
                    // IsToolVersionError ends the chain before the AE50 request is sent.
                    this.ChangeState(stmState.Completed);
                    this.OnCompleted?.Invoke(this, null);
                    return;
                }

                // 異常チェック完了でなければ次に進む
                // 【自動遷移(MonitorISToolVersion→MonitorAE50SystemData)】
                // AE50の全体設定情報のリクエスト
                this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Account, this.m_cc.CreateGetXml_AE50SystemData(), stmEvent.Rcv_AE50SystemData));
                // The request raised just above uses DataKind.Account, while every other request
                // in the chain uses DataKind.Common.
                this.ChangeState(stmState.Monitor_AE50SystemData);
            }

            /// <summary>
            /// AE50の全体設定情報取得完了
            /// </summary>
            /// <param name="userData">渡されたパラメータ</param>
            void stm_EvRcvAE50SystemData(object userData)
            {
                var xml = (string)userData;

                // モニター機能としてはアカウント系確認はここまで

                // 系統AE-50の全ユニットにAE-200/AE-50を接続・登録しているかを確認
                if (!this.m_cc.CheckAE50SystemData(xml))
                {
                    // 画面で最初に選択した組合せと違う
                    this.CheckResult = GUI.Interfaces.CheckResult.ConstructionError;
                    // ConstructionError ends the chain before the usage-share request is sent.
                    this.ChangeState(stmState.Completed);
                    this.OnCompleted?.Invoke(this, null);
                    return;
                }

                // 異常チェック完了でなければ次に進む
                // 【自動遷移(MonitorAE50SystemData→MonitorUseMnetApportion)】
                // Mnetの使用用途割合領域のリクエスト
                this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, this.m_cc.CreateGetXml_UseMnetApportion(), stmEvent.Rcv_UseMnetApportion));
                this.ChangeState(stmState.Monitor_UseMnetApportion);
            }

            /// <summary>
            /// 使用用途割合領域の取得完了
            /// </summary>
            /// <param name="userData">渡されたパラメータ</param>
            void stm_EvRcvUseMnetApportion(object userData)
            {
                var xml = (string)userData;

                // 異常がある場合は終わり
                if (!this.m_cc.CheckUseMnetApportion(xml))
                {
                    // 用途割合が「家電(個別接続)」ではない
                    this.CheckResult = GUI.Interfaces.CheckResult.CcKindError;
                    // Any usage share other than the one the check accepts stops the process here
                    // with CcKindError.
                    this.ChangeState(stmState.Completed);
                    this.OnCompleted?.Invoke(this, null);
                    return;
                }

                // ここまで来たら、モニター成功
                this.CheckResult = GUI.Interfaces.CheckResult.OK;
                // Reaching this point means all four checks passed. CheckResult is set to OK again
                // explicitly before completing.
                this.ChangeState(stmState.Completed);
                this.OnCompleted?.Invoke(this, null);
            }
            #endregion
        }
        #endregion
    }
}
