using System.Xml.Linq;

namespace XmlParser.XML_Alarm
{
    /// <summary>
    /// タグ [Alarm] 
    ///   ・ElemName :XmlElm_Alarm.Name="Alarm" <要素解析用の名称>，属性なし
    /// </summary>
    public class XmlElm_Alarm : XmlElmBase
    {
        /// <summary>
        /// Element name used to match the Alarm tag; this element has no attributes.
        /// </summary>
        public static string Name = "Alarm";

        /// <summary>
        /// 要素の名称
        /// </summary>
        public override string ElemName { get { return Name; } }

        internal override void LoadXElement(XElement xElm)
        {
            this.attributes.Clear();
            this.elements.Clear();

            // Route list first, then code list.
            this.loadSubElementFromXElement<XmlElm_AlarmRouteList>(xElm);
            this.loadSubElementFromXElement<XmlElm_AlarmCodeList>(xElm);
        }
    }
}
