/*
 * Loader for the AHC root element: it clears its own attributes and children, then loads the
 * IoNameList children beneath it.
 */
using System.Xml.Linq;

namespace XmlParser.XML_AHC {
    /// <summary>
    /// XMLのAHCタグ以下の要素/属性をロードするクラス
    /// </summary>
    public class XmlElm_AHC : XmlElmBase {
        public static string Name = "AHC";
        public override string ElemName => Name;

        internal override void LoadXElement(XElement xElm) {
            attributes.Clear();
            elements.Clear();
            //下位要素「IoNameList」の読み取り
            loadSubElementFromXElement<XmlElm_IoNameList>(xElm);
        }
    }
}
