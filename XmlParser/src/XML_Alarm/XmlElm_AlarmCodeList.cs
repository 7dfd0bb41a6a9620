using System.Xml.Linq;

namespace XmlParser.XML_Alarm
{
    /// <summary>
    /// タグ [AlarmCodeList] 
    ///   ・ElemName :XmlElm_AlarmCodeList.Name="AlarmCodeList" <要素解析用の名称>，属性なし
    /// </summary>
    public class XmlElm_AlarmCodeList : XmlElmBase
    {
        /// <summary>
        /// Element name used to match the AlarmCodeList tag; this element has no attributes.
        /// </summary>
        public static string Name = "AlarmCodeList";

        /// <summary>
        /// 要素の名称
        /// </summary>
        public override string ElemName { get { return Name; } }

        internal override void LoadXElement(XElement xElm)
        {
            this.attributes.Clear();
            this.elements.Clear();

            // Every AlarmCodeRecord child is loaded.
            this.loadSubElementFromXElement<XmlElm_AlarmCodeRecord>(xElm);
        }
    }
}
