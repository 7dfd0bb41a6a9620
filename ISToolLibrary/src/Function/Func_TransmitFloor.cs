/*
 * Uploads floor image files to several controllers in parallel, one TransmitFloorManager per CC,
 * and merges their progress and results. Each manager builds its file list from the CC's LCD and
 * web floor counts, narrows it to the changed floors when those are given, and sends one file at a
 * time: the first at once, each later one after the response to the previous one. A manager's
 * Result stays None until it finishes; the outer class raises OnCompleted once no manager is still
 * at None, and reports progress as the mean of all managers.
 */
using ISTool.GUI.Interfaces;
using ISToolLibrary.Image;
using ISToolLibrary.Properties;
using System;
using System.Collections.Generic;
using System.Text;
using CcModel;
using CcCommunication;
using ISToolLibrary.Communication;

namespace ISToolLibrary.Function
{
    public class Func_TransmitFloor : IFunction, IFunc_OperateSc, IFunc_Abortable, IFunc_ReportProgress, IFuncCommunication
    {
        /// <summary>
        /// Per-CC uploader pairing a FloorImageComm connection with a FloorImageManager that
        /// supplies the files in order.
        /// </summary>
        class TransmitFloorManager : stmBase
        {
            private enum stmEvent
            {
                Start,
                Rcv_FloorImageUploaded,
                Completed
            }

            private enum stmState
            {
                Idle,
                Uploading,
                Completed,
            }

            public enum CommFunctionResult
            {
                None,
                OK,
                CommError,
                Aborted,
            }

            CC m_cc;
            FloorImageComm m_comm;
            FloorImageManager m_floorImage;

            /// <summary>
            /// None while running; any other value counts as finished for checkCompletedAll and for
            /// Progress.
            /// </summary>
            public CommFunctionResult Result { get; private set; }
            public CcID ScNo { get { return m_cc.ID; } }

            /// <summary>
            /// Reports 100 once a result is set, whatever it is, otherwise the file manager's own
            /// send progress.
            /// </summary>
            public int Progress
            {
                get
                {
                    if (Result != CommFunctionResult.None)
                    {
                        return 100;
                    }

                    return m_floorImage.SendProgress;
                }
            }

            public event EventHandler OnProgress = delegate { };
            public event EventHandler OnCompleted = delegate { };

            /// <summary>
            /// Hooks the connection events before anything is sent, so that no response or error
            /// raised by the first send is lost.
            /// </summary>
            public TransmitFloorManager(CC data)
            {
                m_cc = data;
                stmTable = createStmTable();

                var ipAddr = data.IpAddress;
                m_comm = new FloorImageComm(ipAddr, data.Port, FloorCommKind.Upload, Settings.Default.SendTimeout_ms, new CommLogWriter(ipAddr));
                m_comm.OnReceiveFloorImageDataResponse += m_comm_OnReceiveFloorImageDataResponse;
                m_comm.OnCommError += m_comm_OnCommError;
                m_comm.OnCommAborted += m_comm_OnCommAborted;

                m_floorImage = new FloorImageManager(m_cc.ID);

                Result = CommFunctionResult.None;
                ChangeState(stmState.Idle);
            }

            public void Start()
            {
                procStm(stmEvent.Start);
            }

            /// <summary>
            /// Only forwards to the connection; Result changes when the connection reports the
            /// abort through OnCommAborted.
            /// </summary>
            public void Abort()
            {
                m_comm.Abort();
            }

            void m_comm_OnReceiveFloorImageDataResponse(object obj, ReceiveFloorImageDataResponseEventArgs e)
            {
                procStm(stmEvent.Rcv_FloorImageUploaded, e);
            }

            /// <summary>
            /// Sets the result and tells the outer class; the state machine state is left as it is.
            /// </summary>
            void m_comm_OnCommError(object obj, CommErrorEventArgs e)
            {
                Result = CommFunctionResult.CommError;
                OnCompleted(this, null);
            }

            /// <summary>
            /// Sets Aborted and moves to Completed without raising OnCompleted.
            /// </summary>
            void m_comm_OnCommAborted(object obj, CommAbortedEventArgs e)
            {
                Result = CommFunctionResult.Aborted;
                ChangeState(stmState.Completed);
            }

            /// <summary>
            /// Only Idle→Start and Uploading→response have handlers; Completed has an empty row.
            /// </summary>
            protected override Dictionary<Enum, Dictionary<Enum, StmFunc>> createStmTable()
            {
                Dictionary<Enum, Dictionary<Enum, StmFunc>> stmTable = new Dictionary<Enum, Dictionary<Enum, StmFunc>>();

                // Idle
                stmTable.Add(stmState.Idle,
                    new Dictionary<Enum, StmFunc>()
                    {
                        { stmEvent.Start, stm_EvStart }
                    }
                );

                // Uploading
                stmTable.Add(stmState.Uploading,
                    new Dictionary<Enum, StmFunc>()
                    {
                        { stmEvent.Rcv_FloorImageUploaded, stm_EvRcvFloorImageUploaded }
                    }
                );

                // Completed 
                stmTable.Add(stmState.Completed, new Dictionary<Enum, StmFunc>());

                return stmTable;
            }

            /// <summary>
            /// Sets up the file list and sends the first file, then moves to Uploading so that
            /// responses are handled.
            /// </summary>
            void stm_EvStart(object userData)
            {
                // 1.1未満は更新データ送信自体不要。
                if (m_cc.ISToolVersion_xml < 1.1)
                {
                    // Finishing here leaves the state at Idle with Result OK, and the outer class
                    // sees the CC as done.
                    Result = CommFunctionResult.OK;
                    OnCompleted(this, null);
                    return;
                }

                // A parent gets both LCD and web floor images; a child gets only LCD floors, with
                // the web count passed as 0.
                if (m_cc.IsParent)
                {   // 親機
                    m_floorImage.CreateFileList(m_cc.LCDFloor.FloorNum, m_cc.WebFloor.FloorNum);
                }
                else
                {   // 子機
                    m_floorImage.CreateFileList(m_cc.LCDFloor.FloorNum, 0);
                }

                // A null difference list leaves the full list from CreateFileList; each non-null
                // list is applied to its own image type.
                if (m_cc.DiffLcdFloors != null) 
                {
                    m_floorImage.SpecifySendFloor(FloorImageUtility.FloorImageType.LCD, m_cc.DiffLcdFloors);
                }

                if (m_cc.DiffWebFloors != null)
                {
                    m_floorImage.SpecifySendFloor(FloorImageUtility.FloorImageType.AdvancedWeb, m_cc.DiffWebFloors);
                }

                SendNextData(false);
                ChangeState(stmState.Uploading);
            }

            /// <summary>
            /// Progress is reported before the next send, so it reflects the file just confirmed.
            /// </summary>
            void stm_EvRcvFloorImageUploaded(object userData)
            {
                OnProgress(this, new ReportProgressEventArgs(Progress));

                SendNextData(true);
            }

            /// <summary>
            /// Gets the next file and its text; no next file means OK, an empty text means
            /// CommError, and in both cases OnCompleted is raised without sending.
            /// </summary>
            private void SendNextData(bool isWait)
            {
                string fileData = string.Empty;
                var fileInfo = m_floorImage.GetNextFile(ref fileData);
                if (fileInfo == null)
                {
                    Result = CommFunctionResult.OK;
                    OnCompleted(this, null);
                    return;
                }

                if (string.IsNullOrEmpty(fileData))
                {
                    Result = CommFunctionResult.CommError;
                    OnCompleted(this, null);
                    return;
                }

                // False only for the first file sent from stm_EvStart; every later file waits on
                // the connection first.
                if(isWait)
                {
                    m_comm.WaitForNext();
                }
                // The text is turned into bytes with the connection's own encoding.
                m_comm.SendData(fileInfo.FileName, m_comm.EncodingType.GetBytes(fileData), fileInfo);
            }

        }

        public event ReportProgressEventHandler OnProgress = delegate { };
        public event FunctionCompletedEventHandler OnCompleted = delegate { };
        public event FunctionAbortedEventHandler OnAborted = delegate { };

        /// <summary>
        /// Filled completely in Start before any manager runs, and read by the progress, completion
        /// and result methods.
        /// </summary>
        private List<TransmitFloorManager> m_commList = new List<TransmitFloorManager>();

        /// <summary>
        /// All managers are created and subscribed in a first loop and started in a second, so a
        /// manager that finishes at once, for example below version 1.1, meets a full list in
        /// checkCompletedAll rather than a partial one that would look finished.
        /// </summary>
        void IFunc_OperateSc.Start(IEnumerable<CC> ccs)
        {
            foreach (var cc in ccs)
            {
                var comm = new TransmitFloorManager(cc);
                comm.OnProgress += OnFunctionProgress;
                comm.OnCompleted += OnFunctionCompleted;
                m_commList.Add(comm);
            }

            foreach (var comm in m_commList)
            {
                comm.Start();
            }
        }

        CommResults IFuncCommunication.ScCommResults 
        { 
            get 
            { 
                return createCommResults(); 
            } 
        }

        /// <summary>
        /// Plain mean of the managers' progress, truncated: with managers at 40 and 100 it gives
        /// 140/2 = 70.
        /// </summary>
        protected int getProgress()
        {
            double progress = 0;
            foreach (var comm in m_commList)
            {
                progress += comm.Progress;
            }
            progress /= m_commList.Count;

            return (int)progress;
        }

        /// <summary>
        /// True only when no manager is still at None; an error or an abort counts as finished.
        /// </summary>
        protected bool checkCompletedAll()
        {
            foreach (var comm in m_commList)
            {
                if (comm.Result == TransmitFloorManager.CommFunctionResult.None)
                {
                    return false;
                }
            }

            return true;
        }

        /// <summary>
        /// Builds a fresh CommResults on every read, one entry per CC number.
        /// </summary>
        protected CommResults createCommResults()
        {
            var commResult = new CommResults();
            foreach (var comm in m_commList)
            {
                // A manager still at None matches no case and is reported as OK through this
                // initial value.
                var result = CommResult.OK;
                switch (comm.Result)
                {
                    case TransmitFloorManager.CommFunctionResult.OK: result = CommResult.OK; break;
                    case TransmitFloorManager.CommFunctionResult.CommError: result = CommResult.CommError; break;
                    case TransmitFloorManager.CommFunctionResult.Aborted: result = CommResult.Aborted; break;
                }

                commResult.Add(comm.ScNo, result);
            }

            return commResult;
        }

        /// <summary>
        /// Asks every manager to abort and raises OnAborted straight away, without waiting for the
        /// connections to confirm.
        /// </summary>
        void IFunc_Abortable.Abort()
        {
            foreach (var comm in m_commList)
            {
                comm.Abort();
            }

            var args = new FunctionAbortedEventArgs();
            OnAborted(this, args);
        }

        /// <summary>
        /// Skipped once every manager is done, because OnFunctionCompleted then sends the final
        /// progress.
        /// </summary>
        private void OnFunctionProgress(object sender, EventArgs e)
        {
            if (checkCompletedAll())
            {
                return;
            }

            OnProgress(this, new ReportProgressEventArgs(getProgress()));
        }

        /// <summary>
        /// Each manager's completion updates the total progress; OnCompleted is raised on the call
        /// that finds no manager left at None.
        /// </summary>
        private void OnFunctionCompleted(object sender, EventArgs e)
        {
            OnProgress(this, new ReportProgressEventArgs(getProgress()));

            if (checkCompletedAll())
            {
                OnCompleted(this, new FunctionCompletedEventArgs(FunctionResult.OK));
            }
        }
    }
}
