/*
 * Defines the MailTitleRecord element, which carries a Type and a Title attribute and no child
 * elements. LoadXElement empties both collections, then reads the two attributes through their
 * nested classes, each of which supplies its attribute name. Type converts its text through a
 * lookup table, and Title is a string attribute with a length limit.
 */
using System;
using System.Collections.Generic;
using System.Xml.Linq;
using static System.FormattableString;

namespace XmlParser.XML_Measure
{
    public class XmlElm_MailTitleRecord : XmlElmBase
    {
        public override string ElemName
        {
            get { return Name; }
        }

        internal override void LoadXElement(XElement xElm)
        {
            // 属性を設定する
            attributes.Clear();
            loadAttributeFromXElement<XmlAttr_Type>(xElm);
            loadAttributeFromXElement<XmlAttr_Title>(xElm);
            
            // 要素を設定する
            elements.Clear();
        }

        #region 識別子
        public static string Name = "MailTitleRecord";      // 要素名
        #endregion
        #region サブ属性
        public class XmlAttr_Type : XmlValueAttrBase<TypeValues>
        {
            public override string AttrName
            {
                get { return Name; }
            }

            /// <summary>
            /// Only "0" is a key here, mapped to Temp, the same value the parameterless
            /// XmlData_MailTitleRecord constructor uses.
            /// </summary>
            private Dictionary<string, TypeValues> tbl =
                new Dictionary<string, TypeValues>()
                {
                    {"0", TypeValues.Temp},
                };
            protected override Dictionary<string, TypeValues> Tbl { get { return tbl; } }

            public static string Name = "Type";                 // 属性名
        }
        public class XmlAttr_Title : XmlStringAttrBase
        {
            public override string AttrName
            {
                get { return Name; }
            }
            public override int MAX_LENGTH { get { return 40; } }        // パネル側は40文字まで表示可能

            public static string Name = "Title";
        }
        #endregion
    }
}
