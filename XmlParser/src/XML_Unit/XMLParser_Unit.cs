/*
 * Builds and reads unit XML through the base parser's list helpers. Each ModelNameList data object
 * becomes a ModelNameList element holding one ModelNameRecord element per record, placed under a
 * shared Unit root element. Reading clears the held elements and reloads every Unit element found
 * in the received XML.
 */
using System.Collections.Generic;

namespace XmlParser.XML_Unit
{
	/// <summary>
	/// ユニットXMLプロトコルの通信パラメータ設定処理・応答処理をSendプロセスへ依頼するための受渡し情報
	/// </summary>
	public class XMLParser_Unit : XmlParser
	{
		/// <summary>
		/// Each call appends another list element under the same Unit root once that root has
		/// children, so several lists end up side by side in one root.
		/// </summary>
		public void AddData_ModelNameList ( XmlData_ModelNameList data ) {
			addListData<XmlElm_Unit, XmlElm_ModelNameList, XmlElm_ModelNameRecord, XmlData_ModelNameList, XmlData_ModelNameRecord> ( data );
		}
		public void AddData_ModelNameLists ( IEnumerable<XmlData_ModelNameList> datas ) {
			foreach ( var data in datas ) {
				AddData_ModelNameList ( data );
			}
		}

		/// <summary>
		/// Returns one data object per ModelNameList element found under every loaded Unit element;
		/// it is empty when nothing has been loaded.
		/// </summary>
		public IEnumerable<XmlData_ModelNameList> GetData_ModelNameList () {
			return getListData<XmlElm_Unit, XmlElm_ModelNameList, XmlElm_ModelNameRecord, XmlData_ModelNameList, XmlData_ModelNameRecord> ();
		}

		public XMLParser_Unit () {
		}

		public XMLParser_Unit ( ScModelTypes model, ScVersion ver )
			: base ( model, ver ) {
		}

		/// <summary>
		/// XMLの情報を読み込み、応答情報を取得します
		/// </summary>
		/// <param name="xElmRoot">XMLの情報</param>
		protected override void loadXElement ( System.Xml.Linq.XElement xElmRoot ) {
			// Clearing first keeps elements added by AddData_ModelNameList or an earlier load from
			// mixing with the received data.
			elements.Clear ();
			loadSubXElements<XmlElm_Unit> ( xElmRoot );
		}
	}
}
