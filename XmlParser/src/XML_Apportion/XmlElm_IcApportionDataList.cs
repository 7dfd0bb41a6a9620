/*
 * Loader for one IcApportionDataList element: it reads the AeSubNo attribute, then the
 * IcApportionDataRecord children, clearing each collection just before refilling it.
 */
using System.Xml.Linq;

namespace XmlParser.XML_Apportion{
    /// <summary>
    /// XMLの<IcApportionDataList>以下の要素/属性をロードするクラス
    /// </summary>
    public class XmlElm_IcApportionDataList : XmlElmBase {
        public static string Name = "IcApportionDataList";
        public override string ElemName => Name;
        internal override void LoadXElement(XElement xElm) {
            attributes.Clear();
            //属性「AeSubNo」の読み取り
            loadAttributeFromXElement<XmlAttr_AeSubNo>(xElm);
            //下位要素「IcApportionDataRecord」の読み取り
            elements.Clear();
            loadSubElementFromXElement<XmlElm_IcApportionDataRecord>(xElm);
        }

        /// <summary>
        /// AeSubNo is declared as an integer from 1 to 4, the same bounds as the AeSubNo of
        /// PuApportionDataList.
        /// </summary>
        public class XmlAttr_AeSubNo : XmlIntAttrBase {
            public static string Name = "AeSubNo";
            public override string AttrName => Name;
            public override int MIN => 1;  //AeSubNoは1～4の値限定
            public override int MAX => 4;
        }
    }
}
