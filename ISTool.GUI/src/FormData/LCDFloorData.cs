/*
 * Holds the editing copy of one CC's LCD floor layout for a settings form: ten FloorInfo entries
 * keyed 1 to 10, plus the floor count the user chose. LoadFromModel picks the CC and must run
 * before any member that reads ccData; it clears every floor and then fills the ones the model
 * lists. SaveToModel resets the model's LCD floor settings to the chosen count, deletes the stored
 * LCD floor image, and writes floors up to that count, returning the floor numbers that failed.
 * IsDataChanged compares against a fresh copy loaded from the same model, and the check and delete
 * helpers act floor by floor through FloorInfo.
 */
using CcModel;
using ISTool.GUI.Controller;
using ISTool.GUI.Utility;
using System;
using System.Collections.Generic;
using System.Linq;

namespace ISTool.GUI.FormData
{
    public class LCDFloorData
    {
        /// <summary>
        /// フロア配置(10)
        /// </summary>
        public const int FLOOR_NUM = 10;

        /// <summary>
        /// 設定対象のCCデータ
        /// </summary>
        private CcData DataModel;

        /// <summary>
        /// 設定対象(CC)データ
        /// </summary>
        private CC ccData;

        /// <summary>
        /// LCDコン配置の設定フォーム画面のデータリスト
        /// </summary>
        private Dictionary<int, FloorInfo> LCDFloorDataList;


        //------ プロパティ ------//

        public int FloorNum
        {
            // Number of floors in use. Floors numbered above it stay in memory but are neither
            // saved nor compared.
            get;
            set;
        }

        public bool ShowAE200Selector
        {
            get
            {
                // Reads ccData, so it is only valid after LoadFromModel. It is true only when the
                // CC is an AE200 model that also uses Mnet.
                return this.ccData.IsAE200 && this.ccData.UseMnet;
            }
        }

        public int SubCCNoMax
        {
            // Passed straight through from the loaded CC, so it also needs LoadFromModel first.
            get { return this.ccData.SubCCNoMax; }
        }


        //コンストラクタ
        public LCDFloorData(CcData data)
        {
            // Kept for later lookups: LoadFromModel finds the CC in it, and SaveToModel writes
            // back into it.
            this.DataModel = data; //外部のデータを渡す
            this.FloorNum = 0;

            //フロア配置情報リスト作成
            this.LCDFloorDataList = new Dictionary<int, FloorInfo>();
            // Floors 1 to FLOOR_NUM are created up front and never removed, so indexing by any
            // floor number in that range succeeds.
            for (int i = 1; i <= FLOOR_NUM; i++)
            {
                this.LCDFloorDataList.Add(i, new FloorInfo(data, i, FloorInfo.DataKindList.LCDFloor));
            }
        }

        /// <summary>
        /// データの削除
        /// </summary>
        private void ClearData()
        {
            this.FloorNum = 0;
            foreach (KeyValuePair<int, FloorInfo> data in this.LCDFloorDataList)
            {
                // ccData must already be set, because each floor is cleared against the current
                // CC's ID.
                data.Value.ClearData(this.ccData.ID);
            }
        }

        /// <summary>
        /// データモデルから読込
        /// </summary>
        public void LoadFromModel(CcID_form ccNo)
        {
            // The CC is chosen here. ClearData must follow this line because it needs this CC's
            // ID, and it resets all ten floors so that floors absent from the model end up empty.
            this.ccData = this.DataModel.FindCC(ccNo);
            this.ClearData();

            this.FloorNum = this.ccData.LCDFloor.FloorNum;
            foreach (FloorLevel level in this.ccData.LCDFloor.Settings)
            {
                // Each model level goes to the entry with the same floor number. A FloorNo outside
                // 1 to 10 would throw KeyNotFoundException from the dictionary indexer.
                this.LCDFloorDataList[level.FloorNo].LoadFromModel(level, FloorInfo.DataKindList.LCDFloor, true);
            }
        }

        /// <summary>
        /// データモデルへ保存
        /// </summary>
        /// <param name="errFloorNo">エラーのあったフロアNoリスト</param>
        public void SaveToModel(out List<int> errFloorNo)
        {
            //フロア数を再設定、かつ、対象フロアを削除する(CE+グル、CE+ブロック、フロアマップ(PNGファイル))
            this.ccData.LCDFloor.InitAllSettings(this.FloorNum);
            // Deletes the image keyed by this CC's number and sub number before the floors are
            // rewritten.
            FloorImageUtility.DeleteCurrentImage(FloorImageUtility.FloorImageType.LCD, this.ccData.ID.CcNo, this.ccData.ID.CcSubNo);

            errFloorNo = new List<int>();
            foreach (KeyValuePair<int, FloorInfo> data in this.LCDFloorDataList)
            {
                //「フロア数」より大きいフロアは保存しない
                if (data.Key > this.FloorNum)
                {
                    // Entries were added 1 to 10 in order, so the first key above FloorNum ends
                    // the loop. For example, with FloorNum 3, floors 1 to 3 are saved and floors 4
                    // to 10 are left out of the model.
                    break;
                }
                if (!data.Value.SaveToModel(this.DataModel, this.ccData))
                {
                    // A floor whose save fails is recorded and the loop goes on, so the caller
                    // gets every failed floor number in one list.
                    errFloorNo.Add(data.Key);
                }
            }
        }

        /// <summary>
        /// データ変更チェック
        /// </summary>
        public bool IsDataChanged()
        {
            // A second instance loaded from the same model and CC supplies the saved state to
            // compare against, leaving this instance untouched.
            LCDFloorData orgData = new LCDFloorData(this.DataModel);
            orgData.LoadFromModel(this.ccData.ID);

            return !this.Compare(orgData);
        }

        /// <summary>
        /// フロア数が必要最小値より減ったかどうか
        /// </summary>
        /// <returns>True - 減った, False - 減っていない</returns>
        public bool IsDecreaseFloorNum()
        {
            bool isDecrease = false;

            // Compares the edited count with the count currently stored in the model. It is true
            // only when the user lowered it, for example 5 stored and 3 entered.
            if(this.FloorNum < this.ccData.LCDFloor.FloorNum)
            {
                isDecrease = true;
            }

            return isDecrease;
        }

        /// <summary>
        /// 配置不可能なフロア配置があるかどうか
        /// </summary>
        /// <param name="floorNoList">配置不可能なフロアのリスト</param>
        /// <returns>True - あり， False - なし</returns>
        public bool IsFloorTypeOver(out List<int> floorNoList)
        {
            floorNoList = new List<int>();

            bool ret = false;
            // All ten floors are checked, including those above FloorNum.
            foreach (KeyValuePair<int, FloorInfo> floor in this.LCDFloorDataList)
            {
                if (floor.Value.IsFloorTypeOver())
                {
                    //配置不可能なフロアリストに追加
                    floorNoList.Add(floor.Key);

                    ret = true;
                }
            }

            return ret;
        }

        /// <summary>
        /// フロア配置のデータ比較
        /// </summary>
        /// <param name="orgData">比較対象のデータ</param>
        /// <returns>true - 一致, false - 不一致</returns>
        private bool Compare(LCDFloorData orgData)
        {
            // A different floor count on its own counts as a change.
            if (!this.FloorNum.Equals(orgData.FloorNum))
            {
                return false;
            }

            foreach (KeyValuePair<int, FloorInfo> floor in this.LCDFloorDataList)
            {
                //設定フロア数範囲内のフロアのみ確認
                if (floor.Key <= this.FloorNum)
                {
                    // Floors above FloorNum are skipped, so leftover edits on them are not
                    // reported as changes.
                    if (!floor.Value.Compare(orgData.LCDFloorDataList[floor.Key]))
                    {
                        return false;
                    }
                }
            }

            return true;
        }

        /// <summary>
        /// エラーフロアが存在するかチェック
        /// </summary>
        public bool IsErrFloor(out List<int> floorNoList)
        {
            bool ret = false;

            floorNoList = new List<int>();

            // Like IsFloorTypeOver, this scans all ten floors and collects each failing one
            // instead of stopping at the first.
            foreach (KeyValuePair<int, FloorInfo> data in this.LCDFloorDataList)
            {
                if (data.Value.IsErrFloor())
                {
                    floorNoList.Add(data.Key);
                    ret = true;
                }
            }

            return ret;
        }

        /// <summary>
        /// エラーのグループ配置を削除する
        /// </summary>
        /// <param name="floorNoList">エラーがあるフロアのリスト</param>
        public void DelErrGroup(List<int> floorNoList)
        {
            // Floor numbers outside 1 to 10 are skipped instead of throwing.
            foreach (int floorNo in floorNoList.Where(floorNo => this.LCDFloorDataList.ContainsKey(floorNo)))
            {
                this.LCDFloorDataList[floorNo].DelErrGroup();
            }
        }

        /// <summary>
        /// 配置範囲外グループの削除
        /// </summary>
        public void DelAreaOverGroup(List<int> floorNoList)
        {
            foreach (int floorNo in floorNoList.Where(floorNo => this.LCDFloorDataList.ContainsKey(floorNo)))
            {
                this.LCDFloorDataList[floorNo].DelAreaOverGroup();
            }
        }

        /// <summary>
        /// LCDコンフロア配置情報取得
        /// </summary>
        /// <param name="floorNo">設定対象フロアNo.</param>
        /// <returns>指定したフロアに設定されているLCDコンフロア配置情報</returns>
        public FloorInfo GetLCDFloorInfo(int floorNo)
        {
            if (this.LCDFloorDataList.ContainsKey(floorNo))
            {
                return this.LCDFloorDataList[floorNo];
            }
            else
            {
                // Callers get null for a floor number outside 1 to 10.
                return null;
            }
        }

        /// <summary>
        /// グループ名取得
        /// </summary>
        /// <param name="ccNo">対象CC番号</param>
        /// <param name="grpNo">対象グループ番号</param>
        /// <returns>対象グループのグループ名（未設定の場合は空文字）</returns>
        public string GetGroupName(CcID_form ccNo, int grpNo)
        {
            string grpName = "";

            CC cc = this.DataModel.FindCC(ccNo);
            if (cc != null)
            {
                Group group = cc.Group.Get(grpNo);
                if (group != null)
                {
                    grpName = group.GroupName;
                }
            }

            // Empty or whitespace-only names, and missing CCs or groups, all fall back to the
            // default name built from the group number.
            if (grpName.Trim().Equals(""))
            {
                //デフォルトのグループ名作成
                grpName = StringCreator.CreateDefaultGroupName(grpNo);
            }

            return grpName;
        }

        /// <summary>
        /// レベル名取得
        /// </summary>
        public string GetLevelName(int floorNo)
        {
            // Unlike GetLCDFloorInfo, an unknown floor number throws KeyNotFoundException here.
            return this.LCDFloorDataList[floorNo].LevelName;
        }

        /// <summary>
        /// アドレスが使えるかチェック
        /// ※「すべての」コンボボックスに表示するすべてのアドレスから検査するので、
        /// 　使用しているCC数が増えると、アドレスが使えない場合がある。
        /// </summary>
        /// <param name="aeSubNo">チェックするアドレス</param>
        /// <returns>true - OK, false - データ範囲外</returns>
        public bool IsEnableAeSubNo(int aeSubNo)
        {
            // The address is valid only if some Mnet-using CC in the system has this sub number.
            if (!this.GetAllAeSubNoList().Contains(aeSubNo))
            {
                return false;
            }

            return true;
        }

        /// <summary>
        /// グループ配置可能かどうか
        /// </summary>
        /// <param name="ccNo">CC番号</param>
        /// <param name="grpNo">グループ番号</param>
        /// <returns>True - 可能， False - 不可</returns>
        public bool IsEnableGroup(CcID_form ccNo, int grpNo)
        {
            //配置済みのグループかどうか
            CC cc = this.DataModel.FindCC(ccNo);
            if (cc == null)
            {
                return false;
            }
            Group group = cc.Group.Get(grpNo);
            if (group == null)
            {
                return false;
            }

            //配置可能なグループかどうか
            if (!FloorSetting.IsArrangeableGroup(group))
            {
                return false;
            }

            foreach (KeyValuePair<int, FloorInfo> setFloor in this.LCDFloorDataList)
            {
                // A group already placed on any floor, including floors above FloorNum, is
                // refused, so the same CC and group pair is not offered twice.
                if (setFloor.Value.GroupDataList.FirstOrDefault(sg => sg.CcNo.Equals(ccNo) && sg.GroupNo == grpNo) != null)
                {
                    //既に配置済みの場合は不可
                    return false;
                }
            }

            return true;
        }

        /// <summary>
        /// フロア数最大値取得
        /// </summary>
        public static int GetMaxFloorNum()
        {
            return LCDFloorData.FLOOR_NUM;
        }

        /// <summary>
        /// 現在設定されているフロアタイプを取得する
        /// </summary>
        /// <returns>フロアタイプ</returns>
        public FloorInfo.FloorTypeList GetFloorType()
        {
            //現在のフロアタイプを取得する
            FloorInfo.FloorTypeList beforeFloorType = FloorInfo.FloorTypeList.Layout1x1;
            foreach (KeyValuePair<int, FloorInfo> floor in this.LCDFloorDataList)
            {
                // SetFloorType writes one type to every entry, so the first enumerated floor
                // stands for all of them. The Layout1x1 default would apply only if no floor
                // existed.
                beforeFloorType = floor.Value.FloorType;
                break;
            }

            return beforeFloorType;
        }

        /// <summary>
        /// フロアタイプを設定する
        /// </summary>
        /// <param name="type">フロアタイプ</param>
        public void SetFloorType(FloorInfo.FloorTypeList type)
        {
            foreach (KeyValuePair<int, FloorInfo> floor in this.LCDFloorDataList)
            {
                floor.Value.FloorType = type;
            }
        }

        public List<int> GetAllAeSubNoList()
        {
            List<int> subNoList = new List<int>();

            // Collects sub numbers from every CC in the system that uses Mnet, not only from the
            // loaded CC. It needs LoadFromModel first.
            foreach (CC cc in this.ccData.SystemCCs.Where(cc => cc.UseMnet))
            {
                subNoList.Add(cc.CcSubNo);
            }

            return subNoList;
        }
    }
}
