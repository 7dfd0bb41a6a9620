/*
 * Loader for one IcApportionDataRecord leaf element. It reads four attributes in order (Address,
 * Cool, Fan and Standby) and clears its child list, because the record has none. Each attribute is
 * a nested class that names the XML attribute and declares its bounds.
 */
using System.Xml.Linq;

namespace XmlParser.XML_Apportion{
    /// <summary>
    /// XMLの<IcApportionDataRecord>以下の要素/属性をロードするクラス
    /// </summary>
    public class XmlElm_IcApportionDataRecord : XmlElmBase {
        public static string Name = "IcApportionDataRecord";
        public override string ElemName => Name;
        internal override void LoadXElement(XElement xElm) {
            attributes.Clear();
            //属性「Address」の読み取り
            loadAttributeFromXElement<XmlAttr_Address>(xElm);
            //属性「Cool」の読み取り
            loadAttributeFromXElement<XmlAttr_Cool>(xElm);
            //属性「Fan」の読み取り
            loadAttributeFromXElement<XmlAttr_Fan>(xElm);
            //属性「Standby」の読み取り
            loadAttributeFromXElement<XmlAttr_Standby>(xElm);

            // Cleared even though nothing is loaded here, so children left from a previous load on
            // this instance do not remain.
            elements.Clear();
        }

        /// <summary>
        /// Address here runs from 1 to 50, unlike the 51 to 100 of PuApportionDataRecord.
        /// </summary>
        public class XmlAttr_Address : XmlIntAttrBase {
            public static string Name = "Address";
            public override string AttrName => Name;
            public override int MIN => 1;
            public override int MAX => 50;  //UIに依存
        }
        /// <summary>
        /// Cool and Fan share one declaration: 0 to 999.999 with 3 decimal places, the largest
        /// value with three integer and three fractional digits.
        /// </summary>
        public class XmlAttr_Cool : XmlDoubleAttrBase {
            public static string Name = "Cool";
            public override string AttrName => Name;
            public override double MIN => 0;   //0以=Nonの場合がある
            public override double MAX => 999.999;  //UIに依存
            public override int DECIMALS => 3; //小数以下桁数=3
        }
        public class XmlAttr_Fan : XmlDoubleAttrBase {
            public static string Name = "Fan";
            public override string AttrName => Name;
            public override double MIN => 0;   //0以=Nonの場合がある
            public override double MAX => 999.999;  //UIに依存
            public override int DECIMALS => 3; //小数以下桁数=3
        }
        /// <summary>
        /// Standby runs from 0 to 1 with 3 decimals, so a value such as 0.125 lies within range.
        /// </summary>
        public class XmlAttr_Standby : XmlDoubleAttrBase {
            public static string Name = "Standby";
            public override string AttrName => Name;
            public override double MIN => 0;   //0以=Nonの場合がある
            public override double MAX => 1;  //UIに依存
            public override int DECIMALS => 3; //小数以下桁数=3
        }
    }
}
