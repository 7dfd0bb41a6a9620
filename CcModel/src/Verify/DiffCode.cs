/*
 * Three-level code for a detected difference between device data. Codes are ordered level by
 * level, are equal when all three levels match, and are written as the levels joined by hyphens.
 * Equals is defined through CompareTo, and the hash combines the levels so that equal codes hash
 * alike.
 */
using System;
using System.Linq;

namespace CcModel.Verify
{
    /// <summary>
    /// 機器データ間の異常検知コードを表すデータクラス
    /// </summary>
    public class DiffCode : IComparable, IEquatable<DiffCode>
    {
        /// <summary>第一階層</summary>
        public int L1 { get; private set; }

        /// <summary>第二階層</summary>
        public int L2 { get; private set; }

        /// <summary>第三階層</summary>
        public int L3 { get; private set; }

        /// <summary>
        /// 新しいインスタンスの初期化
        /// </summary>
        /// <param name="l1">第一階層</param>
        /// <param name="l2">第二階層</param>
        /// <param name="l3">第三階層</param>
        public DiffCode(int l1, int l2, int l3)
        {
            this.L1 = l1;
            this.L2 = l2;
            this.L3 = l3;
        }

        /// <summary>
        /// 明示的に文字列に変換を行ったものを返す
        /// </summary>
        /// <returns>インスタンス情報が 文字列に変換された値</returns>
        public override string ToString()
        {
            // For example, a code built from 1, 2 and 3 prints as 1-2-3.
            return string.Join("-", new string[] { this.L1.ToString(), this.L2.ToString(), this.L3.ToString() });
        }

        /// <summary>
        /// 大小比較メソッド
        /// </summary>
        /// <param name="obj">比較先オブジェクト</param>
        /// <returns>同じ場合は0、小さい場合は負数、大きい場合は正の数</returns>
        public int CompareTo(object obj)
        {
            // nullかDiffCodeでない場合は処理を行わない
            if (!(obj is DiffCode))
            {
                // Null and non-DiffCode objects make this instance compare as the smaller one.
                return -1;
            }

            return this.CompareTo((DiffCode)obj);
        }

        /// <summary>
        /// 大小比較メソッド
        /// </summary>
        /// <param name="other">比較先オブジェクト</param>
        /// <returns>同じ場合は0、小さい場合は負数、大きい場合は正の数</returns>
        public int CompareTo(DiffCode other)
        {
            if (other == null)
            {
                return -1;
            }               

            // Levels are compared in order and the first difference decides. For example, 1-2-3
            // against 1-3-0 stops at L2 and returns 2 - 3 = -1, so 1-2-3 sorts first.
            int compareRet = 0;

            // 異常検知コードの各階層に対して値を比較していく
            if ((compareRet = (this.L1 - other.L1)) != 0)
            {
                return compareRet;
            }

            if ((compareRet = (this.L2 - other.L2)) != 0)
            {
                return compareRet;
            }

            if ((compareRet = (this.L3 - other.L3)) != 0)
            {
                return compareRet;
            }

            // ここへ来ると同一の値を保持している
            return 0;
        }

        /// <summary>
        /// 同値判定メソッド
        /// </summary>
        /// <param name="obj">比較先オブジェクト</param>
        /// <returns>同値の場合は true</returns>
        public override bool Equals(object obj)
        {
            // nullかDiffCodeでない場合は処理を行わない
            if (!(obj is DiffCode))
            {
                return false;
            }
                        
            // Delegates to the typed Equals, so two separate instances with the same three levels
            // are equal.
            return this.Equals((DiffCode)obj);
        }

        /// <summary>
        /// 同値判定メソッド
        /// </summary>
        /// <param name="other">比較先オブジェクト</param>
        /// <returns>同値の場合は true</returns>
        public bool Equals(DiffCode other)
        {
            // Equality means CompareTo returns 0, so a null argument gives false through
            // CompareTo's -1.
            return this.CompareTo(other) == 0;
        }

        /// <summary>
        /// 明示的に 32 ビットのハッシュ コードを計算しそれを返す。
        /// </summary>
        /// <returns>32 ビットの署名付き整数ハッシュ コード</returns>
        public override int GetHashCode()
        {
            // Equal levels always give equal hashes. For 1-2-3 the parts 10000, 200 and 3 share no
            // set bits, so the result is 10203.
            return (this.L1 * 10000) | (this.L2 * 100) | (this.L3);
        }
    }
}
