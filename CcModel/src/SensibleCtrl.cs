/*
 * Holds per-parent-address settings for latent/sensible cooperative control: a level, temperature
 * and humidity differences, and four lists of unit addresses. Update prunes these lists against
 * the indoor members of a RefSystem and against the CC's groups. The exhaust-side lists,
 * TempExcAdrs and HumidExcAdrs, must be members of the system, while the outside-side lists,
 * TempOutAdrs and HumidOutAdrs, must not be. Group-type rules differ by list: temperature lists
 * accept IC or Unknown groups, and humidity lists accept only ICHH. The group checks are public
 * static methods that take only a Group.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace CcModel
{
    [Serializable]
    /// <summary>
    /// 潜顕協調情報を格納するクラス
    /// </summary>
    public class SensibleCtrl
    {
        #region Enum/定数宣言
        public enum CtrlLevelList
        {
            /// <summary>
            /// Auto is 0, so it is also default(CtrlLevelList).
            /// </summary>
            Auto = 0,
            Low,
            High,
        };
        public const int HUMID_DIFF_DEFAULT = 5;
        public const int HUMID_RC_DEFAULT = 60;
        public static readonly decimal TEMP_DIFF_DEFAULT = decimal.One;
        #endregion

        /// <summary>
        /// 親機アドレス番号
        /// </summary>
        public int OCAdrsNo { get; private set; }
        /// <summary>
        /// 潜顕協調制御の有効フラグ
        /// </summary>
        public bool IsActive { get; set; }
        /// <summary>
        /// オートコントロールの有効フラグ
        /// </summary>
        public bool SensibleSW { get; set; }
        /// <summary>
        /// 潜顕協調制御のレベル
        /// 　　Auto（自動設定）
        /// 　　Low（潜熱優先）
        /// 　　High（顕熱優先）
        /// </summary>
        public CtrlLevelList CtrlLevel { get; set; }
        /// <summary>
        /// TempDiff（空調機温度の排出温度・外気導入温度の差分）有効フラグ、差分設定
        /// </summary>
        public decimal TempDiff { get; set; }
        /// <summary>
        /// 空調機温度の差分アドレスリスト
        /// </summary>
        public List<int> TempExcAdrs { get; set; }
        /// <summary>
        /// 外気導入温度の差分アドレスリスト
        /// </summary>
        public List<int> TempOutAdrs { get; set; }
        /// <summary>
        /// HumidDiff（制御対象物出口湿度-オフ湿度）有効フラグ、差分設定
        /// </summary>
        public int HumidDiff { get; set; }
        /// <summary>
        /// オフ湿度（RC管理室湿度）
        /// </summary>
        public int HumidRC { get; set; }
        /// <summary>
        /// 排気湿度の差分アドレスリスト
        /// </summary>
        public List<int> HumidExcAdrs { get; set; }
        /// <summary>
        /// 制御対象物湿度の差分アドレスリスト
        /// </summary>
        public List<int> HumidOutAdrs { get; set; }

        /// <summary>
        /// Used only for the group lookups during pruning.
        /// </summary>
        private CC parentCc;

        /// <summary>
        /// デフォルト値で初期化を行う
        /// </summary>
        public SensibleCtrl(CC parent, int ocNo) {
            this.parentCc = parent;

            this.OCAdrsNo = ocNo;
            // SensibleSW is not assigned, so it starts false; every other member gets an explicit
            // default, and each list is a fresh empty instance.
            this.IsActive = true;
            this.CtrlLevel = CtrlLevelList.Auto;
            this.TempDiff = TEMP_DIFF_DEFAULT;
            this.TempExcAdrs = new List<int>();
            this.TempOutAdrs = new List<int>();
            this.HumidDiff = HUMID_DIFF_DEFAULT;
            this.HumidRC = HUMID_RC_DEFAULT;
            this.HumidExcAdrs = new List<int>();
            this.HumidOutAdrs = new List<int>();
        }

        /// <summary>
        /// 冷媒系統構成設定に合せて排気・外気室内機、制御対象物は室内機であることをチェック
        /// </summary>
        /// <param name="refData">参照情報</param>
        /// <param name="doExistRef">存在確認を実施するかどうか</param>
        /// <param name="doGroupAttr">グループ属性に不整合が無いか確認するかどうか</param>
        public void Update(RefSystem refData, bool doExistRef, bool doGroupAttr) {
            IEnumerable<int> icAdrList = new List<int>();

            //室内機の存在チェック
            if (refData != null) {
                // Select is lazy, so refData.Ics is read again at every Contains call below. With
                // refData null the sequence stays empty: under doExistRef every exhaust-side
                // address is removed, and no outside-side address is excluded by membership.
                icAdrList = refData.Ics.Select(ic => ic.Address);
            }

            //室内機（排気または温度差分に対する設定対象室内機）の更新処理
            updateInUnit(this.TempExcAdrs, icAdrList, doExistRef, doGroupAttr, true);
            //室外機（外気導入室内機または制御対象物）の削除処理
            updateOutUnit(this.TempOutAdrs, icAdrList, doGroupAttr, true);
            //室内機（排気または湿度差分に対する設定対象室内機）の更新処理
            updateInUnit(this.HumidExcAdrs, icAdrList, doExistRef, doGroupAttr, false);
            //室外機（外気導入室内機または制御対象物）の削除処理
            updateOutUnit(this.HumidOutAdrs, icAdrList, doGroupAttr, false);
        }

        /// <summary>
        /// 室内機（排気または温度差分に対する設定対象室内機）の更新処理
        /// </summary>
        /// <param name="adrNoList">更新するアドレスリスト</param>
        /// <param name="icAdrList">制御対象室内機のアドレスリスト</param>
        /// <param name="doExistRef">存在確認を実施するかどうか</param>
        /// <param name="doGroupAttr">グループ属性に不整合が無いか確認するかどうか</param>
        /// <param name="isTemp">空調機温度に関する制御かどうか</param>
        private void updateInUnit(List<int> adrNoList, IEnumerable<int> icAdrList, bool doExistRef, bool doGroupAttr, bool isTemp) {
            // An empty list returns early and skips the group lookups.
            if (adrNoList.Count == 0) {
                return;
            }

            // Iterates over a ToList copy because adrNoList is modified inside the loop;
            // List.Remove drops the first match, so duplicate addresses are each handled in their
            // own pass.
            foreach (int adrNo in adrNoList.ToList()) {
                bool isValid = true;

                //各室内機が制御に含まれるかどうかチェック
                if (doExistRef) {
                    // Without doExistRef, membership is not checked and every address goes on to
                    // the group checks.
                    isValid = icAdrList.Contains(adrNo);
                }

                //グループ属性が適切か確認し、不適切な場合は再度選択できるようにする
                if (isValid) {
                    Group unitG = this.parentCc.Group.FindUnitgroupByAddress(adrNo);
                    var dcGs = this.parentCc.Group.FindDcgroupByAddress(adrNo);

                    // An address in neither a unit group nor a DC group is dropped even when
                    // doGroupAttr is false. With doGroupAttr, a DC group alone is not enough; a
                    // unit group is required.
                    if (unitG == null && dcGs == null) {
                        //設定機器が削除されていた場合は削除
                        isValid = false;
                    } else if (doGroupAttr) {
                        if (unitG == null) {
                            //機器グループに属さない場合は不適切と判定する
                            isValid = false;
                        } else if (isTemp) {
                            // For example, address 12 in an ICHH unit group is kept in
                            // HumidExcAdrs but removed from TempExcAdrs, since the temperature
                            // rule accepts only IC or Unknown groups.
                            isValid = IsArrangeableGroupTemp(unitG);
                        } else {
                            isValid = IsArrangeableGroupHumid(unitG);
                        }
                    }
                }

                if (!isValid) {
                    adrNoList.Remove(adrNo);
                }
            } //for
        }

        /// <summary>
        /// 室外機（外気導入室内機または制御対象物）の更新処理
        /// </summary>
        /// <param name="adrNoList">更新するアドレスリスト</param>
        /// <param name="icAdrList">制御対象室内機のアドレスリスト</param>
        /// <param name="doGroupAttr">グループ属性に不整合が無いか確認するかどうか</param>
        /// <param name="isTemp">空調機温度に関する制御かどうか</param>
        private void updateOutUnit(List<int> adrNoList, IEnumerable<int> icAdrList, bool doGroupAttr, bool isTemp) {
            if (adrNoList.Count == 0) {
                return;
            }

            foreach (int adrNo in adrNoList.ToList()) {
                bool isValid = true;

                //各室内機が制御に含まれないかどうかチェック
                isValid = !icAdrList.Contains(adrNo);

                //グループ属性が適切か確認し、不適切な場合は再度選択できるようにする
                if (isValid) {
                    var unitG = this.parentCc.Group.FindUnitgroupByAddress(adrNo);
                    var dcGs = this.parentCc.Group.FindDcgroupByAddress(adrNo);

                    if (unitG == null && dcGs == null) {
                        //設定機器が削除されていた場合は削除
                        isValid = false;
                    } else if (doGroupAttr) {
                        // The group type is checked only for addresses in the indoor range 1 to
                        // 50. For example, address 60 in any unit group is kept, while address 10
                        // in an IC group is removed from HumidOutAdrs.
                        if (unitG == null) {
                            //機器グループに属さない場合は不適切と判定する
                            isValid = false;
                        } else if (IndoorUnit.IsIndoorAddress(adrNo)) {
                            //制御対象物の事を意識しなくていいように、室内機であることを判定
                            if (isTemp) {
                                isValid = IsArrangeableGroupTemp(unitG);
                            } else {
                                isValid = IsArrangeableGroupHumid(unitG);
                            }
                        }
                    }
                }

                if (!isValid) {
                    adrNoList.Remove(adrNo);
                }
            }
        }

        /// <summary>
        /// 温度差分用に設定可能なグループかどうかを判定する
        /// </summary>
        /// <param name="group">判定するグループ</param>
        /// <returns>設定可能な場合はtrue　そうでない場合はfalse</returns>
        public static bool IsArrangeableGroupTemp(Group group) {
            // A null group returns false instead of throwing.
            if (group == null) {
                return false;
            }
            // IC and Unknown group types are accepted; every other type returns false.
            if (group.GroupType == Group.GroupTypeList.IC) {
                return true;
            } else if(group.GroupType == Group.GroupTypeList.Unknown) {
                return true;
            } else {
                return false;
            }
        }

        /// <summary>
        /// 湿度差分用に設定可能なグループかどうかを判定する
        /// </summary>
        /// <param name="group">判定するグループ</param>
        /// <returns>設定可能な場合はtrue　そうでない場合はfalse</returns>
        public static bool IsArrangeableGroupHumid(Group group) {
            if (group == null) {
                return false;
            }
            // Only ICHH passes, so an IC group that is valid for temperature fails here.
            if (group.GroupType == Group.GroupTypeList.ICHH) {
                return true;
            } else {
                return false;
            }
        }
    }
}
