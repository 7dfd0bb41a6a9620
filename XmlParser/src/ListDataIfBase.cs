using System;
using System.Collections.Generic;

namespace XmlParser
{
	/// <summary>
	/// リスト行のデータインタフェースクラスのベースクラスです。
	/// </summary>
	/// <typeparam name="T_RecordData">リスト行のデータクラス<see cref="DataIfBase"/>の型</typeparam>
	public abstract class ListDataIfBase<T_RecordData> : DataIfBase where T_RecordData : DataIfBase
	{
		/// <summary>
		/// リストの行データを取得します。
		/// </summary>
		public IEnumerable<T_RecordData> Records
		{
			get { return m_records; }
		}
		/// <summary>
		/// Public and mutable, so a caller can change the list behind Records directly.
		/// </summary>
		public List<T_RecordData> m_records;
		/// <summary>
		/// インスタンスを初期化します。
		/// </summary>
		public ListDataIfBase () : base () {
			// Records starts empty, never null.
			m_records = new List<T_RecordData> ();
		}
		/// <summary>
		/// 指定したリストの行データをリストに追加します。
		/// </summary>
		/// <param name="recordData"></param>
		public void AddRecord ( T_RecordData recordData ) {
			// Duplicates and nulls are not rejected; records keep the order in which they were
			// added.
			m_records.Add ( recordData );
		}
		/// <summary>
		/// 指定したリストの行データ群をリストに追加します。
		/// </summary>
		/// <param name="recordDatas"></param>
		public void AddRecords ( IEnumerable<T_RecordData> recordDatas ) {
			// Appends in enumeration order; a null sequence throws.
			m_records.AddRange ( recordDatas );
		}
		/// <summary>
		/// 指定した条件に一致するリストの行データがリストから削除されます。
		/// </summary>
		/// <param name="match">削除する行データ群の条件</param>
		/// <returns>削除された行データの数</returns>
		public int RemoveRecords ( Predicate<T_RecordData> match ) {
			// Returns the number of records removed; 0 if none matched.
			return m_records.RemoveAll ( match );
		}
	}
}
