/*
 * Tracks which floor images of one controller still need handling and resolves file paths for
 * them. CreateFileList builds the list with LCD floors first and then AdvancedWeb floors, all
 * unsent. SpecifySendFloor can mark floors to skip, and GetNextFile then hands out unsent entries
 * one at a time, marking each one sent as it goes. SaveTmpFloorImage stores received data under
 * the temporary path and keeps it only if it validates. SendProgress reports the share of entries
 * already handed out.
 */
using System.Collections.Generic;
using System.Linq;
using System.IO;
using CcModel;
using static CcModel.FloorImageUtility;

namespace ISToolLibrary.Image
{
    /// <summary>
    /// フロア画像取得管理
    /// </summary>
    public class FloorImageManager
    {
        /// <summary>
        /// イメージファイル情報
        /// </summary>
        public class FloorImageInfo
        {
            /// <summary>
            /// 画像種類
            /// </summary>
            public FloorImageType ImageType { get; private set; }

            /// <summary>
            /// フロア番号
            /// </summary>
            public int FloorNo { get; private set; }

            /// <summary>
            /// 送信ファイル名
            /// </summary>
            public string FileName { get; private set; }

            /// <summary>
            /// 送信済みかどうか
            /// </summary>
            public bool IsSent { get; set; }

            /// <summary>
            /// コンストラクタ
            /// </summary>
            /// <param name="imageType">画像種類</param>
            /// <param name="floorNo">フロア番号</param>
            public FloorImageInfo(FloorImageType imageType, int floorNo, string extFileName)
            {
                ImageType = imageType;
                FloorNo = floorNo;
                FileName = FloorImageUtility.ComposeImageFileName(imageType, floorNo, extFileName);
                IsSent = false;
            }

            /// <summary>
            /// オーバーライド
            /// </summary>
            public override bool Equals(object obj)
            {
                FloorImageInfo info = obj as FloorImageInfo;
                if (info == null)
                {
                    return false;
                }

                // Two entries are equal when image type and floor number match; FileName and
                // IsSent are ignored.
                return this.ImageType == info.ImageType && this.FloorNo == info.FloorNo;
            }

            /// <summary>
            /// オーバーライド
            /// </summary>
            public override int GetHashCode()
            {
                // Equal entries share type and floor, so combining the two hashes with XOR gives
                // them equal hash codes.
                return this.ImageType.GetHashCode() ^ this.FloorNo.GetHashCode();
            }
        }


        /// <summary>
        /// 送信済み数パーセンテージ
        /// </summary>
        public int SendProgress
        {
            get 
            {
                int sum = m_fileList.Count();
                // An empty list reports 0 instead of dividing by zero.
                if (sum == 0)
                {
                    return 0;
                }
                else
                {
                    // Integer division truncates: 3 of 8 entries sent gives 300 / 8 = 37.
                    return m_fileList.Where(f => f.IsSent == true).Count() * 100 / sum;
                }
            }
        }

        private CcID m_ccId;
        private List<FloorImageInfo> m_fileList;

        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="ccId">コントローラID</param>
        public FloorImageManager(CcID ccId)
        {
            m_ccId = ccId;
            m_fileList = new List<FloorImageInfo>();
        }

        /// <summary>
        /// ファイル一覧作成
        /// </summary>
        /// <param name="lcdFloorNum">lcdフロア数</param>
        /// <param name="webFloorNum">webフロア数</param>
        public void CreateFileList(int lcdFloorNum, int webFloorNum)
        {
            // ファイル一覧作成
            m_fileList.Clear();
            // Floors are numbered from 1, and a count of 0 or less adds no entries for that type.
            // Every entry uses the gif extension.
            for (int i = 1; i <= lcdFloorNum; i++)
            {
                FloorImageInfo info = new FloorImageInfo(FloorImageType.LCD, i, "gif");
                m_fileList.Add(info);
            }
            for (int i = 1; i <= webFloorNum; i++)
            {
                FloorImageInfo info = new FloorImageInfo(FloorImageType.AdvancedWeb, i, "gif");
                m_fileList.Add(info);
            }
        }

        /// <summary>
        /// 指定送信先指定
        /// </summary>
        /// <param name="imageType">画像種類</param>
        /// <param name="sendFloorList">送信対象のフロア番号</param>
        public void SpecifySendFloor(FloorImageType imageType, IEnumerable<int> sendFloorList)
        {
            foreach (FloorImageInfo info in m_fileList.Where(i => i.ImageType == imageType))
            {
                // Only entries of this type change. Floors in the list become unsent and all
                // others become sent, so with LCD floors 1 to 3 and the list {2}, floors 1 and 3
                // are skipped. Numbers in the list with no matching entry are ignored.
                info.IsSent = !sendFloorList.Contains(info.FloorNo);
            }
        }

        /// <summary>
        /// 次に処理するイメージファイル情報取得
        /// </summary>
        /// <param name="floorImagePath">指定がある場合、有効な画像ファイルパスの取得</param>
        /// <returns>イメージファイル情報</returns>
        /// <remarks>無い場合デフォルト画像を指定する</remarks>
        public FloorImageInfo GetNextFile(ref string floorImagePath)
        {
            // Returns null once every entry is sent. The entry is marked sent before any path
            // work, so SendProgress counts it and it is not handed out again, even if no path is
            // found.
            FloorImageInfo retVal = m_fileList.FirstOrDefault(f => f.IsSent == false);
            if (retVal != null)
            {
                retVal.IsSent = true;
                // Passing null skips path resolution. Otherwise the argument is overwritten only
                // when a valid image exists at the non-temporary path, or when the file is missing
                // and a default image can be created there. In every other case it keeps the
                // caller's value.
                if (floorImagePath != null)
                {
                    // isEthernet is true only for AdvancedWeb images and is passed to the
                    // validation.
                    bool isEthernet = retVal.ImageType == FloorImageType.AdvancedWeb ? true : false;
                    string imagePath = FloorImageUtility.GetFloorImagePath(m_ccId.CcNo, m_ccId.CcSubNo, retVal.FileName, false);
                    ImageValidationResult imgResult = FloorImageUtility.IsValidImage(imagePath, isEthernet, retVal.ImageType);
                    if (imgResult == ImageValidationResult.OK)
                    {
                        floorImagePath = imagePath;
                    }
                    else if (imgResult == ImageValidationResult.FileNotExist &&
                        FloorImageUtility.CreateDefaultFloorImageFile(imagePath, retVal.ImageType))
                    {
                        floorImagePath = imagePath;
                    }
                }
            }
            return retVal;
        }

        /// <summary>
        /// 送信されたイメージを正規ファイル名で保存
        /// </summary>
        /// <param name="info">イメージファイル情報</param>
        /// <param name="imageData">画像データ</param>
        /// <returns>保存に成功したかどうか</returns>
        public bool SaveTmpFloorImage(FloorImageInfo info, byte[] imageData)
        {
            bool isEthernet = info.ImageType == FloorImageType.AdvancedWeb ? true : false;
            string tmpImagePath = FloorImageUtility.GetFloorImagePath(m_ccId.CcNo, m_ccId.CcSubNo, info.FileName, true);
            bool isSaved = FloorImageUtility.SaveFloorImage(tmpImagePath, imageData);
            // Data that saves but fails validation is deleted. A failed delete is ignored, and the
            // result is still false.
            if (isSaved == true && FloorImageUtility.IsValidImage(tmpImagePath, isEthernet, info.ImageType) != ImageValidationResult.OK)
            {
                try
                {
                    File.Delete(tmpImagePath);
                }
                catch { }
                isSaved = false;
            }
            return isSaved;
        }
    }
}
