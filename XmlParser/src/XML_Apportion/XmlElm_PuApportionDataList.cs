/*
 * Loader for one PuApportionDataList element: it reads the AeSubNo attribute, then the
 * PuApportionDataRecord children, clearing each collection just before refilling it.
 */
using System.Xml.Linq;

namespace XmlParser.XML_Apportion{
    /// <summary>
    /// XMLの<PuApportionDataList>以下の要素/属性をロードするクラス
    /// </summary>
    public class XmlElm_PuApportionDataList : XmlElmBase {
        public static string Name = "PuApportionDataList";
        public override string ElemName => Name;
        internal override void LoadXElement(XElement xElm) {
            attributes.Clear();
            //属性「AeSubNo」の読み取り
            loadAttributeFromXElement<XmlAttr_AeSubNo>(xElm);
            //下位要素「PuApportionDataRecord」の読み取り
            elements.Clear();
            loadSubElementFromXElement<XmlElm_PuApportionDataRecord>(xElm);
        }

        /// <summary>XML属性「AeSubNo」の読み出し型データクラス</summary>
        public class XmlAttr_AeSubNo : XmlIntAttrBase {
            public static string Name = "AeSubNo";
            public override string AttrName => Name;
            /// <summary>
            /// XmlData_PuApportionDataList.GetAeSubNoRange reads these two bounds, so changing them
            /// changes the values it lists.
            /// </summary>
            public override int MIN => 1;  //AeSubNoは1～4の値限定
            public override int MAX => 4;
        }
    }
}
