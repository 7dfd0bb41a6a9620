/*
 * Holds an editable copy of one controller's floor layout (the web floor set, or the LCD floor set
 * when loaded that way), with up to 99 floors and the set of controllers whose groups may be
 * placed on them. A load method first fixes the current controller in ccData and fills every floor
 * from the model. The editor then queries and edits this copy, and SaveToModel writes the floors
 * back to the model. Validation helpers (changed data, fewer floors, unmanaged controllers,
 * shrunken images, error floors) compare the copy with the model or prune groups before saving.
 * CopyFloorSetting loads another controller's settings into a temporary instance and saves them
 * under the current controller.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using ISTool.GUI.Controller;
using ISTool.GUI.Forms;
using ISTool.GUI.Resources.StringResource;
using ISTool.GUI.Utility;
using CcModel;
using static ISTool.GUI.FormData.FloorInfo;
using static ISTool.GUI.Resources.StringResource.Resources_Msg;

namespace ISTool.GUI.FormData
{
    /// <summary>
    /// フロア設定のウェブ向けデータを扱うクラス
    /// </summary>
    public class WebFloorData
    {
        private CcData DataModel;
        /// <summary>
        /// Set only by LoadFromModel, LoadFromModelForLCD or SaveToModel. ClearData, IsDataChanged,
        /// IsDecreaseFloorNum, IsUnManageCC and CopyFloorSetting dereference it, so a load must
        /// come before them.
        /// </summary>
        private CC ccData;
        /// <summary>
        /// Sorted set of the controllers whose groups may be placed, so duplicates collapse. It is
        /// compared by count and membership in Compare.
        /// </summary>
        private SortedSet<CcID_form> MngCCList;
        /// <summary>
        /// Keyed by floor number 1 to FLOOR_NUM and filled once in the constructor. Entries are
        /// never added or removed, and floors above FloorNum keep their data but are skipped by
        /// saving, comparing and image checks.
        /// </summary>
        private Dictionary<int, FloorInfo> WebFloorDataList;


        //フロア数
        public int FloorNum { get; set; }

        // フロア最大数
        public const int FLOOR_NUM= 99;

        #region 初期化処理

        public WebFloorData(CcData data)
        {
            DataModel = data;
            FloorNum = 0;
            MngCCList = new SortedSet<CcID_form>();
            WebFloorDataList = new Dictionary<int, FloorInfo>();
            // Pre-creates all 99 floors so that any FloorNo from the model, and any number up to
            // 99, can be indexed directly.
            for(int i=1;i<=FLOOR_NUM ; i++)
            {
                WebFloorDataList.Add(i, new FloorInfo(data,i, DataKindList.WebFloor));
            }
        }

        // データの初期化
        private void ClearData()
        {
            FloorNum = 0;
            MngCCList = new SortedSet<CcID_form>();
            foreach(var info in WebFloorDataList)
            {
                // Uses ccData.ID, so this is only valid after ccData has been assigned; both load
                // methods call FindCC before ClearData.
                info.Value.ClearData(ccData.ID);
            }
        }
        #endregion

        #region モデルからの読み込み

        // データ受け取り
        public void LoadFromModel(CcID_form ccNo,bool isImgLoad)
        {
            ccData = DataModel.FindCC(ccNo);
            ClearData();

            FloorNum = ccData.WebFloor.FloorNum;
            MngCCList.Clear();
            foreach (var id in ccData.WebFloor.MngCCList)
            {
                CcID_form ccID = id;
                MngCCList.Add(ccID);
            }

            // Only floors present in the model's settings are loaded; the others keep the cleared
            // state from ClearData.
            foreach (var floorLevel in ccData.WebFloor.Settings)
            {
                WebFloorDataList[floorLevel.FloorNo].LoadFromModel(floorLevel, DataKindList.WebFloor,isImgLoad);
            }
        }


        /// <summary>
        /// 画面内のLCD設定データを記録する
        /// </summary>
        /// <param name="ccNo">ＣｃＮｏ</param>
        public void LoadFromModelForLCD(CcID_form ccNo)
        {
            ccData = DataModel.FindCC(ccNo);
            ClearData();

            //管理CC数の設定
            FloorNum = ccData.LCDFloor.FloorNum;
            MngCCList.Clear();
            // For an AE200 controller, every system controller under it becomes managed; otherwise
            // the controller manages only itself. The LCD model's own managed list is not read.
            if (ccData.IsAE200)
            {
                foreach (var systemCC in ccData.SystemCCs)
                {
                    MngCCList.Add((CcID_form)systemCC.ID);
                }
            }
            else
            {
                MngCCList.Add(ccData.ID);
            }

            foreach (var floorLevel in ccData.LCDFloor.Settings)
            {
                WebFloorDataList[floorLevel.FloorNo].LoadFromModel(floorLevel, DataKindList.LCDFloor,true);

                //ＬＣＤ固有のデータで取り込めなかった物に関してのみ初期化
                if (floorLevel.FloorNo <= FloorNum && !WebFloorDataList[floorLevel.FloorNo].IsMaxImageSize())
                {
                    WebFloorDataList[floorLevel.FloorNo].SetDefaultImage();
                }
            }
        }
        #endregion

        #region モデルへの保存

        /// <summary>
        /// 現在の画面データをモデルに保存する
        /// </summary>
        public void  SaveToModel(CcID_form saveCcNo, out List<int> errFloorNo)
        {
            ccData = DataModel.FindCC(saveCcNo);

            //フロア設定を初期化
            ccData.WebFloor.InitAllSettings(FloorNum);
            ccData.WebFloor.MngCCList.Clear();
            foreach (CcID_form ccID in MngCCList)
            {
                ccData.WebFloor.MngCCList.Add(ccID);
            }

            //取り込みを表す".image"ファイルを削除する
            FloorImageUtility.DeleteCurrentImage(FloorImageUtility.FloorImageType.AdvancedWeb, ccData.ID.CcNo, ccData.ID.CcSubNo);


            // フロア設定をモデルに記録
            errFloorNo = new List<int>();
            // Saves floors in dictionary order and stops at the first key above FloorNum. A
            // failing floor does not stop the loop; its number is collected so the caller can
            // report every failure at once.
            foreach (var floor in WebFloorDataList)
            {
                if(floor.Key > FloorNum)
                {
                    return;
                }

                if (floor.Value.SaveToModel(DataModel, ccData) == false)
                {
                    //あっても全てを判断してから戻す
                    errFloorNo.Add(floor.Key);
                }
            }
        }
        #endregion

        #region 各種状態の確認

        /// <summary>
        /// 原本のデータと変更されたかを確認する
        /// </summary>
        /// <returns>在/無</returns>
        public bool IsDataChanged()
        {
            // Builds a fresh instance from the model's web floor data without loading images and
            // compares against it. Because it always reads the web settings, it needs a prior load
            // that set ccData.
            WebFloorData orgData = new WebFloorData(DataModel);
            orgData.LoadFromModel(ccData.ID, false);

            return !Compare(orgData);
        }


        /// <summary>
        /// フロア数の減少を確認する
        /// </summary>
        /// <returns>在/無</returns>
        public bool IsDecreaseFloorNum()
        {
            // True when the edited floor count is below the count stored in the model, for example
            // 3 against a stored 5.
            return FloorNum < ccData.WebFloor.FloorNum;
        }

        /// <summary>
        /// 管理CC数の減少を確認する
        /// </summary>
        /// <returns>在/無</returns>
        public bool IsUnManageCC()
        {
            // Looks for a controller that the model lists as managed but that is no longer in the
            // edited set, i.e. one that the user has dropped.
            foreach (var mngCC in ccData.WebFloor.MngCCList)
            {
                CcID_form ccNo = mngCC;
                if(IsMngCc(ccNo) == false)
                {
                    return true;
                }
            }

            return false;
        }
        /// <summary>
        /// 管理していないCCのグループを削除する
        /// </summary>
        public void DelUnManageGroup()
        {
            // Checks every floor, including those above FloorNum. Removals are gathered first and
            // applied afterwards so the group list is not modified while it is being enumerated.
            foreach (var floor in WebFloorDataList)
            {
                List<SetGroupData> delList = new List<SetGroupData>();
                foreach(var sgd in floor.Value.GroupDataList)
                {
                    if (IsMngCc(sgd.CcNo) == false)
                    {
                        delList.Add(sgd);
                    }
                }

                foreach(var del in delList)
                {
                    floor.Value.GroupDataList.Remove(del);
                }
            }
        }

        /// <summary>
        /// 画像サイズが拡大されているか確認する
        /// </summary>
        /// <param name="errFloorNo">拡大できなかった階数</param>
        /// <returns>在/無</returns>
        public bool IsDecreaseImageSize(out List<int> errFloorNo)
        {
            errFloorNo = new List<int>();
            foreach (var info in WebFloorDataList)
            {
                // Floors beyond the current count are ignored, since they will not be saved.
                if (info.Key <= FloorNum)
                {
                    if (info.Value.IsDecreaseImageSize())
                    {
                        errFloorNo.Add(info.Key);
                    }
                }
            }

            return errFloorNo.Count > 0;
        }

        /// <summary>
        /// 拡大できなかったフロアの情報を削除する
        /// </summary>
        /// <param name="errFloorNo">拡大できなかったフロア数</param>
        public void DelDecreaseImageSize(List<int> errFloorNo)
        {
            // Expects floor numbers such as those produced by IsDecreaseImageSize, which are
            // always between 1 and FloorNum.
            foreach (var floorNo in errFloorNo)
            {
                GetWebFloorInfo(floorNo).DelDecreaseImageSize();
            }
        }
        #endregion

        #region その他

        // データが一致しているかを確認する
        private bool Compare(WebFloorData orgData)
        {
            // フロア数が一致しているか確認する
            var num = FloorNum;
            // Differences are checked from cheapest to costliest, and the first difference found
            // ends the comparison.
            if (!num.Equals(orgData.FloorNum))
            {
                return false;
            }

            // 管理CCの数の確認
            if (MngCCList.Count != orgData.MngCCList.Count)
            {
                return false;
            }
            //管理CCが一致しているか確認する
            foreach (var id in MngCCList)
            {
                CcID ccId = id;
                if (orgData.MngCCList.Contains(ccId) == false)
                {
                    return false;
                }
            }


            //フロア設定がすべてFloorInfoの比較メソッドにて一致しているのか判断
            foreach (var floor in WebFloorDataList)
            {
                // Only floors within the count are compared, so edits left on hidden floors above
                // FloorNum do not count as changes.
                if (floor.Key <= FloorNum && floor.Value.Compare(orgData.WebFloorDataList[floor.Key]) == false)
                {
                    return false;
                }
            }
            return true;
        }


        // 登録されたフロア情報に矛盾がないかを確認する
        // 矛盾があればtrue、なければfalse
        // floorNoListに矛盾が見られた箇所を突っ込む
        public bool IsErrFloor(out List<int> floorNoList)
        {
            bool flag = false;
            floorNoList = new List<int>();
            // Checks all 99 floors, not only those within FloorNum, and passes this instance so
            // each floor is checked against this object.
            foreach (var info in WebFloorDataList)
            {
                if (info.Value.IsErrWebFloor(this))
                {
                    floorNoList.Add(info.Key);
                    flag = true;
                }
            }

            return flag;
        }

        // 指定されたフロアからエラーとなったグループを削除する
        public void DelErrGroup(List<int> floorNoList)
        {
            foreach (var floor in floorNoList)
            {
                // Unknown floor numbers are skipped silently.
                if (WebFloorDataList.ContainsKey(floor))
                {
                    WebFloorDataList[floor].DelErrWebGroup(this);
                }
            }
        }

        // ＷＥＢフロア情報を返却する
        public FloorInfo GetWebFloorInfo(int floorNo)
        {
            // Returns null for any number outside 1 to 99 instead of throwing.
            if(WebFloorDataList.ContainsKey(floorNo))
            {
                return WebFloorDataList[floorNo];
            }
            else
            {
                return null;
            }
        }

        /// <summary>
        /// グループ名の取得
        /// </summary>
        /// <param name="ccNo">CcNo</param>
        /// <param name="grpNo">グループ番号</param>
        /// <returns>グループ名</returns>
        public string GetGroupName(CcID_form ccNo, int grpNo)
        {
            string rtn = "";
            CC cc = DataModel.FindCC(ccNo);
            if (cc != null)
            {
                Group group = cc.Group.Get(grpNo);
                if (group != null)
                {
                    rtn = group.GroupName;
                }
            }

            // グループ名が決まっていない場合は"グループNo"を返却する
            if (rtn.Trim().Equals(""))
            {
                rtn = StringCreator.CreateDefaultGroupName(grpNo);
            }

            return rtn;
        }


        /// <summary>
        /// 階数保存箇所の名前を取得する
        /// </summary>
        /// <param name="floorNo">フロア番号</param>
        /// <returns>フロア名</returns>
        public string GetLevelName(int floorNo)
        {
            // Unlike GetWebFloorInfo, a floor number outside 1 to 99 throws KeyNotFoundException
            // from the dictionary indexer.
            return WebFloorDataList[floorNo].LevelName;
        }


        // 指定されたグループが配置できる候補として有効かを判断する
        public bool IsEnableGroup(CcID_form ccNo, int grpNo)
        {
            CC cc = DataModel.FindCC(ccNo);
            if (cc == null)
            {
                return false;
            }

            Group group = cc.Group.Get(grpNo);
            if (group == null)
            {
                return false;
            }

            if (FloorSetting.IsArrangeableGroup(group) == false)
            {
                return false;
            }

            //指定グループが既に何処かに配置されている場合、false
            foreach (var floor in WebFloorDataList)
            {
                if (floor.Value.GroupDataList.FirstOrDefault(sg =>
                        sg.CcNo.Equals(ccNo) && sg.GroupNo == grpNo) != null)
                {
                    return false;
                }
            }

            return true;
        }

        // CCリストの取得
        public List<CcID_form> GetCcList()
        {
            List<CcID_form> rtn = new List<CcID_form>();
            foreach (var cc in DataModel.CCs)
            {
                rtn.Add(cc.ID);
            }

            return rtn;
        }


        /// <summary>
        /// 管理されているCCリストを取得する
        /// </summary>
        /// <returns>管理CCリスト</returns>
        public List<CcID_form> GetMngCcList()
        {
            List<CcID_form> rtn = new List<CcID_form>();
            foreach (var cc in DataModel.CCs)
            {
                // A controller must be both in the managed set and have UseMnet set to appear; the
                // result follows the model's controller order.
                if (IsMngCc(cc.ID) && cc.UseMnet)
                {
                    rtn.Add(cc.ID);
                }
            }

            return rtn;
        }

        public bool IsMngCc(CcID_form ccNo)
        {
            
            return MngCCList.Contains(ccNo);
        }

        // 管理CCの設定
        public void SetMngCc(List<CcID_form> mngCcList)
        {
            // Replaces the managed set entirely; duplicates in the input collapse in the sorted
            // set.
            MngCCList.Clear();
            foreach (CcID_form mngCc in mngCcList)
            {
                CcID ccId = mngCc;
                MngCCList.Add(ccId);
            }
        }

        public static int GetMaxFloorNum()
        {
            return FLOOR_NUM;
        }

        public static int GetMaxMngCcNum()
        {
            return 80;
        }
        #endregion

        /// <summary>
        /// 指定したKindのフロア設定を自CCにコピーする
        /// </summary>
        /// <param name="orgCcNo">コピー基となるCc番号</param>
        public bool CopyFloorSetting(CcID_form orgCcNo, DataKindList orgKind)
        {
            // Works on a temporary instance, so nothing in this object or the model changes until
            // the final save.
            WebFloorData copyData = new WebFloorData(DataModel);
            if (orgKind == DataKindList.LCDFloor)
            {
                copyData.LoadFromModelForLCD(orgCcNo);
            }
            else
            {
                copyData.LoadFromModel(orgCcNo, true);
            }


            // 機器のないフロアを除去する
            List<int> errFloor = new List<int>();
            // Only floors up to the source's floor count are checked. For example, if floor 2 of 3
            // has errors, the user is asked about level 2; OK removes its error groups, and Cancel
            // returns false with nothing saved.
            for (int i = 1; i <= copyData.FloorNum; i++)
            {
                FloorInfo copyInfo = copyData.GetWebFloorInfo(i);
                if (copyInfo.IsErrWebFloor(copyData))
                {
                    errFloor.Add(i);
                }
            }

            if (errFloor.Count > 0)
            {
                string msg = Resources_Msg.Msg_FloorSetting_Confirm_SetGroup + "\n" + Resources_Msg.Label_Level +
                             StringCreator.CreateErrNoList(errFloor);
                if (DisplayMessage.ShowQueMsg(msg) == System.Windows.Forms.DialogResult.Cancel)
                {
                    return false;
                }
                copyData.DelErrGroup(errFloor);
            }

            //画像ファイルの削除時に対象を限定するために画像変更フラグをONにしておいてあげる
            foreach (var info in copyData.WebFloorDataList)
            {
                // Marking every floor's image as changed limits the image deletion during saving
                // to these floors.
                info.Value.IsChangeImage = true;
            }

            // 保存
            copyData.SaveToModel(ccData.ID, out List<int> err);

            //保存に失敗した物がないかを確認する
            if (err.Count > 0)
            {
                string msg = Msg_Floorsetting_Err_SaveImg + "\n" + Label_Level + StringCreator.CreateErrNoList(err);
                DisplayMessage.ShowErrMsg(msg);
            }

            return true;
        }
    }
}
