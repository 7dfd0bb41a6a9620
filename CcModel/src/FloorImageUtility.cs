/*
 * Keeps floor images for each CC system in per-process folders under the per-user local
 * application-data folder, and validates, loads, saves, compares and cleans up those GIF files.
 * Paths are built in layers: getCompanyTempDir gives the base folder, getCurrentTempProcDir adds a
 * process-id folder, GetFloorImageTempDirPath adds IMG, and getCCImageDir adds one folder per CC
 * number and system number, plus a ".tmp" twin that holds edits. Edited images go to the .tmp
 * folder. CompareImage and GetDifferentFloorList compare it with the committed folder, and
 * DecideImages either discards it or moves it over the committed one. DeleteNonUsedTempProcDirs
 * removes folders left behind by processes that are no longer running.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.IO;
using System.Drawing;
using System.Threading;
using System.Text.RegularExpressions;
using System.Configuration;
using System.Diagnostics;

namespace CcModel
{
    /// <summary>
    /// 床置SC画像データ
    /// </summary>
    public static class FloorImageUtility
    {
        #region Member Variable

        /// <summary>
        /// 画像ファイル最大サイズ 600KByte
        /// （画像ファイル・保存可能な最大データサイズ × 1.2）
        /// </summary>
        private const int _MAX_FILE_SIZE = 614400;

        /// <summary>
        /// 画像サイズ最小値 ： LCD幅
        /// </summary>
        private const int _MIN_WIDTH = 630;

        /// <summary>
        /// 画像サイズ最小値 ： LCD高
        /// </summary>
        private const int _MIN_HEIGHT = 450;

        /// <summary>
        /// 画像サイズ最大値 ： 幅
        /// </summary>
        private const int _MAX_WIDTH = 1890;

        /// <summary>
        /// 画像サイズ最大値 ： 高さ
        /// </summary>
        private const int _MAX_HEIGHT = 900;

        /// <summary>
        /// LCD画像ファイルプレフィックス
        /// </summary>
        private const string _LCD_FLOOR_NAME_PREFIX = "floor_";

        /// <summary>
        /// Advance画像用ファイルプレフィックス
        /// </summary>
        private const string _WEB_FLOOR_NAME_PREFIX = "aw_floor_";

        /// <summary>
        /// 床画像ファイルの拡張子
        /// </summary>
        public const string FloorImageExtention = "gif";

        /// <summary>
        /// 床置SC画像のタイプ
        /// </summary>
        public enum FloorImageType
        {
            /// <summary>
            /// なし
            /// </summary>
            None,
            /// <summary>
            /// LCD
            /// </summary>
            LCD,
            /// <summary>
            /// AdvanceWeb
            /// </summary>
            AdvancedWeb
        }

        /// <summary>
        /// 画像バリテーションの結果
        /// </summary>
        public enum ImageValidationResult
        {
            /// <summary>
            /// OK
            /// </summary>
            OK,
            /// <summary>
            /// ファイルが見つからない
            /// </summary>
            FileNotExist,
            /// <summary>
            /// ファイル形式エラー
            /// </summary>
            FormatError,
            /// <summary>
            /// 画像サイズエラー
            /// </summary>
            SizeOverError,
            /// <summary>
            /// 画像容量エラー
            /// </summary>
            CapacityOverError,
            /// <summary>
            /// 原因不明のエラー
            /// </summary>
            UnknownError
        }

        #endregion

        #region Private Method

        /// <summary>
        /// 会社別の一時フォルダパスを取得する
        /// </summary>
        /// <returns>会社別の一時フォルダパス</returns>
        private static string getCompanyTempDir()
        {
            string tempDir = "";

            // 特殊フォルダのパスを取得
            string LocalApplicationData = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData);

            // ISToolのユーザー設定ファイルパスから会社名部分を取得
            // - ISToolのユーザー設定ファイル保存パスを取得
            var configFilePath = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.PerUserRoamingAndLocal).FilePath;

            // - 取得したパスを会社名部分以降に絞り込む (区切りはWindowsの'\'とMonoの'/'のどちらも)
            var splitPath = configFilePath.Replace(LocalApplicationData, "").TrimStart('\\', '/').Split('\\', '/');

            // Leading separators are trimmed before splitting, so element 0 is the folder name and
            // not an empty string.
            if (splitPath.Length > 0)
            {
                tempDir = splitPath[0];
            }

            // 会社別の一時フォルダパスを作成
            return Path.Combine(LocalApplicationData, tempDir);

        }

        /// <summary>
        /// 最新情報に更新した床画像一時ファイル管理フォルダのパスを取得する
        /// （会社依存・プロセス依存の一時フォルダパスを取得する）
        /// </summary>
        /// <returns>プロセス依存の一時フォルダ パス</returns>
        private static string getCurrentTempProcDir()
        {
            // The folder name ends in an underscore and the current process id, e.g. id 1234 gives
            // a name ending in "_1234"; DeleteNonUsedTempProcDirs parses the part after the only
            // underscore back into an id, so the name must keep exactly one underscore.
            int processID;

            // 現在のプロセスIDを取得
            using (var mProcess = Process.GetCurrentProcess()) {
                // The Process object is disposed as soon as the id has been read; only the integer
                // is kept.
                processID = mProcess.Id;
            }

            return Path.Combine(getCompanyTempDir(), string.Format("ISTool_{0}", processID));
        }

        /// <summary>
        /// CCFlPQの画像ファイルのディレクトリパスを取得する
        /// </summary>
        /// <param name="ccNo">CC管理番号</param>
        /// <param name="ccSubNo">CC系統番号</param>
        /// <param name="isTmp">現在のプロセスのTempか</param>
        /// <returns>CCFlPQの画像ファイルのディレクトリパス</returns>
        private static string getCCImageDir(int ccNo, int ccSubNo, bool isTmp)
        {
            // Builds <IMG folder>\<ccNo> when ccSubNo is 0 and <IMG folder>\<ccNo>-<ccSubNo>
            // otherwise, e.g. 3 and 2 give "3-2", or "3-2.tmp" when isTmp is true.
            string tmpDir = GetFloorImageTempDirPath();

            if (ccSubNo == 0)
            {
                tmpDir = Path.Combine(tmpDir, string.Format("{0}", ccNo));
            }
            else
            {
                tmpDir = Path.Combine(tmpDir, string.Format("{0}-{1}", ccNo, ccSubNo));
            }

            if (isTmp)
            {
                // The suffix is appended to the folder name, so the edit folder is a sibling of
                // the committed one, which lets DecideImages swap them with a single move.
                tmpDir += ".tmp";
            }

            // ディレクトリがなければ作成する
            if (!Directory.Exists(tmpDir))
            {
                // Every caller gets the folder created as a side effect, even callers that only
                // check for or delete files; a failed creation is ignored and the path is still
                // returned, so later file access fails instead.
                try
                {
                    Directory.CreateDirectory(tmpDir);
                }
                catch
                {
                    // 捕捉しない
                }
            }

            return tmpDir;
        }

        /// <summary>
        /// CCFlPQの画像ファイルパスを取得する
        /// </summary>
        /// <param name="ccNo">CC管理番号</param>
        /// <param name="ccSubNo">系統番号</param>
        /// <param name="imageType">画像の種類</param>
        /// <param name="floorNo">床番号</param>
        /// <param name="isTmp">Tempフォルダかどうか</param>
        /// <returns>CCの画像ファイルのパス</returns>
        private static string getFloorImagePath(int ccNo, int ccSubNo, FloorImageType imageType, int floorNo, bool isTmp)
        {
            // e.g. ccNo 3, ccSubNo 0, LCD floor 5 and isTmp true give <IMG
            // folder>\3.tmp\floor_05.gif.
            return Path.Combine(getCCImageDir(ccNo, ccSubNo, isTmp), ComposeImageFileName(imageType, floorNo, FloorImageExtention));
        }

        /// <summary>
        /// GIF形式かどうかのチェック
        /// </summary>
        /// <param name="imageFile">ファイル</param>
        /// <returns>チェック結果</returns>
        private static bool isGifImage(string imageFile)
        {
            // Reads the first five bytes and accepts "GIF" in any letter case followed by two
            // digits, e.g. "GIF89" or "GIF87".
            bool isGif = false;

            using (FileStream fileStream = new FileStream(imageFile, FileMode.Open, FileAccess.Read, FileShare.Read))
            {
                // If the file holds fewer than five bytes, the rest of the buffer stays zero, so
                // the digit test fails and the result is false.
                byte[] fileKind = new byte[5];
                fileStream.Read(fileKind, 0, fileKind.Length);
                // The length check covers byte sequences that UTF-8 decodes into fewer than five
                // characters before Substring is called.
                string sKind = Encoding.UTF8.GetString(fileKind);

                // GIF****（****は数値）の場合にGIF画像と判定
                if (sKind.Length == 5 && sKind.Substring(0, 3).ToUpper().Equals("GIF")
                    && Regex.IsMatch(sKind.Substring(3, 2), "^[0-9]+$"))
                {
                    isGif = true;
                }
            }

            return isGif;
        }

        /// <summary>
        /// 画像サイズのオーバーチェック
        /// </summary>
        /// <param name="imageFile">ファイル</param>
        /// <param name="minSizeChk">最小サイズのチェック有無</param>
        /// <param name="imageType">画像の種類</param>
        /// <returns>チェック結果</returns>
        private static bool isOverSize(string imageFile, bool minSizeChk, FloorImageType imageType)
        {
            // Returns true when the image dimensions lie inside the allowed range; IsValidImage
            // maps false to SizeOverError.
            bool isOverSize = false;
            int minWidth = _MIN_WIDTH;
            int minHeight = _MIN_HEIGHT;

            // LCD画像であれば、サイズ下限値を変更する
            if(imageType == FloorImageType.LCD)
            {
                // For LCD the lower bounds are raised to the maximums, so with minSizeChk an LCD
                // image passes only at exactly 1890 by 900; other types need at least 630 by 450.
                minWidth = _MAX_WIDTH;
                minHeight = _MAX_HEIGHT;
            }

            if (!minSizeChk)
            {
                // Without minSizeChk only the upper bounds apply, so any image up to 1890 by 900
                // passes.
                minWidth = 0;
                minHeight = 0;
            }
            // Image.FromFile throws on data it cannot decode; IsValidImage turns that into
            // UnknownError.
            using (Image img = Image.FromFile(imageFile)) 
            {
                if (img.Width >= minWidth && img.Width <= _MAX_WIDTH && 
                    img.Height >= minHeight && img.Height <= _MAX_HEIGHT)
                {
                    isOverSize = true;
                }
            }
            return isOverSize;
        }

        /// <summary>
        /// 画像容量のオーバーチェック
        /// </summary>
        /// <param name="imageFile">ファイル</param>
        /// <returns>チェック結果</returns>
        private static bool isOverCapacity(string imageFile)
        {
            // Returns true when the file is at most 614400 bytes (600 KiB); a 614401-byte file
            // gives false and so CapacityOverError.
            bool isOverCapacity = false;
            using (FileStream fileStream = new FileStream(imageFile, FileMode.Open, FileAccess.Read, FileShare.Read))
            {
                isOverCapacity = fileStream.Length <= _MAX_FILE_SIZE;
            }
            return isOverCapacity;
        }

        #endregion

        /// <summary>
        /// 最新情報に更新した床画像一時ファイル管理フォルダ のパスを取得する
        /// </summary>
        /// <returns>
        /// 「会社固有の一時フォルダ」配下にある”プロセス毎で一意な管理用フォルダの絶対パス/IMG”
        /// </returns>
        public static string GetFloorImageTempDirPath()
        {
            // The result is <company folder>\<process folder>\IMG, and every CC image folder sits
            // below it.
            return Path.Combine(getCurrentTempProcDir(), "IMG");
        }

        /// <summary>
        /// 床画像のファイル名を生成する
        /// </summary>
        /// <param name="imageType">画像の種類</param>
        /// <param name="floorNo">床番号</param>
        /// <param name="ext">拡張子</param>
        /// <returns>床画像のファイル名</returns>
        public static string ComposeImageFileName(FloorImageType imageType, int floorNo, string ext)
        {
            // AdvancedWeb uses its own prefix and a three-digit floor number. Any other type, None
            // included, uses the LCD prefix with two digits, so floor 5 gives aw_floor_005.gif or
            // floor_05.gif. A leading dot on ext is dropped, so ".gif" and "gif" give the same
            // name.
            return imageType == FloorImageType.AdvancedWeb ?
                string.Format("{0}{1:D3}.{2}", _WEB_FLOOR_NAME_PREFIX, floorNo, ext.TrimStart('.')) :
                string.Format("{0}{1:D2}.{2}", _LCD_FLOOR_NAME_PREFIX, floorNo, ext.TrimStart('.'));
        }
        /// <summary>
        /// CCの画像ファイルのパスを取得する
        /// </summary>
        /// <param name="ccNo">CC管理番号</param>
        /// <param name="ccSubNo">系統番号</param>
        /// <param name="fileName">ファイル名</param>
        /// <param name="isTmp">Tempフォルダかどうか</param>
        /// <returns>CCの画像ファイルのパス</returns>
        public static string GetFloorImagePath(int ccNo, int ccSubNo, string fileName,  bool isTmp)
        {
            // パス取得
            string tmpDir = getCCImageDir(ccNo, ccSubNo, isTmp);

            // ファイルパス返却(ファイル属性を引き継げるように拡張子をDB上の拡張子へ書き換える)
            fileName = Path.GetFileNameWithoutExtension(fileName);
            // Any directory part of fileName is dropped and its extension is replaced with gif,
            // e.g. "floor_01.png" becomes "<CC folder>\floor_01.gif".
            return Path.Combine(tmpDir, string.Format("{0}.{1}", fileName, FloorImageExtention));
        }

        /// <summary>
        /// CCが持つLCD画像ファイルのパスを取得
        /// </summary>
        /// <param name="ccNo">CC管理番号</param>
        /// <param name="ccSubNo">系統番号</param>
        /// <param name="floorNo">床番号</param>
        /// <returns>LCD画像ファイルのパス</returns>
        public static string GetLCDFloorImagePath(int ccNo, int ccSubNo, int floorNo)
        {
            // Always points into the committed folder, never the .tmp one.
            return getFloorImagePath(ccNo, ccSubNo, FloorImageType.LCD, floorNo, false);
        }

        /// <summary>
        /// CCが持つWeb画像ファイルのパスを取得
        /// </summary>
        /// <param name="ccNo">CC管理番号</param>
        /// <param name="ccSubNo">系統番号</param>
        /// <param name="floorNo">床番号</param>
        /// <returns>Web画像ファイルのパス</returns>
        public static string GetWebFloorImagePath(int ccNo, int ccSubNo, int floorNo)
        {
            return getFloorImagePath(ccNo, ccSubNo, FloorImageType.AdvancedWeb, floorNo, false);
        }

        /// <summary>
        /// 床置SC画像をファイルから読み込んで、バイナリ形式でロード
        /// </summary>
        /// <param name="imageFile">ファイルパス</param>
        /// <returns>バイナリ形式の画像データ</returns>
        public static byte[] LoadFloorImage(string imageFile)
        {
            // Reads the whole file into one array sized from the stream length; any failure, such
            // as a missing file or denied access, gives null instead of an exception.
            try
            {
                // LCD用画像を格納する
                using (FileStream lcdStream = new FileStream(imageFile, FileMode.Open, FileAccess.Read, FileShare.Read))
                {
                    int lcdImage_size = (int)lcdStream.Length;
                    byte[] lcdImage = new byte[lcdImage_size];
                    lcdStream.Read(lcdImage, 0, lcdImage_size);
                    return lcdImage;
                }
            }
            catch
            {
                return null;
            }
        }


        /// <summary>
        /// 床置SC画像をバイナリ形式でファイルに保存する
        /// </summary>
        /// <param name="imageFile">保存先ファイルパス</param>
        /// <param name="imageData">バイナリ形式の画像データ</param>
        /// <returns>処理結果</returns>
        public static bool SaveFloorImage(string imageFile, byte[] imageData)
        {
            try
            {
                // FileMode.Create truncates an existing file, so the data replaces it completely;
                // a null array or an I/O error is reported as false.
                using (FileStream fileStream = new FileStream(imageFile, FileMode.Create, FileAccess.Write))
                {
                    fileStream.Write(imageData, 0, imageData.Length);
                }
                return true;
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// 床置SC画像一時ファイル 管理フォルダ の不要な不要となったフォルダを丸ごと削除する
        /// </summary>
        /// <remarks>
        /// 会社が残っていて、プロセスが残っていないディレクトリを削除する
        /// </remarks>
        public static void DeleteNonUsedTempProcDirs()
        {
            // 会社固有の一時フォルダパスを取得
            string companyTempDir = getCompanyTempDir();

            // There is nothing to clean when the company folder does not exist yet.
            if (!Directory.Exists(companyTempDir))
            {
                return;
            }

            // - 終了済みのプロセス対応用の削除対象一時フォルダを除外するために
            //  起動中のプロセスのIdリストを作成
            List<int> alivedProcesses = Process.GetProcesses()
                                            .Select(p => p.Id)
                                            .ToList();

            // 管理フォルダ直下のディレクトリを走査して、プロセスに対応したプロセスIDが
            // 存在しない（終了済み）で場合は、ディレクトリごと削除する
            foreach (string procTempDir in Directory.GetDirectories(companyTempDir, "ISTool_*"))
            {
                // プロセスID付きのフォルダ名を分割する
                string[] folderName = Path.GetFileName(procTempDir).Split('_');

                // 配列要素数（期待する要素数以上かどうか）
                int foldNameLen = folderName.Count();

                // 要素数が2でない場合はスキップ、2要素目をプロセスIDと解釈する
                if (foldNameLen != 2)
                {
                    // Names with more or fewer than one underscore are skipped, e.g. "x_12_3"
                    // splits into three parts and is left alone.
                    continue;
                }

                int procID;

                // プロセスIDの文字列を数値型に変換
                if (!int.TryParse(folderName[foldNameLen - 1], out procID))
                {
                    // Folders whose suffix is not an integer are never deleted.
                    continue;
                }

                // 数値化したプロセスIDが対応するプロセスを作成していないプロセスIDの場合は
                // ディレクトリごと削除する（プロセス異常終了対応）
                if(!alivedProcesses.Contains(procID))
                {
                    // The current process is in the live list, so its own folder survives; a
                    // folder is removed only when its id matches no running process, and a failed
                    // delete is ignored and attempted again on the next call.
                    try
                    {
                        Directory.Delete(procTempDir, true);
                    }
                    catch
                    {
                        // 捕捉しない
                    }
                }
            }
        }

        /// <summary>
        /// CC単位の画像ディレクトリを削除する
        /// </summary>
        /// <param name="ccNo">CC管理番号</param>
        /// <param name="ccSubNo">系統番号</param>
        /// <param name="isTmp">Tempフォルダかどうか</param>
        public static void DeleteCurrentImageDir(int ccNo, int ccSubNo, bool isTmp)
        {
            // getCCImageDir creates the folder if it is missing, so there is always a folder to
            // delete; errors are ignored.
            string targetDir = getCCImageDir(ccNo, ccSubNo, isTmp);
            try
            {
                Directory.Delete(targetDir, true);
            }
            catch
            {

                // 捕捉しない
            }
        }

        /// <summary>
        /// 床画像一時ファイル管理フォルダを削除する
        /// </summary>
        public static void DeleteCurrentTempProcDir()
        {
            try
            {
                // Removes this process's whole folder, including the IMG tree and all CC folders;
                // folders of other processes are left to DeleteNonUsedTempProcDirs.
                string targetDir = getCurrentTempProcDir();
                if (Directory.Exists(targetDir))
                {
                    Directory.Delete(targetDir, true);
                }
            }
            catch
            {
                // 捕捉しない
            }
        }

        /// <summary>
        /// 画像ファイルを削除する
        /// </summary>
        /// <param name="imageType">画像の種類</param>
        /// <param name="ccNo">CC管理番号</param>
        /// <param name="ccSubNo">系統番号</param>
        public static void DeleteCurrentImage(FloorImageType imageType, int ccNo, int ccSubNo)
        {
            try
            {
                // Only the committed folder is touched; the .tmp folder keeps its files.
                string imagePath = getCCImageDir(ccNo, ccSubNo, false);
                string searchPattern;

                // The LCD pattern does not match "aw_floor_" names because the pattern must match
                // from the start of the name, so each type removes only its own files.
                if (imageType == FloorImageType.AdvancedWeb) 
                {
                    searchPattern = string.Format("{0}*.{1}", _WEB_FLOOR_NAME_PREFIX, FloorImageExtention); 
                }
                else
                {
                    searchPattern = string.Format("{0}*.{1}", _LCD_FLOOR_NAME_PREFIX, FloorImageExtention);
                }

                // ディレクトリに存在するLCD or AdvancedWebのファイルを全て削除
                string[] files = Directory.GetFiles(imagePath, searchPattern);
                foreach (string file in files)
                {
                    // A failed delete leaves the loop through the outer catch, so the remaining
                    // files stay in place.
                    File.Delete(file);
                }

            }
            catch
            {
                // 捕捉しない
            }
        }

        /// <summary>
        /// 画像バリテーションチェック
        /// </summary>
        /// <param name="imageFile">チェック対象ファイル</param>
        /// <param name="minSizeChk">最小サイズのチェック有無</param>
        /// <param name="imageType">画像の種類</param>
        /// <returns>チェック結果</returns>
        public static ImageValidationResult IsValidImage(string imageFile, bool minSizeChk, FloorImageType imageType)
        {

            // Checks run in the order existence, GIF header, dimensions, byte size, and the first
            // failure decides the result; a file that fails two checks reports only the earlier
            // one.
            if (!File.Exists(imageFile))
            {
                return ImageValidationResult.FileNotExist;
            }
            try
            {
                // フォーマットチェック
                if (!isGifImage(imageFile))
                {
                    return ImageValidationResult.FormatError;
                }
                // サイズチェック
                if (!isOverSize(imageFile, minSizeChk, imageType))
                {
                    return ImageValidationResult.SizeOverError;
                }
                // 容量チェック
                if (!isOverCapacity(imageFile))
                {
                    return ImageValidationResult.CapacityOverError;
                }
            }
            catch
            {
                // Any exception from opening the file or decoding the image becomes UnknownError.
                return ImageValidationResult.UnknownError;
            }
            return ImageValidationResult.OK;
        }

        /// <summary>
        /// 「更新」「取消」を選択にしたチェック
        /// </summary>
        /// <param name="ccNo">CC管理番号</param>
        /// <param name="ccSubNo">系統番号</param>
        /// <param name="isCancel">取消の場合にはtrue</param>
        /// <returns>成功/失敗</returns>
        public static bool DecideImages(int ccNo, int ccSubNo, bool isCancel)
        {
            // Both calls create their folders if missing, so normally both exist when the branches
            // below run.
            string ccTempDir = getCCImageDir(ccNo, ccSubNo, false);
            string tmpCcTempDir = getCCImageDir(ccNo, ccSubNo, true);

            try
            {
                if (isCancel)
                {
                    // 取消の場合はtempフォルダを削除
                    if (Directory.Exists(tmpCcTempDir))
                    {
                        // Cancel discards all edits by deleting the .tmp folder together with its
                        // files.
                        Directory.Delete(tmpCcTempDir, true);
                    }
                }
                else
                {
                    // 更新の場合は現在のフォルダをtempフォルダで置き換える
                    if (Directory.Exists(ccTempDir))
                    {
                        Thread.Sleep(100);
                        // The committed folder has to be gone first because Directory.Move fails
                        // when the destination already exists.
                        Directory.Delete(ccTempDir, true);
                    }

                    if (Directory.Exists(tmpCcTempDir))
                    {
                        Thread.Sleep(100);
                        // The move renames the .tmp folder to the committed name, so the edited
                        // files become the current ones in one step.
                        Directory.Move(tmpCcTempDir, ccTempDir);
                    }
                }

                return true;
            }
            catch
            {
                // Any I/O failure returns false; a failure after the delete but before the move
                // leaves no committed folder.
                return false;
            }
        }

        /// <summary>
        /// 指定系統に画像ファイルが存在していることを確認する
        /// </summary>
        /// <param name="ccNo">CC管理番号</param>
        /// <param name="ccSubNo">系統番号</param>
        /// <param name="lcdFloorNum">LCDフロア数</param>
        /// <param name="webFloorNum">WEBフロア数</param>
        /// <param name="chkTempDir">tempフォルダのチェック有無</param>
        /// <returns>処理結果（true：すべて存在する / false：存在しないファイルあり）</returns>
        public static bool HasFloorImage(int ccNo, int ccSubNo, int lcdFloorNum, int webFloorNum, bool chkTempDir = false)
        {
            // Checks floors 1 to lcdFloorNum and then 1 to webFloorNum, stopping at the first
            // missing file; counts of zero or less check nothing and return true.
            for (int i = 1; i <= lcdFloorNum; i++)
            {
                if (!File.Exists(getFloorImagePath(ccNo, ccSubNo, FloorImageType.LCD, i, chkTempDir)))
                {
                    return false;
                }
            }
            for (int i = 1; i <= webFloorNum; i++)
            {
                if (!File.Exists(getFloorImagePath(ccNo, ccSubNo, FloorImageType.AdvancedWeb, i, chkTempDir)))
                {
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// デフォルト画像ファイル内部の画像ファイルのバイナリデータを読込
        /// </summary>
        /// <param name="imageType">画像の種類</param>
        /// <returns>デフォルト画像</returns>
        public static byte[] GetDefaultFloorImage(FloorImageType imageType)
        {
            if (imageType == FloorImageType.LCD)
            {
                // Default images come from the embedded resources; None gives null.
                return Resources.Resource_Image.Default_Image_LCD;
            }
            else if (imageType == FloorImageType.AdvancedWeb)
            {
                return Resources.Resource_Image.Default_Image_Web;
            }
            return null;
        }

        /// <summary>
        /// 指定パスにデフォルト画像ファイルを作成する
        /// </summary>
        /// <param name="filePath">ファイルパス</param>
        /// <param name="imageType">画像の種類</param>
        /// <returns>成功/失敗</returns>
        public static bool CreateDefaultFloorImageFile(string filePath, FloorImageType imageType)
        {
            ImageConverter converter = new ImageConverter();
            // Returns false for a null or empty path and for a type without a default image;
            // otherwise it returns the result of SaveFloorImage.
            if (!string.IsNullOrEmpty(filePath))
            {
                byte[] imageData = GetDefaultFloorImage(imageType);
                if (imageData != null)
                {
                    return SaveFloorImage(filePath, imageData);
                }
            }
            return false;
        }

        /// <summary>
        /// 指定系統の床画像の内容が異なっている床番号を検索する
        /// </summary>
        /// <param name="ccNo">CC管理番号</param>
        /// <param name="ccSubNo">系統番号</param>
        /// <param name="imageType">画像の種類</param>
        /// <param name="floorMax">床番号の最大数</param>
        /// <returns>床番号リスト</returns>
        public static IEnumerable<int> GetDifferentFloorList(int ccNo, int ccSubNo, FloorImageType imageType, int floorMax)
        {
            // This is a lazy iterator: floors are compared only while the caller enumerates, and
            // each enumeration compares again and may write default files.
            for (int floorNo = 1; floorNo <= floorMax; floorNo++)
            {
                // e.g. with floorMax 3 and only floor 2 changed in the .tmp folder, the sequence
                // holds just 2.
                if (!CompareImage(ccNo, ccSubNo, imageType, floorNo))
                {
                    yield return floorNo;
                }
            }
        }

        /// <summary>
        /// 指定系統の床画像の内容を比較する
        /// </summary>
        /// <param name="ccNo">CC管理番号</param>
        /// <param name="ccSubNo">系統番号</param>
        /// <param name="imageType">画像の種類</param>
        /// <param name="floorNo">フロア番号</param>
        /// <returns>成否（true：一致 / false：不一致）</returns>
        public static bool CompareImage(int ccNo, int ccSubNo, FloorImageType imageType, int floorNo)
        {
            // 床画像ファイル名取得
            string file1 = getFloorImagePath(ccNo, ccSubNo, imageType, floorNo, false);
            // The committed file is compared with its .tmp twin for the same floor.
            string file2 = getFloorImagePath(ccNo, ccSubNo, imageType, floorNo, true);

            // ファイルがない場合はデフォルト画像をファイル保存する
            createDefaultImageIfNeeded(file1, imageType);
            // A missing side is first filled with the default image, so a floor absent from both
            // folders counts as equal, and a floor present in only one folder is compared against
            // the default.
            createDefaultImageIfNeeded(file2, imageType);

            // 床画像ファイル比較
            return CompareFile(file1, file2);
        }

        /// <summary>
        /// ファイルが存在しない場合にデフォルト画像ファイルを作成する
        /// </summary>
        /// <param name="filePath">ファイルパス</param>
        /// <param name="imageType">画像の種類</param>
        private static void createDefaultImageIfNeeded(string filePath, FloorImageType imageType)
        {
            if (File.Exists(filePath))
            {
                // ファイル存在するなら処理しない
                return;
            }

            // ディレクトリを作る
            Directory.CreateDirectory(Path.GetDirectoryName(filePath));

            // デフォルトイメージ書き込み
            CreateDefaultFloorImageFile(filePath, imageType);
        }

        /// <summary>
        ///  床画像ファイル間の内容を比較する
        /// </summary>
        /// <param name="file1">対象ファイル（元ファイル）</param>
        /// <param name="file2">対象ファイル（比較先ファイル）</param>
        /// <returns>成否（true：一致 / false：不一致）</returns>
        public static bool CompareFile(string file1, string file2)
        {
            // Both files are opened read-only; a missing or locked file throws to the caller.
            using (FileStream fs1 = File.Open(file1, FileMode.Open, FileAccess.Read))
            using (FileStream fs2 = File.Open(file2, FileMode.Open, FileAccess.Read))
            {
                return CompareStream(fs1, fs2);
            }
        }

        /// <summary>
        /// ファイルストリーム間の内容を比較する
        /// </summary>
        /// <param name="st1">ストリーム（元ストリーム）</param>
        /// <param name="st2">ストリーム（比較先ストリーム）</param>
        /// <returns>成否（true / false）</returns>
        public static bool CompareStream(Stream st1, Stream st2)
        {
            // まず長さが異なるかどうかを比較する
            if (st1.Length != st2.Length)
            {
                // Length is compared first, which needs streams that report Length; different
                // lengths return false without reading anything.
                return false;
            }

            // それぞれのストリームから1バイトずつ読み込み比較する
            int b1, b2;
            // With equal lengths both streams reach the end together, so the loop stops when both
            // return -1; two equal 3-byte streams take four passes, and the last pass reads -1
            // from each.
            do
            {
                b1 = st1.ReadByte();
                b2 = st2.ReadByte();
                if (b1 != b2)
                {
                    return false;
                }
            } while (b1 != -1);
            
            return true;
        }

        /// <summary>
        /// 指定系統の全床一時画像ファイルを削除
        /// </summary>
        /// <remarks>
        /// DecideImages(ccNo, ccSubNo, true) の処理と同じ
        /// </remarks>
        /// <param name="ccNo">CC管理番号</param>
        /// <param name="ccSubNo">系統番号</param>
        public static void DeleteTempFloorImages(int ccNo, int ccSubNo)
        {
            // Same as cancelling in DecideImages; the result is discarded, so a failed delete goes
            // unreported.
            DecideImages(ccNo, ccSubNo, true);

            return;
        }
    }
}
