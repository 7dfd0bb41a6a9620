namespace XmlParser.XML_FunctionControl
{
    public enum IndexValues
    {
        /// <summary>
        /// Function indices start at zero and go up one by one in listed order, so adding an entry
        /// anywhere but the end changes every later index.
        /// </summary>
        Web = 0,                    // Web
        Schedule,                   // スケジュール
        Account,                    // アカウント管理
        BeforeErrorData,            // 故障内容の事前連絡
        SendErrorMail,              // エラーメールの送信
        SaveEnergyControl,          // 省エネ制御
        Maintenance_Simple,         // 機器簡易メンテ
        IndividualBrowser,          // 個別画面
        BACnet,                     // BACnet通信(旧・設定あり)
        Maintenance_Full,           // 機器詳細メンテ
        SaveEnergyControl_Peakcut,  // 省エネ制御デマンド(22-0014)
        GeneralContactPLC,          // 一般接点PLC(22-0044)
        LicensePack_GB50A,          // コンテンツLC-GB50A(21-0897)
        OutdoorMeasurement,         // 室外機計測(21-0636)
        LicensePack_AG150A,         // コンテンツLC-AG150A(22-0151)
        LicensePack_Energy,         // LCオプション機能拡張パック(22-0151)
        LicensePack_GB24A,          // コンテンツLC-GB24A(22-0171)(2022/01/27次期)
        InterLockControl,           // 室外機インターロック制御詳細設定
        TG2000,                     // TG-2000接続対応
        LicensePack_GB50ADA,        // コンテンツLC-GB50ADA(22-0025)
        HeatPumpWaterHeater,        // ヒートポンプ給湯機能
        EControl,                   // エリア制御詳細設定
        ETShiftControl,             // 電力シフト制御
        ETShiftSaveEnergy,          // 電力シフト使用時の省エネ制御
        SuperUser,                  // 特権管理者設定
        OutdoorDriveMonitor,        // 室外機電源運転切替監視
        EnergyMonitor,              // エネルギー使用量監視
        MaintenanceMonitor,         // メンテナンス情報監視
        LicensePack_EB50GU,         // コンテンツLC-EB50GU
        /// <summary>
        /// Kept next to the earlier BACnet entry as a separate index.
        /// </summary>
        BACnet_AE,                  // BACnetAE(旧・AE設定あり)
        ColdMeltouch,               // 冷房状態検出手配用(0217変更No,16)
        HighSensibleHeatControl,    // 顕熱高冷温風制御(0217変更No,21)
        NewWebBrowser,              // 新Webブラウザー対応(0270変更No,98)
        TenantAdministrator,        // テナント管理者対応
        DTRConnect,                 // DTR連系対応
        FXConnect,                  // FX220対応
        LicensePack_RMI,            // コンテンツLC-RM02イニシャル付
        /// <summary>
        /// Last entry; new functions go after it to keep existing numbers.
        /// </summary>
        BrainCooler,                // AIウォーターポンプ対応(0438-4)
    }

    public enum ReplyValues
    {
        /// <summary>
        /// Accept_Later means the change takes effect after a restart.
        /// </summary>
        Accept = 0,                 // 正常
        Accept_Later,               // 再起動後に反映
        Reject,                     // 拒否
    }

    public enum StatusValues
    {
        /// <summary>
        /// Both TRIAL and RESERVED count as enabled during a trial; they differ only in the trial
        /// flag.
        /// </summary>
        ENABLE = 0,                 // 有効
        DISABLE,                    // 無効
        TRIAL,                      // トライアル中の有効(トライアル中フラグ ON)
        RESERVED,                   // トライアル中の有効(トライアル中フラグ OFF 予約中)
    }

    public enum ReasonValues
    {
        /// <summary>
        /// No_Err is zero, so a default value means no reason.
        /// </summary>
        No_Err = 0,                 // なし
        Function_ID,                // 機能ID不一致
        KeyCode_Err,                // 機能キー形式不正
        Product_ID,                 // 製品ID不一致
        Expire,                     // 有効期限切れ
        /// <summary>
        /// Rejected because the entry is registered twice.
        /// </summary>
        OverLap,                    // 重複登録
    }
}
