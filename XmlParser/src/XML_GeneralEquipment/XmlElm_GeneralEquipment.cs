using System.Xml.Linq;

namespace XmlParser.XML_GeneralEquipment
{
    /// <summary>
    /// タグ [GeneralEquipment] 
    ///   ・ElemName :XmlElm_GeneralEquipment.Name="GeneralEquipment" <要素解析用の名称>，属性なし
    /// </summary>
    public class XmlElm_GeneralEquipment : XmlElmBase
    {
        /// <summary>
        /// Element name used to match the GeneralEquipment tag; this element has no attributes.
        /// </summary>
        public static string Name = "GeneralEquipment";

        /// <summary>
        /// 要素の名称
        /// </summary>
        public override string ElemName { get { return Name; } }

        internal override void LoadXElement(XElement xElm)
        {
            this.attributes.Clear();
            this.elements.Clear();

            // PLCList is the only child loaded.
            this.loadSubElementFromXElement<XmlElm_PLCList>(xElm);
        }
    }
}
