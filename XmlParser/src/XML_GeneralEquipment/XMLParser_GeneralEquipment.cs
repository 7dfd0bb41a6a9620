using System.Collections.Generic;
using System.Xml.Linq;

namespace XmlParser.XML_GeneralEquipment
{
    /// <summary>
    /// ＸＭＬデータ用の解析クラス
    /// </summary>
    public class XMLParser_GeneralEquipment : XmlParser
    {
        #region "機器PLC（機器制御用）"
        /// <summary>
        /// 機器PLC（機器制御用）を書き込む用
        /// </summary>
        /// <param name="data"></param>
        public void AddData_PLCList(XmlData_PLCList data)
        {
            // PLC lists are written under the GeneralEquipment element.
            this.addListData<XmlElm_GeneralEquipment, XmlElm_PLCList, XmlElm_PLCRecord, XmlData_PLCList, XmlData_PLCRecord>(data);
        }

        /// <summary>
        /// 機器PLC（機器制御用）を読む用
        /// </summary>
        /// <returns></returns>
        public IEnumerable<XmlData_PLCList> GetData_PLCList()
        {
            // Returns each PLCList under GeneralEquipment, converted to data objects.
            return this.getListData<XmlElm_GeneralEquipment, XmlElm_PLCList, XmlElm_PLCRecord, XmlData_PLCList, XmlData_PLCRecord>();
        }
        #endregion

        #region "コンストラクタ"
        /// <summary>
        /// コンストラクタ
        /// </summary>
        public XMLParser_GeneralEquipment() : base() { }

        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="model"></param>
        /// <param name="ver"></param>
        public XMLParser_GeneralEquipment(ScModelTypes model, ScVersion ver) : base(model, ver) { }
        #endregion

        /// <summary>
        /// XML-XElement から、このXMLにおける XmlElement を取り込むところを定義する
        /// </summary>
        /// <param name="xElmRoot"></param>
        protected override void loadXElement(System.Xml.Linq.XElement xElmRoot)
        {
            // All existing data is cleared first, so a load replaces rather than merges.
            this.ClearData();

            // Only GeneralEquipment elements under the root are read.
            this.loadSubXElements<XmlElm_GeneralEquipment>(xElmRoot);
        }
    }
}
