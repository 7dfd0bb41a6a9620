using System.Collections.Generic;
using System.Xml.Linq;

namespace XmlParser.XML_Alarm
{
    /// <summary>
    /// タグ [AlarmRouteRecord] 
    ///   ・ElemName :XmlElm_AlarmRouteRecord.Name="AlarmRouteRecord" <要素解析用の名称>
    /// </summary>
    public class XmlElm_AlarmRouteRecord : XmlElmBase
    {
        /// <summary>
        /// Element name used to match the AlarmRouteRecord tag.
        /// </summary>
        public static string Name = "AlarmRouteRecord";

        /// <summary>
        /// 要素の名称
        /// </summary>
        public override string ElemName { get { return Name; } }

        internal override void LoadXElement(XElement xElm)
        {
            this.attributes.Clear();
            
            // Each record holds two attributes, PriorityLevel and SendAddress.
            this.loadAttributeFromXElement<XmlAttr_PriorityLevel>(xElm);
            this.loadAttributeFromXElement<XmlAttr_SendAddress>(xElm);

            this.elements.Clear();
        }

        /// <summary>
        /// [AlarmRouteRecord]内の属性 ．PriorityLevel
        /// </summary>
        public class XmlAttr_PriorityLevel : XmlValueAttrBase<AlarmRoutePriorityLevelValues>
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
            private Dictionary<string, AlarmRoutePriorityLevelValues> tbl = new Dictionary<string, AlarmRoutePriorityLevelValues>()
            {
                {"0", AlarmRoutePriorityLevelValues.CommError},
                {"1", AlarmRoutePriorityLevelValues.UnitWarning},
                {"2", AlarmRoutePriorityLevelValues.UnitError},
                {"3", AlarmRoutePriorityLevelValues.GeneralError},
                {"4", AlarmRoutePriorityLevelValues.UserSetting1},
                {"5", AlarmRoutePriorityLevelValues.UserSetting2},
                {"6", AlarmRoutePriorityLevelValues.UserSetting3},
                {"7", AlarmRoutePriorityLevelValues.UserSetting4},
                {"8", AlarmRoutePriorityLevelValues.UserSetting5},
                {"9", AlarmRoutePriorityLevelValues.UserSetting6},
            };

            /// <summary>
            /// 対応表を返します。
            /// </summary>
            protected override Dictionary<string, AlarmRoutePriorityLevelValues> Tbl
            {
                // Keys run from "0" to "9". Levels 0 to 3 are fixed categories, and 4 to 9 are the
                // user settings.
                get { return this.tbl; }
            }
        }

        /// <summary>
        /// [AlarmRouteRecord]内の属性 ．SendAddress
        /// </summary>
        public class XmlAttr_SendAddress : XmlStringAttrBase
        {
            /// <summary>
            /// 値の名称
            /// </summary>
            public static string Name = "SendAddress";

            /// <summary>
            /// XMLの属性名
            /// </summary>
            public override string AttrName { get { return Name; } }

            /// <summary>
            /// 最大文字数
            /// </summary>
            public override int MAX_LENGTH { get { return 60; } }
        }
    }
}
