/*
 * Holds the Sensible control settings of one CC, one entry per OC, and copies them out of and back
 * into the CcModel data while checking their unit addresses. LoadFromModel selects the CC. It then
 * builds a SensibleCtrlInfo for every ref-system setting whose parent unit is an OC, seeds it with
 * that ref system's arrangeable IC addresses, and overlays any stored model entry. SaveToModel
 * writes the address-setting mode before letting each info add its own model entry, because each
 * info reads that mode to decide whether to copy its address lists. Validation is order-dependent:
 * IsErrAdrs records bad addresses and their count in instance fields, and DelErrorAdrs and
 * IsOverCntOutAdrs read those fields afterwards. IsDataChanged reloads a fresh copy from the model
 * and compares it with the edited one.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using ISTool.GUI.Resources.StringResource;

namespace ISTool.GUI.FormData
{
    /// <summary>
    /// Sibleコントロールクラス
    /// </summary>
    public class SensibleCtrlData
    {
        /// <summary>
        /// モデルのポインタ
        /// </summary>
        private CcModel.CcData DataModel;

        /// <summary>
        /// CCのポインタ
        /// </summary>
        private CcModel.CC ccData;

        /// <summary>
        /// Sibleコントロールデータ格納用リスト
        /// </summary>
        private List<SensibleCtrlInfo> SensibleCtrlDataList = new List<SensibleCtrlInfo>();

        /// <summary>
        /// 設定対象がアドレス指定であるかどうか
        /// </summary>
        public bool IsAdrsSetting { get; set; }

        /// <summary>
        /// 画面設定最大数
        /// </summary>
        public const int MAX_NUM = 50;

        /// <summary>
        /// リスト表示最大数
        /// </summary>
        public const int MAX_CNT_DISPLAY = 10;

        /// <summary>
        /// 室内機アドレス 下限値
        /// </summary>
        public static int MIN_INDOOR_ADR
        {
            get
            {
                return 1;
            }
        }

        /// <summary>
        /// 室内機アドレス 上限値
        /// </summary>
        public static int MAX_INDOOR_ADR
        {
            get
            {
                return 50;
            }
        }

        /// <summary>
        /// リモコンアドレス 下限値
        /// </summary>
        public static int MIN_RC_ADR
        {
            get
            {
                // Lower end of the band 101..200 that isErrHumidAdrs exempts from the
                // humidity-arrangeable test.
                return 101;
            }
        }

        /// <summary>
        /// リモコンアドレス 上限値
        /// </summary>
        public static int MAX_RC_ADR
        {
            get
            {
                return 200;
            }
        }

        /// <summary>
        /// 空調温度差 下限値
        /// </summary>
        public const decimal TEMP_DIFF_MIN = 1m;

        /// <summary>
        /// 空調温度差 上限値
        /// </summary>
        public const decimal TEMP_DIFF_MAX = 3m;

        /// <summary>
        /// 空調温度差 変動値
        /// </summary>
        public const decimal TEMP_DIFF_FLUCT = 0.5m;

        /// <summary>
        /// 外調機 接続最大数
        /// </summary>
        public const int MAX_CNT_OUTUNIT = 12;

        /// <summary>
        /// 湿度差 下限値
        /// </summary>
        public const int HUMID_DIFF_MIN = 5;

        /// <summary>
        /// 湿度差 上限値
        /// </summary>
        public const int HUMID_DIFF_MAX = 15;

        /// <summary>
        /// 湿度リモコン設定湿度 下限値
        /// </summary>
        public const int HUMID_RC_MIN = 50;

        /// <summary>
        /// 湿度リモコン設定湿度 上限値
        /// </summary>
        public const int HUMID_RC_MAX = 65;

        #region コンストラクタ
        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="data">モデルのポインタ</param>
        public SensibleCtrlData(CcModel.CcData data)
        {
            // Only the model is kept here. ccData stays null until LoadFromModel picks a CC, so
            // SaveToModel, IsDataChanged and the address checks all need LoadFromModel to have run
            // first.
            DataModel = data;
        }
        #endregion

        /// <summary>
        /// 画面データアクセス用プロパティ
        /// </summary>
        public IEnumerable<SensibleCtrlInfo> OCUnitDatas
        {
            get
            {
                // AsEnumerable hands out the list itself typed as IEnumerable, so callers see
                // later edits to it. After ClearData swaps in a new list, an enumerable taken
                // earlier still refers to the old one.
                return SensibleCtrlDataList.AsEnumerable();
            }
        }

        /// <summary>
        /// すべてのSensibleコントロールデータをクリアする
        /// </summary>
        public void ClearData()
        {
            // Resets to the UnitSetting mode (false) and drops all per-OC entries. LoadFromModel
            // calls this first, so a reload never appends to earlier data.
            IsAdrsSetting = false;
            SensibleCtrlDataList = new List<SensibleCtrlInfo>();
        }

        /// <summary>
        /// モデルからデータを取得する
        /// </summary>
        /// <param name="ccNo">CCNo</param>
        public void LoadFromModel(CcModel.CcID ccNo)
        {
            ClearData();

            // ccData is remembered for all later calls. ccNo must name a CC the model can find,
            // since its members are read straight away.
            ccData = DataModel.FindCC(ccNo);

            // Only SetAddress reads as true. Any other stored mode reads as false and is saved
            // back as UnitSetting.
            IsAdrsSetting = (ccData.SensibleCtrl.SetTargetAdrs == CcModel.SensibleCtrlSetting.SetTargetAdrsList.SetAddress);

            // One address per ref-system setting whose parent unit is an OC. Settings with any
            // other parent unit give no entry, so the info list can be shorter than the settings
            // list.
            IEnumerable<int> ocAdrsNo = from rs in ccData.RefSystem.Settings
                                        where (rs.ParentUnit is CcModel.OC)
                                        select rs.ParentUnit.Address;

            foreach (var addr in ocAdrsNo)
            {
                SensibleCtrlInfo data = new SensibleCtrlInfo(ccData, addr);
                // The constructor has already filled defaults and the arrangeable IC lists; this
                // overlays the stored model entry when one exists.
                data.LoadFromModel();

                SensibleCtrlDataList.Add(data);
            }
        }

        /// <summary>
        /// モデルにデータを保持する
        /// </summary>
        public void SaveToModel()
        {
            // ClearAllSettings runs before the loop, which re-adds one model entry per current
            // info through SensibleCtrl.Add.
            ccData.SensibleCtrl.ClearAllSettings();

            // The mode must be written before the loop, because each SensibleCtrlInfo.SaveToModel
            // reads ccData.SensibleCtrl.SetTargetAdrs and copies its exclusion and out lists only
            // in SetAddress mode.
            if (IsAdrsSetting)
            {
                ccData.SensibleCtrl.SetTargetAdrs = CcModel.SensibleCtrlSetting.SetTargetAdrsList.SetAddress;
            }
            else
            {
                ccData.SensibleCtrl.SetTargetAdrs = CcModel.SensibleCtrlSetting.SetTargetAdrsList.UnitSetting;
            }

            foreach (SensibleCtrlInfo sData in SensibleCtrlDataList)
            {
                sData.SaveToModel();
            }
        }

        /// <summary>
        /// 画面データ変更チェック
        /// </summary>
        /// <returns>変更：有効</returns>
        public bool IsDataChanged()
        {
            // A second instance loaded from the same model and CC stands for the stored state. The
            // edits held in this instance are left untouched.
            SensibleCtrlData orgData = new SensibleCtrlData(DataModel);
            orgData.LoadFromModel(ccData.ID);

            // Compare returns true when both are equal, so it is negated to mean "changed".
            return !Compare(orgData);
        }

        /// <summary>
        /// OCユニットをリモコンアドレス登録可能かどうか
        /// </summary>
        /// <param name="adrNo">OCアドレス</param>
        /// <returns>判定結果</returns>
        public bool IsEnableOCUnit(int adrNo)
        {
            bool ret = true;
            // An OC address counts as usable only when the CC has a ref system for it.
            if (ccData.RefSystem.Get(adrNo) == null)
            {
                ret = false;
            }

            return ret;
        }

        /// <summary>
        /// IC ユニットをリモコンアドレス登録可能かどうか
        /// </summary>
        /// <param name="ocAdrNo">OCアドレス</param>
        /// <param name="adrNo">ICアドレス</param>
        /// <param name="isTemp">true:温度false:湿度</param>
        /// <param name="isInRefSystem">true:冷媒系統内 false:冷媒系統外</param>
        /// <returns>判定結果</returns>
        public bool IsEnableIndoorUnit(int ocAdrNo, int adrNo, bool isTemp,  bool isInRefSystem)
        {
            // The checks run in this order: the OC's ref system must exist, the address's
            // membership must match isInRefSystem, a group must be found for the address, and that
            // group must be arrangeable for temperature or humidity.
            CcModel.RefSystem refSys = ccData.RefSystem.Get(ocAdrNo);
            if (refSys == null)
            {
                return false;
            }

            bool isInData = refSys.Ics.Select(ic => ic.Address).Contains(adrNo);

            // With isInRefSystem true the address must be one of this OC's ICs, and with false it
            // must not be. Example: for an OC whose ref system holds ICs 1 and 2, address 3 passes
            // only with isInRefSystem false.
            if (isInRefSystem && !isInData)
            {
                return false;
            }

            if (!isInRefSystem && isInData)
            {
                return false;
            }

            // Passing the membership test is not enough: an address with no group is rejected.
            CcModel.Group group = ccData.Group.FindUnitgroupByAddress(adrNo);
            if (group == null)
            {
                return false;
            }

            if (isTemp)
            {
                return CcModel.SensibleCtrl.IsArrangeableGroupTemp(group);
            }
            else
            {
                return CcModel.SensibleCtrl.IsArrangeableGroupHumid(group);
            }
        }

        /// <summary>
        /// RCユニットをリモコンアドレス登録可能かどうか
        /// </summary>
        /// <param name="adrNo">RCアドレス</param>
        /// <returns>判定結果</returns>
        public bool IsEnableRCUnit(int adrNo)
        {
            bool ret = true;

            // An RC address is accepted whenever a group is found for it. No address-band check is
            // made here.
            if (ccData.Group.FindUnitgroupByAddress(adrNo) == null)
            {
                ret = false;
            }

            return ret;
        }

        /// <summary>
        /// SensibleCtrlデータインスタンスを取得する
        /// </summary>
        /// <returns>Sibleコントロールデータインスタンス</returns>
        public SensibleCtrlInfo GetSensibleCtrlInfo(int ocNo)
        {
            // Returns null when no info has this OC address; when several match, the first one
            // wins.
            return SensibleCtrlDataList.FirstOrDefault(sd => sd.OCAdrsNo == ocNo);
        }

        /// <summary>
        /// 選択アドレス以外の追加可能アドレスリストを取得する
        /// </summary>
        /// <param name="ocNo">選択中のOCのアドレス</param>
        /// <param name="selAdrList">選択されているアドレスリスト</param>
        /// <param name="isTemp">true:温度false:湿度</param>
        /// <returns>追加可能なアドレスリスト</returns>
        public List<int> GetExcAddressList(int ocNo, List<int> selAdrList, bool isTemp)
        {
            // Stays empty when the OC has no ref system.
            List<int> adrList = new List<int>();

            CcModel.RefSystem refSys = ccData.RefSystem.Get(ocNo);
            if (refSys != null)
            {
                // Only ICs of this OC's ref system are considered, in ref-system order, and ICs
                // without a group are skipped.
                foreach (var adrNo in refSys.Ics.Select(ic => ic.Address))
                {
                    CcModel.Group group = ccData.Group.FindUnitgroupByAddress(adrNo);
                    if (group == null)
                    {
                        continue;
                    }
                    bool isArrangeableGroup;
                    if (isTemp)
                    {
                        isArrangeableGroup = CcModel.SensibleCtrl.IsArrangeableGroupTemp(group);
                    }
                    else
                    {
                        isArrangeableGroup = CcModel.SensibleCtrl.IsArrangeableGroupHumid(group);
                    }

                    // Example: ICs 1, 2 and 3, all temperature-arrangeable, with selAdrList [2]
                    // give [1, 3].
                    if (isArrangeableGroup && !selAdrList.Contains(adrNo))
                    {
                        adrList.Add(adrNo);
                    }
                }
            }

            return adrList;
        }

        /// <summary>
        /// 指定外調機以外の外調機アドレス登録数を取得する
        /// </summary>
        /// <param name="ocAdrNo">除外外調機アドレス</param>
        /// <returns>外調機アドレス登録数</returns>
        public int GetOtherOutAdrsCnt(int ocAdrNo)
        {
            int ret = 0;
            foreach (SensibleCtrlInfo data in SensibleCtrlDataList)
            {
                if (data.OCAdrsNo != ocAdrNo)
                {
                    // Sums TempOutAdrs and HumidOutAdrs of every other OC. MAX_CNT_OUTUNIT minus
                    // this sum is how many out addresses the excluded OC can hold under the shared
                    // limit.
                    ret += data.TempOutAdrs.Count + data.HumidOutAdrs.Count;
                }
            }

            return ret;
        }

        /// <summary>
        /// Sibleコントロールデータの設定値に問題があるかどうか
        /// </summary>
        /// <param name="ocAdrNo">問題のあるOCアドレスプロパティ</param>
        /// <returns>問題あり：true</returns>
        public bool IsErrAdrs(out List<int> ocAdrNo)
        {
            // The four dictionaries and the count are rebuilt on every call. DelErrorAdrs and
            // IsOverCntOutAdrs read them afterwards, so IsErrAdrs must run before either, and they
            // reflect the lists as they stood at that time.
            m_errTempInAdrs = new Dictionary<int, List<int>>();
            m_errTempOutAdrs = new Dictionary<int, List<int>>();
            m_errHumidInAdrs = new Dictionary<int, List<int>>();
            m_errHumidOutAdrs = new Dictionary<int, List<int>>();
            m_errOutAdrsCnt = 0;
            ocAdrNo = new List<int>(); 

            foreach (SensibleCtrlInfo data in SensibleCtrlDataList)
            {
                // isErr gathers any failure for this OC, so its address goes into ocAdrNo once
                // however many addresses fail.
                bool isErr = false;

                // 温度 除外アドレス
                foreach (int adrs in data.TempExcAdrs)
                {
                    // An exclusion address fails when it belongs to another OC's ref system or to
                    // none, or when its group is missing or not temperature-arrangeable. Failures
                    // are stored in m_errTempInAdrs under the OC address.
                    if (!isInRefSystem(data.OCAdrsNo, adrs) || isErrTempAdrs(adrs))
                    {
                        if (!m_errTempInAdrs.ContainsKey(data.OCAdrsNo))
                        {
                            m_errTempInAdrs[data.OCAdrsNo] = new List<int>();
                        }
                        
                        m_errTempInAdrs[data.OCAdrsNo].Add(adrs);

                        isErr = true;
                    }
                }

                // 温度 外調機アドレス
                foreach (int adrs in data.TempOutAdrs)
                {
                    // Out addresses need not lie in this OC's ref system; only the group check
                    // applies. Each failure also adds to m_errOutAdrsCnt.
                    if (isErrTempAdrs(adrs))
                    {
                        if (!m_errTempOutAdrs.ContainsKey(data.OCAdrsNo))
                        {
                            m_errTempOutAdrs[data.OCAdrsNo] = new List<int>();
                        }

                        m_errTempOutAdrs[data.OCAdrsNo].Add(adrs);

                        m_errOutAdrsCnt++;
                        isErr = true;
                    }
                }

                // 湿度 除外アドレス
                foreach (int adrs in data.HumidExcAdrs)
                {
                    // Same rule as the temperature exclusions, but using isErrHumidAdrs, which
                    // also lets RC-band addresses through when a group exists for them.
                    if (!isInRefSystem(data.OCAdrsNo, adrs) || isErrHumidAdrs(adrs))
                    {
                        if (!m_errHumidInAdrs.ContainsKey(data.OCAdrsNo))
                        {
                            m_errHumidInAdrs[data.OCAdrsNo] = new List<int>();
                        }

                        m_errHumidInAdrs[data.OCAdrsNo].Add(adrs);

                        isErr = true;
                    }
                }

                // 湿度 外調機アドレス
                foreach (int adrs in data.HumidOutAdrs)
                {
                    // Failures add to the same m_errOutAdrsCnt as the temperature out list,
                    // because IsOverCntOutAdrs checks both lists against one limit.
                    if (isErrHumidAdrs(adrs))
                    {
                        if (!m_errHumidOutAdrs.ContainsKey(data.OCAdrsNo))
                        {
                            m_errHumidOutAdrs[data.OCAdrsNo] = new List<int>();
                        }

                        m_errHumidOutAdrs[data.OCAdrsNo].Add(adrs);

                        m_errOutAdrsCnt++;
                        isErr = true;
                    }
                }

                if (isErr)
                {
                    ocAdrNo.Add(data.OCAdrsNo);
                }
            }

            // True when at least one OC had a failing address.
            return ocAdrNo.Count > 0;
        }

        /// <summary>
        /// Sibleコントロールデータの設定値の不正アドレスを削除する
        /// </summary>
        public void DelErrorAdrs()
        {
            // Removes exactly the addresses the last IsErrAdrs recorded, so no edits should come
            // in between. List.Remove drops one occurrence per recorded entry.
            foreach (var item in m_errTempInAdrs)
            {
                SensibleCtrlData.SensibleCtrlInfo sbData = GetSensibleCtrlInfo(item.Key);

                foreach (int adrs in item.Value)
                {
                    sbData.TempExcAdrs.Remove(adrs);
                }
            }

            foreach (var item in m_errTempOutAdrs)
            {
                SensibleCtrlData.SensibleCtrlInfo sbData = GetSensibleCtrlInfo(item.Key);

                foreach (int adrs in item.Value)
                {
                    sbData.TempOutAdrs.Remove(adrs);
                }
            }

            foreach (var item in m_errHumidInAdrs)
            {
                SensibleCtrlData.SensibleCtrlInfo sbData = GetSensibleCtrlInfo(item.Key);

                foreach (int adrs in item.Value)
                {
                    sbData.HumidExcAdrs.Remove(adrs);
                }
            }

            foreach (var item in m_errHumidOutAdrs)
            {
                SensibleCtrlData.SensibleCtrlInfo sbData = GetSensibleCtrlInfo(item.Key);

                foreach (int adrs in item.Value)
                {
                    sbData.HumidOutAdrs.Remove(adrs);
                }
            }
        }

        /// <summary>
        /// 指定OCの冷媒系統に属するアドレスか
        /// </summary>
        /// <param name="ocAdrNo">OCアドレス</param>
        /// <param name="adrNo">ユニットアドレス</param>
        /// <returns>true:指定OCの冷媒系統に属する</returns>
        private bool isInRefSystem(int ocAdrNo, int adrNo)
        {
            bool ret = false;

            // Finds the ref system holding the unit address and tests whether its parent is the
            // given OC. An address in no ref system gives false.
            CcModel.RefSystem refSys = ccData.RefSystem.FindByUnitAddress(adrNo);
            if (refSys != null)
            {
                ret = (refSys.ParentUnit.Address == ocAdrNo);
            }
            
            return ret;
        }

        /// <summary>
        /// エラー温度アドレスであるか
        /// </summary>
        /// <param name="adrNo">アドレス</param>
        /// <returns>エラー：true</returns>
        private bool isErrTempAdrs(int adrNo)
        {
            // An address with no group is always an error. Otherwise it is an error when its group
            // is not temperature-arrangeable.
            CcModel.Group group = ccData.Group.FindUnitgroupByAddress(adrNo);
            if (group == null)
            {
                return true;
            }
            
            return !CcModel.SensibleCtrl.IsArrangeableGroupTemp(group);
        }

        /// <summary>
        /// エラー湿度アドレスであるか。湿度の配置可能グループでなく、かつアドレス帯がリモコンの帯域でないか
        /// </summary>
        /// <param name="adrNo">アドレス</param>
        /// <returns>エラー：true</returns>
        private bool isErrHumidAdrs(int adrNo)
        {
            bool isHumidSensorAdrsBand = (MIN_RC_ADR <= adrNo) && (adrNo <= MAX_RC_ADR);

            CcModel.Group group = ccData.Group.FindUnitgroupByAddress(adrNo);
            if (group == null)
            {
                return true;
            }

            // A found group exempts RC-band addresses from the humidity-arrangeable test. Example:
            // address 120 whose group is not humidity-arrangeable is no error, while address 20
            // with such a group is one; either address with no group is an error.
            return !CcModel.SensibleCtrl.IsArrangeableGroupHumid(group) && !isHumidSensorAdrsBand;
        }
  
        /// <summary>
        /// Sibleコントロールデータの設定値で外調機アドレス帯が登録可能数を超えているか
        /// </summary>
        /// <returns>超えている：true</returns>
        public bool IsOverCntOutAdrs()
        {
            int cnt = 0;
            foreach (SensibleCtrlInfo data in SensibleCtrlDataList)
            {
                cnt += data.TempOutAdrs.Count + data.HumidOutAdrs.Count;
            }

            // Out addresses already recorded as errors by the last IsErrAdrs are left out.
            // Example: 14 out addresses with 3 recorded errors give 11, which is within the limit
            // of 12. If IsErrAdrs has never run, the error count is 0.
            return (cnt - m_errOutAdrsCnt > MAX_CNT_OUTUNIT);
        }

        /// <summary>
        /// Sibleコントロールデータの設定値で外調機アドレス帯が登録可能数を超えないように登録数を削る
        /// </summary>
        public void DelOverCntOutAdrs()
        {
            // Walks the OCs in list order with a running total. It keeps the first MAX_CNT_OUTUNIT
            // out addresses, temperature before humidity within each OC, and cuts from the end of
            // whichever list crosses the limit.
            int cnt = 0;
            foreach (SensibleCtrlInfo data in SensibleCtrlDataList)
            {
                // Once the total reaches the limit, every later OC loses all of its out addresses.
                if (cnt >= MAX_CNT_OUTUNIT)
                {
                    // 全削除
                    data.TempOutAdrs.Clear();
                    data.HumidOutAdrs.Clear();
                    continue;
                }

                // Example with limit 12: OC A has 8 temperature and 3 humidity out addresses, for
                // a total of 11. OC B has 4 and 2: 11 + 4 = 15, so the last 3 of B's temperature
                // list go and the total becomes 12; then 12 + 2 = 14, so both humidity addresses
                // go. A third OC is cleared by the check above.
                cnt += data.TempOutAdrs.Count;

                // 登録可能数を超えている場合
                if (cnt > MAX_CNT_OUTUNIT)
                {
                    // 超え分を計算
                    int delCnt = cnt - MAX_CNT_OUTUNIT;
                    // 後ろから超え分を削除
                    data.TempOutAdrs.RemoveRange(data.TempOutAdrs.Count - delCnt, delCnt);
                    // Pinning the total at the limit makes the humidity step below drop that OC's
                    // whole humidity list.
                    cnt = MAX_CNT_OUTUNIT;
                }

                cnt += data.HumidOutAdrs.Count;

                // 登録可能数を超えている場合
                if (cnt > MAX_CNT_OUTUNIT)
                {
                    // 超え分を計算
                    int delCnt = cnt - MAX_CNT_OUTUNIT;
                    // 後ろから超え分を削除
                    data.HumidOutAdrs.RemoveRange(data.HumidOutAdrs.Count - delCnt, delCnt);
                    cnt = MAX_CNT_OUTUNIT;
                }
            }
        }

        /// <summary>
        /// Sibleコントロールデータの値の範囲を内部用に補正する
        /// </summary>
        public void UpdateValueInnerRange()
        {
            // Snaps and clamps each OC's values in place; nothing is written to the model here.
            foreach (SensibleCtrlInfo data in SensibleCtrlDataList)
            {
                data.UpdateValueInnerRange();
            }
        }

        /// <summary>
        /// 画面データがオリジナルデータと等しいかどうか
        /// </summary>
        /// <param name="orgData">オリジナルデータ</param>
        /// <returns>同値：true</returns>
        private bool Compare(SensibleCtrlData orgData)
        {
            // Compares the mode first, then the number of OCs, then each OC looked up by address,
            // so the order of the two OC lists does not matter.
            bool ret = IsAdrsSetting;
            if (!ret.Equals(orgData.IsAdrsSetting))
            {
                return false;
            }

            if (SensibleCtrlDataList.Count != orgData.SensibleCtrlDataList.Count)
            {
                return false;
            }

            foreach (SensibleCtrlInfo data in SensibleCtrlDataList)
            {
                // With equal counts, every OC here must also exist in orgData with matching
                // values.
                SensibleCtrlInfo orgSCData = orgData.GetSensibleCtrlInfo(data.OCAdrsNo);
                if (orgSCData == null)
                {
                    return false;
                }

                if (!data.Compare(orgSCData))
                {
                    return false;
                }
            }

            return true;
        }

        /// <summary>
        /// Sibleコントロールプログラム 湿度リモコン設定湿度　DB値を画面値に変換する
        /// </summary>
        /// <param name="value">DB値</param>
        /// <returns>画面表示用値</returns>
        public static int ConvHumidRCSettingValue(int value)
        {
            // Zero is returned unchanged and skips the conversion.
            if (value == 0)
            {
                return value;
            }
            // The value is divided by MAX_CNT_DISPLAY (10), passed through
            // Temperature.ConvTempTableValue, multiplied by 10 again and truncated toward zero by
            // the int cast. Example: 60 enters the conversion as 6.0, and the converted value
            // times 10 is returned.
            return (int)(Temperature.ConvTempTableValue((decimal)value / MAX_CNT_DISPLAY) * MAX_CNT_DISPLAY);
        }

        /// <summary>
        /// モード有効無効List表示用メンバ
        /// </summary>
        public static string ToString_Active(bool value)
        {
            // Chooses the enable or disable resource text for the list display.
            if (value)
            {
                return Resources_Etc.SensibleCtrl_Mode_Enable;
            }
            return Resources_Etc.SensibleCtrl_Mode_Disable;
        }

        /// <summary>
        /// 制御レベルListデータ用
        /// </summary>
        public enum CtrlLevelList
        {
            /// <summary>
            /// おまかせ
            /// </summary>
            Auto,

            /// <summary>
            /// 低
            /// </summary>
            Low,

            /// <summary>
            /// 高
            /// </summary>
            High
        }

        /// <summary>
        /// 制御レベルList表示用メンバ
        /// </summary>
        private static Dictionary<CtrlLevelList, string> m_tbl_CtrlLevel = new Dictionary<CtrlLevelList, string>()
        {
            {CtrlLevelList.Auto, Resources_Etc.SensibleCtrl_Level_Auto},
            {CtrlLevelList.Low, Resources_Etc.SensibleCtrl_Level_Low},
            {CtrlLevelList.High, Resources_Etc.SensibleCtrl_Level_High}
        };

        /// <summary>
        /// 制御レベル表示用メンバ
        /// </summary>
        public static string ToString_CtrlLevel(CtrlLevelList value)
        {
            // The table holds only Auto, Low and High, so any other enum value throws
            // KeyNotFoundException.
            return m_tbl_CtrlLevel[value];
        }

        /// <summary>
        /// エラー外調機アドレス数
        /// </summary>
        private int m_errOutAdrsCnt;

        /// <summary>
        /// エラー温度空調対象Key:OCアドレス Val: エラーアドレス用
        /// </summary>
        private Dictionary<int, List<int>> m_errTempInAdrs;

        /// <summary>
        /// エラー温度外調機アドレスKey:OCアドレス Val: エラーアドレス用
        /// </summary>
        private Dictionary<int, List<int>> m_errTempOutAdrs;

        /// <summary>
        /// エラー湿度空調対象Key:OCアドレス Val: エラーアドレス用
        /// </summary>
        private Dictionary<int, List<int>> m_errHumidInAdrs;

        /// <summary>
        /// エラー湿度外調機アドレスKey:OCアドレス Val: エラーアドレス用
        /// </summary>
        private Dictionary<int, List<int>> m_errHumidOutAdrs;

        /// <summary>
        /// Sensibleコントロールデータ
        /// </summary>
        public class SensibleCtrlInfo
        {
            /// <summary>
            /// CCのポインタ
            /// </summary>
            private CcModel.CC ccData;

            /// <summary>
            /// Address of the OC this entry belongs to. It is the key for GetSensibleCtrlInfo, for
            /// the outer Compare and for the model's SensibleCtrl.Get and Add.
            /// </summary>
            public int OCAdrsNo { get; set; }

            /// <summary>
            /// モード有効無効
            /// </summary>
            public bool IsActive { get; set; }

            /// <summary>
            /// 制御レベル
            /// </summary>
            public CtrlLevelList CtrlLevel { get; set; }

            /// <summary>
            /// 空調温度差
            /// </summary>
            public decimal TempDiff { get; set; }

            /// <summary>
            /// 空調対象特定アドレス（温度）
            /// </summary>
            public List<int> TempInAdrs { get; set; }

            /// <summary>
            /// 除外アドレス（温度）
            /// </summary>
            public List<int> TempExcAdrs { get; set; }

            /// <summary>
            /// 外調機アドレス（温度）
            /// </summary>
            public List<int> TempOutAdrs { get; set; }

            /// <summary>
            /// 湿度差
            /// </summary>
            public int HumidDiff { get; set; }

            /// <summary>
            /// 設定湿度
            /// </summary>
            public int HumidRC { get; set; }

            /// <summary>
            /// 空調対象特定アドレス（湿度）
            /// </summary>
            public List<int> HumidInAdrs { get; set; }

            /// <summary>
            /// 除外アドレス（湿度）
            /// </summary>
            public List<int> HumidExcAdrs { get; set; }

            /// <summary>
            /// 外調機アドレス（湿度）
            /// </summary>
            public List<int> HumidOutAdrs { get; set; }

            /// <summary>
            /// コンストラクタ
            /// </summary>
            /// <param name="cc">CCのポインタ</param>
            /// <param name="ocNo">OCアドレス</param>
            public SensibleCtrlInfo(CcModel.CC cc, int ocNo)
            {
                // The CC must be set before ClearData, which reads its ref systems and groups to
                // seed TempInAdrs and HumidInAdrs.
                ccData = cc;
                OCAdrsNo = ocNo;

                ClearData();
            }

            /// <summary>
            /// すべてのSensibleコントロールデータをクリアする
            /// </summary>
            public void ClearData()
            {
                // Defaults are: active, Auto level, TempDiff 1, HumidDiff 5, HumidRC 60 and empty
                // exclusion and out lists. The In lists start as every arrangeable IC of this OC's
                // ref system.
                IsActive = true;
                CtrlLevel = CtrlLevelList.Auto;
                TempDiff = TEMP_DIFF_MIN;
                TempInAdrs = getAdrsInRefSystem(OCAdrsNo, true);
                TempExcAdrs = new List<int>();
                TempOutAdrs = new List<int>();
                HumidDiff = HUMID_DIFF_MIN;
                HumidRC = 60;
                HumidInAdrs = getAdrsInRefSystem(OCAdrsNo, false);
                HumidExcAdrs = new List<int>();
                HumidOutAdrs = new List<int>();
            }

            /// <summary>
            /// モデルからデータを取得する
            /// </summary>
            public void LoadFromModel()
            {
                // With no stored entry for this OC, the defaults from ClearData stay, including
                // the full In lists.
                CcModel.SensibleCtrl modelData = ccData.SensibleCtrl.Get(OCAdrsNo);
                if (modelData == null)
                {
                    return;
                }

                IsActive = modelData.IsActive;
                CtrlLevel = toForm_CtrlLevel(modelData.CtrlLevel);
                TempDiff = modelData.TempDiff;
                // TempInAdrs is never read from the model; it is the arrangeable ICs minus the
                // stored exclusions. Example: arrangeable ICs 1, 2 and 3 with stored exclusion [2]
                // give TempInAdrs [1, 3] and TempExcAdrs [2].
                TempInAdrs.RemoveAll(no => modelData.TempExcAdrs.Contains(no));
                // AddRange appends to the lists ClearData emptied, so ClearData must come before
                // each load.
                TempExcAdrs.AddRange(modelData.TempExcAdrs);
                TempOutAdrs.AddRange(modelData.TempOutAdrs);
                HumidDiff = modelData.HumidDiff;
                HumidRC = modelData.HumidRC;
                HumidInAdrs.RemoveAll(no => modelData.HumidExcAdrs.Contains(no));
                HumidExcAdrs.AddRange(modelData.HumidExcAdrs);
                HumidOutAdrs.AddRange(modelData.HumidOutAdrs);
            }

            /// <summary>
            /// モデルにデータを保持する
            /// </summary>
            public void SaveToModel()
            {
                // The scalar values are written into the entry SensibleCtrl.Add returns for this
                // OC, whatever the mode.
                CcModel.SensibleCtrl modelData = ccData.SensibleCtrl.Add(OCAdrsNo);
                modelData.IsActive = IsActive;
                modelData.CtrlLevel = toModel_CtrlLevel(CtrlLevel);
                modelData.TempDiff = TempDiff;
                modelData.HumidDiff = HumidDiff;
                modelData.HumidRC = HumidRC;

                // Address lists are written only in SetAddress mode, as ToList copies, so the
                // model gets its own list objects. TempInAdrs and HumidInAdrs are never written.
                if (ccData.SensibleCtrl.SetTargetAdrs == CcModel.SensibleCtrlSetting.SetTargetAdrsList.SetAddress)
                {
                    modelData.TempExcAdrs = TempExcAdrs.ToList();
                    modelData.TempOutAdrs = TempOutAdrs.ToList();
                    modelData.HumidExcAdrs = HumidExcAdrs.ToList();
                    modelData.HumidOutAdrs = HumidOutAdrs.ToList();
                }
            }

            /// <summary>
            /// 冷媒系統内の配置可能な室内機アドレスを取得する
            /// </summary>
            /// <param name="ocAdrNo">OCアドレス</param>
            /// <param name="isTemp">true:温度 false:湿度</param>
            private List<int> getAdrsInRefSystem(int ocAdrNo, bool isTemp)
            {
                // Holds the addresses of this OC's ICs whose group is arrangeable for the chosen
                // kind, in ref-system order. It is empty when the OC has no ref system.
                List<int> ret = new List<int>();

                CcModel.RefSystem refSys = ccData.RefSystem.Get(ocAdrNo);
                if (refSys != null)
                {
                    foreach (var ic in refSys.Ics)
                    {
                        var group = ccData.Group.FindUnitgroupByAddress(ic.Address);
                        if (isTemp)
                        {
                            if (CcModel.SensibleCtrl.IsArrangeableGroupTemp(group))
                            {
                                ret.Add(ic.Address);
                            }
                        }
                        else if (CcModel.SensibleCtrl.IsArrangeableGroupHumid(group))
                        {
                            ret.Add(ic.Address);
                        }
                    }
                }

                return ret;
            }

            /// <summary>
            /// Sibleコントロールデータの値の範囲を内部用に補正する
            /// </summary>
            public void UpdateValueInnerRange()
            {
                // TempDiff and HumidRC are first passed through their conversions. Then TempDiff
                // is clamped to 1..3, HumidDiff to 5..15 and HumidRC to 50..65. Example: HumidRC 0
                // stays 0 through the conversion and is then raised to 50.
                TempDiff = Temperature.ConvTempTableValue(TempDiff);
                HumidRC = SensibleCtrlData.ConvHumidRCSettingValue(HumidRC);
                if (TempDiff < TEMP_DIFF_MIN)
                {
                    TempDiff = TEMP_DIFF_MIN;
                }
                if (TempDiff > TEMP_DIFF_MAX)
                {
                    TempDiff = TEMP_DIFF_MAX;
                }
                if (HumidDiff < HUMID_DIFF_MIN)
                {
                    HumidDiff = HUMID_DIFF_MIN;
                }
                if (HumidDiff > HUMID_DIFF_MAX)
                {
                    HumidDiff = HUMID_DIFF_MAX;
                }
                if (HumidRC < HUMID_RC_MIN)
                {
                    HumidRC = HUMID_RC_MIN;
                }
                if (HumidRC > HUMID_RC_MAX)
                {
                    HumidRC = HUMID_RC_MAX;
                }
            }

            /// <summary>
            /// 画面データがオリジナルデータと等しいかどうか
            /// </summary>
            /// <param name="orgData">オリジナルデータ</param>
            /// <returns>同値：true</returns>
            public bool Compare(SensibleCtrlInfo orgData)
            {
                // Compares field by field and returns false at the first difference. TempInAdrs
                // and HumidInAdrs are not compared.
                bool ret = IsActive;
                if (!ret.Equals(orgData.IsActive))
                {
                    return false;
                }

                CtrlLevelList convData = CtrlLevel;
                if (!convData.Equals(orgData.CtrlLevel))
                {
                    return false;
                }

                decimal convTemp = TempDiff;
                if (!convTemp.Equals(orgData.TempDiff))
                {
                    return false;
                }

                // Two lists count as equal when their counts match and every address here is also
                // in the other list, so order is ignored: [3, 1] equals [1, 3].
                if (TempExcAdrs.Count != orgData.TempExcAdrs.Count)
                {
                    return false;
                }
                foreach (int adrs in TempExcAdrs)
                {
                    if (!orgData.TempExcAdrs.Contains(adrs))
                    {
                        return false;
                    }
                }

                if (TempOutAdrs.Count != orgData.TempOutAdrs.Count)
                {
                    return false;
                }
                foreach (int adrs in TempOutAdrs)
                {
                    if (!orgData.TempOutAdrs.Contains(adrs))
                    {
                        return false;
                    }
                }

                if (!HumidDiff.Equals(orgData.HumidDiff))
                {
                    return false;
                }

                if (!HumidRC.Equals(orgData.HumidRC))
                {
                    return false;
                }

                if (HumidExcAdrs.Count != orgData.HumidExcAdrs.Count)
                {
                    return false;
                }
                foreach (int adrs in HumidExcAdrs)
                {
                    if (!orgData.HumidExcAdrs.Contains(adrs))
                    {
                        return false;
                    }
                }

                if (HumidOutAdrs.Count != orgData.HumidOutAdrs.Count)
                {
                    return false;
                }
                foreach (int adrs in HumidOutAdrs)
                {
                    if (!orgData.HumidOutAdrs.Contains(adrs))
                    {
                        return false;
                    }
                }

                return true;
            }

            /// <summary>
            /// モデル値から画面用制御レベルに変換する
            /// </summary>
            /// <param name="value">モデル値</param>
            /// <returns>画面用制御レベル</returns>
            private CtrlLevelList toForm_CtrlLevel(CcModel.SensibleCtrl.CtrlLevelList value)
            {
                // Reverse lookup in this nested class's own table, which hides the outer
                // display-text table of the same name. First throws InvalidOperationException if
                // no entry matches the model value.
                return m_tbl_CtrlLevel.First(v => v.Value == value).Key;
            }

            /// <summary>
            /// 画面値からモデル値制御レベルに変換する
            /// </summary>
            /// <param name="value">画面値</param>
            /// <returns>モデル値</returns>
            private CcModel.SensibleCtrl.CtrlLevelList toModel_CtrlLevel(CtrlLevelList value)
            {
                // Forward lookup in the same nested table; a value outside Auto, Low and High
                // throws KeyNotFoundException.
                return m_tbl_CtrlLevel[value];
            }

            /// <summary>
            /// 制御レベル変換用テーブル
            /// </summary>
            private static Dictionary<CtrlLevelList, CcModel.SensibleCtrl.CtrlLevelList> m_tbl_CtrlLevel = new Dictionary<CtrlLevelList, CcModel.SensibleCtrl.CtrlLevelList>()
                {
                    {CtrlLevelList.Auto, CcModel.SensibleCtrl.CtrlLevelList.Auto},
                    {CtrlLevelList.Low, CcModel.SensibleCtrl.CtrlLevelList.Low},
                    {CtrlLevelList.High, CcModel.SensibleCtrl.CtrlLevelList.High}
                };

        } //class SensibleCtrlInfo
    }

}
