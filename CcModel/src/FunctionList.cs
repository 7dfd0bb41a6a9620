/*
 * Holds the license state of each function, keyed by LicenseIndexList, with each entry a
 * FunctionListInfo that carries status, limit, unlimited flag, license number and registration
 * result. AddLicenseData creates or updates entries. GetLisenceInfo and SetLicenseNo act only on
 * keys already added, and InitRegistResult resets every registration result. The class and its
 * info type are marked Serializable.
 */
using System;
using System.Collections.Generic;

namespace CcModel
{
    /// <summary>
    /// 機能リスト
    /// </summary>
    [Serializable]
    public class FunctionList
    {
        /// <summary>
        /// ライセンス識別リスト
        /// 連番のため、この順番を変更しない（追加は可）
        /// LicInfoKey, SetLicNumの順を変更しない！
        /// </summary>
        public enum LicenseIndexList
        {
            /// <summary>
            /// Members take implicit values from Account as 0 up to BrainCooler as 20, so inserting
            /// or reordering a member shifts every later number.
            /// </summary>
            Account,            //個別アカウント
            SaveEnergyControl,  //省エネポテンシャル制御（標準）
            Maintenance_Simple,  //保守サービス（簡易）
            IndividualBrowser,  //Androidアプリ個別化支援
            BACnet,             //BACnet/IP通信対応
            Maintenance_Full,   //保守サービス（フル）
            SaveEnergyControl_Peakcut,  //省エネポテンシャル制御（ピークカット対応）
            GeneralContactPLC,  //PLC接点入力用プログラム
            LicensePack_Energy, //ライセンスパック（エネルギー削減）
            InterLockControl,   //個別アカウント/インタロック制御機能
            EControl,           //Eco Control（セントラルコントローラ用エコモード移行プログラム）
            SuperUser,          //スーパーユーザアカウント
            OutdoorDriveMonitor, //室外機単位駆動監視
            ColdMeltouch,       //マルチ対応コールドメルトプログラム
            HighSensibleHeatControl,    // 高顕熱制御 : 選択用
            NewWebBrowser,              // 汎用ブラウザUI
            DTRConnect,                 // DTRconnect（ファイル送受信）
            HeatPumpWaterHeater,        // ヒートポンプ式給湯機接続
            MaintenanceMonitor,         // 保守監視支援        ※MT265対応
            LicensePack_RMI,            //ライセンスパック（RMI）
            BrainCooler,                //Brain Cooler
        }
        /// <summary>
        /// ライセンス状態設定リスト
        /// </summary>
        public enum LicenseStatusList
        {
            Enable,             //Enable
            Disable,            //Disable
            Trial,              //試用
            Reserved,           //予約
        }

        //ライセンス登録結果
        public enum RegistResultList
        {
            Default,             //初期値
            RegistErr,           //登録エラー
            RegistSuccess,       //登録完了
            MonitorSuccess,      //監視時点で登録済
        }
        /// <summary>
        /// FunctionListInfo
        /// </summary>
        [Serializable]
        public class FunctionListInfo
        {
            public LicenseStatusList Status { get; set; }
            public int Limit { get; set; }
            public bool IsUnLimited { get; set; }
            public string LicenseNo { get; set; }
            public RegistResultList RegistResult { get; set; }

            /// <summary>
            /// A new entry starts with an empty license number and the Default registration result;
            /// the timeLimit parameter is stored in Limit.
            /// </summary>
            public FunctionListInfo (LicenseStatusList status, int timeLimit, bool isUnlimited) 
            {
                Status = status;
                Limit = timeLimit;
                IsUnLimited = isUnlimited;
                LicenseNo = "";
                RegistResult = RegistResultList.Default;
            }
        }

        /// <summary>
        /// LicenseInfoList
        /// </summary>
        private Dictionary<LicenseIndexList, FunctionListInfo> LicenseInfoList;

        /// <summary>
        /// Indexes
        /// </summary>
        public IEnumerable<LicenseIndexList> Indexes
        { 
            get
            {
                // Returns the dictionary's live key view; ClearLicenseData installs a new
                // dictionary, so a view taken before that call keeps the old keys.
                return LicenseInfoList.Keys; 
            }
        }

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public FunctionList()
        {
            // The dictionary is created here, and every other member assumes it is not null.
            ClearLicenseData();
        }

        /// <summary>
        /// 機能リスト初期化
        /// </summary>
        public void ClearLicenseData()
        {
            // Replaces the dictionary rather than clearing it, which drops all entries including
            // their license numbers.
            LicenseInfoList = new Dictionary<LicenseIndexList, FunctionListInfo>();            
        }

        /// <summary>
        /// 機能リスト情報を追加
        /// </summary>
        /// <param name="index">機能リストインデックス</param>
        /// <param name="status">状態</param>
        /// <param name="timeLimit">タイマー</param>
        /// <param name="isUnlimited">無期限</param>
        public void AddLicenseData(LicenseIndexList index, LicenseStatusList status, int timeLimit, bool isUnlimited)
        {
            // An existing entry is updated in place, so its LicenseNo and RegistResult survive;
            // only a new key gets a fresh entry.
            if (LicenseInfoList.ContainsKey(index))
            {
                LicenseInfoList[index].Status = status;
                LicenseInfoList[index].Limit = timeLimit;
                LicenseInfoList[index].IsUnLimited = isUnlimited;
            }
            else
            {
                LicenseInfoList.Add(index, new FunctionListInfo(status, timeLimit, isUnlimited));
            }            
        }

        /// <summary>
        /// 機能リストの機能リスト情報を取得
        /// </summary>
        /// <param name="idx">インデックス</param>
        /// <returns>機能リスト情報</returns>
        public FunctionListInfo GetLisenceInfo(LicenseIndexList idx)
        {
            // Returns the stored instance, so changes the caller makes to it change the list; a
            // key that was never added gives null.
            if (LicenseInfoList.ContainsKey(idx))
            {
                return LicenseInfoList[idx];
            }
            else
            {
                return null;
            }
        }

        /// <summary>
        /// 機能リスト情報のライセンス番号を設定
        /// </summary>
        /// <param name="idx">インデックス</param>
        /// <param name="value">ライセンス番号</param>
        public void SetLicenseNo(LicenseIndexList idx, string value)
        {
            // Unknown keys are ignored silently, so AddLicenseData must run first.
            if (LicenseInfoList.ContainsKey(idx))
            {
                LicenseInfoList[idx].LicenseNo = value;
            }
        }

        /// <summary>
        /// ライセンス登録結果を初期化
        /// </summary>
        public void InitRegistResult()
        {
            // Only RegistResult is reset; status, limit and license number stay as they are.
            foreach (var item in LicenseInfoList)
            {
                item.Value.RegistResult = RegistResultList.Default;
            }
        }
    }
}
