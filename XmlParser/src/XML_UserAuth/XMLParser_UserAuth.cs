/*
 * Carries one user authentication element each way: SetData_UserAuth turns a data object into an
 * element for sending, and after LoadXml GetData_UserAuth turns the first received UserAuth
 * element back into a data object.
 */
namespace XmlParser.XML_UserAuth
{
	/// <summary>
	/// ユーザー認証XMLプロトコルの通信パラメータ設定処理・監視処理をSendプロセスへ依頼するための受渡し情報
	/// </summary>
	public class XMLParser_UserAuth : XmlParser
	{
		public XMLParser_UserAuth () : base () { }
		public XMLParser_UserAuth ( ScModelTypes model, ScVersion ver ) : base ( model, ver ) { }

		/// <summary>
		/// XMLの情報を読み込み、応答情報を取得します
		/// </summary>
		/// <param name="xElmRoot">XMLの情報</param>
		protected override void loadXElement ( System.Xml.Linq.XElement xElmRoot ) {
			elements.Clear ();
			loadSubXElements<XmlElm_UserAuth> ( xElmRoot );
		}

		public void SetData_UserAuth ( XmlData_UserAuth data ) {
			// Every call adds one more element, so calling it twice sends two UserAuth elements.
			elements.Add ( data.createXmlElm<XmlElm_UserAuth> () );
		}
		public XmlData_UserAuth GetData_UserAuth () {
			var data = new XmlData_UserAuth ();
			// Only the first element is read; with no elements the returned object has no
			// attributes, and its property getters then throw ValueNotFoundException.
			foreach ( XmlElm_UserAuth elm in elements ) {
				data.load ( elm.Attributes.Values );
				break;
			}
			return data;
		}
	}

}
