/*
 * Reads and writes AHC documents whose root holds IoNameList elements, each with IoNameRecord
 * children. Callers add data as XmlData_IoNameList objects and get the same type back. Both
 * directions go through the base list helpers, which are given the chain of element and data types
 * from AHC down to IoNameRecord. Loading rebuilds the element tree from an XElement root.
 */
using System.Collections.Generic;

namespace XmlParser.XML_AHC {
    /// <summary>
    /// XmlParser派生クラス。AHCファイル処理用クラス
    /// 以下XMLファイルのサポート対象
    /// <AHC>
    /// |- <IoNameList>
    ///     |- <IoNameRecord>
    /// </summary>  
    public class XMLParser_AHC : XmlParser {
        public XMLParser_AHC() : base() { }
        public XMLParser_AHC(ScModelTypes model, ScVersion ver) : base(model, ver) { }

        //データ追加
        public void AddData_IoNameList(XmlData_IoNameList data) {
            // The five type arguments name the element path (AHC, IoNameList, IoNameRecord), then
            // the matching list and record data types.
            addListData<XmlElm_AHC, XmlElm_IoNameList, XmlElm_IoNameRecord, XmlData_IoNameList, XmlData_IoNameRecord>(data);
        }
        public void AddData_IoNameLists(IEnumerable<XmlData_IoNameList> datas) {
            foreach (var data in datas) {
                // Lists are added one at a time, in enumeration order, through the single-item
                // method.
                AddData_IoNameList(data);
            }
        }

        //データ取得
        public IEnumerable<XmlData_IoNameList> GetData_IoNameList() =>
            getListData<XmlElm_AHC, XmlElm_IoNameList, XmlElm_IoNameRecord, XmlData_IoNameList, XmlData_IoNameRecord>();


        //-------------------------------------------------------------------------------------
        //XML読み取り処理（オーバーライド専用）
        //-------------------------------------------------------------------------------------
        protected override void loadXElement(System.Xml.Linq.XElement xElmRoot) {
            // Clearing first keeps elements from an earlier load out of the new tree.
            elements.Clear();
            //要素「AHC」の読み取り　
            loadSubXElements<XmlElm_AHC>(xElmRoot);
        }
    }
}
