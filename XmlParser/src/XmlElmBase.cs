/*
 * Holds an XML element as a dictionary of attribute objects keyed by type, plus a list of child
 * elements, and converts it both to and from XElement. CreateXElement asks every attribute to
 * write itself, then recurses into the children; LoadXElement in subclasses calls the protected
 * load helpers. Conversion failures are not thrown to the caller but are collected in Errors,
 * which grows with each call and is never cleared here.
 */
using System;
using System.Collections.Generic;
using System.Xml.Linq;

namespace XmlParser
{
	/// <summary>
	/// XMLの要素のベースクラスです。
	/// </summary>
	public abstract class XmlElmBase
	{
		/// <summary>
		/// 要素名を取得します。
		/// </summary>
		public abstract string ElemName { get; }
		/// <summary>
		/// XElementからロードします。
		/// </summary>
		internal abstract void LoadXElement(XElement xElm);
		/// <summary>
		/// ロード時の変換エラー情報を取得または設定します。
		/// </summary>
		public List<Exception> Errors { get; protected set; }
		/// <summary>
		/// 子要素を取得します。
		/// </summary>
		public List<XmlElmBase> Elements
		{
			get { return elements; }
		}
		protected List<XmlElmBase> elements = new List<XmlElmBase> ();
		/// <summary>
		/// 属性を取得します。
		/// </summary>
		public Dictionary<Type, XmlAttrBase> Attributes
		{
			get { return attributes; }
		}
		protected Dictionary<Type, XmlAttrBase> attributes = new Dictionary<Type, XmlAttrBase> ();
		public XmlElmBase () {
			Errors = new List<Exception> ();
		}
		/// <summary>
		/// バージョンを確認します。
		/// </summary>
		/// <param name="model">C3製品型式</param>
		/// <param name="ver">C3バージョン</param>
		/// <returns></returns>
		protected virtual bool checkVersion ( ScModelTypes model, ScVersion ver ) {
			return true;
		}
		/// <summary>
		/// 属性を追加します。
		/// </summary>
		/// <param name="attr">属性</param>
		public void AddAttribute ( XmlAttrBase attr ) {
			// Uses Add, so adding a second attribute of the same type throws ArgumentException.
			attributes.Add ( attr.GetType (), attr );
		}
		/// <summary>
		/// XElementを作成します。
		/// </summary>
		/// <param name="model">C3製品型式</param>
		/// <param name="ver">C3バージョン</param>
		/// <returns>作成したXElement。バージョンが不一致ならnull</returns>
		public XElement CreateXElement ( ScModelTypes model, ScVersion ver ) {
			// A version check that fails drops the element along with all of its children.
			if ( !checkVersion ( model, ver ) ) { return null; }
			var xElm = new XElement ( ElemName );
			// If any attribute throws, the error is recorded and the whole element is dropped.
			// Attributes that return null are left out, and attributes flagged for monitoring
			// write "*".
			try {
				foreach ( var attr in attributes.Values ) {
					var xAttr = attr.CreateXAttribute ( model, ver );
					if ( xAttr != null ) { xElm.Add ( xAttr ); }
				}
			}
			catch ( Exception e ) {
				Errors.Add ( e );
				return null;
			}
			foreach ( var elm in elements ) {
				var xSubElm = elm.CreateXElement ( model, ver );
				if ( xSubElm != null ) { xElm.Add ( xSubElm ); }
				// Child errors are copied up, so the top element reports errors from the entire
				// tree.
				Errors.AddRange ( elm.Errors );
			}
			return xElm;
		}
		/// <summary>
		/// XElementから属性をロードします。
		/// </summary>
		/// <typeparam name="T">ロードする属性の型</typeparam>
		/// <param name="xElm">XElement</param>
		protected void loadAttributeFromXElement<T> ( XElement xElm ) where T : XmlAttrBase, new () {
			// A throwaway instance is created only to read the attribute name, which is an
			// instance property.
			var attrName = new T ().AttrName;
			var xAttr = xElm.Attribute ( attrName );
			// An attribute missing from the XML is skipped without any error entry.
			if ( xAttr != null ) {
				XmlAttrBase attr = new T ();
				try {
					attr.LoadValueFromXmlString ( xAttr.Value );
					// The attribute is stored only after its value converts; on failure it stays
					// absent and the exception goes to Errors.
					attributes.Add ( typeof ( T ), attr );
				}
				catch ( Exception e ) {
					Errors.Add ( e );
				}
			}
		}
		/// <summary>
		/// XElementから子要素をロードします。
		/// </summary>
		/// <typeparam name="T">ロードする子要素の型</typeparam>
		/// <param name="xElm">XElement</param>
		protected void loadSubElementFromXElement<T> ( XElement xElm ) where T : XmlElmBase, new () {
			var tmpElms = new List<XmlElmBase> ();
			var elmName = new T ().ElemName;
			IEnumerable<XElement> xElms;
			try {
				// Descendants matches elements at any depth below xElm, not only direct children.
				xElms = xElm.Descendants ( elmName );
			}
			catch ( System.Xml.XmlException ) {
				return;
			}
			foreach ( var xSubElm in xElms ) {
				XmlElmBase subElm = new T ();
				subElm.LoadXElement ( xSubElm );
				tmpElms.Add ( subElm );
				Errors.AddRange ( subElm.Errors );
			}
			// Children are collected in a temporary list and added together once every match has
			// loaded.
			elements.AddRange ( tmpElms );
		}
	}

}
