/*
 * Queues timestamped log lines per target file and writes them from a separate foreground thread,
 * optionally in the FC binary form. Write filters by level, formats the text, builds the path
 * (optionally under a date-named subdirectory) and enqueues it. startOutputThread then makes sure
 * a writer thread exists, and that thread drains the shared queue, appending each entry to its
 * file and exiting once the queue looks empty.
 */
using System;
using System.Text;
using System.Collections.Concurrent;
using System.IO;
using System.Threading;
using System.Globalization;

namespace Framework.Log
{
    /// <summary>
    /// Declaration order matters: Write compares levels numerically, so a message passes when its
    /// level is at or below OutputLevel; OutputLevel Standard keeps Error and Standard but drops
    /// Debug.
    /// </summary>
    public enum LogOutLevel
    {
        None,
        Error,
        Standard,
        Debug,
    }
    public class LogManager
    {
        /// <summary>ログを日付ディレクトリに保存するか(デフォルトはtrue)</summary>
        public bool CreateDateDirectory { get; set; }

        /// <summary>日付ディレクトリの書式(デフォルトはyyyyMMdd)</summary>
        public string DateDirectoryFormatString { get; set; }

        /// <summary>ログ時間の書式(デフォルトはyyyy/MM/dd HH:mm:ss.fff)</summary>
        public string LogTimeFormatString { get; set; }

        /// <summary>日時書式(デフォルトはInvariantInfo</summary>
        public DateTimeFormatInfo DatetimeFormat { get; set; }

        /// <summary>書き込み文字コード(デフォルトはUTF8)</summary>
        public Encoding LogEncoding { get; set; }

        /// <summary>ログの出力レベル</summary>
        public LogOutLevel OutputLevel { get; set; }

        // FCで暗号化するか
        // 注意:FCのon/off関係なく既存で作成されているログのことは考えていません
        public bool Encryption { get; set; }

        /// <summary>
        /// Shared between callers of Write, which enqueue, and the writer thread, which dequeues.
        /// </summary>
        private ConcurrentQueue<logdata> m_queue;
        private Thread m_outputThread;

        public LogManager(LogOutLevel outputLevel)
        {
            OutputLevel = outputLevel;
            CreateDateDirectory = true;
            DateDirectoryFormatString = "yyyyMMdd";
            LogTimeFormatString = "yyyy/MM/dd HH:mm:ss.fff";
            DatetimeFormat = DateTimeFormatInfo.InvariantInfo;
            LogEncoding = Encoding.UTF8;
            Encryption = false;
            m_queue = new ConcurrentQueue<logdata>();
        }

        /// <summary>ログ書き込み</summary>
        /// <param name="outputDirectory">出力ディレクトリ</param>
        /// <param name="filename">出力先ファイル名</param>
        /// <param name="logLv">ログ出力レベル</param>
        /// <param name="logByte">出力ログのバイト配列</param>
        public void Write(string outputDirectory, string filename, LogOutLevel logLv, byte[] logByte)
        {
            // The bytes become hyphenated hex such as "01-AB-FF" and, since no args are passed,
            // are logged without string.Format.
            var log = BitConverter.ToString(logByte);
            Write(outputDirectory, filename, logLv, log);
        }

        /// <summary>ログ書き込み</summary>
        /// <param name="outputDirectory">出力ディレクトリ</param>
        /// <param name="filename">ファイル名</param>
        /// <param name="logLv">ログレベル</param>
        /// <param name="logFormat">出力ログ文字列</param>
        /// <param name="args">出力文字列の置換文字</param>
        public void Write(string outputDirectory, string filename, LogOutLevel logLv, string logFormat, params object[] args)
        {
            // 出力レベル内でない場合は何もしない
            if (logLv > OutputLevel)
            {
                return;
            }

            var nowDate = System.DateTime.Now;
            var buff = logFormat;
            if (args.Length > 0)
            {
                try
                {
                    // If the format string and arguments do not match, the unformatted string is
                    // logged rather than throwing to the caller.
                    buff = string.Format(logFormat, args);
                }
                catch
                {
                    buff = logFormat;
                }
            }

            // With the default settings a line reads "yyyy/MM/dd HH:mm:ss.fff : message", stamped
            // with the time of the call rather than of the write.
            var outputstr = string.Format("{0} : {1}", nowDate.ToString(LogTimeFormatString, DatetimeFormat), buff);
            var outputDir = outputDirectory;
            if (CreateDateDirectory)
            {
                outputDir = Path.Combine(outputDir, nowDate.ToString(DateDirectoryFormatString, DatetimeFormat));
            }

            var outputPath = Path.Combine(outputDir, filename);

            // ログを非同期書き込み用キューに格納する
            m_queue.Enqueue(new logdata
            {
                filePath = outputPath,
                logStr = outputstr
            });

            startOutputThread();
        }

        /// <summary>非同期出力するスレッドを起動する。非同期出力スレッドが起動中なら何もしない</summary>
        private void startOutputThread()
        {
            // The lock keeps two concurrent Write calls from each creating a thread; a thread
            // still running or not yet started is reused.
            lock (this)
            {
                if (m_outputThread != null)
                {
                    if (m_outputThread.ThreadState == ThreadState.Running || m_outputThread.ThreadState == ThreadState.Unstarted)
                    {
                        return;
                    }
                }

                m_outputThread = new Thread(outputThreadProc);
                m_outputThread.IsBackground = false;
                m_outputThread.Start();
            }
        }

        /// <summary>非同期出力するスレッドの処理</summary>
        private void outputThreadProc()
        {
            // The loop ends once the queue looks empty, and a later Write then starts a fresh
            // thread.
            while (m_queue.Count > 0)
            {
                logdata queueData;
                if (!m_queue.TryDequeue(out queueData))
                {
                    System.Threading.Thread.Sleep(100);
                    continue;
                }

                // ディレクトリ作成
                try
                {
                    // Directory errors are ignored; if the directory is still missing, opening the
                    // file below fails and that entry is dropped.
                    Directory.CreateDirectory(Path.GetDirectoryName(queueData.filePath));
                }
                catch
                {
                }

                // ファイル出力
                try
                {
                    using (var sw = new StreamWriter(queueData.filePath, true, LogEncoding))
                    {
                        if (Encryption)
                        {
                            // Encrypted records bypass the StreamWriter, so LogEncoding and the
                            // trailing newline do not apply; records are delimited only by FC's
                            // length prefixes.
                            using (var bw = new BinaryWriter(sw.BaseStream))
                            {
                                FC encoder = new FC();
                                bw.Write(encoder.Encode(queueData.logStr));
                            }
                        }
                        else
                        {
                            sw.WriteLine(queueData.logStr);
                        }
                    }
                }
                catch
                {
                }
            }
        }

        /// <summary>
        /// One queued entry: the full destination path and the already timestamped line.
        /// </summary>
        private class logdata
        {
            public string filePath;
            public string logStr;
        }
    }
}
