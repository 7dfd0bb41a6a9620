/*
 * Loader for one PuApportionDataRecord leaf element: it reads the Address and Standby attributes
 * and clears the child list, since the record has no sub-elements.
 */
using System.Xml.Linq;

namespace XmlParser.XML_Apportion{
    /// <summary>
    /// XMLの<PuApportionDataRecord>以下の要素/属性をロードするクラス
    /// </summary>
    public class XmlElm_PuApportionDataRecord : XmlElmBase {
        public static string Name = "PuApportionDataRecord";
        public override string ElemName => Name;
        internal override void LoadXElement(XElement xElm) {
            attributes.Clear();
            //属性「Address」の読み取り
            loadAttributeFromXElement<XmlAttr_Address>(xElm);
            //属性「Standby」の読み取り
            loadAttributeFromXElement<XmlAttr_Standby>(xElm);
            elements.Clear();
        }

        /// <summary>
        /// Address runs from 51 to 100, the same range as UnitAddress in MeterPuConnectionRecord.
        /// </summary>
        public class XmlAttr_Address : XmlIntAttrBase {
            public static string Name = "Address";
            public override string AttrName => Name;
            public override int MIN => 51; //設置可能範囲[51～100]
            public override int MAX => 100;
        }
        /// <summary>
        /// Standby declares 0 to 1 with 3 decimal places and backs
        /// XmlData_PuApportionDataRecord.StandbyPowerConsumption.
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
