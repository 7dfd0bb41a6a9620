/*
 * Identifies an item by a main number and an optional sub number, where 0 stands for "no sub
 * number". Equality, hashing and ordering all use both numbers, so instances work as dictionary
 * keys and sort by main number, then sub number. ToString renders "12" or "12-3".
 */
using System;

namespace CcModel
{
    /// <summary>
    /// バージョン情報
    /// </summary>
    [Serializable]
    public class CcID : IComparable<CcID>, IComparable
    {
        //サブ番号無し
        public static readonly int AESUBNO_NOUSE = 0;
        public int CcNo
        {
            get;
            private set;
        }

        public int CcSubNo
        {
            get;
            private set;
        }
        
        /// <summary>
        /// バージョン番号を使わない場合のコンストラクタ
        /// </summary>
        /// <param name="ccNo"></param>
        public CcID(int ccNo)
        {
            CcNo = ccNo;
            // A sub number of 0 marks its absence, so new CcID(5) equals new CcID(5, 0) and prints
            // as "5".
            CcSubNo = AESUBNO_NOUSE;

        }
        /// <summary>
        /// バージョン番号を使う場合のコンストラクタ
        /// </summary>
        /// <param name="ccNo"></param>
        /// <param name="ccSubNo"></param>
        public CcID(int ccNo , int ccSubNo)
        {
            CcNo = ccNo;
            CcSubNo = ccSubNo;
        }
        
        #region オーバーライド実装
        /// <summary>
        /// 値が一致しているかを判定します。
        /// </summary>
        /// <param name="obj"></param>
        /// <returns></returns>
        public override bool Equals(object obj)
        {
            CcID cc = obj as CcID;
            if (cc == null)
            {
                return false;
            }
            return this.CcNo == cc.CcNo && this.CcSubNo == cc.CcSubNo;
        }


            /// <summary>
        /// ハッシュコードを返します。
        /// </summary>
        /// <returns></returns>
        public override int GetHashCode()
        {
            // Equal IDs share both fields and so get the same hash; for example, (5, 3) hashes to
            // 5 ^ 3 = 6.
            return this.CcNo.GetHashCode() ^ this.CcSubNo.GetHashCode();
        }

        /// <summary>
        /// 文字列化した時の出力形式です。値をハイフン区切りで処理します。
        /// </summary>
        /// <returns></returns>
        public override string ToString()
        {
            string str = CcNo.ToString();
            if( CcSubNo != AESUBNO_NOUSE)
            {
                // For example, (12, 3) gives "12-3", while (12, 0) gives just "12".
                str += "-" + CcSubNo.ToString();
            }
            return str;
        }

        #endregion オーバーライド実装

        #region IComparable<T> 実装 
        /// <summary>
        /// 比較用メソッド
        /// </summary>
        /// <param name="other"></param>
        /// <returns></returns>
        public int CompareTo(CcID other)
        {
            //AEno比較
            if (this.CcNo != other.CcNo ) {
                // The main number decides first: (3, 9) against (4, 1) gives -1, so (3, 9) sorts
                // earlier whatever its sub number.
                return this.CcNo - other.CcNo;
            }
            return this.CcSubNo - other.CcSubNo;
        }

        /// <summary>
        /// 比較用メソッド
        /// </summary>
        /// <param name="obj"></param>
        /// <returns></returns>
        public int CompareTo(Object obj)
        {
            if (!(obj is CcID))
            {
                // Any object that is not a CcID, including null, makes this instance compare as
                // smaller.
                return -1;
            }
            return this.CompareTo((CcID)obj);
        }
        #endregion IComparable<T> 実装

    }

}
