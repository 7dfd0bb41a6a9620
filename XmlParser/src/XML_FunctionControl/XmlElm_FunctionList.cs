using System.Xml.Linq;

namespace XmlParser.XML_FunctionControl
{
    /// <summary>
    /// タグ [FunctionList] 
    ///   ・ElemName :XmlElm_FunctionList.Name="FunctionList" <要素解析用の名称>，属性なし
    /// </summary>
    public class XmlElm_FunctionList : XmlElmBase
    {
        /// <summary>
        /// Element name used to match the FunctionList tag; this element has no attributes.
        /// </summary>
        public static string Name = "FunctionList";

        /// <summary>
        /// 要素の名称
        /// </summary>
        public override string ElemName { get { return Name; } }

        internal override void LoadXElement(XElement xElm)
        {
            this.attributes.Clear();
            this.elements.Clear();

            // Every FunctionRecord child is loaded.
            this.loadSubElementFromXElement<XmlElm_FunctionRecord>(xElm);
        }
    }
}
