using System.Collections.Generic;
using System.Linq;
using System.Xml.Linq;

namespace XmlParser.XML_ControlGroup {
    /// <summary>
    /// FloorGroupListのXmlElm
    /// </summary>
    public class XmlElm_FloorGroupList : XmlElmBase {
        public static string Name = "FloorGroupList";

        /// <summary>
        /// Only "ON" and "OFF" are accepted for the AE concentration flag.
        /// </summary>
        public class XmlAttr_AeEx : XmlValueAttrBase<AeExValues> {
            public static string Name = "AeEx";
            public override string AttrName {
                get { return Name; }
            }

            private Dictionary<string, AeExValues> tbl = new Dictionary<string, AeExValues>() {
                {"ON",  AeExValues.ON},
                {"OFF",  AeExValues.OFF},
            };

            protected override Dictionary<string, AeExValues> Tbl {
                get { return tbl; }
            }
        }

        /// <summary>
        /// XMLのElement名
        /// </summary>
        public override string ElemName {
            get { return Name; }
        }

        /// <summary>
        /// XMLのXElementより自分の保持するオブジェクトを作成
        /// </summary>
        /// <param name="xElm">take from XML file</param>
        internal override void LoadXElement(XElement xElm) {
            // The AeEx attribute of the list is read before the records are loaded.
            attributes.Clear();
            loadAttributeFromXElement<XmlAttr_AeEx>(xElm);
            elements.Clear();
            loadSubElementFromXElement<XmlElm_FloorGroupRecord>(xElm);
        }
    }

    /// <summary>
    /// FloorGroupRecordのXmlElm
    /// </summary>
    public class XmlElm_FloorGroupRecord : XmlElmBase {
        public static string Name = "FloorGroupRecord";

        #region 使用するアトリビュートの定義

        /// <summary>
        /// Floor number, accepted only from 1 to 10.
        /// </summary>
        public class XmlAttr_Floor : XmlIntAttrBase {
            public static string Name = "Floor";
            public override string AttrName {
                get { return Name; }
            }

            public override int MIN {
                get { return 1; }
            }

            public override int MAX {
                get { return 10; }
            }
        }

        /// <summary>
        /// AE number, 1 to 4 when present. A missing attribute reads back as 0 through the data
        /// class.
        /// </summary>
        public class XmlAttr_AeSubNo : XmlIntAttrBase {
            public static string Name = "AeSubNo";
            public override string AttrName {
                get { return Name; }
            }

            public override int MIN {
                // AeSubNoは存在しない場合もある
                get { return 1; }
            }

            public override int MAX {
                get { return 4; }
            }

            protected override string toXmlString(ScModelTypes model, ScVersion ver)
            {
                // 未設定(0)または、２次試作より古いVer.の場合は出力しない。
                if ((Value == 0) || (double)ver < 7.3) return null;
                return base.toXmlString( model, ver );
            }
        }

        public class XmlAttr_Group : XmlIntAttrBase {
            public static string Name = "Group";
            public override string AttrName {
                get { return Name; }
            }

            public override int MIN {
                get { return 1; }
            }

            public override int MAX {
                get { return 50; }
            }
        }

        /// <summary>
        /// The X position runs from 0 to 1889 and Y from 0 to 899, so a 1890 by 900 area.
        /// </summary>
        public class XmlAttr_FloorX : XmlIntAttrBase {
            public static string Name = "FloorX";
            public override string AttrName {
                get { return Name; }
            }

            public override int MIN {
                get { return 0; }
            }

            public override int MAX {
                get { return 1889; }
            }
        }

        public class XmlAttr_FloorY : XmlIntAttrBase {
            public static string Name = "FloorY";
            public override string AttrName {
                get { return Name; }
            }

            public override int MIN {
                get { return 0; }
            }

            public override int MAX {
                get { return 899; }
            }
        }
        #endregion

        /// <summary>
        /// XMLのElement名
        /// </summary>
        public override string ElemName {
            get { return Name; }
        }

        /// <summary>
        /// XMLのXElementより自分の保持するオブジェクトを作成
        /// </summary>
        /// <param name="xElm">take from XML file</param>
        internal override void LoadXElement(XElement xElm) {
            // AeSubNo is loaded between Floor and Group. Files that lack it still load, since the
            // data class treats it as 0.
            attributes.Clear();
            loadAttributeFromXElement<XmlAttr_Floor>(xElm);
            loadAttributeFromXElement<XmlAttr_AeSubNo>(xElm);
            loadAttributeFromXElement<XmlAttr_Group>(xElm);
            loadAttributeFromXElement<XmlAttr_FloorX>(xElm);
            loadAttributeFromXElement<XmlAttr_FloorY>(xElm);
            elements.Clear();
        }
    }
}
