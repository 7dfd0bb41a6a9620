/*
 * Holds one CC's billing base settings for a form, using screen-side enums that mirror the model's
 * ApportionSetting enums one to one. LoadFromModel finds the CC in the shared CcData and turns
 * each model value into its form enum through the static dictionaries below. SaveToModel sends the
 * values back through the same dictionaries and also sets AocMode from OcMode. IsDataChanged loads
 * a second instance from the model and compares the two field by field. LoadFromModel must run
 * first, because SaveToModel and IsDataChanged both use the ccData it sets.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace ISTool.GUI.FormData
{
    /// <summary>
    /// 課金基本設定情報
    /// </summary>
    public class AccountBaseData
    {
        /// <summary>
        /// 接続使用状況リスト
        /// </summary>
        public enum MeterConnectionList { Use, NotUse };
        /// <summary>
        /// A_CTRL電力（課金対象）区分リスト
        /// </summary>
        public enum ACtrlPowerTypeList { Same, Separate }
        /// <summary>
        /// OC時表示リスト
        /// </summary>
        public enum OcModeList { SaveValue, ThermoOn, FanOn }
        /// <summary>
        /// OCスタンバイ時リスト
        /// </summary>
        public enum OcStandbyModeList { On, Off }
        /// <summary>
        /// IC時表示リスト
        /// </summary>
        public enum IcModeList { FanOn, Off }
        /// <summary>
        /// ICスタンバイ時リスト
        /// </summary>
        public enum IcStandbyModeList { On, Off }
        /// <summary>
        /// メータ警報リスト
        /// </summary>
        public enum MeterWarningModeList { On, Off }
        /// <summary>
        /// メーター警報　不正日数リスト
        /// </summary>
        private static readonly IEnumerable<int> m_meterWaningCountDays = new List<int>() { 3, 4, 5, 6, 7 };
        /// <summary>
        /// メーター警報　不正日数リストの列挙体
        /// </summary>
        public static IEnumerable<int> MeterWaningCountDays
        {
            // Returns the same static list of day counts, 3 through 7, on every call; neither
            // LoadFromModel nor SaveToModel checks MeterWarningCount against these values.
            get
            {
                return m_meterWaningCountDays;
            }
        }


        #region 制御モデル<-> 画面アイテム 相互変換テーブル
        /// <summary>
        /// 変換テーブル
        /// </summary>
        static Dictionary<MeterConnectionList, CcModel.ApportionSetting.MeterConnectionList> m_tbl_MeterConnection = new Dictionary<MeterConnectionList, CcModel.ApportionSetting.MeterConnectionList>()
        {
            { MeterConnectionList.Use    , CcModel.ApportionSetting.MeterConnectionList.Use },
            { MeterConnectionList.NotUse , CcModel.ApportionSetting.MeterConnectionList.NotUse }
        };
        /// <summary>
        /// 変換テーブル
        /// </summary>
        static Dictionary<ACtrlPowerTypeList, CcModel.ApportionSetting.ACtrlPowerTypeList> m_tbl_ACtrlPowerType = new Dictionary<ACtrlPowerTypeList, CcModel.ApportionSetting.ACtrlPowerTypeList>()
        {
            { ACtrlPowerTypeList.Same     , CcModel.ApportionSetting.ACtrlPowerTypeList.Same },
            { ACtrlPowerTypeList.Separate , CcModel.ApportionSetting.ACtrlPowerTypeList.Separate }
        };
        /// <summary>
        /// 変換テーブル
        /// </summary>
        static Dictionary<OcModeList, CcModel.ApportionSetting.OcModeList> m_tbl_OcMode = new Dictionary<OcModeList, CcModel.ApportionSetting.OcModeList>()
        {
            { OcModeList.SaveValue , CcModel.ApportionSetting.OcModeList.SaveValue },
            { OcModeList.ThermoOn  , CcModel.ApportionSetting.OcModeList.ThermoOn },
            { OcModeList.FanOn     , CcModel.ApportionSetting.OcModeList.FanOn }
        };
        /// <summary>
        /// 変換テーブル
        /// </summary>
        static Dictionary<OcStandbyModeList, CcModel.ApportionSetting.OcStandbyModeList> m_tbl_OcStandbyMode = new Dictionary<OcStandbyModeList, CcModel.ApportionSetting.OcStandbyModeList>()
        {
            { OcStandbyModeList.On  , CcModel.ApportionSetting.OcStandbyModeList.On },
            { OcStandbyModeList.Off , CcModel.ApportionSetting.OcStandbyModeList.Off}
        };
        /// <summary>
        /// 変換テーブル
        /// </summary>
        static Dictionary<IcModeList, CcModel.ApportionSetting.IcModeList> m_tbl_IcMode = new Dictionary<IcModeList, CcModel.ApportionSetting.IcModeList>()
        {
            { IcModeList.FanOn , CcModel.ApportionSetting.IcModeList.FanOn },
            { IcModeList.Off   , CcModel.ApportionSetting.IcModeList.Off }
        };
        /// <summary>
        /// 変換テーブル
        /// </summary>
        static Dictionary<IcStandbyModeList, CcModel.ApportionSetting.IcStandbyModeList> m_tbl_IcStandbyMode = new Dictionary<IcStandbyModeList, CcModel.ApportionSetting.IcStandbyModeList>()
        {
            { IcStandbyModeList.On  , CcModel.ApportionSetting.IcStandbyModeList.On },
            { IcStandbyModeList.Off , CcModel.ApportionSetting.IcStandbyModeList.Off}
        };
        /// <summary>
        /// 変換テーブル
        /// </summary>
        static Dictionary<MeterWarningModeList, CcModel.ApportionSetting.MeterWarningModeList> m_tbl_MeterWarningMode = new Dictionary<MeterWarningModeList, CcModel.ApportionSetting.MeterWarningModeList>()
        {
            { MeterWarningModeList.On  , CcModel.ApportionSetting.MeterWarningModeList.On },
            { MeterWarningModeList.Off , CcModel.ApportionSetting.MeterWarningModeList.Off}
        };
        #endregion

        /// <summary>
        /// データモデル(ご注意：同じものを複数の画面で使わないように注意してください。)
        /// </summary>
        private CcModel.CcData DataModel;
        /// <summary>
        /// 表示ステータス
        /// </summary>
        private CcModel.CC ccData;

        /// <summary>
        /// 接続使用状況
        /// </summary>
        public MeterConnectionList MeterConnection { get; set; }
        /// <summary>
        /// A_CTRL電力（課金対象）区分
        /// </summary>
        public ACtrlPowerTypeList ACtrlPowerType { get; set; }
        /// <summary>
        /// OC時表示
        /// </summary>
        public OcModeList OcMode { get; set; }
        /// <summary>
        /// OCスタンバイ時
        /// </summary>
        public OcStandbyModeList OcStandbyMode { get; set; }
        /// <summary>
        /// IC時表示 
        /// </summary>
        public IcModeList IcMode { get; set; }
        /// <summary>
        /// ICスタンバイ時 
        /// </summary>
        public IcStandbyModeList IcStandbyMode { get; set; }
        /// <summary>
        /// メーター警報
        /// </summary>
        public MeterWarningModeList MeterWarningMode { get; set; }
        /// <summary>
        /// メーター警報 - 不正日数
        /// </summary>
        public int MeterWarningCount { get; set; }

        /// <summary>
        /// コンストラクタ
        /// データモデルはこの画面会社でのみ使う専用のインスタンスをつかうこと
        /// </summary>
        /// <param name="data"></param>
        public AccountBaseData(CcModel.CcData data)
        {
            // Keeps a reference to the caller's CcData: LoadFromModel and IsDataChanged read from
            // it, and SaveToModel writes into the CC object found in it.
            DataModel = data;
        }


        /// <summary>
        /// モデルからロードする
        /// </summary>
        /// <param name="ccNo"></param>
        public void LoadFromModel(CcModel.CcID ccNo)
        {
            // The CC found here is kept, so that SaveToModel writes back to this same object and
            // IsDataChanged can reload the data by its ID.
            ccData = DataModel.FindCC(ccNo);

            // Each toForm_ call searches its table for the model value; LINQ First throws
            // InvalidOperationException if the value has no entry in the table.
            this.MeterConnection = toForm_MeterConnection(ccData.Charge.ApportionSetting.MeterConnection);
            this.ACtrlPowerType  = toForm_ACtrlPowerType(ccData.Charge.ApportionSetting.ACtrlPowerType);
            this.OcMode          = toForm_OcMode(ccData.Charge.ApportionSetting.OcMode); 
            this.OcStandbyMode   = toForm_OcStandbyMode(ccData.Charge.ApportionSetting.OcStandbyMode);
            this.IcMode          = toForm_IcMode(ccData.Charge.ApportionSetting.IcMode);
            this.IcStandbyMode   = toForm_IcStandbyMode(ccData.Charge.ApportionSetting.IcStandbyMode);
            this.MeterWarningMode= toForm_MeterWarningMode(ccData.Charge.ApportionSetting.MeterWarningMode);
            // The count is copied as is, with no range check against MeterWaningCountDays.
            this.MeterWarningCount=ccData.Charge.ApportionSetting.MeterWarningCount;
        }

        /// <summary>
        /// モデルへ書き出し
        /// </summary>
        public void SaveToModel()
        {
            // Each toModel_ call uses the dictionary indexer, which throws KeyNotFoundException
            // for an enum value that has no entry, such as an integer cast to the enum.
            ccData.Charge.ApportionSetting.MeterConnection  = toModel_MeterConnection(this.MeterConnection);
            ccData.Charge.ApportionSetting.ACtrlPowerType   = toModel_ACtrlPowerType(this.ACtrlPowerType);
            ccData.Charge.ApportionSetting.OcMode           = toModel_OcMode(this.OcMode);  
            ccData.Charge.ApportionSetting.OcStandbyMode    = toModel_OcStandbyMode(this.OcStandbyMode);
            ccData.Charge.ApportionSetting.IcMode           = toModel_IcMode(this.IcMode);
            ccData.Charge.ApportionSetting.IcStandbyMode    = toModel_IcStandbyMode(this.IcStandbyMode);
            ccData.Charge.ApportionSetting.MeterWarningMode = toModel_MeterWarningMode(this.MeterWarningMode);
            // The count is written back unchanged, in the same way that LoadFromModel read it.
            ccData.Charge.ApportionSetting.MeterWarningCount   = this.MeterWarningCount;

            // AocMode has no form field of its own; it follows the OcMode just written. For
            // example, OcMode ThermoOn gives AocMode ThermoOn.
            if (ccData.Charge.ApportionSetting.OcMode == CcModel.ApportionSetting.OcModeList.SaveValue) {
                ccData.Charge.ApportionSetting.AocMode = CcModel.ApportionSetting.AocModeList.SaveValue;
            } else if (ccData.Charge.ApportionSetting.OcMode == CcModel.ApportionSetting.OcModeList.ThermoOn) {
                ccData.Charge.ApportionSetting.AocMode = CcModel.ApportionSetting.AocModeList.ThermoOn;
            } else {
                // This branch takes FanOn and any OcMode value that is neither SaveValue nor
                // ThermoOn.
                ccData.Charge.ApportionSetting.AocMode = CcModel.ApportionSetting.AocModeList.FanOn;
            }
        }

        /// <summary>
        /// フォームに表示したオリジナルデータからの変化があるかどうか
        /// </summary>
        /// <returns>True: 異なる False 変化なし</returns>
        public bool IsDataChanged()
        {
            // The fresh instance reflects what the model holds right now. After SaveToModel has
            // run, the model holds the form values, so this method returns false until a property
            // changes again.
            AccountBaseData org = new AccountBaseData(this.DataModel);
            org.LoadFromModel(this.ccData.ID);

            // The method returns true at the first field that differs, so the order of these
            // checks does not change the result.
            if (!this.MeterConnection.Equals(org.MeterConnection)) {
                return true;
            }
            if (!this.ACtrlPowerType.Equals(org.ACtrlPowerType)) {
                return true;
            }
            if (!this.OcMode.Equals(org.OcMode)) {
                return true;
            }
            if (!this.OcStandbyMode.Equals(org.OcStandbyMode)) {
                return true;
            }
            if (!this.IcMode.Equals(org.IcMode)) {
                return true;
            }
            if (!this.IcStandbyMode.Equals(org.IcStandbyMode)) {
                return true;
            }
            if (!this.MeterWarningMode.Equals(org.MeterWarningMode)) {
                return true;
            }
            // MeterWarningCount is a plain int compare, so a change from 3 to 4 counts as a
            // change.
            if (!this.MeterWarningCount.Equals(org.MeterWarningCount)) {
                return true;
            }
            // All eight fields match the model.
            return false;
        }

        private MeterConnectionList toForm_MeterConnection(CcModel.ApportionSetting.MeterConnectionList value)
        {
            // This is a reverse lookup that scans the table entries for a matching value. It
            // relies on each model value appearing only once in the table, and First throws if no
            // entry matches.
            return m_tbl_MeterConnection.Where(v => v.Value == value).First().Key;
        }
        private ACtrlPowerTypeList toForm_ACtrlPowerType(CcModel.ApportionSetting.ACtrlPowerTypeList value)
        {
            return m_tbl_ACtrlPowerType.Where(v => v.Value == value).First().Key;
        }
        private OcModeList toForm_OcMode(CcModel.ApportionSetting.OcModeList value)
        {
            return m_tbl_OcMode.Where(v => v.Value == value).First().Key;
        }
        private OcStandbyModeList toForm_OcStandbyMode(CcModel.ApportionSetting.OcStandbyModeList value)
        {
            return m_tbl_OcStandbyMode.Where(v => v.Value == value).First().Key;
        }
        private IcModeList toForm_IcMode(CcModel.ApportionSetting.IcModeList value)
        {
            return m_tbl_IcMode.Where(v => v.Value == value).First().Key;
        }
        private IcStandbyModeList toForm_IcStandbyMode(CcModel.ApportionSetting.IcStandbyModeList value)
        {
            return m_tbl_IcStandbyMode.Where(v => v.Value == value).First().Key;
        }
        private MeterWarningModeList toForm_MeterWarningMode(CcModel.ApportionSetting.MeterWarningModeList value)
        {
            return m_tbl_MeterWarningMode.Where(v => v.Value == value).First().Key;
        }
        private CcModel.ApportionSetting.MeterConnectionList toModel_MeterConnection(MeterConnectionList value)
        {
            // This is a forward lookup by form enum key; the table maps Use to the model's Use and
            // NotUse to the model's NotUse.
            return m_tbl_MeterConnection[value];
        }
        private CcModel.ApportionSetting.ACtrlPowerTypeList toModel_ACtrlPowerType(ACtrlPowerTypeList value)
        {
            return m_tbl_ACtrlPowerType[value];
        }
        private CcModel.ApportionSetting.OcModeList toModel_OcMode(OcModeList value)
        {
            return m_tbl_OcMode[value];
        }
        private CcModel.ApportionSetting.OcStandbyModeList toModel_OcStandbyMode(OcStandbyModeList value)
        {
            return m_tbl_OcStandbyMode[value];
        }
        private CcModel.ApportionSetting.IcModeList toModel_IcMode(IcModeList value)
        {
            return m_tbl_IcMode[value];
        }
        private CcModel.ApportionSetting.IcStandbyModeList toModel_IcStandbyMode(IcStandbyModeList value)
        {
            return m_tbl_IcStandbyMode[value];
        }
        private CcModel.ApportionSetting.MeterWarningModeList toModel_MeterWarningMode(MeterWarningModeList value)
        {
            return m_tbl_MeterWarningMode[value];
        }
    }
}
