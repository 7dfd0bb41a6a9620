/*
 * Defines the equipment entries used in interlock input and output sets: group entries, contact
 * entries and outdoor entries, each carrying a CcID. Their CompareTo methods give the sort order
 * for SortedSet, first by CcNo and then by the subclass's own numbers, and a zero result marks a
 * duplicate. Grouping splits contact entries by CC and then by address.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace CcModel
{
    /// <summary>
    /// 入出力機器：インナークラス
    /// </summary>
    [Serializable]
    public abstract class InterlockEquipment : IComparable<InterlockEquipment>
    {
        /// <summary>
        /// CC管理番号
        /// </summary>
        public CcID CcNo { get; set; }

        /// <summary>
        /// 機器クラスの比較
        /// </summary>
        /// <param name="other">比較データ</param>
        /// <returns>判定値</returns>
        public virtual int CompareTo(InterlockEquipment other) 
        {
            // Orders by CcNo alone through CcID.CompareTo; subclasses call this first and look
            // further only on a tie.
            return this.CcNo.CompareTo(other.CcNo);
        }
    }


    /// <summary>
    /// グループ機器：入出力機器の派生クラス
    /// </summary>
    [Serializable]
    public class InterlockGroupEquipment : InterlockEquipment 
    {
        /// <summary>
        /// グループ番号
        /// </summary>
        public int GroupNo { get; private set; }


        /// <summary>
        /// グループ機器のコンストラクタ
        /// </summary>
        /// <param name="ccNo">CC番号</param>
        /// <param name="grpNo">グループ番号</param>
        public InterlockGroupEquipment(CcID ccNo, int grpNo) 
        {
            CcNo = ccNo;
            GroupNo = grpNo;
        }


        /// <summary>
        /// グループ機器リストの比較
        /// </summary>
        /// <param name="other">比較データ</param>
        /// <returns>判定値</returns>
        public override int CompareTo(InterlockEquipment other) 
        {
            // 基クラス(InterlockEquipment)の処理
            int ret = base.CompareTo(other);
            // A different CcNo decides the order without looking at group numbers.
            if (ret != 0)
            {
                return ret;
            }

            //　オブジェクトがInterlockGroupEquipmentクラスであることかを判定
            InterlockGroupEquipment igOther = other as InterlockGroupEquipment;
            if (igOther != null) 
            {
                // Within one CcNo, lower group numbers come first.
                ret = this.GroupNo.CompareTo(igOther.GroupNo);
            }

            return ret;
        }
    }


    /// <summary>
    /// 接点機器：入出力機器の派生クラス
    /// </summary>
    [Serializable]
    public class InterlockContactEquipment : InterlockEquipment 
    {
        /// <summary>
        /// アドレス番号
        /// </summary>
        public int AddressNo { get; private set; }

        /// <summary>
        /// 接点番号（01-03、0-127）
        /// </summary>
        public int ContactNo { get; private set; }


        /// <summary>
        /// インタロック接点機器クラスのコンストラクタ
        /// </summary>
        /// <param name="ccNo">CC番号</param>
        /// <param name="adrNo">アドレス番号</param>
        /// <param name="conNo">接点番号</param>
        public InterlockContactEquipment(CcID ccNo, int adrNo, int conNo) 
        {
            // The properties are set only here, so an entry's sort key does not change after it
            // has been placed in a set.
            CcNo = ccNo;
            AddressNo = adrNo;
            ContactNo = conNo;
        }


        /// <summary>
        /// 接点機器(CCNo, AddressNo)の単位で列挙する
        /// </summary>
        /// <param name="contacts">機器リスト</param>
        /// <returns>接点情報クラス</returns>
        public static IEnumerable<IEnumerable<InterlockContactEquipment>> Grouping(IEnumerable<InterlockContactEquipment> contacts)
        {
            // CCNoで分ける
            foreach (var ccNoGrp in contacts.GroupBy(eq => eq.CcNo))
            {
                // CCNoで分けた中でさらにアドレスで分ける
                foreach (var usNoGrp in ccNoGrp.GroupBy(eq => eq.AddressNo))
                {
                    // Groups follow first appearance in the input, e.g. (A,1,0), (A,1,1), (A,2,0),
                    // (B,1,0) yield [(A,1,0),(A,1,1)], [(A,2,0)], [(B,1,0)]; nothing is evaluated
                    // until the caller enumerates.
                    yield return usNoGrp;
                }
            }
        }


        /// <summary>
        /// 接点機器クラスの比較
        /// </summary>
        /// <param name="other">比較データ</param>
        /// <returns>判定値</returns>
        public override int CompareTo(InterlockEquipment other) 
        {
            // 基クラス(InterlockEquipment)の処理
            int ret = base.CompareTo(other);
            if (ret != 0)
            {
                return ret;
            }

            //　オブジェクトがInterlockContactEquipmentクラスであることかを判定
            InterlockContactEquipment icOther = other as InterlockContactEquipment;
            if (icOther != null) 
            {
                //　Addressが一致していない場合
                ret = this.AddressNo.CompareTo(icOther.AddressNo);
                // Within one CcNo the address decides; equal addresses fall through to the contact
                // number, so (A,3,1) sorts before (A,3,2).
                if (ret != 0) 
                {
                    return ret;
                }

                //　ContactNoを判定
                ret = this.ContactNo.CompareTo(icOther.ContactNo);
            }
            
            return ret;
        }
    }


    /// <summary>
    /// 室外機機器：入出力機器の派生クラス
    /// </summary>
    [Serializable]
    public class InterlockOutdoorEquipment : InterlockEquipment
    {
        /// <summary>
        /// アドレス番号
        /// </summary>
        public int AddressNo { get; private set; }

        /// <summary>
        /// 室外機機器クラスのコンストラクタ
        /// </summary>
        /// <param name="ccNo">CC管理番号</param>
        /// <param name="adrNo">アドレス番号</param>
        public InterlockOutdoorEquipment(CcID ccNo, int adrNo)
        {
            CcNo = ccNo;
            AddressNo = adrNo;
        }


        /// <summary>
        /// 室外機機器クラスの比較
        /// </summary>
        /// <param name="other">比較データ</param>
        /// <returns>判定値</returns>
        public override int CompareTo(InterlockEquipment other)
        {
            // 基クラス(InterlockEquipment)の処理
            int ret = base.CompareTo(other);
            if (ret != 0)
            {
                return ret;
            }

            //　オブジェクトがInterlockOutdoorEquipmentクラスであることかを判定
            InterlockOutdoorEquipment icOther = other as InterlockOutdoorEquipment;
            // Within one CcNo, outdoor entries are ordered by address only.
            if (icOther != null)
            {
                // アドレス番号で並べ替え
                ret = this.AddressNo.CompareTo(icOther.AddressNo);
            }

            return ret;
        }
    }
}
