/*
 * Base for the protocol parsers. To send, callers add data objects as elements, and
 * ToFullXmlString turns them into XML for the stored model and version, wrapped in Packet, Command
 * and DatabaseManager. To receive, LoadXml finds the DatabaseManager element and passes it to the
 * subclass loadXElement, which usually fills elements through loadSubXElements; the Get methods
 * then read those elements. The elements list is shared by both directions, so a received load
 * replaces whatever was added for sending. Conversion problems in either direction accumulate in
 * Errors.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using System.Xml.Linq;

namespace XmlParser
{
	/// <summary>
	/// XMLの解析を行うクラスのベースクラスです。
	/// </summary>
	public abstract class XmlParser
	{
		/// <summary>
		/// XMLのエンコードタイプを取得または設定します。
		/// </summary>
		public static Encoding XmlEncoding = Encoding.UTF8;

		/// <summary>
		/// インスタンスを初期化します。
		/// </summary>
		/// <param name="model">製品形式</param>
		/// <param name="ver">C3のバージョン</param>
		public XmlParser ( ScModelTypes model, ScVersion ver ) {
			// The model and version are used only when elements are written out, where attributes
			// and elements may compare them against their own requirements.
			Model = model;
			Version = ver;
			Errors = new List<Exception> ();
		}
		/// <summary>
		/// インスタンスを初期化します。
		/// </summary>
		public XmlParser () : this ( ScModelTypes.None, ScVersion.UNKNOWN ) {
		}

		/// <summary>
		/// 製品形式を取得または設定します。
		/// </summary>
		public ScModelTypes Model { get; set; }
		/// <summary>
		/// C3のバージョンを取得または設定します。
		/// </summary>
		public ScVersion Version { get; set; }
		/// <summary>
		/// XML文字列へ変換する際の問題を取得または設定します。
		/// </summary>
		public List<Exception> Errors { get; protected set; }
		/// <summary>
		/// 要素を取得または設定します。
		/// </summary>
		protected List<XmlElmBase> elements = new List<XmlElmBase> ();

		/// <summary>
		/// XML文字列にコマンドのルート要素をつけたXML文字列を返す。
		/// </summary>
		/// <param name="xmlCommand">コマンドのXML文字列</param>
		/// <param name="command">XMLコマンドタイプ</param>
		/// <returns></returns>
		public static string AddRootElements ( string xmlCommand, XmlCommandType command ) {
			// The fragment may contain several top-level elements, so a temporary ROOT element
			// makes it parse, and only its child nodes are moved into DatabaseManager.
			var xRoot = XElement.Parse ( "<ROOT>" + xmlCommand + "</ROOT>" );
			// The declaration names XmlEncoding, which is static and shared by every parser
			// instance.
			var xDoc = new XDocument () {
				Declaration = new XDeclaration ( "1.0", XmlEncoding.WebName, null ),
			};
			xDoc.Add (
				new XElement ( "Packet" ,
					new XElement ( "Command", command.ToCommandString () ),
					new XElement ( "DatabaseManager", xRoot.Nodes () ) ) );
			// XDocument.ToString leaves out the XML declaration, so the document is saved to a
			// stream and read back to keep the declaration in the result.
			using ( var stream = new MemoryStream () ) {
				using ( var streamReader = new StreamReader ( stream, XmlEncoding ) ) {
					xDoc.Save ( stream );
					// The position is moved back to the start after saving; otherwise the reader
					// would start at the end and return nothing.
					stream.Position = 0;
					return streamReader.ReadToEnd ();
				}
			}
		}

		/// <summary>
		/// XML文字列を生成します。
		/// </summary>
		/// <param name="command">XMLコマンドタイプ</param>
		/// <returns>XML文字列</returns>
		public string ToFullXmlString ( XmlCommandType command ) {
			string s = ToCommandPartXmlString ();
			// When no element produced any XML, null is returned rather than a Packet with an
			// empty DatabaseManager.
			if ( string.IsNullOrWhiteSpace ( s ) ) {
				return null;
			}
			return AddRootElements ( s, command );
		}
		/// <summary>
		/// コマンドのXML文字列を生成します。
		/// </summary>
		/// <returns>コマンドのXML文字列</returns>
		/// <seealso cref="ToFullXmlString(XmlCommandType)"/>
		public string ToCommandPartXmlString () {
			// Every top-level element becomes its own line in the output.
			var xmlCommandElements = createXmlCommandElements ( Model, Version );
			var strBld = new StringBuilder ();
			foreach ( var xElm in xmlCommandElements ) {
				strBld.AppendLine ( xElm.ToString () );
			}
			return strBld.ToString ();
		}

		/// <summary>
		/// XMLのコマンドルート要素配下のXElementを作成します。
		/// </summary>
		/// <param name="model">C3製品型式</param>
		/// <param name="ver">C3バージョン</param>
		/// <returns>XElementの列挙子</returns>
		private IEnumerable<XElement> createXmlCommandElements ( ScModelTypes model, ScVersion ver ) {
			var xmlCommand = new List<XElement> ();
			foreach ( var elm in elements ) {
				// A null result means the element failed its version check or an attribute threw;
				// the element is skipped, and any errors it reported are added to Errors.
				var xSubElm = elm.CreateXElement ( model, ver );
				if ( xSubElm != null ) { xmlCommand.Add ( xSubElm ); }
				Errors.AddRange ( elm.Errors );
			}
			return xmlCommand;
		}

		/// <summary>
		/// XML文字列を読み込みます。
		/// </summary>
		/// <param name="xmlString">XML文字列</param>
		public void LoadXml ( string xmlString ) {
			XElement xCommand;
			// If the text fails to parse or has no Packet element, the exception is swallowed and
			// the previously held elements remain unchanged.
			try {
				xCommand = XDocument.Parse ( xmlString )
					.Element ( "Packet" )
					.Element ( "DatabaseManager" );
			}
			catch ( Exception ) {
				return;
			}
			loadXElement ( xCommand );
		}
		protected abstract void loadXElement ( XElement xElm );
		/// <summary>
		/// XElementから下位の子要素をロードします。
		/// </summary>
		/// <typeparam name="T">ロードする子要素の型</typeparam>
		/// <param name="xElm">XElement</param>
		protected void loadSubXElements<T> ( XElement xElm ) where T : XmlElmBase, new () {
			// Descendants finds matching elements at any depth, so a matching element nested
			// inside another one is loaded as a separate top-level element.
			var tmpElms = new List<XmlElmBase> ();
			var elmName = new T ().ElemName;
			IEnumerable<XElement> xElms;
			try {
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
			elements.AddRange ( tmpElms );
		}
		/// <summary>
		/// ListData群をXMLの要素に変換して追加します
		/// </summary>
		/// <typeparam name="T_RootElm">リストルートデータのXMLの要素の型</typeparam>
		/// <typeparam name="T_ListElm">リストデータのXMLの要素の型</typeparam>
		/// <typeparam name="T_RecordElm">リスト行データのXMLの要素の型</typeparam>
		/// <typeparam name="T_ListData">リストデータの型</typeparam>
		/// <typeparam name="T_RecordData">リスト行データの型</typeparam>
		/// <param name="data">リストデータクラス</param>
		protected void addListData<T_RootElm, T_ListElm, T_RecordElm, T_ListData, T_RecordData> ( T_ListData data )
			where T_RootElm : XmlElmBase, new ()
			where T_ListElm : XmlElmBase, new ()
			where T_RecordElm : XmlElmBase, new ()
			where T_ListData : ListDataIfBase<T_RecordData>, new ()
			where T_RecordData : DataIfBase, new () {
			var listElm = data.createXmlElm<T_ListElm> ();
			foreach ( var recordData in data.Records ) {
				// Each record becomes a child of the list element, and the list element carries
				// the list's own attributes.
				listElm.Elements.Add ( recordData.createXmlElm<T_RecordElm> () );
			}
			var rootElm = elements.FirstOrDefault ( e => e is T_RootElm && e.Elements.Count > 0 ) as T_RootElm;
			if ( rootElm == null ) {
				// No root of this type with children exists yet, so a new root is added. A root
				// left without children is never reused, and a new one is created beside it.
				rootElm = new T_RootElm ();
				elements.Add ( rootElm );
			}
			rootElm.Elements.Add ( listElm );
		}
		/// <summary>
		/// 読み込んだ要素から ListData群を取得します。
		/// </summary>
		/// <typeparam name="T_RootElm">リストルートデータのXMLの要素の型</typeparam>
		/// <typeparam name="T_ListElm">リストデータのXMLの要素の型</typeparam>
		/// <typeparam name="T_RecordElm">リスト行データのXMLの要素の型</typeparam>
		/// <typeparam name="T_ListData">リストデータの型</typeparam>
		/// <typeparam name="T_RecordData">リスト行データの型</typeparam>
		/// <returns>受信した要素から作成した ListData群 の列挙子</returns>
		protected IEnumerable<T_ListData> getListData<T_RootElm, T_ListElm, T_RecordElm, T_ListData, T_RecordData> ()
			where T_RootElm : XmlElmBase, new ()
			where T_ListElm : XmlElmBase, new ()
			where T_RecordElm : XmlElmBase, new ()
			where T_ListData : ListDataIfBase<T_RecordData>, new ()
			where T_RecordData : DataIfBase, new () {
			var listDatas = new List<T_ListData> ();
			foreach ( var rootElm in elements.Where ( x => x is T_RootElm ) ) {
				// Only children of the expected types are read, so any other element types under a
				// root or list are skipped.
				foreach ( var listElm in rootElm.Elements.Where ( x => x is T_ListElm ) ) {
					var recordDatas = new List<T_RecordData> ();
					foreach ( var recordElm in listElm.Elements.Where ( x => x is T_RecordElm ) ) {
						var recordData = new T_RecordData ();
						recordData.load ( recordElm.Attributes.Values );
						recordDatas.Add ( recordData );
					}
					var listData = new T_ListData ();
					// Records are added before load because load replaces only the attribute
					// dictionary and leaves the record list untouched.
					listData.AddRecords ( recordDatas );
					listData.load ( listElm.Attributes.Values );
					listDatas.Add ( listData );
				}
			}
			return listDatas;
		}
		/// <summary>
		/// 保持する要素を削除します
		/// </summary>
		public void ClearData () {
			// Errors is not cleared here, so problems from earlier conversions remain visible.
			elements.Clear ();
		}
	}


}
