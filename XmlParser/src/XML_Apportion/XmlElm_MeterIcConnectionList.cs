/*
 * Loader for the MeterIcConnectionList element, which has no attributes of its own. It clears both
 * collections, then loads its MeterIcConnectionRecord children.
 */
using System.Xml.Linq;

namespace XmlParser.XML_Apportion{
    /// <summary>
    /// XMLの<MeterIcConnectionList>以下の要素/属性をロードするクラス
    /// </summary>
    public class XmlElm_MeterIcConnectionList : XmlElmBase {
        public static string Name = "MeterIcConnectionList";
        public override string ElemName => Name;
        internal override void LoadXElement(XElement xElm) {
            attributes.Clear();
            elements.Clear();
            //下位要素「MeterIcConnectionRecord」の読み取り
            loadSubElementFromXElement<XmlElm_MeterIcConnectionRecord>(xElm);
        }
    }
}
