/*
 * Loader for one IoNameList element: it reads the Address attribute, then the IoNameRecord
 * children, clearing each collection just before refilling it.
 */
using System.Xml.Linq;

namespace XmlParser.XML_AHC {
    /// <summary>
    /// XMLの「IoNameList」タグ属性に対する取得処理
    /// </summary>
    public class XmlElm_IoNameList : XmlElmBase {
        public static string Name = "IoNameList";
        public override string ElemName => Name;

        internal override void LoadXElement(XElement xElm) {
            attributes.Clear();
            //属性「Address」の読み取り
            loadAttributeFromXElement<XmlAttr_Address>(xElm);
            //下位要素「IoNameRecord」の読み取り
            elements.Clear();
            loadSubElementFromXElement<XmlElm_IoNameRecord>(xElm);
        }

        /// <summary>
        /// Integer attribute declared with MIN 201 and MAX 250; XmlData_IoNameList.Address reads
        /// and writes through this class.
        /// </summary>
        public class XmlAttr_Address : XmlIntAttrBase {
            public static string Name = "Address";
            public override string AttrName => Name;
            //アドレスは設置可能範囲の確認
            public override int MIN => 201;  //[201～250]
            public override int MAX => 250;
        }
    }
}  
