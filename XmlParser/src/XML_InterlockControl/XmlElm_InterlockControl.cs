using System.Collections.Generic;
using System.Xml.Linq;

namespace XmlParser.XML_InterlockControl
{
    /// <summary>
    /// タグ [InterlockControl] 
    ///   ElemName には、Name="InterlockControl" を使用します。
    ///   ElemName は、タグ名です。
    /// </summary>
    public class XmlElm_InterlockControl : XmlElmBase
    {
        /// <summary>
        /// Element name used to match the InterlockControl tag; it is a public static field, so
        /// reassigning it changes matching for every instance.
        /// </summary>
        public static string Name = "InterlockControl";

        public override string ElemName { get { return Name; } }

        internal override void LoadXElement(XElement xElm)
        {
            // The collections are cleared before loading so that reloading the same object does
            // not keep stale attributes or children.
            this.attributes.Clear();

            this.loadAttributeFromXElement<XmlAttr_ModeAll>(xElm);

            this.elements.Clear();

            // Child lists are loaded in this order: index list, then input list, then output list.
            this.loadSubElementFromXElement<XmlElm_InterlockIndexList>(xElm);
            this.loadSubElementFromXElement<XmlElm_InterlockInputList>(xElm);
            this.loadSubElementFromXElement<XmlElm_InterlockOutputList>(xElm);
        }

        /// <summary>
        /// [InterlockControl]内の属性 ．ModeAll
        /// </summary>
        public class XmlAttr_ModeAll : XmlValueAttrBase<ModeAllValues>
        {
            /// <summary>
            /// 値の名称
            /// </summary>
            public static string Name = "ModeAll";

            /// <summary>
            /// 属性名
            /// </summary>
            public override string AttrName { get { return Name; } }

            /// <summary>
            /// 対応表（index -> XML文字列）
            /// </summary>
            private Dictionary<string, ModeAllValues> tbl = new Dictionary<string, ModeAllValues>()
            {
                {"ENABLE", ModeAllValues.ENABLE },
                {"DISABLE", ModeAllValues.DISABLE },
            };

            /// <summary>
            /// 対応表を返します。
            /// </summary>
            protected override Dictionary<string, ModeAllValues> Tbl
            {
                get { return this.tbl; }
            }
        }
    }
}
