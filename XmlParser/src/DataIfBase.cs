using System;
using System.Collections.Generic;

namespace XmlParser
{
	/// <summary>
	/// データインタフェースクラスのベースクラスです。
	/// </summary>
	public abstract class DataIfBase
	{
		/// <summary>
		/// データインタフェースクラスが持つ属性を取得します。
		/// </summary>
		public Dictionary<Type, XmlAttrBase> Attributes
		{
			get { return attributes; }
		}

		#region 制限事項回避のための各タスクで個別実装
		/// <summary>
		/// モニタ項目と属性の型の対応表を取得または設定します
		/// </summary>
		protected Dictionary<Enum, Type> monValueToAttrTbl { get; set; }
		#endregion
		/// <summary>
		/// Keyed by attribute type, so setting an attribute replaces the earlier one of the same
		/// class.
		/// </summary>
		protected Dictionary<Type, XmlAttrBase> attributes = new Dictionary<Type, XmlAttrBase> ();
		public DataIfBase () {
			monValueToAttrTbl = new Dictionary<Enum, Type> ();
		}
		/// <summary>
		/// The table passed in is used as it is, not copied, so instances built from one static
		/// table share it.
		/// </summary>
		public DataIfBase ( Dictionary<Enum, Type> tbl ) {
			monValueToAttrTbl = tbl;
		}

		/// <summary>
		/// 属性を取得します。
		/// </summary>
		/// <typeparam name="T">属性の型</typeparam>
		/// <returns>属性</returns>
		/// <exception cref="ValueNotFoundException">指定された属性は存在しません</exception>
		protected T @get<T> () where T : XmlAttrBase, new () {
			T attr = default ( T );
			if ( attributes.ContainsKey ( typeof ( T ) ) ) {
				attr = ( T ) attributes[ typeof ( T ) ];
			}
			else {
				// A missing attribute throws instead of returning a default, so a property read
				// fails when the reply left that attribute out.
				throw new ValueNotFoundException ( new T ().AttrName );
			}
			return attr;
		}

		/// <summary>
		/// 属性を設定します。
		/// </summary>
		/// <param name="attr">属性</param>
		protected void @set ( XmlAttrBase attr ) {
			// Overwrites any existing attribute of the same type, including a monitor placeholder.
			attributes[ attr.GetType () ] = attr;
		}

		/// <summary>
		/// 指定した属性が存在するか確認します。
		/// </summary>
		/// <typeparam name="T">属性の型</typeparam>
		/// <returns>指定した属性があるならtrue</returns>
		protected bool exists<T> () where T : XmlAttrBase {
			return attributes.ContainsKey ( typeof ( T ) );
		}
		/// <summary>
		/// 指定した属性が存在するか確認します。
		/// </summary>
		/// <typeparam name="T">属性の型</typeparam>
		/// <returns>指定した属性があるならtrue</returns>
		public bool Exists<T> () where T : XmlAttrBase {
			return exists<T> ();
		}
		/// <summary>
		/// 指定した属性を削除します。
		/// </summary>
		/// <param name="attrType">属性の型</param>
		/// <returns>指定した属性が存在して削除したら true。それ以外の場合は false</returns>
		public bool RemoveAttribute ( Type attrType ) {
			return attributes.Remove ( attrType );
		}
		/// <summary>
		/// モニタ項目を送信対象として追加します
		/// </summary>
		/// <param name="monValue">モニタ項目</param>
		public void AddMonitorValue ( Enum monValue ) {
			if ( monValueToAttrTbl.ContainsKey ( monValue ) ) {
				// A fresh instance holds only the monitor flag, so it is sent as "*" and replaces
				// any value already set for that attribute.
				if ( Activator.CreateInstance ( monValueToAttrTbl[ monValue ] ) is XmlAttrBase attr ) {
					attr.doMonitor = true;
					attributes[ attr.GetType () ] = attr;
				}
			}
		}
		/// <summary>
		/// 指定した属性が存在するか確認します。
		/// </summary>
		/// <param name="monValue">モニタ機能値</param>
		/// <returns>指定した属性があるならtrue</returns>
		public bool HasValue ( Enum monValue ) {
			// True whether the stored attribute holds a real value or is a monitor request.
			return monValueToAttrTbl.ContainsKey ( monValue ) && attributes.ContainsKey ( monValueToAttrTbl[ monValue ] );
		}

		/// <summary>
		/// XmlElmを作成します
		/// </summary>
		/// <typeparam name="T_Elm">XmlElmのクラスの型名</typeparam>
		/// <returns></returns>
		internal T_Elm createXmlElm<T_Elm> () where T_Elm : XmlElmBase, new () {
			var elm = new T_Elm ();
			foreach ( var attr in attributes.Values ) {
				// The attribute objects are shared with the new element, not copied; Add throws if
				// the element already holds one of that type.
				elm.Attributes.Add ( attr.GetType (), attr );
			}
			return elm;
		}
		/// <summary>
		/// 属性のコピー(load)を行います
		/// </summary>
		/// <param name="attrs">属性のコピー元</param>
		internal void load ( IEnumerable<XmlAttrBase> attrs ) {
			// Loading replaces the whole set, so attributes missing from the source are gone
			// afterwards; a later duplicate type overwrites an earlier one.
			attributes.Clear ();
			foreach ( var attr in attrs ) {
				attributes[ attr.GetType () ] = attr;
			}
		}
	}

}
