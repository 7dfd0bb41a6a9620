/*
 * Adapts the CcCommunication logging interface to CommunicationLogWriter. Each of the three
 * explicitly implemented methods forwards its format string and arguments unchanged and adds the
 * IP address fixed at construction, so a connection's library log lines go to that address's log
 * file.
 */
using System.Net;
using CcCommunication;

namespace ISToolLibrary.Communication
{
    /// <summary>
    /// CcCommLibのログ出力クラス
    /// </summary>
    public class CommLogWriter : ILogWriter
    {
        private IPAddress m_ipAddr;

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public CommLogWriter(IPAddress ipAddr)
        {
            m_ipAddr = ipAddr;
        }

        #region ILogWriter メンバ

        void ILogWriter.Dbg(string str, params object[] args)
        {
            CommunicationLogWriter.Dbg(m_ipAddr, str, args);
        }

        void ILogWriter.Std(string str, params object[] args)
        {
            CommunicationLogWriter.Std(m_ipAddr, str, args);
        }

        void ILogWriter.Err(string str, params object[] args)
        {
            CommunicationLogWriter.Err(m_ipAddr, str, args);
        }

        #endregion
    }
}
