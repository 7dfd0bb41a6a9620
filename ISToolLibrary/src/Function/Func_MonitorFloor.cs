/*
 * Downloads floor information and floor images from each target CC by running one small state
 * machine per CC. The outer function takes the CCs in Start and builds a MonitorFloorXmlManager
 * for each through createCommOrder. Each manager raises OnSendNextXml for one request at a time
 * and moves on when the matching Rcv event comes back through NotifyReceiveData. The requests are
 * the floor list and floor group list, and for a parent CC also the control AE list and the web
 * floor count, group list and floor list. The manager then builds a file list and downloads the
 * images one by one over FloorImageComm, saving each, until the list runs out and OnCompleted is
 * raised.
 */
using System;
using System.Collections.Generic;
using System.Net;
using ISTool.GUI.Interfaces;
using CcCommunication;
using CcModel;
using ISToolLibrary.Communication;
using ISToolLibrary.Image;

namespace ISToolLibrary.Function
{
    /// <summary>
    /// フロア情報とフロア画像を取得するクラス
    /// </summary>
    public class Func_MonitorFloor : stmCommFunctionBase, IFunc_OperateSc
    {
        /// <summary>
        /// コンストラクタ
        /// </summary>
        public Func_MonitorFloor()
        {
            // ステートマシンテーブルを設定
            stmTable = createStmTable();

            ChangeState(stmState.Idle);
        }

        /// <summary>
        /// The targets are assigned before the Start event is processed, so whatever that event
        /// drives in the base state machine already sees the CCs to work on.
        /// </summary>
        void IFunc_OperateSc.Start(IEnumerable<CcModel.CC> ccs)
        {
            m_targetCcs = ccs;
            procStm(stmEvent.Start);
        }

        protected override IXmlManager createCommOrder(CC cc)
        {
            var commOrder = new MonitorFloorXmlManager(cc);
            // Each per-CC manager raises OnFunctionProgress after saving an image, so this
            // subscription makes the outer function recompute progress during the download phase.
            commOrder.OnFunctionProgress += new EventHandler(xmlManager_OnFunctionProgress);

            return commOrder;
        }

        void xmlManager_OnFunctionProgress(object sender, EventArgs e)
        {
            updateProgress();
        }

        /// <summary>
        /// Per-CC state machine: request handlers send the next XML request and change state, while
        /// image responses, errors and aborts arrive as events from its own FloorImageComm.
        /// </summary>
        private class MonitorFloorXmlManager : stmBase, IXmlManager
        {
            private CC m_cc;
            /// <summary>
            /// One connection object is reused for every image of this CC; its response, error and
            /// abort events drive the download states.
            /// </summary>
            private FloorImageComm m_comm;
            /// <summary>
            /// Builds the list of image files to fetch, hands them out one at a time through
            /// GetNextFile, stores received data and supplies SendProgress for the Progress
            /// property.
            /// </summary>
            private FloorImageManager m_floorImage;

            /// <summary>
            /// Only the web image type maps to the web kind, and every other image type
            /// is fetched as an LCD image.
            /// </summary>
            private FloorImageKind _toFloorImageKind(FloorImageUtility.FloorImageType imageType)
            {
                switch (imageType)
                {
                    case FloorImageUtility.FloorImageType.AdvancedWeb:
                        return FloorImageKind.AdvancedWeb;

                    default:
                        return FloorImageKind.LCD;
                }
            }

            /// <summary>
            /// 通信遷移イベント
            /// </summary>
            private enum stmEvent
            {
                /// <summary>
                /// The Rcv values are placed in each SendRequestEventArgs as the reply tag, so the
                /// response to a request comes back through NotifyReceiveData as the matching
                /// event.
                /// </summary>
                Start,
                Rcv_FloorList,
                Rcv_FloorGroupList,
                Rcv_ControlAEList,
                Rcv_AdvancedWebFloorNum,
                Rcv_AdvancedWebFloorGroupList,
                Rcv_AdvancedWebFloorList,
                Rcv_FloorImage,
                Abort_Download,
                Completed,
            }

            /// <summary>
            /// 通信遷移状態
            /// </summary>
            private enum stmState
            {
                /// <summary>
                /// The numeric order of these states drives Progress: Idle is 0 and Completed is 8,
                /// so adding or reordering states changes the reported percentage.
                /// </summary>
                Idle,
                Monitor_FloorList,
                Monitor_FloorGroupList,
                Monitor_ControlAEList,
                Monitor_AdvancedWebFloorNum,
                Monitor_AdvancedWebFloorGroupList,
                Monitor_AdvancedWebFloorList,
                Download_FloorImage,
                Completed,
            }

            public int Progress
            {
                get
                {
                    // Completed reports 100 directly, so the partial sums below never have to
                    // reach it.
                    if ((stmState)State == stmState.Completed)
                    {
                        return 100;
                    }

                    // Completed minus one is 7, so each state adds ten points:
                    // Monitor_FloorGroupList (2) gives 20 and Download_FloorImage (7) gives 70. A
                    // non-parent CC jumps from 20 straight to 70 because it skips the web states.
                    var stateProgress = ((int)(stmState)State * 70) / ((int)stmState.Completed - 1);
                    var fileProgress = 0;

                    // Only the download phase adds the file share, which is SendProgress scaled by
                    // 0.3. For example, a SendProgress of 50 adds 15, for a total of 85.
                    if ((int)(stmState)State >= (int)stmState.Download_FloorImage)
                    {
                        fileProgress = (int)(m_floorImage.SendProgress * 0.3);
                    }

                    return stateProgress + fileProgress;
                }
            }

            /// <summary>
            /// The empty delegates let these events be raised without null checks when nobody has
            /// subscribed.
            /// </summary>
            public event EventHandler OnFunctionProgress = delegate { };
            public event SendRequestEventHandler OnSendNextXml = delegate { };
            public event CompletedEventHandler OnCompleted = delegate { };

            /// <summary>
            /// コンストラクタ
            /// </summary>
            /// <param name="data">対象CC</param>
            public MonitorFloorXmlManager(CC data)
                : base(data)
            {
                m_cc = data;

                //
                // ステートマシンテーブルを設定
                //
                stmTable = createStmTable();

                // ステートを初期化
                ChangeState(stmState.Idle);

                //
                // 通信実行クラス
                //
                IPAddress ip = data.IpAddress;
                // The connection is built once per manager from the CC's address and port, in
                // download mode, with the configured send timeout, and it logs through a writer
                // bound to the same IP.
                m_comm = new FloorImageComm(
                    ip,
                    data.Port,
                    FloorCommKind.Download,
                    Properties.Settings.Default.SendTimeout_ms,
                    new CommLogWriter(ip)
                    );
                // Image responses, errors and aborts arrive here as events and not through
                // NotifyReceiveData, so the download states are advanced from these handlers.
                m_comm.OnReceiveFloorImageDataResponse += new ReceiveFloorImageDataResponseEventHandler(m_comm_OnReceiveFloorImageDataResponse);
                m_comm.OnCommError += new CommErrorEventHandler(m_comm_OnCommError);
                m_comm.OnCommAborted += new CommAbortedEventHandler(m_comm_OnCommAborted);

                //
                // フロア画像ファイル管理クラス
                //
                m_floorImage = new FloorImageManager(m_cc.ID);
            }

            /// <summary>
            /// Called by the owner after construction; the only handler for Start is registered
            /// under Idle.
            /// </summary>
            public void Start()
            {
                procStm(stmEvent.Start);
            }

            public void NotifyReceiveData(object recvData, Enum receiveEvent)
            {
                // The event is the tag the request was sent with, so a response is handled only if
                // the current state's table lists that event.
                procStm(receiveEvent, recvData);
            }

            /// <summary>
            /// ステートマシンに登録できる関数を定義
            /// </summary>
            /// <returns></returns>
            protected override Dictionary<Enum, Dictionary<Enum, StmFunc>> createStmTable()
            {
                // Maps each state to the events it accepts and the handler to run for each.
                // Completed lists Rcv_FloorImage as a no-op, so an image response that arrives
                // after completion or an abort is dropped.
                var stmTable = new Dictionary<Enum, Dictionary<Enum, StmFunc>>()
                {
                    {
                        //===========================================================================================
                        //
                        //  ステータスがIdleの遷移可能イベント
                        //
                        //===========================================================================================
                        stmState.Idle,
                        new Dictionary<Enum, StmFunc>{
								{stmEvent.Start,    this.stm_EvStart},
                        }
                    },
                    {
                        //===========================================================================================
                        //
                        //  ステータスがMonitor_FloorListの遷移可能イベント
                        //
                        //===========================================================================================
                        stmState.Monitor_FloorList,
                        new Dictionary<Enum, StmFunc>{
								{stmEvent.Rcv_FloorList,    this.stm_EvRcvFloorList},
                        }
                    },
                    {
                        //===========================================================================================
                        //
                        //  ステータスがMonitor_FloorGroupListの遷移可能イベント
                        //
                        //===========================================================================================
                        stmState.Monitor_FloorGroupList,
                        new Dictionary<Enum, StmFunc>{
								{stmEvent.Rcv_FloorGroupList,    this.stm_EvRcvFloorGroupList},
                        }
                    },
                    {
                        //===========================================================================================
                        //
                        //  ステータスがMonitor_ControlAEListの遷移可能イベント
                        //
                        //===========================================================================================
                        stmState.Monitor_ControlAEList,
                        new Dictionary<Enum, StmFunc>{
								{stmEvent.Rcv_ControlAEList,    this.stm_EvRcvControlAEList},
                        }
                    },
                    {
                        //===========================================================================================
                        //
                        //  ステータスがMonitor_AdvancedWebFloorNumの遷移可能イベント
                        //
                        //===========================================================================================
                        stmState.Monitor_AdvancedWebFloorNum,
                        new Dictionary<Enum, StmFunc>{
								{stmEvent.Rcv_AdvancedWebFloorNum,    this.stm_EvRcvAdvancedWebFloorNum},
                        }
                    },
                    {
                        //===========================================================================================
                        //
                        //  ステータスがMonitor_AdvancedWebFloorGroupListの遷移可能イベント
                        //
                        //===========================================================================================
                        stmState.Monitor_AdvancedWebFloorGroupList,
                        new Dictionary<Enum, StmFunc>{
								{stmEvent.Rcv_AdvancedWebFloorGroupList,    this.stm_EvRcvAdvancedWebFloorGroupList},
                        }
                    },
                    {
                        //===========================================================================================
                        //
                        //  ステータスがMonitor_AdvancedWebFloorListの遷移可能イベント
                        //
                        //===========================================================================================
                        stmState.Monitor_AdvancedWebFloorList,
                        new Dictionary<Enum, StmFunc>{
								{stmEvent.Rcv_AdvancedWebFloorList,    this.stm_EvRcvAdvancedWebFloorList},
                        }
                    },
                    {
                        //===========================================================================================
                        //
                        //  ステータスがDownload_FloorImageの遷移可能イベント
                        //
                        //===========================================================================================
                        stmState.Download_FloorImage,
                        new Dictionary<Enum, StmFunc>{
								{stmEvent.Rcv_FloorImage,    this.stm_EvRcvFloorImage},
								{stmEvent.Abort_Download,    this.stm_EvAbortDownload},
                        }
                    },
                    {
                        //===========================================================================================
                        //
                        //  ステータスがCompletedの遷移可能イベント
                        //
                        //===========================================================================================
                        stmState.Completed,
                        new Dictionary<Enum, StmFunc>{
                            {stmEvent.Rcv_FloorImage,    this.stm_NOP},
                        }
                    }
				};

                return stmTable;
            }

            void m_comm_OnReceiveFloorImageDataResponse(object obj, ReceiveFloorImageDataResponseEventArgs e)
            {
                // The whole event args object is passed as user data; stm_EvRcvFloorImage reads
                // the file info back out of its Param.
                procStm(stmEvent.Rcv_FloorImage, e);
            }
            void m_comm_OnCommError(object obj, CommErrorEventArgs e)
            {
                // A communication error ends this CC's sequence at once by raising OnCompleted
                // with an OK result.
                OnCompleted(this, new CompletedEventArgs(CompletedEventArgs.Results.OK));
            }
            void m_comm_OnCommAborted(object obj, CommAbortedEventArgs e)
            {
                // Abort_Download is registered only under Download_FloorImage, and its handler
                // moves to Completed without raising OnCompleted.
                procStm(stmEvent.Abort_Download);
            }

            /// <summary>
            /// Startイベント
            /// </summary>
            private void stm_EvStart(object userData)
            {
                // CCs whose XML version is below 1.1 skip every floor request. For example,
                // version 1.0 goes straight to Completed and raises OnCompleted with null args, so
                // nothing is downloaded.
                if (m_cc.ISToolVersion_xml < 1.1)
                {
                    ChangeState(stmState.Completed);
                    OnCompleted(this, null);
                }
                else
                {
                    // The floor list request is the first in the chain, and its reply is tagged
                    // Rcv_FloorList, which only Monitor_FloorList accepts.
                    OnSendNextXml(
                    this,
                    new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_FloorList(), stmEvent.Rcv_FloorList)
                    );

                    ChangeState(stmState.Monitor_FloorList);
                }
            }

            /// <summary>
            /// Rcv_FloorListイベント
            /// </summary>
            private void stm_EvRcvFloorList(object userData)
            {
                //---------------------------------------------------
                // フロア一覧のXMLを読み込む
                //---------------------------------------------------
                m_cc.LoadXml_FloorList((string)userData);

                // The floor list is loaded into the CC before the group list is requested, so the
                // CC model fills in the order the requests are made.
                OnSendNextXml(
                    this,
                    new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_FloorGroupList(), stmEvent.Rcv_FloorGroupList)
                    );
                ChangeState(stmState.Monitor_FloorGroupList);
            }

            /// <summary>
            /// Rcv_FloorGroupListイベント
            /// </summary>
            private void stm_EvRcvFloorGroupList(object userData)
            {
                //----------------------------------------------------
                // フロアグループ一覧のXMLを読み込む
                //----------------------------------------------------
                m_cc.LoadXml_FloorGroupList((string)userData);

                // Only a parent CC goes on to the web-side requests, which use
                // DataKind.AdvancedWeb. Any other CC builds its image list from the LCD floor
                // count with zero web floors and starts downloading at once.
                var isParent = m_cc.IsParent;
                if (isParent)
                {
                    OnSendNextXml(
                        this,
                        new SendRequestEventArgs(DataKind.AdvancedWeb, m_cc.CreateGetXml_ControlAEList(), stmEvent.Rcv_ControlAEList)
                        );
                    ChangeState(stmState.Monitor_ControlAEList);
                }
                else
                {
                    //----------------------------------------------------
                    // データ取得
                    //----------------------------------------------------
                    m_floorImage.CreateFileList(m_cc.LCDFloor.FloorNum, 0);

                    // Passes false because no image has been fetched yet, so there is no earlier
                    // transfer to wait for.
                    GetNextData(false);
                }
            }

            /// <summary>
            /// Rcv_ControlAEListイベント
            /// </summary>
            private void stm_EvRcvControlAEList(object userData)
            {
                //---------------------------------------------------
                // 制御AE一覧のXMLを読み込む
                //---------------------------------------------------
                m_cc.LoadXml_ControlAEList((string)userData);

                // The parent chain continues through the control AE list, the web floor count, the
                // web floor group list and then the web floor list, and each reply is loaded
                // before the next request goes out.
                OnSendNextXml(
                    this,
                    new SendRequestEventArgs(DataKind.AdvancedWeb, m_cc.CreateGetXml_AdvancedWebFloorNum(), stmEvent.Rcv_AdvancedWebFloorNum)
                    );
                ChangeState(stmState.Monitor_AdvancedWebFloorNum);
            }

            /// <summary>
            /// Rcv_AdvancedWebFloorNumイベント
            /// </summary>
            private void stm_EvRcvAdvancedWebFloorNum(object userData)
            {
                //---------------------------------------------------
                // AdvancedWeb側フロア数のXMLを読み込む
                //---------------------------------------------------
                m_cc.LoadXml_AdvancedWebFloorNum((string)userData);

                // The web floor count has been loaded into the CC by this point and is needed
                // later, when CreateFileList reads WebFloor.FloorNum.
                OnSendNextXml(
                    this,
                    new SendRequestEventArgs(DataKind.AdvancedWeb, m_cc.CreateGetXml_AdvancedWebFloorGroupList(), stmEvent.Rcv_AdvancedWebFloorGroupList)
                    );
                ChangeState(stmState.Monitor_AdvancedWebFloorGroupList);
            }
            /// <summary>
            /// Rcv_AdvancedWebFloorGroupListイベント
            /// </summary>
            private void stm_EvRcvAdvancedWebFloorGroupList(object userData)
            {
                //---------------------------------------------------
                // AdvancedWeb側フロアグループ一覧のXMLを読み込む
                //---------------------------------------------------
                m_cc.LoadXml_AdvancedWebFloorGroupList((string)userData);

                // The last list request; its reply leads directly into the image download.
                OnSendNextXml(
                    this,
                    new SendRequestEventArgs(DataKind.AdvancedWeb, m_cc.CreateGetXml_AdvancedWebFloorList(), stmEvent.Rcv_AdvancedWebFloorList)
                    );
                ChangeState(stmState.Monitor_AdvancedWebFloorList);
            }

            /// <summary>
            /// Rcv_AdvancedWebFloorListイベント
            /// </summary>
            private void stm_EvRcvAdvancedWebFloorList(object userData)
            {
                //---------------------------------------------------
                // AdvancedWeb側フロア一覧のXMLを読み込む
                //---------------------------------------------------
                m_cc.LoadXml_AdvancedWebFloorList((string)userData);

                //----------------------------------------------------
                // データ取得
                //----------------------------------------------------
                m_floorImage.CreateFileList(m_cc.LCDFloor.FloorNum, m_cc.WebFloor.FloorNum);

                // By now both the LCD and web floor counts are loaded, so the file list covers
                // both kinds before the first download starts.
                GetNextData(false);
            }

            /// <summary>
            /// Rcv_FloorImageイベント
            /// </summary>
            private void stm_EvRcvFloorImage(object userData)
            {
                // userData is the event args forwarded by m_comm_OnReceiveFloorImageDataResponse,
                // and Param is the FloorImageInfo that GetNextData passed to GetData, which tells
                // the manager which file the data belongs to.
                var arg = userData as ReceiveFloorImageDataResponseEventArgs;
                var param = arg.Param as FloorImageManager.FloorImageInfo;

                //---------------------------------------------------
                // 画像のファイル保存
                //---------------------------------------------------
                m_floorImage.SaveTmpFloorImage(param, arg.RecvData);

                // 進捗更新
                OnFunctionProgress(this, new EventArgs());

                // Passes true so that WaitForNext is called on the connection before the next
                // GetData, a step the first request skips.
                GetNextData(true);
            }

            /// <summary>
            /// Abort_Downloadイベント
            /// </summary>
            private void stm_EvAbortDownload(object userData)
            {
                // Ends the download without raising OnCompleted; later image responses fall into
                // the Completed table's no-op.
                ChangeState(stmState.Completed);
            }


            private void GetNextData(bool isWait)
            {
                string error = null;
                // A null result means the list is used up, so the CC finishes here; this includes
                // a list that was empty from the start.
                var param = m_floorImage.GetNextFile(ref error);
                if (param == null)
                {
                    ChangeState(stmState.Completed);
                    OnCompleted(this, null);
                    return;
                }

                //---------------------------------------------------
                // 通信データを設定
                //---------------------------------------------------
                if (isWait)
                {
                    // Called only from the image response path, between one file's response and
                    // the next file's request.
                    m_comm.WaitForNext();
                }
                // The file info goes in as the request parameter so it returns in the response's
                // Param; the image kind comes from _toFloorImageKind, so a web image type is
                // fetched as AdvancedWeb and any other type as LCD.
                m_comm.GetData(
                    param.FileName,
                    param,
                    _toFloorImageKind(param.ImageType)
                    );

                // ScCommManagerにつなげる
                var endPoint = new IPEndPoint(m_cc.IpAddress, m_cc.Port);
                // After each file request is set up, the connection is registered with
                // ScCommManager under this CC's address and port.
                ScCommManager.Instance.AddImageComm(endPoint, m_comm);

                // The state stays at Download_FloorImage for every file, so Progress holds its 70
                // base points and only the file share grows.
                ChangeState(stmState.Download_FloorImage);
            }
        }
    }
}
