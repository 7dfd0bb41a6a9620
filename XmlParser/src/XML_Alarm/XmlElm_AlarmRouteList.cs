using System.Xml.Linq;

namespace XmlParser.XML_Alarm
{
    /// <summary>
    /// タグ [AlarmRouteList] 
    ///   ・ElemName :XmlElm_AlarmRouteList.Name="AlarmRouteList" <要素解析用の名称>，属性なし
    /// </summary>
    public class XmlElm_AlarmRouteList : XmlElmBase
    {
        /// <summary>
        /// Element name used to match the AlarmRouteList tag; this element has no attributes.
        /// </summary>
        public static string Name = "AlarmRouteList";

        /// <summary>
        /// 要素の名称
        /// </summary>
        public override string ElemName { get { return Name; } }

        internal override void LoadXElement(XElement xElm)
        {
            this.attributes.Clear();
            this.elements.Clear();

            // Every AlarmRouteRecord child is loaded.
            this.loadSubElementFromXElement<XmlElm_AlarmRouteRecord>(xElm);
        }
    }
}
