/*
 * Loads a settings file on a background thread and rebuilds the CC model from it. The file is read
 * first, and every entry's version is checked before the model is cleared, so a read or version
 * error reports NG and leaves the model as it was. Entry names become CC IDs, new CCs are added
 * with their common settings, and the AE200 and floor settings are applied only after all CCs
 * exist. Then come the model consistency fixes, the swap of the floor image temp directory and the
 * per-CC monitor result fixes. Completion is raised on the worker thread.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Threading;
using CcModel;
using ISTool.GUI.Interfaces;
using ISToolLibrary.FileIO;

namespace ISToolLibrary.Function
{
    /// <summary>
    /// ファイル読み込みクラス
    /// </summary>
    public class Func_SettingFileReader : IFunction, IFunc_OperateFile, IFunc_ReportProgress
    {
        public event FunctionCompletedEventHandler OnCompleted = delegate { };
        public event ReportProgressEventHandler OnProgress = delegate { };

        /// <summary>
        /// 稼動開始
        /// </summary>
        public void Start(System.IO.Stream s, CcData model)
        {
            // Start returns at once; results arrive only through OnCompleted.
            var worker = new BackgroundWorker();
            worker.DoWork += (o, e) =>
            {
                // 動作本体
                // UIと一緒に動いていけないのでBackgroundWorker使って分離する
                try
                {
                    this.main(s, model);
                }
                catch (Exception ex)
                {
                    // An exception escaping main is logged and reported as NG with the exception
                    // wrapped.
                    FunctionLogWriter.Err(ex.ToString());
                    OnCompleted(this, new FunctionCompletedEventArgs(FunctionResult.NG, new ExtendedFuctionResultException(ex)));
                }
            };
            worker.RunWorkerAsync();
        }

        private void progressProc(SettingFileManager.FileProgressCallbackArgs e)
        {
            OnProgress(this, new ReportProgressEventArgs(e.Progress));
        }

        /// <summary>
        /// 読込処理本体
        /// </summary>
        private void main(System.IO.Stream s, CcData model)
        {
            SettingFileData readData;
            //流れ：
            //①ファイルを読み込む
            //②ファイル内文字列で表現された各CCのデータから、CCの情報を作り上げる
            //ステップ①
            try
            {
                // progressProc is passed as the callback, so file-level progress is forwarded to
                // OnProgress while the file is read.
                SettingFileManager.ReadSettingFile(s, out readData, this.progressProc);
            }
            catch (Exception e)
            {
                FunctionLogWriter.Err(e.ToString());
                var ex = new ExtendedFuctionResultException(e);
                OnCompleted(this, new FunctionCompletedEventArgs(FunctionResult.NG, ex));
                return;
            }

            // Every entry is checked before anything changes, and one entry with an unsupported
            // version aborts the whole load.
            foreach (var d in readData.XmlDatas)
            {
                if (!CC.CheckISToolVersion(d.Data))
                {
                    var ex = new ExtendedFuctionResultException(ExtendedFuctionResult.VersionError, null);
                    OnCompleted(this, new FunctionCompletedEventArgs(FunctionResult.NG, ex));
                    return;
                }
            }

            //ステップ②
            //Modelのクリア
            model.ClearCC();

            //settingのロードも子局→親局の順でやらないといけないので
            //addしたCC→setting文字列の対応を保持しておく
            var addedCCs = new Dictionary<CC, string>();

            //CC配列からStationを作成
            foreach (var ccData in readData.XmlDatas)
            {
                CcID ccID;
                // Entries whose name does not parse to an ID are skipped without error.
                if (!this.filenameToCcno(ccData.Name, out ccID)) continue;

                var newCc = this.addNewCcToModel(model, ccID, ccData.Data);
                // Only CCs that were actually created are remembered with their XML text, so
                // duplicate IDs and CCs that failed to build get no further settings.
                if (newCc != null) addedCCs[newCc] = ccData.Data;
            }

            //CCに設定をセット
            foreach (var pair in addedCCs)
            {
                var CC = pair.Key;
                var settingText = pair.Value;

                // Parent CCs get AE200 settings before floor settings, and every added CC gets
                // floor settings.
                if (CC is ParentCC)
                {
                    CC.ConstructAE200SettingFromXml(settingText);
                }
                CC.ConstructFloorSettingFromXml(settingText);
            }

            //フロア数の整合性を調整
            model.EnsureConsistencyOfSetting();

            //フロア画像ファイルを入れ替える
            var oldPath = FloorImageUtility.GetFloorImageTempDirPath();
            // The old temp directory is deleted and retried once if the first attempt throws; a
            // second failure is only logged.
            if (Directory.Exists(oldPath))
            {
                try
                {
                    Directory.Delete(oldPath, true);
                }
                catch
                {
                    // 一度リトライ
                    try
                    {
                        Directory.Delete(oldPath, true);
                    }
                    catch (Exception e)
                    {
                        FunctionLogWriter.Err(e.ToString());
                    }
                }
            }
            // 少し待つ
            Thread.Sleep(1000);
            try
            {
                // Moves the image directory produced by the reader into the temp path. A failure
                // is logged and the load still reports OK.
                Directory.Move(readData.FloorImageDirPath, oldPath);
            }
            catch (Exception e)
            {
                FunctionLogWriter.Err(e.ToString());
            }

            //最後にモニタリング結果の整合性を調整する
            foreach (var cc in model.CCs)
            {
                cc.EnsureConsistencyOfMonitorResult();
            }

            OnCompleted(this, new FunctionCompletedEventArgs(FunctionResult.OK));
        }

        /// <summary>
        /// 新規に局をモデルに追加する（追加した局は結果に返す）
        /// </summary>
        private CC addNewCcToModel(CcData model, CcID no, string xmlString)
        {
            // Returns null for an ID already in the model, so the first entry with a given ID
            // wins.
            if (model.FindCC(no) != null) return null;

            CC cc;
            // An ID with no sub number becomes a parent CC of kind AE200_UseMnet; any other ID
            // becomes a sub CC under its CcNo.
            if (no.CcSubNo == CcID.AESUBNO_NOUSE)
            {
                //親局AE
                cc = model.AddParentCC(CcKind.AE200_UseMnet, no.CcNo);
            }
            else
            {
                //子局AE
                cc = model.AddSubCC(no.CcNo, no.CcSubNo);
            }
            if (cc == null) return null;

            // If the common settings fail to load, the CC is removed again so it does not stay in
            // the model without its settings.
            if (!cc.ConstructCommonSettingFromXml(xmlString))
            {
                //Modelから取り除く
                model.RemoveCC(no);
                return null;
            }

            return cc;
        }

        private bool filenameToCcno(string filename, out CcID no)
        {
            try
            {
                // For example, "12-3" gives CcID(12, 3) and "12" gives CcID(12, AESUBNO_NOUSE). In
                // "12-3-4" the third part is ignored, and a non-numeric part makes int.Parse
                // throw, which rejects the name.
                var fileNoS = filename.Split('-');
                var ccNo = int.Parse(fileNoS[0]);
                int subNo;
                if (fileNoS.Length > 1)
                    subNo = int.Parse(fileNoS[1]);
                else
                    subNo = CcID.AESUBNO_NOUSE;

                no = new CcID(ccNo, subNo);
                return true;
            }
            catch
            {
                no = null;
                return false;
            }
        }
    }
}
