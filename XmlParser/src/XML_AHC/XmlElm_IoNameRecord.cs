/*
 * Loader for one IoNameRecord leaf element. It reads the IoNum and IoName string attributes and
 * clears its child list, since the record has no sub-elements.
 */
using System.Xml.Linq;

namespace XmlParser.XML_AHC {
    public class XmlElm_IoNameRecord : XmlElmBase {
        public static string Name = "IoNameRecord";
        public override string ElemName => Name;

        internal override void LoadXElement(XElement xElm) {
            attributes.Clear();
            //属性「IoNum」の読み取り
            loadAttributeFromXElement<XmlAttr_IoNum>(xElm);
            //属性「IoName」の読み取り
            loadAttributeFromXElement<XmlAttr_IoName>(xElm);
            //下位要素は無し
            elements.Clear();
        }

        /// <summary>
        /// IoNum is capped at 4 characters, which leaves room for a two-letter code plus at most
        /// two digits, the form XmlData_IoNameRecord builds.
        /// </summary>
        public class XmlAttr_IoNum : XmlStringAttrBase {
            public static string Name = "IoNum";
            public override string AttrName => Name;
            public override int MAX_LENGTH => 4;
        }
        public class XmlAttr_IoName : XmlStringAttrBase {
            public static string Name = "IoName";
            public override string AttrName => Name;
            public override int MAX_LENGTH => 20;
        }
    }
}
