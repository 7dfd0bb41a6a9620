using System.Xml.Linq;

namespace XmlParser.XML_AE50SystemData
{
    /// <summary>
    /// タグ [AE50SystemData] 
    ///   ・ElemName :XmlElm_AE50SystemData.Name="AE50SystemData" <要素解析用の名称>
    /// </summary>
    public class XmlElm_AE50SystemData : XmlElmBase
    {
        public static string Name = "AE50SystemData";

        /// <summary>
        /// 要素の名称
        /// </summary>
        public override string ElemName { get { return Name; } }

        internal override void LoadXElement(XElement xElm)
        {
            this.attributes.Clear();

            this.loadAttributeFromXElement<XmlAttr_AeSubNo>(xElm);
            this.loadAttributeFromXElement<XmlAttr_ConnectionIP>(xElm);

            this.elements.Clear();
        }

        /// <summary>
        /// AE-200シリーズのバージョン7.2以降に適用される。
        /// </summary>
        /// <param name="model"></param>
        /// <param name="ver"></param>
        /// <returns></returns>
        protected override bool checkVersion(ScModelTypes model, ScVersion ver)
        {
            // This element applies only when the model is in the AE-200 series and the version is
            // 7.2 or above.
            return model.Is(ScModelTypes.AE_200_Series) && (double)ver >= 7.2;
        }

        /// <summary>
        /// [AE50SystemData]内の属性 ．AeSubNo
        /// </summary>
        public class XmlAttr_AeSubNo : XmlIntAttrBase
        {
            /// <summary>
            /// 値の名称
            /// </summary>
            public static string Name = "AeSubNo";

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
            public override int MAX { get { return 4; } }
        }

        /// <summary>
        /// [AE50SystemData]内の属性 ．ConnectionIP
        /// </summary>
        public class XmlAttr_ConnectionIP : XmlAttrBase
        {
            /// <summary>
            /// 値の名称
            /// </summary>
            public static string Name = "ConnectionIP";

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
                // The value is checked as IPv4 on both write and read.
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
    }
}
