/*
 * Writes communication log lines through one shared Framework.Log.LogManager, with one file per
 * controller IP address. Dbg, Std and Err differ only in the level they pass to write, which
 * builds the file name and a fixed-width address prefix. The manager is created at Debug with
 * encryption on, and its filter level follows Level.
 */
using System;
using System.Net;
using Framework.Log;

namespace ISToolLibrary
{
    /// <summary>
    /// 通信ログ書込
    /// </summary>
    internal static class CommunicationLogWriter
    {
        private static LogLevel m_level;
        private static Framework.Log.LogManager m_logMng;

        /// <summary>
        /// ログ出力先
        /// </summary>
        public static string OutputPath { get; set; }

        /// <summary>
        /// ログレベル
        /// </summary>
        public static LogLevel Level
        {
            get { return m_level; }
            set
            {
                m_level = value;
                // The setter forwards the converted level to the shared manager, so a change
                // affects every later write for all addresses.
                m_logMng.OutputLevel = m_level.toLogManagerLevel();
            }
        }

        /// <summary>
        /// 初期化
        /// </summary>
        static CommunicationLogWriter()
        {
            // Until Level is set, the manager keeps the Debug level given here, and m_level holds
            // the enum's default value.
            m_logMng = new Framework.Log.LogManager(LogOutLevel.Debug);
            m_logMng.Encryption = true;
            // This is the same default directory FunctionLogWriter uses, and callers may change
            // OutputPath afterwards.
            OutputPath = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "ISTool", "LOG");
        }

        /// <summary>
        /// xml デバッグログ書込
        /// </summary>
        /// <param name="ipAddr">指定ip</param>
        /// <param name="logStr">ログ文字列</param>
        /// <param name="args">可変引数</param>
        internal static void Dbg(IPAddress ipAddr, string logStr, params object[] args)
        {
            write(LogOutLevel.Debug, ipAddr, logStr, args);
        }

        /// <summary>
        /// xml 標準ログ書込
        /// </summary>
        /// <param name="ipAddr">指定ip</param>
        /// <param name="logStr">ログ文字列</param>
        /// <param name="args">可変引数</param>
        internal static void Std(IPAddress ipAddr, string logStr, params object[] args)
        {
            write(LogOutLevel.Standard, ipAddr, logStr, args);
        }

        /// <summary>
        /// ログ書込
        /// </summary>
        /// <param name="ipAddr">指定ip</param>
        /// <param name="logStr">ログ文字列</param>
        /// <param name="args">可変引数</param>
        internal static void Err(IPAddress ipAddr, string logStr, params object[] args)
        {
            write(LogOutLevel.Error, ipAddr, logStr, args);
        }

        /// <summary>
        /// ログ書込
        /// </summary>
        /// <param name="logLv">ログレベル</param>
        /// <param name="ipAddr">指定ip</param>
        /// <param name="logStr">指定文字列</param>
        /// <param name="args">可変引数</param>
        private static void write(LogOutLevel logLv, IPAddress ipAddr, string logStr, params object[] args)
        {
            string fileName = string.Format("CommLog{0}.log", ipAddr.ToString());
            byte[] byt = ipAddr.GetAddressBytes();
            string txt = string.Format(" [{0,3}.{1,3}.{2,3}.{3,3}.] : {4}", byt[0], byt[1], byt[2], byt[3], logStr);
            m_logMng.Write(OutputPath, fileName, logLv, txt, args);
        }
    }
}
