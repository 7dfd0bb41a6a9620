using System.Xml.Linq;

namespace XmlParser.XML_GeneralEquipment
{
    /// <summary>
    /// タグ [PLCList] 
    ///   ・ElemName :XmlElm_PLCList.Name="PLCList" <要素解析用の名称>，属性なし
    /// </summary>
    public class XmlElm_PLCList : XmlElmBase
    {
        /// <summary>
        /// Element name used to match the PLCList tag; this element has no attributes.
        /// </summary>
        public static string Name = "PLCList";

        /// <summary>
        /// 要素の名称
        /// </summary>
        public override string ElemName { get { return Name; } }

        internal override void LoadXElement(XElement xElm)
        {
            this.attributes.Clear();
            this.elements.Clear();

            // Every PLCRecord child is loaded.
            this.loadSubElementFromXElement<XmlElm_PLCRecord>(xElm);
        }
    }
}
