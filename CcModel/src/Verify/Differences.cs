/*
 * Collects detected differences in a DataTable with four typed columns: the CC identifier, the
 * difference code, and one detail object for each side compared. Add appends a row under a lock on
 * this object, Merge folds another collection's rows into this table, and Contains checks for a
 * row with a given identifier and code.
 */
using System;
using System.Data;
using System.Linq;

namespace CcModel.Verify
{
    /// <summary>
    /// CCデータの差分を表すデータを取り扱うクラス。差分を格納するDataTable ラッパークラス。
    /// </summary>
    public class Differences
    {
        /// <summary>Differences の内部で保持している DataTable を取得する</summary>
        public DataTable InnerDataTable { get; private set; }

        /// <summary>
        /// 列の名前と並び順を定義した列挙型
        /// </summary>
        public enum ColmunIndex
        {
            CCNo = 0,
            DiffCode = 1,
            DiffInfo_ISTool = 2,
            DiffInfo_CC = 3,
        }

        /// <summary>
        /// 差分情報用のDataTable初期化付きのコンストラクタ
        /// </summary>
        public Differences()
        {
            this.InnerDataTable = new DataTable();

            {
                // ・使用される列
                // ・列の形は、CCID、異常検知コード、ISTool情報、CC情報

                this.InnerDataTable.Columns.Add();
                // Columns are added without names and reached by position. The enum order must
                // therefore match the order of the Add calls and the argument order in Rows.Add.
                this.InnerDataTable.Columns[(int)ColmunIndex.CCNo].DataType = typeof(CcID);

                this.InnerDataTable.Columns.Add();
                this.InnerDataTable.Columns[(int)ColmunIndex.DiffCode].DataType = typeof(DiffCode);
                    
                this.InnerDataTable.Columns.Add();
                this.InnerDataTable.Columns[(int)ColmunIndex.DiffInfo_ISTool].DataType = typeof(DiffDetails);

                this.InnerDataTable.Columns.Add();
                this.InnerDataTable.Columns[(int)ColmunIndex.DiffInfo_CC].DataType = typeof(DiffDetails);   
            }
        }

        /// <summary>
        /// 内部に保持する DataTable に新しいレコードを追加する
        /// </summary>
        /// <param name="ccNo">ネットワークNo</param>
        /// <param name="errCode">異常検知コード</param>
        /// <param name="detailMe">比較対象側の差分情報</param>
        /// <param name="detailOther">CCインスタンス側の差分情報</param>
        public void Add(CcID ccNo, DiffCode errCode, DiffDetails detailMe, DiffDetails detailOther)
        {
            lock (this)
            {
                // Values go in enum order: identifier, code, compared-side details, then CC-side
                // details.
                this.InnerDataTable.Rows.Add(ccNo, errCode, detailMe, detailOther);
            }
        }

        /// <summary>
        /// 子要素に保持している差分情報と引数で渡された子要素の差分情報をマージした新しいインスタンスを返す
        /// </summary>
        /// <param name="other">比較対象となる Differences</param>
        /// <returns></returns>
        public Differences Merge(Differences other)
        {
            // Modifies this instance's table and returns this same object. Both tables come from
            // this constructor, so their default column names and types line up.
            this.InnerDataTable.Merge(other.InnerDataTable);

            return this;
        }

        /// <summary>
        /// 子要素に保持している差分情報に対し、引数で渡された条件に一致した差分情報が含まれているかを判定する
        /// </summary>
        /// <param name="ccNo">ネットワークNo</param>
        /// <param name="errCode">異常検知コード</param>
        /// <returns>一致したものが存在すれば True</returns>
        public bool Contains(CcID ccNo, DiffCode errCode)
        {
            // Scans every row. Code matching uses DiffCode.Equals, so a row matches by level
            // values, not by reference.
            return this.InnerDataTable.Rows.OfType<DataRow>().Any(
                r => ccNo.Equals(r[0]) &&
                     errCode.Equals(r[1]));
        }
    }
}
