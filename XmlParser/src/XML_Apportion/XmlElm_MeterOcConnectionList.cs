/*
 * Loader for the MeterOcConnectionList element, which has no attributes of its own. It clears both
 * collections, then loads its MeterOcConnectionRecord children.
 */
using System.Xml.Linq;

namespace XmlParser.XML_Apportion{
    /// <summary>
    /// XMLの<MeterOcConnectionList>以下の要素/属性をロードするクラス
    /// </summary>
    public class XmlElm_MeterOcConnectionList : XmlElmBase {
        public static string Name = "MeterOcConnectionList";
        public override string ElemName => Name;
        internal override void LoadXElement(XElement xElm) {
            attributes.Clear();
            elements.Clear();
            //下位要素「MeterOcConnectionRecord」の読み取り
            loadSubElementFromXElement<XmlElm_MeterOcConnectionRecord>(xElm);
        }
    }
}
