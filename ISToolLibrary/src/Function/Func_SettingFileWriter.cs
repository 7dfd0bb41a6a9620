/*
 * Writes every CC's settings to a stream on a background thread. Each CC adds an entry with its ID
 * string and full settings XML, the floor image temp directory path is attached, and
 * SettingFileManager writes it all while forwarding progress. A write exception is logged and
 * reported as NG; otherwise OK is reported.
 */
using System.ComponentModel;
using System.IO;
using CcModel;
using ISTool.GUI.Interfaces;
using ISToolLibrary.FileIO;

namespace ISToolLibrary.Function
{
    /// <summary>
    /// ファイル書き込みクラス
    /// </summary>
    public class Func_SettingFileWriter : IFunction, IFunc_OperateFile, IFunc_ReportProgress
    {
        public event FunctionCompletedEventHandler OnCompleted = delegate { };
        public event ReportProgressEventHandler OnProgress = delegate { };

        /// <summary>
        /// 稼動開始
        /// </summary>
        public void Start(System.IO.Stream s, CcData model)
        {
            var worker = new BackgroundWorker();
            worker.DoWork += (o, e) =>
            {
                // 動作本体
                // UIと一緒に動いていけないのでBackgroundWorker使って分離する
                this.main(s, model);
            };
            // Start returns at once; the result arrives only through OnCompleted.
            worker.RunWorkerAsync();
        }

        private void progressProc(SettingFileManager.FileProgressCallbackArgs e)
        {
            OnProgress(this, new ReportProgressEventArgs(e.Progress));
        }

        /// <summary>
        /// 書込処理本体
        /// </summary>
        private void main(Stream s, CcData model)
        {
            SettingFileData fileData = new SettingFileData();
            foreach (var cc in model.CCs)
            {
                var ccNo = cc.ID.ToString();
                var xmlString = cc.CreateAllSettingXmlString();

                fileData.XmlDatas.Add(new CcSettingFileData(ccNo, xmlString));
            }
            // The current floor image temp directory is passed with the settings; the reader later
            // moves a directory from the file back to this same path.
            fileData.FloorImageDirPath = FloorImageUtility.GetFloorImageTempDirPath();

            try
            {
                SettingFileManager.WriteSettingFile(s, fileData, this.progressProc);
            }
            catch (System.Exception e)
            {
                FunctionLogWriter.Err(e.ToString());
                OnCompleted(this, new FunctionCompletedEventArgs(FunctionResult.NG, e));
                return;
            }

            OnCompleted(this, new FunctionCompletedEventArgs(FunctionResult.OK));
        }
    }
}
