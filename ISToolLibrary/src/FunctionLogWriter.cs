using System;
using System.IO;
using Framework.Log;

namespace ISToolLibrary
{
    /// <summary>
    /// LogLevel.Frameworkのログレベル変換
    /// </summary>
    internal static class LogLevelExtension
    {
        /// <summary>
        /// Framework.LogのLogOutLevelに変換
        /// </summary>
        /// <returns>LogOutLevelの値</returns>
        public static LogOutLevel toLogManagerLevel(this LogLevel value)
        {
            // Any value other than None, Debug and Error falls back to Standard, the same level Std
            // writes with.
            switch (value)
            {
                case LogLevel.None:
                    return LogOutLevel.None;
                case LogLevel.Debug:
                    return LogOutLevel.Debug;
                case LogLevel.Error:
                    return LogOutLevel.Error;
                default:
                    return LogOutLevel.Standard;
            }
        }
    }

    /// <summary>
    /// ログ書込み
    /// </summary>
    internal static class FunctionLogWriter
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
                // The new level reaches the manager at once. m_level is kept only so the getter
                // can return it.
                m_logMng.OutputLevel = m_level.toLogManagerLevel();
            }
        }

        /// <summary>
        /// static初期化
        /// </summary>
        static FunctionLogWriter()
        {
            // Debug is the manager's level until Level is first assigned. Until then the getter
            // returns default(LogLevel), which need not match.
            m_logMng = new Framework.Log.LogManager(LogOutLevel.Debug);
            m_logMng.Encryption = true;
            // OutputPath is read on every write, so changing it moves all later entries. The
            // communication log uses the same default folder.
            OutputPath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "ISTool", "LOG");
        }

        /// <summary>
        /// デバッグ情報ログ書込み
        /// </summary>
        /// <param name="logStr">ログ文字列</param>
        /// <param name="args">可変引数</param>
        internal static void Dbg(string logStr, params object[] args)
        {
            write(LogOutLevel.Debug, logStr, args);
        }

        /// <summary>
        /// 標準ログ書込み
        /// </summary>
        /// <param name="logStr">ログ文字列</param>
        /// <param name="args">可変引数</param>
        internal static void Std(string logStr, params object[] args)
        {
            write(LogOutLevel.Standard, logStr, args);
        }

        /// <summary>
        /// エラーログ書込み
        /// </summary>
        /// <param name="logStr">ログ文字列</param>
        /// <param name="args">可変引数</param>
        internal static void Err(string logStr, params object[] args)
        {
            write(LogOutLevel.Error, logStr, args);
        }

        /// <summary>
        /// ログ書込み
        /// </summary>
        /// <param name="logLv">ログレベル</param>
        /// <param name="logStr">ログ文字列</param>
        /// <param name="args">可変引数</param>
        private static void write(LogOutLevel logLv, string logStr, params object[] args)
        {
            // Every level goes to the one file, Debug.log, in OutputPath.
            m_logMng.Write(OutputPath, "Debug.log", logLv, logStr, args);
        }
    }
}
