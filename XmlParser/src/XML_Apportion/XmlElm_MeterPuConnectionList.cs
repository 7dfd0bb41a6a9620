/*
 * Loader for the MeterPuConnectionList element, which has no attributes of its own. It clears both
 * collections, then loads its MeterPuConnectionRecord children.
 */
using System.Xml.Linq;

namespace XmlParser.XML_Apportion{
    /// <summary>
    /// XMLの<MeterPuConnectionList>以下の要素/属性をロードするクラス
    /// </summary>
    public class XmlElm_MeterPuConnectionList : XmlElmBase {
        public static string Name = "MeterPuConnectionList";
        public override string ElemName => Name;
        internal override void LoadXElement(XElement xElm) {
            attributes.Clear();
            elements.Clear();
            //下位要素「MeterPuConnectionRecord」の読み取り
            loadSubElementFromXElement<XmlElm_MeterPuConnectionRecord>(xElm);
        }
    }
}
