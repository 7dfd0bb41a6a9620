/*
 * Runs the license registration exchange for one CC as a state machine. Start queues one request
 * builder per XML to send, and each reply handler loads the answer and sends the next. Each
 * function with a nonempty license number that the CC reports as available gets a license-key
 * fetch followed by a function-control set using that key. A function-list fetch always ends the
 * queue. Requests leave only through OnSendNextXml, tagged with the event their reply must be fed
 * back with through NotifyReceiveData.
 */
using System;
using System.Collections.Generic;
using CcModel;

namespace ISToolLibrary.Function
{
    partial class Func_TransmitRegistPIN
    {
        private class TransmitRegistPINXmlManager : stmBase, IXmlManager
        {
            private CC m_cc;
            /// <summary>
            /// Holds the queue length right after Start filled it, and stays 0 before Start, so
            /// Progress reports 100 then.
            /// </summary>
            private int m_functionMax = 0;
            /// <summary>
            /// Set by each license-key reply and read when the following function-control request
            /// is built.
            /// </summary>
            private string m_licenseKey;
            public int Progress
            {
                get
                {
                    // A step counts as done once it is dequeued, when its request is sent; e.g. 5
                    // queued with 2 left gives (3*100)/5 = 60.
                    return (int)(m_functionMax > 0 ? (((m_functionMax - this.m_functions.Count) * 100.0) / m_functionMax) : 100.0);
                }
            }
            /// <summary>
            /// Sends at most one queued request and does nothing on an empty queue.
            /// </summary>
            private void doNextFunction()
            {
                if (m_functions.Count > 0)
                {
                    m_functions.Dequeue().Invoke();
                }
            }

            private Queue<Action> m_functions = new Queue<Action>();
            public event SendRequestEventHandler OnSendNextXml = (c, e) => { return; };
            public event CompletedEventHandler OnCompleted = (c, e) => { return; };

            public TransmitRegistPINXmlManager(CC data)
                : base(data)
            {
                this.m_cc = data;
                stmTable = createStmTable();
                ChangeState(stmState.Idle);
            }

            public void Start()
            {
                procStm(stmEvent.Start);
            }

            public void NotifyReceiveData(object recvData, Enum receiveEvent)
            {
                procStm(receiveEvent, recvData);
            }

            protected override Dictionary<Enum, Dictionary<Enum, StmFunc>> createStmTable()
            {
                var table = new Dictionary<Enum, Dictionary<Enum, StmFunc>>()
                {
                    { stmState.Idle, 
                        new Dictionary<Enum, StmFunc>(){
                            { stmEvent.Start, stm_EvStart }}},
                    { stmState.RegistLicense, 
                        new Dictionary<Enum, StmFunc>(){
                            { stmEvent.Rcv_LicenseKey, this.stm_EvRcvLicenseKey },
                            { stmEvent.Rcv_RegistLicense, this.stm_EvRcvRegistLicense }, 
                            { stmEvent.Rcv_License, this.stm_EvRcvLicense }}},
                    { stmState.Completed, new Dictionary<Enum, StmFunc>()},
                };
                return table;
            }

            private void stm_EvStart(object userData)
            {
                foreach (var e in m_cc.FunctionList.Indexes)
                {
                    if (m_cc.FunctionList.GetLisenceInfo(e).LicenseNo.Equals("") == false)
                    {
                        var tmp = e;
                        if (m_cc.Available_License(tmp))
                        {
                            m_functions.Enqueue(() => { this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_LicenseKey(), stmEvent.Rcv_LicenseKey)); });
                            // m_licenseKey is read when this lambda runs, after the preceding key
                            // reply has stored it, so each set uses the key fetched just before
                            // it.
                            m_functions.Enqueue(() => { this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateSetXml_FunctionControl(tmp, m_licenseKey), stmEvent.Rcv_RegistLicense)); });
                        }
                    }
                }
                // Queued whether or not any license was, so the final reply always reloads the
                // function list.
                m_functions.Enqueue(() => { this.OnSendNextXml(this, new SendRequestEventArgs(DataKind.Common, m_cc.CreateGetXml_FunctionList(), stmEvent.Rcv_License)); });

                m_functionMax = m_functions.Count;
                doNextFunction();
                ChangeState(stmState.RegistLicense);
            }
            
            private void stm_EvRcvLicenseKey(object userData)
            {
                m_licenseKey = m_cc.GetLicenseKey((string)userData);
                // An empty key ends the run with CommError, and clearing the queue drops the
                // remaining requests and makes Progress read 100.
                if (m_licenseKey.Equals(""))
                {
                    ChangeState(stmState.Completed);
                    OnCompleted(this, new CompletedEventArgs(CompletedEventArgs.Results.CommError));
                    m_functions.Clear();
                    return;
                }
                doNextFunction();
            }
            private void stm_EvRcvRegistLicense(object userData)
            {
                // The registration reply is loaded into the CC before the next key fetch or the
                // final list fetch goes out.
                m_cc.LoadXml_LicenseResult((string)userData);
                doNextFunction();
            }
            private void stm_EvRcvLicense(object userData)
            {
                m_cc.LoadXml_FunctionMonitorResult((string)userData);
                ChangeState(stmState.Completed);
                // Success is reported with null event args, unlike the CommError path.
                OnCompleted(this, null);
            }

            private enum stmEvent
            {
                Start,
                Rcv_LicenseKey,
                Rcv_RegistLicense,
                Rcv_License,
            }

            private enum stmState
            {
                Idle,
                RegistLicense,
                Completed,
            }
        }
    }
}
