/*
 * Loader for one MeterIcConnectionRecord leaf element, which links a meter to a connected unit. It
 * reads five integer attributes in order: the meter's AeSubNo, address and channel number, then
 * the unit's AeSubNo and address. It then clears the child list, since the record has none.
 */
using System.Xml.Linq;

namespace XmlParser.XML_Apportion{
    /// <summary>
    /// XMLの<MeterIcConnectionRecord>以下の要素/属性をロードするクラス
    /// </summary>
    public class XmlElm_MeterIcConnectionRecord : XmlElmBase {
        public static string Name = "MeterIcConnectionRecord";
        public override string ElemName => Name;
        internal override void LoadXElement(XElement xElm) {
            attributes.Clear();
            //属性「MeterAeSubNo」の読み取り
            loadAttributeFromXElement<XmlAttr_MeterAeSubNo>(xElm);
            //属性「MeterAddress」の読み取り
            loadAttributeFromXElement<XmlAttr_MeterAddress>(xElm);
            //属性「MeterNo」の読み取り
            loadAttributeFromXElement<XmlAttr_MeterNo>(xElm);
            //属性「UnitAeSubNo」の読み取り
            loadAttributeFromXElement<XmlAttr_UnitAeSubNo>(xElm);
            //属性「UnitAddress」の読み取り
            loadAttributeFromXElement<XmlAttr_UnitAddress>(xElm);

            elements.Clear();
        }

        /// <summary>
        /// Both AeSubNo attributes here run from 1 to 4, matching the list-level AeSubNo of the
        /// apportion lists.
        /// </summary>
        public class XmlAttr_MeterAeSubNo : XmlIntAttrBase {
            public static string Name = "MeterAeSubNo";
            public override string AttrName => Name;
            public override int MIN => 1;   //AeSubNoは1～4の値限定
            public override int MAX => 4;
        }
        /// <summary>
        /// MeterAddress starts at 0 while UnitAddress starts at 1, so 0 is a legal meter address
        /// but not a legal unit address.
        /// </summary>
        public class XmlAttr_MeterAddress : XmlIntAttrBase {
            public static string Name = "MeterAddress";
            public override string AttrName => Name;
            public override int MIN => 0;   //Server制御装置による設定値を示す．
            public override int MAX => 50;  //UIに依存
        }
        /// <summary>
        /// Read by XmlData_MeterIcConnectionRecord.MeterChannelNo.
        /// </summary>
        public class XmlAttr_MeterNo : XmlIntAttrBase {
            public static string Name = "MeterNo";
            public override string AttrName => Name;
            public override int MIN => 1;   //MeterCh（← メータ用 i/F のチャンネル番号を示す）
            public override int MAX => 4;
        }
        public class XmlAttr_UnitAeSubNo : XmlIntAttrBase {
            public static string Name = "UnitAeSubNo";
            public override string AttrName => Name;
            public override int MIN => 1;   //AeSubNoは1～4の値限定
            public override int MAX => 4;
        }
        /// <summary>
        /// UnitAddress runs from 1 to 50, the same range as the Address of IcApportionDataRecord.
        /// </summary>
        public class XmlAttr_UnitAddress : XmlIntAttrBase {
            public static string Name = "UnitAddress";
            public override string AttrName => Name;
            public override int MIN => 1;
            public override int MAX => 50; //UIに依存
        }

    }
}
