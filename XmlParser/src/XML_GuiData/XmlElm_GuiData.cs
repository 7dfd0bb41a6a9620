using System.Collections.Generic;
using System.Xml.Linq;

namespace XmlParser.XML_GuiData
{
    /// <summary>
    /// タグ [GuiData] 
    ///   ・ElemName :XmlElm_GuiData.Name="GuiData" <要素解析用の名称>
    /// </summary>
    public class XmlElm_GuiData : XmlElmBase
    {
        /// <summary>
        /// Element name used to match the GuiData tag.
        /// </summary>
        public static string Name = "GuiData";

        public override string ElemName { get { return Name; } }

        internal override void LoadXElement(XElement xElm)
        {
            this.attributes.Clear();
            // RoomTemp is the only attribute, and GuiData has no child elements.
            this.loadAttributeFromXElement<XmlAttr_RoomTemp>(xElm);

            this.elements.Clear();
        }

        /// <summary>
        /// [GuiData]内の属性 ．RoomTemp
        /// </summary>
        public class XmlAttr_RoomTemp : XmlValueAttrBase<RoomTempLCDValues>
        {
            /// <summary>
            /// 値の名称
            /// </summary>
            public static string Name = "RoomTemp";

            /// <summary>
            /// XMLの属性名
            /// </summary>
            public override string AttrName { get { return Name; } }

            /// <summary>
            /// 対応表（index -> XML文字列）
            /// </summary>
            private Dictionary<string, RoomTempLCDValues> tbl = new Dictionary<string, RoomTempLCDValues>()
            {
                {"HIDE", RoomTempLCDValues.HIDE },
                {"SHOW_DRIVING",RoomTempLCDValues.SHOW_DRIVING },
                {"SHOW_ALWAYS",RoomTempLCDValues.SHOW_ALWAYS },
                {"SHOW_SETTEMP",RoomTempLCDValues.SHOW_SETTEMP },
                {"SHOW_BOTH_ALW",RoomTempLCDValues.SHOW_BOTH_ALW },
                {"SHOW_BOTH_DRV",RoomTempLCDValues.SHOW_BOTH_DRV },
            };

            /// <summary>
            /// 対応表を返します。
            /// </summary>
            protected override Dictionary<string, RoomTempLCDValues> Tbl
            {
                // The keys are the literal XML strings; a value not in this table cannot be
                // mapped.
                get { return this.tbl; }
            }
        }


        /// <summary>
        /// バージョン7.4以降に適用される。
        /// </summary>
        /// <param name="model"></param>
        /// <param name="ver"></param>
        /// <returns></returns>
        protected override bool checkVersion(ScModelTypes model, ScVersion ver)
        {
            // The version is compared as a double, so 7.4 and above pass for every model; no model
            // check is made here.
            return (double)ver >= 7.4;
        }
    }
}
