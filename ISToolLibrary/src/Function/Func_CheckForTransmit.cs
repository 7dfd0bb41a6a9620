/*
 * Runs, for each CC, the model, IS tool version, AE50 and usage-share chain, followed by Mnet
 * address checks. It reports a CheckResult per CC plus per-CC lists of failing CE addresses, CHM
 * addresses and CHM groups. Start stores the target CCs and drives the base state machine, and
 * createCommOrder gives each CC a TransmitCheckXmlManager. The create* methods read every manager
 * back from m_stmComm, keyed by ScNo. Each manager raises OnSendNextXml with a request and its
 * reply event, waits in the matching state, and on the reply either requests the next item or
 * stops in Completed. After usage share it checks CE addresses in the Mnet indoor data. Only for
 * EU_RU does it then check CHM addresses in that same reply, and CHM groups from a separate
 * group-list request.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using CcModel;
using ISTool;
using GUI = ISTool.GUI;

namespace ISToolLibrary.Function
{
    /// <summary>
    /// モニター確認機能実行クラス。
    /// </summary>
    public class Func_CheckForTransmit : stmCommFunctionBase, GUI.Interfaces.IFunc_OperateSc, GUI.Interfaces.IFuncCheck
    {
        #region プロパティ
        /// <summary>
        /// CCの確認結果を取得する
        /// </summary>
        GUI.Interfaces.CheckResults GUI.Interfaces.IFuncCheck.CheckResult
        {
            // The result map is rebuilt on every read. Managers that have not failed a check
            // report OK, their starting value.
            get { return createCheckResults(); }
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
                // The cast expects every StmCommContents to be the manager made by
                // createCommOrder. Other contents throw InvalidCastException.
                var xmlstm = (TransmitCheckXmlManager)scCommState.StmCommContents;
                var result = xmlstm.CheckResult;
                rets.Add(scCommState.ScNo, result);
            }
            return rets;
        }
        #endregion

        #region CE/CHM確認の結果詳細
        /// <summary>
        /// CE確認結果として異常の場合は異常アドレスを返す
        /// </summary>
        /// <remarks>
        /// 異常ではない場合は空のコレクションが格納されている
        /// 格納されているアドレスはindexではない
        /// </remarks>
        GUI.Interfaces.CeErrorAddresses GUI.Interfaces.IFuncCheck.CeErrorAddress
        {
            // Unlike the result map, this map has entries only for CCs whose CE check failed. Each
            // entry is that manager's address list.
            get { return createCeErrorAddresses(); }
        }

        /// <summary>
        /// CHM確認(アドレス確認)結果として異常の場合は異常アドレスを返す
        /// </summary>
        /// <remarks>
        /// 異常ではない場合は空のコレクションが格納されている
        /// 格納されているアドレスはindexではない
        /// </remarks>
        GUI.Interfaces.ChmErrorAddresses GUI.Interfaces.IFuncCheck.ChmErrorAddress
        {
            // This map has entries only for CCs whose CHM address check failed.
            get { return createChmErrorAddresses(); }
        }
        /// <summary>
        /// CHM確認(グループ確認)結果として異常の場合は異常グループを返す
        /// </summary>
        /// <remarks>
        /// 異常ではない場合は空のコレクションが格納されている
        /// 格納されているアドレスはindexではない
        /// </remarks>
        GUI.Interfaces.ChmErrorGroups GUI.Interfaces.IFuncCheck.ChmErrorGroup
        {
            // This map has entries only for CCs whose CHM group check failed.
            get { return createChmErrorGroups(); }
        }
        #endregion

        #region 初期化

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public Func_CheckForTransmit()
        {
            // The constructor builds the function-level table and sets the state to Idle, ready
            // for the Start event raised by IFunc_OperateSc.Start.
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
            // when the base state machine handles it.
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
            // Each CC gets its own manager, which holds its state, result and three detail lists.
            return new TransmitCheckXmlManager(cc);
        }

        /// <summary>
        /// CCごとのCE結果詳細のコレクションを作成する
        /// </summary>
        /// <returns>CC毎のCE結果詳細のコレクション</returns>
        protected GUI.Interfaces.CeErrorAddresses createCeErrorAddresses()
        {
            GUI.Interfaces.CeErrorAddresses rets = new GUI.Interfaces.CeErrorAddresses();
            // A manager is added only when its CeErrorAddress is non-empty. For example, with
            // three CCs where only the second fails the CE check, the map holds one key: that CC's
            // ScNo. Count() comes from System.Linq.
            foreach (var scCommState in this.m_stmComm)
            {
                var xmlstm = (TransmitCheckXmlManager)scCommState.StmCommContents;
                // CheckResult = CEのときにXmlManager.CeErrorAddressに結果詳細があるので追加
                // 結果詳細が必要なのは異常のときのみなので
                if (xmlstm.CeErrorAddress.Count() > 0)
                {
                    rets.Add(scCommState.ScNo, xmlstm.CeErrorAddress);
                }
            }
            return rets;
        }
        /// <summary>
        /// CCごとのCHMアドレス結果詳細のコレクションを作成する
        /// </summary>
        /// <returns>CC毎のCHMアドレス結果詳細のコレクション</returns>
        protected GUI.Interfaces.ChmErrorAddresses createChmErrorAddresses()
        {
            GUI.Interfaces.ChmErrorAddresses rets = new GUI.Interfaces.ChmErrorAddresses();
            // The filter works the same way as the CE map: only a CC whose CHM address check
            // failed adds an entry.
            foreach (var scCommState in this.m_stmComm)
            {
                var xmlstm = (TransmitCheckXmlManager)scCommState.StmCommContents;
                // CheckResult = CHMのときにXmlManager.ChmErrorAddressに結果詳細があるので追加
                // 結果詳細が必要なのは異常のときのみなので
                if (xmlstm.ChmErrorAddress.Count() > 0)
                {
                    rets.Add(scCommState.ScNo, xmlstm.ChmErrorAddress);
                }
            }
            return rets;
        }
        /// <summary>
        /// CCごとのCHMグループ結果詳細のコレクションを作成する
        /// </summary>
        /// <returns>CC毎のCHMグループ結果詳細のコレクション</returns>
        protected GUI.Interfaces.ChmErrorGroups createChmErrorGroups()
        {
            GUI.Interfaces.ChmErrorGroups rets = new GUI.Interfaces.ChmErrorGroups();
            // The filter works the same way as the CE map: only a CC whose CHM group check failed
            // adds an entry.
            foreach (var scCommState in this.m_stmComm)
            {
                var xmlstm = (TransmitCheckXmlManager)scCommState.StmCommContents;
                // CheckResult = CHMのときにXmlManager.ChmErrorGroupに結果詳細があるので追加
                // 結果詳細が必要なのは異常のときのみなので
                if (xmlstm.ChmErrorGroup.Count() > 0)
                {
                    rets.Add(scCommState.ScNo, xmlstm.ChmErrorGroup);
                }
            }
            return rets;
        }

        #endregion

        #region CC毎のXmlHandle
        /// <summary>
        /// CC毎の状態遷移管理部
        /// </summary>
        private class TransmitCheckXmlManager : stmBase, IXmlManager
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
            /// Both events start with an empty handler, so raising them with no subscriber does
            /// nothing. OnCompleted is raised with null event args when a manager reaches
            /// Completed.
            /// </summary>
            public event CompletedEventHandler OnCompleted = (c, e) => { };
            #endregion

            #region プロパティ
            /// <summary>
            /// CCの結果
            /// </summary>
            public GUI.Interfaces.CheckResult CheckResult { get; private set; }
            /// <summary>
            /// CE確認結果詳細
            /// </summary>
            public IEnumerable<int> CeErrorAddress { get; private set; }
            /// <summary>
            /// CHMアドレス確認結果詳細
            /// </summary>
            public IEnumerable<int> ChmErrorAddress { get; private set; }
            /// <summary>
            /// CHMグループ確認結果詳細
            /// </summary>
            public IEnumerable<int> ChmErrorGroup { get; private set; }

            /// <summary>
            /// 確認進捗を取得する。
            /// </summary>
            public int Progress
            {
                // The percentage is the state's ordinal times 100, divided by Completed (7) with
                // integer division. That gives 0, 14, 28, 42, 57, 71, 85 and 100 in declaration
                // order. A CC outside EU_RU never enters Monitor_MnetGroupForCHMCheck, so it jumps
                // from 71 to 100.
                get { return (int)(stmState)this.State * 100 / (int)stmState.Completed; }
            }
            #endregion

            #region 状態一覧
            /// <summary>
            /// Declaration order matters because Progress uses the ordinals, so Completed must stay
            /// last.
            /// </summary>
            private enum stmState
            {
                Idle,
                Monitor_Model,
                Monitor_ISToolVersion,
                Monitor_AE50SystemData,
                Monitor_UseMnetApportion,
                Monitor_MnetForCECheck,
                Monitor_MnetGroupForCHMCheck,
                Completed
            }
            #endregion

            #region イベント一覧
            /// <summary>
            /// Each Rcv_ value travels in a SendRequestEventArgs and must be handed back to
            /// NotifyReceiveData with the matching reply.
            /// </summary>
            private enum stmEvent
            {
                Start,
                Rcv_Model,
                Rcv_ISToolVersion,
                Rcv_AE50SystemData,
                Rcv_UseMnetApportion,
                Rcv_MnetForCECheck,
                Rcv_MnetGroupForCHMCheck,
            }
            #endregion

            #region コンストラクタ
            public TransmitCheckXmlManager(CC data)
                : base(data)
            {
                this.m_cc = data;
                this.stmTable = this.createStmTable();
                this.ChangeState(stmState.Idle);
                this.CheckResult = GUI.Interfaces.CheckResult.OK;
                // The lists start empty, not null, so the create* methods can call Count() on
                // every manager. A list is replaced only by the output of its own failing check.
                this.CeErrorAddress = new List<int>();
                this.ChmErrorAddress = new List<int>();
                this.ChmErrorGroup = new List<int>();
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
                // The reply is dispatched with the caller's event. Each wait state maps just one
                // event, for example Rcv_MnetForCECheck in Monitor_MnetForCECheck.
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
                // Every wait state maps one event, and Completed maps none.
                // Monitor_MnetGroupForCHMCheck is reached only on the EU_RU path.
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
                    {stmState.Monitor_MnetForCECheck, new Dictionary<Enum, StmFunc>() {
                        {stmEvent.Rcv_MnetForCECheck, new StmFunc(stm_EvRcvMnetForCECheck)},
                    }},
                    {stmState.Monitor_MnetGroupForCHMCheck, new Dictionary<Enum, StmFunc>() {
                        {stmEvent.Rcv_MnetGroupForCHMCheck, new StmFunc(stm_EvRcvMnetGroupForCHMCheck)},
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
                // The checks run in this order: AE-200 model, country, CC version. The first
                // failure decides the result, so a reply that is not AE-200 gives ModelError
                // whatever its country.
                if (!this.m_cc.CheckModel_IsAE200(xml))
                {
                    //AE-200ではない
                    CheckResult = GUI.Interfaces.CheckResult.ModelError;
                }
                else if (!this.m_cc.CheckModel_Country(xml))
                {
                    // 画面で選択した国違い
                    CheckResult = GUI.Interfaces.CheckResult.ModelCountryError;
                }
                else if (!this.m_cc.CheckCcVersionFromXml(xml))
                {
                    CheckResult = GUI.Interfaces.CheckResult.CcVersionError;
                }
                else
                {
                    checkResult = true;
                }

                if (!checkResult)
                {
                    // The error result is already set above. Stopping here skips
                    // UpdateModelVersion, every later request and all the address checks.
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
                this.ChangeState(stmState.Monitor_ISToolVersion);
            }

            /// <summary>
            /// ISToolバージョン取得完了
            /// </summary>
            /// <param name="userData">渡されたパラメータ</param>
            void stm_EvRcvISToolVersion(object userData)
            {
                // The version is saved on the CC before CheckISToolVersion validates the XML, so
                // it is kept even on failure.
                var xml = (string)userData;

                // CCインスタンスに保存
                this.m_cc.SetISToolVersionFromXml(xml);

                // 機能に必要なバージョンであることを確認
                if (!CC.CheckISToolVersion(xml))
                {
                    // 異常あり
                    this.CheckResult = GUI.Interfaces.CheckResult.IsToolVersionError;
                    // IsToolVersionError stops the chain before any account data is requested.
                    this.ChangeState(stmState.Completed);
                    this.OnCompleted?.Invoke(this, null);
                    return;
                }

                // 異常チェック完了でなければ次に進む
                // 【自動遷移(MonitorISToolVersion→MonitorAE50SystemData)】
                // AE50の全体設定情報のリクエスト
                this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Account, this.m_cc.CreateGetXml_AE50SystemData(), stmEvent.Rcv_AE50SystemData));
                // The request raised just above is the only one in this chain sent as
                // DataKind.Account.
                this.ChangeState(stmState.Monitor_AE50SystemData);
            }

            /// <summary>
            /// AE50の全体設定情報取得完了
            /// </summary>
            /// <param name="userData">渡されたパラメータ</param>
            void stm_EvRcvAE50SystemData(object userData)
            {
                var xml = (string)userData;

                // 系統AE-50の全ユニットにAE-200/AE-50を接続・登録しているかを確認
                if (!this.m_cc.CheckAE50SystemData(xml))
                {
                    // 画面で最初に選択した組合せと違う
                    this.CheckResult = GUI.Interfaces.CheckResult.ConstructionError;
                    // ConstructionError stops the chain before any Mnet data is requested.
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
                    // CcKindError stops the chain before the Mnet indoor data request, so both
                    // address checks are skipped.
                    this.ChangeState(stmState.Completed);
                    this.OnCompleted?.Invoke(this, null);
                    return;
                }
                // 【自動遷移(MonitorUseMnetApportion→MonitorMnetForCECheck)】
                // Mnet室内機情報のリクエスト
                this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, this.m_cc.CreateGetXml_MnetIndoorModel(), stmEvent.Rcv_MnetForCECheck));
                // The single Mnet indoor model reply requested here feeds the CE check and, for
                // EU_RU, the CHM address check too.
                this.ChangeState(stmState.Monitor_MnetForCECheck);
            }



            /// <summary>
            /// Mnet情報取得完了
            /// </summary>
            /// <param name="userData">渡されたパラメータ</param>
            void stm_EvRcvMnetForCECheck(object userData)
            {
                var xml = (string)userData;

                // The output is stored only when a check fails, and the same variable is reused
                // for the CHM address check below.
                IEnumerable<int> errorAddress;
                if (!this.m_cc.CheckCEAddress(xml, out errorAddress))
                {
                    // CEアドレス異常がある場合は終わり
                    this.CheckResult = GUI.Interfaces.CheckResult.CEAddressError;
                    // 異常アドレス保持
                    this.CeErrorAddress = errorAddress;
                    // Only this failure path replaces CeErrorAddress. It then completes, so the
                    // CHM lists stay empty for this CC.
                    this.ChangeState(stmState.Completed);
                    this.OnCompleted?.Invoke(this, null);
                    return;
                }

                // 欧州仕様の場合はCHM確認を行う
                if (this.m_cc.Country == CountryList.EU_RU)
                {
                    // The CHM address check reads the same indoor-data XML as the CE check, and
                    // runs only after the CE check has passed.
                    if (!this.m_cc.CheckCHMAddress(xml, out errorAddress))
                    {
                        // CHMインデックス異常がある場合は終わり
                        this.CheckResult = GUI.Interfaces.CheckResult.CHMAddressError;
                        // 異常アドレス保持
                        this.ChmErrorAddress = errorAddress;
                        // ChmErrorAddress is replaced only on this path, and the group-list
                        // request is never sent.
                        this.ChangeState(stmState.Completed);
                        this.OnCompleted?.Invoke(this, null);
                        return;
                    }
                    // 【自動遷移(MonitorMnetForCECheck→MonitorMnetGroupForCHMCheck)】
                    // Mnetグループリストのリクエスト
                    this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, this.m_cc.CreateGetXml_MnetGroupList(), stmEvent.Rcv_MnetGroupForCHMCheck));
                    // For EU_RU the result stays as set so far (OK unless an earlier step failed,
                    // which would have ended the chain) until the group reply arrives.
                    this.ChangeState(stmState.Monitor_MnetGroupForCHMCheck);

                }
                else
                {
                    // A CC outside EU_RU finishes here after the CE check alone, skipping both CHM
                    // checks.
                    this.CheckResult = GUI.Interfaces.CheckResult.OK;
                    this.ChangeState(stmState.Completed);
                    this.OnCompleted?.Invoke(this, null);
                }
            }


            /// <summary>
            /// Mnetグループリストの完了
            /// </summary>
            /// <param name="userData">渡されたパラメータ</param>
            void stm_EvRcvMnetGroupForCHMCheck(object userData)
            {
                var xml = (string)userData;

                IEnumerable<int> errorGroup;
                // The group check uses the separate group-list reply, not the indoor data. Failing
                // groups go to ChmErrorGroup.
                if(!this.m_cc.CheckCHMGroup(xml, out errorGroup))
                {
                    // CHMグループ異常がある場合は終わり
                    this.CheckResult = GUI.Interfaces.CheckResult.CHMGroupError;
                    // 異常アドレス保持
                    this.ChmErrorGroup = errorGroup;
                    // This is the last possible failure, so at most one of the three detail lists
                    // ends up non-empty for any CC.
                    this.ChangeState(stmState.Completed);
                    this.OnCompleted?.Invoke(this, null);
                }
                else
                {
                    // Reaching this point means every check passed, including both CHM checks for
                    // EU_RU.
                    this.CheckResult = GUI.Interfaces.CheckResult.OK;
                    this.ChangeState(stmState.Completed);
                    this.OnCompleted?.Invoke(this, null);
                }
            }
            #endregion
        }
        #endregion
    }
}
