using System.Collections.Generic;
using System.Xml.Linq;

namespace XmlParser.XML_Alarm
{
    /// <summary>
    /// タグ [AlarmCodeRecord] 
    ///   ・ElemName :XmlElm_AlarmCodeRecord.Name="AlarmCodeRecord" <要素解析用の名称>
    /// </summary>
    public class XmlElm_AlarmCodeRecord : XmlElmBase
    {
        /// <summary>
        /// Element name used to match the AlarmCodeRecord tag.
        /// </summary>
        public static string Name = "AlarmCodeRecord";

        /// <summary>
        /// 要素の名称
        /// </summary>
        public override string ElemName { get { return Name; } }

        internal override void LoadXElement(XElement xElm)
        {
            this.attributes.Clear();
            
            // Each record holds two attributes, PriorityLevel and AlarmCode.
            this.loadAttributeFromXElement<XmlAttr_PriorityLevel>(xElm);
            this.loadAttributeFromXElement<XmlAttr_AlarmCode>(xElm);

            this.elements.Clear();
        }

        /// <summary>
        /// [AlarmCodeRecord]内の属性 ．PriorityLevel
        /// </summary>
        public class XmlAttr_PriorityLevel : XmlValueAttrBase<AlarmCodePriorityLevelValues>
        {
            /// <summary>
            /// 値の名称
            /// </summary>
            public static string Name = "PriorityLevel";

            /// <summary>
            /// XMLの属性名
            /// </summary>
            public override string AttrName { get { return Name; } }

            /// <summary>
            /// 対応表（index -> XML文字列）
            /// </summary>
            private Dictionary<string, AlarmCodePriorityLevelValues> tbl = new Dictionary<string, AlarmCodePriorityLevelValues>()
            {
                {"4", AlarmCodePriorityLevelValues.UserSetting1},
                {"5", AlarmCodePriorityLevelValues.UserSetting2},
                {"6", AlarmCodePriorityLevelValues.UserSetting3},
                {"7", AlarmCodePriorityLevelValues.UserSetting4},
                {"8", AlarmCodePriorityLevelValues.UserSetting5},
                {"9", AlarmCodePriorityLevelValues.UserSetting6},
            };

            /// <summary>
            /// 対応表を返します。
            /// </summary>
            protected override Dictionary<string, AlarmCodePriorityLevelValues> Tbl
            {
                // Only the user-setting levels "4" to "9" are accepted here. Unlike route records,
                // codes "0" to "3" have no mapping.
                get { return this.tbl; }
            }
        }

        /// <summary>
        /// [AlarmCodeRecord]内の属性 ．AlarmCode
        /// </summary>
        public class XmlAttr_AlarmCode : XmlAttrBase
        {
            /// <summary>
            /// 値の名称
            /// </summary>
            public static string Name = "AlarmCode";

            /// <summary>
            /// XMLの属性名
            /// </summary>
            public override string AttrName { get { return Name; } }

            /// <summary>
            /// 文字数
            /// </summary>
            public int LENGTH { get { return 4; } }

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
                // The same fixed length is checked on output and on input, so a value of the wrong
                // length cannot be written out.
                return Utility.checkStringLengthEx(this.Value, this.LENGTH);
            }

            /// <summary>
            /// 文字列から値を取り出す
            /// </summary>
            /// <param name="xmlString"></param>
            protected override void fromXmlString(string xmlString)
            {
                // The length is checked when reading, so the XML string must be exactly LENGTH
                // characters.
                this.Value = Utility.checkStringLengthEx(xmlString, this.LENGTH);
            }
        }
    }
}
