/*
 * Holds the editable state of one floor layout screen, either an LCD floor or a Web floor, and
 * converts it to and from the CcData model. ClearData creates the group set and sets the CC, and
 * it has to run before LoadFromModel or any group operation. LoadFromModel copies the floor type,
 * names and placed groups from a FloorLevel and can reload the plan image from disk. SaveToModel
 * writes them back and writes the image file only when the image changed or the file is missing.
 * The plan image is kept as encoded bytes plus its pixel size, and that size drives the Web
 * floor's placement checks. Placed groups live in a SortedSet ordered and deduplicated by CC
 * number, CC sub number and group number, and several methods prune groups that fall outside the
 * layout or fail the model checks.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using CcModel;
using ISTool.GUI.Controller;
using ISTool.GUI.Resources.StringResource;
using ISTool.GUI.Utility;

namespace ISTool.GUI.FormData
{
    /// <summary>
    /// フロア情報を保持するクラス
    /// </summary>
    public class FloorInfo
    {
        /// <summary>
        /// Shared converter used by byteArrayToImage and imageToByteArray to turn encoded image
        /// bytes into an Image and back.
        /// </summary>
        private static System.Drawing.ImageConverter imgConv = new System.Drawing.ImageConverter();

        /// <summary>
        /// データ種別
        /// </summary>
        public enum DataKindList
        {
            /// <summary>LCDフロアレイアウト</summary>
            LCDFloor,
            /// <summary>Webフロアレイアウト</summary>
            WebFloor,
        }

        /// <summary>
        /// One-to-one map between the screen's floor types and the model's floor types.
        /// toModel_FloorType looks values up by key and toForm_FloorType searches by value, so each
        /// of the six values must appear exactly once on each side.
        /// </summary>
        private static System.Collections.Generic.Dictionary<FloorTypeList, FloorLevel.FloorTypeList> m_tbl_FloorType
            = new System.Collections.Generic.Dictionary<FloorTypeList, FloorLevel.FloorTypeList>
                {
                    {FloorTypeList.Layout1x1, FloorLevel.FloorTypeList.Layout1x1},
                    {FloorTypeList.Layout1x2, FloorLevel.FloorTypeList.Layout1x2},
                    {FloorTypeList.Layout2x1, FloorLevel.FloorTypeList.Layout2x1},
                    {FloorTypeList.Layout1x3, FloorLevel.FloorTypeList.Layout1x3},
                    {FloorTypeList.Layout2x2, FloorLevel.FloorTypeList.Layout2x2},
                    {FloorTypeList.Layout2x3, FloorLevel.FloorTypeList.Layout2x3},
                };
        /// <summary>
        /// Names read as rows by columns: GetMaxSize turns Layout1x2 into 1 row and 2 columns (1260
        /// by 450) and Layout2x3 into 2 rows and 3 columns (1890 by 900).
        /// </summary>
        public enum FloorTypeList
        {
            /// <summary>レイアウト 1x1</summary>
            Layout1x1,
            /// <summary>レイアウト 1x2</summary>
            Layout1x2,
            /// <summary>レイアウト 2x1</summary>
            Layout2x1,
            
            /// <summary>レイアウト 1x3</summary>
            Layout1x3,
            /// <summary>レイアウト 2x2</summary>
            Layout2x2,
            /// <summary>レイアウト 2x3</summary>
            Layout2x3,
        };

        /// <summary>設置数 */</summary>
        public const int SET_GROUP_NUM = 180;
        /// <summary>設置数_分割 */</summary>
        public const int SET_GROUP_SPLIT_NUM = (SET_GROUP_NUM / 6);
        /// <summary>最大Ｘ */</summary>
        public const int MAX_SIZE_X = 1890;
        /// <summary>最大Ｙ */</summary>
        public const int MAX_SIZE_Y = 900;
        /// <summary>画面左マージン */</summary>
        public const int LAYOUT_LEFT_SPACE = 8;
        /// <summary>画面右マージン */</summary>
        public const int LAYOUT_RIGHT_SPACE = 61;
        /// <summary>画面上マージン */</summary>
        public const int LAYOUT_TOP_SPACE = 4;
        /// <summary>画面下マージン */</summary>
        public const int LAYOUT_BOTTOM_SPACE = 49;
        /// <summary>レイアウト幅 */</summary>
        public const int LAYOUT_WIDTH = 630;
        /// <summary>レイアウト高さ */</summary>
        public const int LAYOUT_HEIGHT = 450;
        /// <summary>許容容量 */</summary>
        public const int MAX_FILE_CAPACITY = 600;
        /// <summary>
        /// Model used to look up CCs and groups when resolving names and icons and when checking
        /// groups for errors.
        /// </summary>
        private CcData DataModel;
        /// <summary>
        /// CC this floor is edited for. ClearData sets it; LoadFromModel uses it for the image
        /// path, and GetNameAndIcon uses it to tell this CC's groups from other CCs' groups on LCD
        /// floors.
        /// </summary>
        private CcID_form CcNo;

        /// <summary>
        /// Set when the plan image is replaced. Compare reports a difference while it is true, and
        /// SaveToModel writes the image file only when it is true or the file is missing.
        /// </summary>
        private bool isChangeImage = false;
        /// <summary>
        /// 画像変更フラグ
        /// </summary>
        public bool IsChangeImage
        {
            set { isChangeImage = value; }
        }

        /// <summary>
        /// Encoded bytes of the current plan image; null means no image has been chosen and the
        /// default image for the data kind is used instead.
        /// </summary>
        private byte[] planImageData = null;
        /// <summary>
        /// Pixel size of the plan image, used as the placement area by IsAreaOver on Web floors and
        /// by IsMaxImageSize and the decrease checks. SetPlanImage, SetDefaultImage and the default
        /// branch of LoadFromImage update it; it stays empty until one of them runs.
        /// </summary>
        private Size planImageSize;

        /// <summary>
        /// LCD or Web; selects the image paths, the default image, the resize rule, the group limit
        /// and the area checks.
        /// </summary>
        private DataKindList dataKind;
        /// <summary>
        /// フロア番号
        /// </summary>
        public int FloorNo { get; set; }
        /// <summary>
        /// フロア種別
        /// </summary>
        public FloorTypeList FloorType { get; set; }
        /// <summary>
        /// フロア名称
        /// </summary>
        public string FloorName { get; set; }
        /// <summary>
        /// 表示名称
        /// </summary>
        public string LevelName { get; set; }
        /// <summary>
        /// グループ情報
        /// </summary>
        public SortedSet<SetGroupData> GroupDataList { get; set; }
        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="data">データモデル</param>
        /// <param name="floorNo">フロア番号</param>
        /// <param name="kind">データ種別</param>
        public FloorInfo(CcData data, int floorNo, DataKindList kind)
        {
            // Only the model, number and kind are set here; ClearData must run next to create
            // GroupDataList and set CcNo.
            DataModel = data;
            FloorNo = floorNo;
            dataKind = kind;
        }
        /// <summary>
        /// 設定用のデータを作成する
        /// </summary>
        /// <param name="ccNo"></param>
        public void ClearData(CcID_form ccNo)
        {
            CcNo = ccNo;
            isChangeImage = false;
            planImageData = null;
            FloorType = FloorTypeList.Layout1x1;
            FloorName = "";
            // The default level name is the floor number followed by a unit suffix from the
            // resources.
            LevelName = FloorNo + Resources_Etc.Unit_LevelName;
            // Creates a fresh, empty set; groups added later stay ordered by
            // SetGroupData.CompareTo.
            GroupDataList = new SortedSet<SetGroupData>();
        }
        /// <summary>
        /// モデルからGUI用にデータ変換
        /// </summary>
        /// <param name="floorData"></param>
        /// <param name="kind"></param>
        /// <param name="isImgLoad"></param>
        public void LoadFromModel(FloorLevel floorData, DataKindList kind, bool isImgLoad)
        {
            // フロア設定の取り込み
            FloorType = toForm_FloorType(floorData.FloorType);
            FloorName = floorData.FloorName;
            LevelName = floorData.LevelName;
            // Each layout entry goes through AddGroup, so its name and icon are resolved from the
            // current model. An entry that repeats an earlier CC number, sub number and group
            // number is not added again by the sorted set.
            foreach (FloorLayout layout in floorData.LayoutData)
            {
                AddGroup((CcID_form)layout.CcNo, layout.GroupNo, layout.PosX, layout.PosY);
            }
            // The image path depends on CcNo from ClearData, not on floorData.
            if (isImgLoad)
            {
                string path;
                if (kind == DataKindList.LCDFloor)
                {
                    path = FloorImageUtility.GetLCDFloorImagePath(CcNo.CcNo, CcNo.CcSubNo, FloorNo);
                }
                else
                {
                    path = FloorImageUtility.GetWebFloorImagePath(CcNo.CcNo, CcNo.CcSubNo, FloorNo);
                }
                string tmpMsg;
                // Only an image that passes IsValidImage is read; otherwise planImageData keeps
                // its previous value.
                if (IsValidImage(path, true, out tmpMsg))
                {
                    // 表示ファイルを取込み直す
                    SetPlanImage(path);
                }
                // SetPlanImage marks the image as changed, so the flag is reset here. An image
                // reloaded from disk then does not count as an edit for Compare or SaveToModel.
                isChangeImage = false;
            }
        }
        /// <summary>
        /// バイナリから表示用に変換する
        /// </summary>
        /// <returns></returns>
        public Image LoadFromImage()
        {
            Image planImg = null;
            if (planImageData != null)
            {
                planImg = byteArrayToImage(planImageData);
            }
            else
            {
                // With no image chosen, the default is decoded and its size recorded for the area
                // checks. planImageData stays null, so each later call decodes the default again.
                planImg = byteArrayToImage(FloorImageUtility.GetDefaultFloorImage(toFloorImageType(dataKind)));
                planImageSize = new Size(planImg.Width, planImg.Height);
            }
            return planImg;
        }

        /// <summary>
        /// Any kind other than LCDFloor maps to AdvancedWeb.
        /// </summary>
        private FloorImageUtility.FloorImageType toFloorImageType(DataKindList dataKind)
        {
            if (dataKind == DataKindList.LCDFloor)
            {
                return FloorImageUtility.FloorImageType.LCD;
            }
            else
            {
                return FloorImageUtility.FloorImageType.AdvancedWeb;
            }
        }

        /// <summary>
        /// GUI⇒モデル変換
        /// </summary>
        /// <param name="model"></param>
        /// <param name="ccData"></param>
        /// <returns></returns>
        public bool SaveToModel(CcData model, CC ccData)
        {
            FloorLevel floorData = null;
            if (dataKind == DataKindList.LCDFloor)
            {
                // UpdateFloorLevel returns the model's floor level for FloorNo with the type and
                // names applied. The two branches differ only in which floor collection they
                // update.
                floorData = ccData.LCDFloor.UpdateFloorLevel(FloorNo,
                                                                     toModel_FloorType(FloorType),
                                                                     LevelName,
                                                                     FloorName);
            }
            else
            {
                floorData = ccData.WebFloor.UpdateFloorLevel(FloorNo,
                                                                     toModel_FloorType(FloorType),
                                                                     LevelName,
                                                                     FloorName);
            }
            // The existing layout is cleared first so that groups removed on screen do not remain
            // in the model. Each group is then written in the set's sort order.
            floorData.ClearLayout();
            foreach (SetGroupData group in GroupDataList)
            {
                floorData.SetFloorLayout((CcID)group.CcNo,
                                                 group.GroupNo,
                                                 group.PosX,
                                                 group.PosY);
            }
            string path;
            if (dataKind == DataKindList.LCDFloor)
            {
                // This path uses the target CC's ID rather than CcNo.
                path = FloorImageUtility.GetLCDFloorImagePath(ccData.ID.CcNo, ccData.ID.CcSubNo, FloorNo);
            }
            else
            {
                path = FloorImageUtility.GetWebFloorImagePath(ccData.ID.CcNo, ccData.ID.CcSubNo, FloorNo);
            }
            // If the image is unchanged and its file exists, the method returns true without
            // writing. If the image is unchanged but the file is missing, it falls through and
            // writes the current or default image, so the floor gets a file.
            if ((!isChangeImage) && (System.IO.File.Exists(path)))
            {
                return true;    //画像が変更されてなかったら終了
            }
            if (planImageData == null)
            {
                // With no image chosen, the default bytes are stored before saving; planImageSize
                // is not updated here.
                planImageData = FloorImageUtility.GetDefaultFloorImage(toFloorImageType(dataKind));
            }
            // The method's result is the result of the file write.
            return FloorImageUtility.SaveFloorImage(path, planImageData);
        }

        /// <summary>
        /// 表示用ファイルを保存する
        /// </summary>
        /// <param name="path"></param>
        /// <returns></returns>
        public byte[] SetPlanImage(string path)
        {
            // Returns the loaded bytes, or null when the file does not exist.
            byte[] overImgData = null;
            if (System.IO.File.Exists(path))
            {
                planImageData = FloorImageUtility.LoadFloorImage(path);
                Image planImg = byteArrayToImage(planImageData);
                // Decoding once here records the pixel size used by the area and maximum-size
                // checks.
                planImageSize = new Size(planImg.Width, planImg.Height);
                overImgData = planImageData;
            }
            // The flag is set even when the file is missing and nothing was loaded.
            isChangeImage = true;
            return overImgData;
        }

        /// <summary>
        /// デフォルト表示用ファイルを取得する
        /// </summary>
        /// <param name="sizeX"></param>
        /// <param name="sizeY"></param>
        public Image GetDefaultImage(int sizeX, int sizeY)
        {
            // Decodes the default on every call and leaves planImageData, planImageSize and
            // isChangeImage unchanged, unlike SetDefaultImage.
            Image planImg = byteArrayToImage(FloorImageUtility.GetDefaultFloorImage(toFloorImageType(dataKind)));
            return changeImageSize(planImg, sizeX, sizeY);
        }

        /// <summary>
        /// デフォルト表示用ファイルを設定する
        /// </summary>
        public void SetDefaultImage()
        {
            // Adopts the default as the current image and marks it changed, so Compare reports a
            // difference and SaveToModel writes it.
            planImageData = FloorImageUtility.GetDefaultFloorImage(toFloorImageType(dataKind));
            Image planImg = byteArrayToImage(planImageData);
            planImageSize = new Size(planImg.Width, planImg.Height);
            isChangeImage = true;
        }
        
        /// <summary>
        /// 表示用ファイルを決められたサイズのビットマップにして取得する
        /// </summary>
        /// <param name="sizeX"></param>
        /// <param name="sizeY"></param>
        public Image GetPlanImage(int sizeX, int sizeY)
        {
            // With no image yet, the default is adopted as the current image (which sets the
            // change flag) and then returned scaled to the requested size.
            if (planImageData == null)
            {
                SetDefaultImage();
                return GetDefaultImage(sizeX, sizeY);
            }
            Image planImg = byteArrayToImage(planImageData);
            return changeImageSize(planImg, sizeX, sizeY);
        }
        /// <summary>
        /// 画像のビットマップ再調整
        /// </summary>
        /// <param name="orgImg"></param>
        /// <param name="sizeX"></param>
        /// <param name="sizeY"></param>
        /// <returns></returns>
        private Image changeImageSize(Image orgImg, int sizeX, int sizeY)
        {
            // 描画したとき同様Webフロアは縦横比維持
            float width = sizeX;
            float height = sizeY;
            // Web example: a 1260 by 450 image drawn into 630 by 450 gives rate min(0.5, 1) = 0.5.
            // It is drawn at 630 by 225 from the top-left, and the rest of the bitmap stays empty.
            // LCD images are stretched to fill sizeX by sizeY.
            if (this.dataKind == DataKindList.WebFloor)
            {
                float rate = Math.Min(width / orgImg.Width, height / orgImg.Height);
                width = orgImg.Width * rate;
                height = orgImg.Height * rate;
            }

            // The returned bitmap is always sizeX by sizeY, whatever size was drawn into it.
            Bitmap bmp = new Bitmap(sizeX, sizeY);
            Graphics graph = Graphics.FromImage(bmp);
            graph.DrawImage(orgImg, 0, 0, width, height);
            return bmp;
        }
        /// <summary>
        /// 画像のサイズもしくはFloor Typeが最大かどうか
        /// </summary>
        public bool IsMaxImageSize()
        {
            // True only for an image of exactly 1890 by 900, the size GetMaxSize gives for
            // Layout2x3. Any other size, larger or smaller, returns false.
            if ((planImageSize.Width == MAX_SIZE_X) && (planImageSize.Height == MAX_SIZE_Y))
            {
                return true;
            }

            return false;
        }
        /// <summary>
        /// フロア名称をセットする
        /// </summary>
        /// <param name="floorName"></param>
		/// <param name="levelName"></param>
        public void SetFloorData(string floorName, string levelName)
        {
            FloorName = floorName;
            LevelName = levelName;
        }

        /// <summary>
        /// 画像ファイルの有効性をチェックする
        /// </summary>
        /// <param name="imageFile">画像ファイル</param>
        /// <param name="isLoad">true:ファイル取込/false:ファイル使用</param>
        /// <returns>チェック結果</returns>
        public bool IsValidImage(string imageFile, bool isLoad, out string msg)
        {
            // These defaults appear in the LCD size message; the Web branch switches them to the
            // single layout size for its message.
            int sizeX = MAX_SIZE_X;
            int sizeY = MAX_SIZE_Y;

            msg = "";
            // Web以外はは取り込み/使用でチェックする処理を変える
            FloorImageUtility.ImageValidationResult result;
            if (dataKind == DataKindList.LCDFloor)
            {
                // LCDフロアは取り込んだときしかチェックが入らないようにする
				bool isCheck = true;
                // On LCD floors, loading passes false as the check flag and choosing a file for
                // use passes true. Web floors always pass true.
                if (isLoad)
                {
                    isCheck=false;
                }
                result = FloorImageUtility.IsValidImage(imageFile, isCheck, FloorImageUtility.FloorImageType.LCD);
            }
            else
            {
                result = FloorImageUtility.IsValidImage(imageFile, true, FloorImageUtility.FloorImageType.AdvancedWeb);
                sizeX = LAYOUT_WIDTH;
                sizeY = LAYOUT_HEIGHT;
            }

            // Each failing result sets msg to a localized message and returns false. Any other
            // result returns true with msg left empty.
            switch (result)
            {
                case FloorImageUtility.ImageValidationResult.FormatError:  // ファイルがビットマップではない
                    msg = Resources_Msg.Msg_Floorsetting_Err_Format;        // 画像ファイルの内容に問題があります
                    return false;
                case FloorImageUtility.ImageValidationResult.SizeOverError:      // ファイルの横幅・縦幅が設定範囲を越えている
                    // The LCD message shows only the maximum 1890 by 900. The Web message shows
                    // 630 by 450 followed by 1890 by 900.
                    if (dataKind == DataKindList.LCDFloor)
                    {
                        msg = string.Format(Resources_Msg.Msg_Floorsetting_Err_OverSize_LCD, MAX_SIZE_X, MAX_SIZE_Y);
                    }
                    else
                    {
                        msg = string.Format(Resources_Msg.Msg_Floorsetting_Err_OverSize_Web,
                            sizeX,
                            sizeY,
                            MAX_SIZE_X, MAX_SIZE_Y);
                    }
                    return false;
                case FloorImageUtility.ImageValidationResult.CapacityOverError:  // ファイルの容量が保存できる範囲を越えている
                    msg = string.Format(Resources_Msg.Msg_Floorsetting_Err_OverCapacity, MAX_FILE_CAPACITY);
                    return false;
                case FloorImageUtility.ImageValidationResult.UnknownError:       // 不明なエラー
                    msg = Resources_Msg.Msg_Floorsetting_Err_Unknown;
                    return false;
                default:
                    return true;        // OK
            }
        }

        /// <summary>
        /// 表示エリアサイズの切り詰めが発生するかどうか
        /// </summary>
        /// <returns></returns>
        public bool IsDecreaseImageSize()
        {
            bool isOver = false;
            foreach (SetGroupData group in GroupDataList)
            {
                // Returns true at the first group outside the rectangle from (0, 0) to
                // planImageSize. If no size has been recorded yet the rectangle is empty, so any
                // group counts as outside; an empty group list returns false.
                if (group.IsDispAreaOver(new Rectangle(0, 0, planImageSize.Width, planImageSize.Height)))
                {
                    isOver = true;
                    break;
                }
            }
            return isOver;
        }

        /// <summary>
        /// 表示エリアサイズの切り詰めを行う
        /// Web用
        /// </summary>
        /// <returns></returns>
        public void DelDecreaseImageSize()
        {
            // Matches are collected first and removed afterwards, because changing a SortedSet
            // while enumerating it makes the enumerator throw.
            List<SetGroupData> delGroupList = new List<SetGroupData>();
            foreach (SetGroupData group in GroupDataList)
            {
                if (group.IsDispAreaOver(new Rectangle(0, 0, planImageSize.Width, planImageSize.Height)))
                {
                    delGroupList.Add(group);
                }
            }
            foreach (SetGroupData group in delGroupList)
            {
                GroupDataList.Remove(group);
            }
        }

        /// <summary>
        /// グループ情報クリア
        /// </summary>
        public void ClearGroup()
        {
            // Replaces the set rather than clearing it, so a set reference obtained earlier keeps
            // its groups.
            GroupDataList = new SortedSet<SetGroupData>();
        }
        /// <summary>
        /// グループをリストに追加する
        /// </summary>
        /// <param name="ccNo">CC番号</param>
        /// <param name="grpNo">グループ番号</param>
        /// <param name="posX">表示座標X</param>
        /// <param name="posY">表示座標Y</param>
        /// <returns>追加したグループ情報</returns>
        public SetGroupData AddGroup(CcID_form ccNo, int grpNo, int posX, int posY)
        {
            string grpName;
            int icon;
            // The display name and icon are resolved from the model before the entry is created.
            GetNameAndIcon(ccNo, grpNo, out grpName, out icon);

            SetGroupData data = new SetGroupData(ccNo, grpNo, grpName, icon, posX, posY);
            // SortedSet.Add skips an entry whose CC number, sub number and group number equal an
            // existing one. The new object is still returned but is not in the list in that case.
            GroupDataList.Add(data);
            return data;
        }

        /// <summary>
        /// グループの表示位置を更新する
        /// </summary>
        /// <param name="ccNo">CC番号</param>
        /// <param name="grpNo">グループ番号</param>
        /// <param name="posX">表示座標X</param>
        /// <param name="posY">表示座標Y</param>
        public void UpdateGroup(CcID_form ccNo, int grpNo, int posX, int posY)
        {
            // A group that is not found is ignored silently.
            SetGroupData data = FindGroupData(ccNo, grpNo);
            if (data != null)
            {
                data.PosX = posX;
                data.PosY = posY;
            }
        }

        /// <summary>
        /// グループをリストから削除する
        /// </summary>
        /// <param name="ccNo">CC番号</param>
        /// <param name="grpNo">グループ番号</param>
        public void DeleteGroup(CcID_form ccNo, int grpNo)
        {
            SetGroupData data = FindGroupData(ccNo, grpNo);
            if (data != null)
            {
                GroupDataList.Remove(data);
            }
        }

        /// <summary>
        /// 名称とアイコンの取得
        /// </summary>
        /// <param name="ccNo"></param>
        /// <param name="grpNo"></param>
        /// <param name="name"></param>
        /// <param name="icon"></param>
        public void GetNameAndIcon(CcID_form ccNo, int grpNo, out string name, out int icon)
        {
            // グループ名称はグループ関係
            name = "";
            icon = 0;
            // The name stays empty and the icon stays 0 when the CC or the group is not found in
            // the model.
            CC ccd = DataModel.FindCC((CcID)ccNo);
            if (ccd != null)
            {
                Group grp = ccd.Group.Get(grpNo);
                if (grp != null)
                {
                    name = grp.GroupName.Trim();
                    // Blank names get a generated default. Web floors pass true, true; LCD floors
                    // pass false, then false for groups of CcNo and true for groups of any other
                    // CC.
                    if (name.Equals(""))
                    {
                        // ぞの他グループからきているかどうかで初期文字列作成
                        if (this.dataKind == DataKindList.WebFloor)
                        {
                            name = StringCreator.CreateDefaultGroupName(ccNo, grpNo, true, true);
                        }
                        else
                        {
                            // CC番号と同じだったらその他グループではない
                            if (CcNo.Equals(ccNo))
                            {
                                name = StringCreator.CreateDefaultGroupName(ccNo, grpNo, false, false);
                            }
                            else
                            {
                                name = StringCreator.CreateDefaultGroupName(ccNo, grpNo, false, true);
                            }
                        }
                    }
                    // アイコンナンバーは設備関係
                    icon = grp.Icon;
                    // Icon numbers not in IconImage.IconNoList are replaced with the group's
                    // default icon number.
                    if (!IconImage.IconNoList.Contains(icon))
                    {
                        icon = grp.GetDefaultIconNo();
                    }
                }
            }
        }

        /// <summary>
        /// 設置数を取得する
        /// </summary>
        /// <returns></returns>
        public int GetGroupMaxCnt()
        {
            // The LCD limit applies per layout panel, 180 / 6 = 30; the Web limit is 180 for the
            // whole floor.
            if (dataKind == DataKindList.LCDFloor)
            {
                return SET_GROUP_SPLIT_NUM;
            }
            else
            {
                return SET_GROUP_NUM;
            }
        }
        /// <summary>
        /// 指定位置のグループを検索する
        /// </summary>
        /// <param name="ccNo">CC番号</param>
        /// <param name="grpNo">グループ番号</param>
        /// <returns>グループデータ</returns>
        public SetGroupData FindGroupData(CcID_form ccNo, int grpNo)
        {
            // Linear search on CC and group number only; returns null when nothing matches.
            SetGroupData data = GroupDataList.FirstOrDefault(gl => (gl.CcNo.Equals(ccNo) && (gl.GroupNo == grpNo)));
            return data;
        }

        /// <summary>
        /// グループが自分の管理下かどうかを検証する
        /// </summary>
        /// <param name="parData"></param>
        /// <param name="sgData"></param>
        /// <returns></returns>
        private bool isUnMngCc(WebFloorData parData, SetGroupData sgData)
        {
            // True when the parent Web floor data does not manage this group's CC.
            if (!parData.IsMngCc(sgData.CcNo))
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// 他CCの管理配置数をチェックする
        /// </summary>
        /// <returns>チェック結果</returns>
        public bool IsErrWebFloor(WebFloorData parData)
        {
            // Any group of an unmanaged CC makes the floor an error before the general group
            // checks run.
            foreach (SetGroupData group in GroupDataList)
            {
                if (isUnMngCc(parData, group))
                {
                    return true;
                }
            }
            if (IsErrFloor())
            {
                return true;
            }

            return false;
        }
        /// <summary>
        /// エラーチェック
        /// </summary>
        public bool IsErrFloor()
        {
            // True at the first group that IsErrGroup rejects; an empty floor is never in error.
            foreach (SetGroupData group in GroupDataList)
            {
                if (IsErrGroup(group))
                {
                    return true;
                }
            }

            return false;
        }

        /// <summary>
        /// エラーグループ削除
        /// </summary>
        public void DelErrWebGroup(WebFloorData parData)
        {
            // Collect-then-remove for the same reason as in DelDecreaseImageSize.
            List<SetGroupData> delGrpList = new List<SetGroupData>();
            foreach (SetGroupData sgData in GroupDataList)
            {
                if (isUnMngCc(parData, sgData))
                {
                    delGrpList.Add(sgData);
                }
            }
            foreach (SetGroupData sgdata in delGrpList)
            {
                GroupDataList.Remove(sgdata);
            }
            // Groups of unmanaged CCs are removed first, and the remaining groups then go through
            // the general error removal.
            DelErrGroup();
        }
        /// <summary>
        /// エラーグループ削除
        /// </summary>
        public void DelErrGroup()
        {
            List<SetGroupData> delGrpList = new List<SetGroupData>();
            foreach (SetGroupData sgData in GroupDataList)
            {
                if (IsErrGroup(sgData))
                {
                    delGrpList.Add(sgData);
                }
            }
            foreach (SetGroupData sgdata in delGrpList)
            {
                GroupDataList.Remove(sgdata);
            }
        }
        /// <summary>
        /// エラーグループであるかを判定する
        /// </summary>
        public bool IsErrGroup(SetGroupData sgData)
        {
            // A missing CC returns true before its group is looked up, so the later checks always
            // have a CC.
            CC cc = DataModel.FindCC((CcID)sgData.CcNo);
            if (cc == null) return true;

            // 配置可能な物ではない
            if (!FloorSetting.IsArrangeableGroup(cc.Group.Get(sgData.GroupNo))) return true;
            // 表示エリアを超えている
            if (IsAreaOver(sgData.PosX, sgData.PosY)) return true;

            return false;
        }
        /// <summary>
        /// 表示エリアサイズ外オブジェクト表示終了
        /// </summary>
        public void DelAreaOverGroup()
        {
            List<SetGroupData> delGrpList = new List<SetGroupData>();
            // Uses the floor-type rectangle from GetMaxSize, not the image size. After FloorType
            // changes to a smaller layout, this call drops the groups beyond it.
            Rectangle maxSize = GetMaxSize();
            foreach (SetGroupData group in GroupDataList)
            {
                if (group.IsDispAreaOver(maxSize))
                {
                    delGrpList.Add(group);
                }
            }
            foreach (SetGroupData group in delGrpList)
            {
                GroupDataList.Remove(group);
            }
        }
        /// <summary>
        /// 表示エリアを超えているかどうかを判定する
        /// Webフロア
        /// </summary>
        public bool IsAreaOver(int posX, int posY)
        {
            // LCD example at (700, 500): 700 % 630 = 70 and 500 % 450 = 50, which lie inside the
            // area at (8, 4) of size 561 by 397 (x 8 to 568, y 4 to 400), so the result is false.
            // Web floors use the image size instead; a 1260 by 900 image gives an area of 1191 by
            // 847.
            int sizeX = LAYOUT_WIDTH;
            int sizeY = LAYOUT_HEIGHT;

            // webフロアは変動含めてイメージファイルで判定する
            if (dataKind == DataKindList.WebFloor)
            {
                sizeX = planImageSize.Width;
                sizeY = planImageSize.Height;
            }
            Rectangle dispArea = new Rectangle(LAYOUT_LEFT_SPACE,
                                             LAYOUT_TOP_SPACE,
                                             sizeX - LAYOUT_RIGHT_SPACE - LAYOUT_LEFT_SPACE,
                                             sizeY - LAYOUT_BOTTOM_SPACE - LAYOUT_TOP_SPACE);
            // LCD用は座標位置を縮小変換する
            if (dataKind == DataKindList.LCDFloor)
            {
                // Folding the coordinates maps every panel of a multi-panel LCD layout onto the
                // same single-panel margins.
                posX = posX % LAYOUT_WIDTH;
                posY = posY % LAYOUT_HEIGHT;
            }
            if (dispArea.Contains(posX, posY))
            {
                return false;
            }
            return true;
        }
        /// <summary>
        /// フロアタイプが変更できるかのチェック(表示数からフロアタイプがオーバーしていないか)
        /// Webフロア
        /// </summary>
        public bool IsFloorTypeOver()
        {
            // Uses the same test that DelAreaOverGroup uses for removal, so right after that call
            // this returns false for the same FloorType.
            Rectangle maxSize = GetMaxSize();
            foreach (SetGroupData group in GroupDataList)
            {
                if (group.IsDispAreaOver(maxSize))
                {
                    return true;
                }
            }

            return false;
        }
        /// <summary>
        /// フロアタイプから表示サイズを求める
        /// Webフロア
        /// </summary>
        public Rectangle GetMaxSize()
        {
            int sizeX;
            int sizeY;
            // Layout1x1 and any other value fall to 630 by 450.
            switch (FloorType)
            {
                case FloorTypeList.Layout1x2:
                    sizeX = LAYOUT_WIDTH * 2;
                    sizeY = LAYOUT_HEIGHT;
                    break;
                case FloorTypeList.Layout1x3:
                    sizeX = LAYOUT_WIDTH * 3;
                    sizeY = LAYOUT_HEIGHT;
                    break;
                case FloorTypeList.Layout2x1:
                    sizeX = LAYOUT_WIDTH;
                    sizeY = LAYOUT_HEIGHT * 2;
                    break;
                case FloorTypeList.Layout2x2:
                    sizeX = LAYOUT_WIDTH * 2;
                    sizeY = LAYOUT_HEIGHT * 2;
                    break;
                case FloorTypeList.Layout2x3:
                    sizeX = LAYOUT_WIDTH * 3;
                    sizeY = LAYOUT_HEIGHT * 2;
                    break;
                default:
                    sizeX = LAYOUT_WIDTH;
                    sizeY = LAYOUT_HEIGHT;
                    break;
            }
            return new Rectangle(0, 0, sizeX, sizeY);
        }
        /// <summary>
        /// 設置数を超えているかどうかを判定する(該当指定フロアの最大値を超えているか)
        /// </summary>
        public bool IsMaxSetGroup(int posX, int posY)
        {
            int setCnt = 0;

            // LCD floors count only the groups in the panel that contains (posX, posY). At (700,
            // 500), maxX = 630 and maxY = 450, so only groups inside the rectangle at (630, 450)
            // of size 630 by 450 count toward the limit of 30.
            if (dataKind == DataKindList.LCDFloor)
            {
                // LCD用フロアは1個あたりにのみ配置することができるため対象フロアの配置数をチェックする必要がある
                int maxX = (posX / LAYOUT_WIDTH) * LAYOUT_WIDTH;
                int maxY = (posY / LAYOUT_HEIGHT) * LAYOUT_HEIGHT;
                Rectangle dispArea = new Rectangle(maxX, maxY, LAYOUT_WIDTH, LAYOUT_HEIGHT);
                foreach (SetGroupData grp in GroupDataList)
                {
                    if (!grp.IsDispAreaOver(dispArea))
                    {
                        setCnt++;
                    }
                }
            }
            else
            {
                setCnt = GroupDataList.Count;
            }

            // True once the count has reached the limit, so a new group may be placed only while
            // fewer are present.
            if (setCnt >= GetGroupMaxCnt())
            {
                return true;
            }

            return false;
        }
        /// <summary>
        /// データに変更がないかどうかを判定する
        /// </summary>
        /// <param name="orgData">オリジナルデータ</param>
        public bool Compare(FloorInfo orgData)
        {
            // Any image change counts as a difference, even if the same file was chosen again.
            if (!FloorType.Equals(orgData.FloorType))
                return false;
            if (!FloorName.Equals(orgData.FloorName))
                return false;
            if (!LevelName.Equals(orgData.LevelName))
                return false;
            if (isChangeImage)
                return false;
            // Equal counts, together with every group being found by key in the original, mean
            // both sets hold the same keys, because keys are unique within a SortedSet.
            if (GroupDataList.Count != orgData.GroupDataList.Count)
                return false;
            foreach (SetGroupData gData in GroupDataList)
            {
                // KeyEquals matches CC and group number only; names and icons are not compared,
                // and positions are checked next.
                SetGroupData orgGrp = orgData.GroupDataList.FirstOrDefault(gl => gl.KeyEquals(gData));
                if (orgGrp == null)
                    return false;
                if (gData.PosX != orgGrp.PosX || gData.PosY != orgGrp.PosY)
                    return false;
            }

            return true;
        }

        /// <summary>
        /// 種別変換（モデル=>GUI）
        /// </summary>
        /// <param name="value"></param>
        /// <returns></returns>
        private FloorTypeList toForm_FloorType(FloorLevel.FloorTypeList value)
        {
            // First throws InvalidOperationException for a model value that is missing from the
            // table.
            return m_tbl_FloorType.First(v => v.Value == value).Key;
        }

        /// <summary>
        /// 種別変換（GUI=>モデル）
        /// </summary>
        /// <param name="value"></param>
        /// <returns></returns>
        private FloorLevel.FloorTypeList toModel_FloorType(FloorTypeList value)
        {
            // The indexer throws KeyNotFoundException for a value that is missing from the table.
            return m_tbl_FloorType[value];
        }

        //バイナリからBitmapにする
        private static Image byteArrayToImage(byte[] data)
        {
            // Decodes with the shared ImageConverter and yields a new Image object on each call.
            return (Image)imgConv.ConvertFrom(data);
        }

        //ImageをByte型配列に変換
        private static byte[] imageToByteArray(Image img)
        {
            return (byte[])imgConv.ConvertTo(img, typeof(byte[]));
        }    }

    /// <summary>
    /// グループ情報を保持する
    /// </summary>
    public class SetGroupData : IComparable<SetGroupData>
    {
        /// <summary>
        /// CC番号
        /// </summary>
        public CcID_form CcNo { get; set; }
        /// <summary>
        /// グループ番号
        /// </summary>
        public int GroupNo { get; set; }
        /// <summary>
        /// グループ名称
        /// </summary>
        public string GroupName { get; set; }
        /// <summary>
        /// アイコンNo
        /// </summary>
        public int IconNo { get; set; }
        /// <summary>
        /// 表示座標X
        /// </summary>
        public int PosX { get; set; }
        /// <summary>
        /// 表示座標Y
        /// </summary>
        public int PosY { get; set; }
        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="ccNo">CC番号</param>
        /// <param name="grpNo">グループ番号</param>
        /// <param name="grpName">グループ名称</param>
        /// <param name="icon">アイコンNo</param>
        /// <param name="posX">表示座標X</param>
        /// <param name="posY">表示座標Y</param>
        public SetGroupData(CcID_form ccNo, int grpNo, string grpName, int icon, int posX, int posY)
        {
            CcNo = ccNo;
            GroupNo = grpNo;
            GroupName = grpName;
            IconNo = icon;
            PosX = posX;
            PosY = posY;
        }

        /// <summary>
        /// オブジェクト表示エリア位置判定
        /// </summary>
        /// <param name="maxSize"></param>
        /// <returns></returns>
        public bool IsDispAreaOver(Rectangle maxSize)
        {
            // Rectangle.Contains includes the left and top edges and excludes the right and bottom
            // edges, so with (0, 0, 630, 450) a group at x 630 is outside.
            if (maxSize.Contains(PosX, PosY))
            {
                return false; //範囲内
            }
            return true;    //範囲外
        }
        /// <summary>
        /// キーの一致判定処理
        /// </summary>
        /// <param name="other">比較用オブジェクト</param>
        /// <returns>判定結果（true：一致／false：一致せず）</returns>
        public bool KeyEquals(SetGroupData other)
        {
            // Keys are equal when CompareTo returns 0: the same CC number, sub number and group
            // number, whatever the position or name.
            if (other == null)
            {
                return false;
            }
            if (this.CompareTo(other) != 0)
            {
                return false;
            }
            return true;
        }
        /// <summary>
        /// CcId(CCNo,CCSubNo)、GroupNo昇順でソートする
        /// </summary>
        /// <param name="other"></param>
        /// <returns></returns>
        public int CompareTo(SetGroupData other)
        {
            // Orders by CC number, then CC sub number, then group number, by subtracting the
            // values. SortedSet relies on this for both ordering and duplicate detection.
            if (CcNo.CcNo != other.CcNo.CcNo)
            {
                return (CcNo.CcNo - other.CcNo.CcNo);
            }
            if (CcNo.CcSubNo != other.CcNo.CcSubNo)
            {
                return (CcNo.CcSubNo - other.CcNo.CcSubNo);
            }
            return this.GroupNo - other.GroupNo;
        }
    }
}
