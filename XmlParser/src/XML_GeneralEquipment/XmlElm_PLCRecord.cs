using System.Xml.Linq;

namespace XmlParser.XML_GeneralEquipment
{
    /// <summary>
    /// タグ [PLCRecord] 
    ///   ・ElemName :XmlElm_PLCRecord.Name="PLCRecord" <要素解析用の名称>
    /// </summary>
    public class XmlElm_PLCRecord : XmlElmBase
    {
        /// <summary>
        /// Element name used to match the PLCRecord tag.
        /// </summary>
        public static string Name = "PLCRecord";

        /// <summary>
        /// 要素の名称
        /// </summary>
        public override string ElemName { get { return Name; } }

        internal override void LoadXElement(XElement xElm)
        {
            this.attributes.Clear();
            
            // Each record holds three attributes: Address, IP and Port.
            this.loadAttributeFromXElement<XmlAttr_Address>(xElm);
            this.loadAttributeFromXElement<XmlAttr_IP>(xElm);
            this.loadAttributeFromXElement<XmlAttr_Port>(xElm);

            this.elements.Clear();
        }

        /// <summary>
        /// [PLCRecord]内の属性 ．Address
        /// </summary>
        public class XmlAttr_Address : XmlIntAttrBase
        {
            /// <summary>
            /// 値の名称
            /// </summary>
            public static string Name = "Address";

            /// <summary>
            /// XMLの属性名
            /// </summary>
            public override string AttrName { get { return Name; } }

            /// <summary>
            /// 最小値
            /// </summary>
            public override int MIN { get { return 1; } }

            /// <summary>
            /// 最大値
            /// </summary>
            public override int MAX { get { return 20; } }
        }

        /// <summary>
        /// [PLCRecord]内の属性 ．IP
        /// </summary>
        public class XmlAttr_IP : XmlAttrBase
        {
            /// <summary>
            /// 値の名称
            /// </summary>
            public static string Name = "IP";

            /// <summary>
            /// XMLの属性名
            /// </summary>
            public override string AttrName { get { return Name; } }

            /// <summary>
            /// 値
            /// </summary>
            public string Value { get; set; }

            /// <summary>
            /// 文字列に変換する。
            /// </summary>
            /// <param name="model"></param>
            /// <param name="ver"></param>
            /// <returns></returns>
            protected override string toXmlString(ScModelTypes model, ScVersion ver)
            {
                // The IP is checked as IPv4 on both write and read.
                return Utility.checkStringIPv4Ex(this.Value);
            }

            /// <summary>
            /// 文字列から値を取り出す
            /// </summary>
            /// <param name="xmlString"></param>
            protected override void fromXmlString(string xmlString)
            {
                this.Value = Utility.checkStringIPv4Ex(xmlString);
            }
        }

        /// <summary>
        /// [PLCRecord]内の属性 ．Port
        /// </summary>
        public class XmlAttr_Port : XmlStringAttrBase
        {
            /// <summary>
            /// 値の名称
            /// </summary>
            public static string Name = "Port";

            /// <summary>
            /// XMLの属性名
            /// </summary>
            public override string AttrName { get { return Name; } }

            /// <summary>
            /// 最大文字数
            /// </summary>
            public override int MAX_LENGTH { get { return 5; } }
        }
    }
}
