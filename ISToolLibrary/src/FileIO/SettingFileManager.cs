/*
 * Reads and writes password-protected zip archives of setting data, with each named XML text
 * stored as a root-level entry and floor images stored under the image folder prefix.
 * WriteSettingFile and ReadSettingFile both pass the password produced by decode, plus UTF-8, to
 * zip and unzip. Reading collects root-level entries into XmlDatas and extracts floor images into
 * a temporary folder whose path is recorded in FloorImageDirPath. Writing does the reverse,
 * archiving that folder's contents. Both report percent progress through an optional callback.
 */
using CcModel;
using Ionic.Zip;
using ISTool;
using LogManager;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;

namespace ISToolLibrary.FileIO
{
    public static class SettingFileManager
    { 

        /// <summary>
        /// Archive folder prefix for floor images: zip stores the image folder under it and unzip
        /// recognizes entries by it, so both sides must use the same value.
        /// </summary>
        public static readonly string FLOORIMAGE_DIR_NAME = @"IMG/";
        /// <summary>
        /// Passed to the progress callback, with Progress as a whole percent computed from finished
        /// entries.
        /// </summary>
        public class FileProgressCallbackArgs
        {
            public int Progress { get; private set; }
            public bool Cancel { get; set; }
            public FileProgressCallbackArgs(int progress)
            {
                Progress = progress;
                Cancel = false;
            }
        }

        #region 内部実装
        /// <summary>
        /// Held in byte-inverted form and turned into the archive password by decode on each read
        /// and write.
        /// </summary>
        private static readonly byte[] PASSWORD = new byte[] { 0x00, 0x00, 0x00, 0x00, 0x00 };

        /// <summary>
        /// The stream must be writable and seekable, because zip truncates it to zero length before
        /// saving.
        /// </summary>
        public static void WriteSettingFile(Stream outputStream,
                                                    SettingFileData xmlDatas,
                                                    Action<FileProgressCallbackArgs> progressCallback)
        {
            zip(outputStream,
                decode(PASSWORD),
                xmlDatas,
                Encoding.UTF8,
                progressCallback);
        }
        /// <summary>
        /// The stream must be seekable; reading always restarts from position zero, whatever the
        /// current position.
        /// </summary>
        public static void ReadSettingFile(Stream inputStream,
                                                    out SettingFileData xmlDatas,
                                                    Action<FileProgressCallbackArgs> progressCallback)
        {
            unzip(inputStream,
                  decode(PASSWORD),
                  out xmlDatas, 
                  Encoding.UTF8,
                  progressCallback);
        }

        private static void unzip(Stream fs,
                                  string password,
                                  out SettingFileData datas,
                                  Encoding fileEncoding,
                                  Action<FileProgressCallbackArgs> progressCallback)
        {
            datas = new SettingFileData();
            // フロア画像用一時ディレクトリ作成
            datas.FloorImageDirPath = System.IO.Path.Combine(System.IO.Directory.GetParent(FloorImageUtility.GetFloorImageTempDirPath()).FullName, "IMG_tmp");
            System.IO.Directory.CreateDirectory(datas.FloorImageDirPath);

            // Rewinding lets a stream that was just written or partly read be parsed from the
            // archive header.
            fs.Seek(0, SeekOrigin.Begin);
            ZipFile zip = ZipFile.Read(fs);
            zip.Password = password;
            List<CcSettingFileData> list = new List<CcSettingFileData>();
            int progress = 0;
            foreach (ZipEntry entry in zip.Entries.ToArray())
            {
                // An empty directory part marks a root-level entry, which is read as one XML text.
                // Entries in other folders, except the image folder, are skipped but still counted
                // for progress.
                if (Path.GetDirectoryName(entry.FileName).Equals(string.Empty))
                {
                    // instanceドキュメントをメモリに展開
                    string instanceName = Path.GetFileName(entry.FileName);
                    string instanceData = null;
                    using (MemoryStream entryStream = new MemoryStream())
                    {
                        entry.Extract(entryStream);
                        // The whole entry is buffered in memory and decoded with the given
                        // encoding.
                        instanceData = fileEncoding.GetString(entryStream.ToArray());
                    }
                    // インスタンスドキュメントリストに追加
                    list.Add(new CcSettingFileData(instanceName, instanceData));
                }
                else if (entry.FileName.StartsWith(FLOORIMAGE_DIR_NAME) && !entry.IsDirectory)
                {
                    // フロア画像保存処理
                    // パス加工
                    entry.FileName = entry.FileName.Remove(0, FLOORIMAGE_DIR_NAME.Length - 1);
                    // フロア画像用一時ディレクトリにフロア画像を展開・保存
                    if (isInsideDirectory(datas.FloorImageDirPath, entry.FileName))
                    {
                        // Only images whose resolved path stays inside the temporary folder are
                        // extracted. Others are skipped silently.
                        entry.Extract(datas.FloorImageDirPath, ExtractExistingFileAction.OverwriteSilently);
                    }
                }
                progress++;
                if (progressCallback != null)
                {
                    // Every entry counts, so with 4 entries the callback gets 25, 50, 75 and 100.
                    FileProgressCallbackArgs args = new FileProgressCallbackArgs((int)((double)progress / (double)zip.Count() * 100));
                    progressCallback(args);
                }
            }

            // The XML texts are appended only after every entry has been handled.
            datas.XmlDatas.AddRange(list);
        }

        private static void zip(Stream fs,
                                string password,
                                SettingFileData datas,
                                Encoding fileEncoding,
                                Action<FileProgressCallbackArgs> progressCallback)
        {
            // ファイルを0バイトにする。
            fs.SetLength(0);
            using (ZipFile zip = new ZipFile())
            {
                zip.Password = password;
                zip.UseZip64WhenSaving = Zip64Option.AsNecessary;

                // インスタンスドキュメントを圧縮ファイルに追加
                foreach (CcSettingFileData xmlData in datas.XmlDatas)
                {
                    byte[] data = fileEncoding.GetBytes(xmlData.Data);
                    zip.AddEntry(xmlData.Name, data);
                }
                string floorImgDirPath = datas.FloorImageDirPath;

                // フロア画像ディレクトリを圧縮ファイルに追加
                if (System.IO.Directory.Exists(floorImgDirPath))
                {
                    // The folder's contents go under the image prefix, which lets unzip find them
                    // again on read.
                    zip.AddDirectory(floorImgDirPath, FLOORIMAGE_DIR_NAME);
                }

                if (progressCallback != null)
                {
                    zip.SaveProgress += (o, e) =>
                    {
                        if (e.EventType == ZipProgressEventType.Saving_AfterWriteEntry)
                        {
                            int progress = 0;
                            if (zip.Entries.Count > 0)
                            {
                                // Only the after-write event reports progress; for example, 3 of
                                // 12 entries saved gives 25.
                                progress = (int)((double)e.EntriesSaved / (double)e.EntriesTotal * 100);
                            }
                            FileProgressCallbackArgs args = new FileProgressCallbackArgs(progress);
                            progressCallback(args);
                        }
                    };
                }

                // 圧縮ファイルの出力
                zip.Save(fs);
            }
            // The flush runs after the ZipFile is disposed, so everything saved is pushed to the
            // stream.
            fs.Flush();
        }

        /// <summary>
        /// 展開先パスが指定ディレクトリ配下に収まるかを判定する。
        /// </summary>
        /// <param name="baseDir">展開先ディレクトリ</param>
        /// <param name="relativePath">エントリの相対パス</param>
        /// <returns>配下に収まる場合true</returns>
        private static bool isInsideDirectory(string baseDir, string relativePath)
        {
            // The trailing separator stops a sibling such as IMG_tmp2 from passing the prefix test
            // against IMG_tmp.
            string basePath = Path.GetFullPath(baseDir).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) + Path.DirectorySeparatorChar;
            // Leading slashes are trimmed so Combine cannot treat the entry as a rooted path, and
            // GetFullPath resolves ".." segments.
            string targetPath = Path.GetFullPath(Path.Combine(basePath, relativePath.TrimStart('/', '\\')));
            // For example, "/../x.png" resolves to the parent of the base folder, fails the prefix
            // test, and returns false. The comparison ignores case.
            return targetPath.StartsWith(basePath, StringComparison.OrdinalIgnoreCase);
        }

        /// <summary>
        /// バイト列を文字列に復号する。
        /// </summary>
        /// <param name="input">復号するバイト列</param>
        /// <returns>復号した文字列</returns>
        private static string decode(byte[] input)
        {
            Encoding encoding = Encoding.GetEncoding("Shift_JIS");
            List<byte> byteList = new List<byte>();
            foreach (byte encodedData in input)
            {
                // Each stored byte is bitwise complemented before the result is decoded as
                // Shift_JIS text.
                byteList.Add((byte)~encodedData);
            }
            return encoding.GetString(byteList.ToArray());
        }
        #endregion
    }
}
