using System.Collections.Generic;
using System.Xml.Linq;

namespace XmlParser.XML_Alarm
{
    /// <summary>
    /// ＸＭＬデータ用の解析クラス
    /// </summary>
    public class XMLParser_Alarm : XmlParser
    {
        #region "警報（伝送）"
        /// <summary>
        /// 警報（伝送）を書き込む用
        /// </summary>
        /// <param name="data"></param>
        public void AddData_AlarmRouteList(XmlData_AlarmRouteList data)
        {
            // Route lists are written under the Alarm element, with one AlarmRouteRecord per
            // record in the list.
            this.addListData<XmlElm_Alarm, XmlElm_AlarmRouteList, XmlElm_AlarmRouteRecord, XmlData_AlarmRouteList, XmlData_AlarmRouteRecord>(data);
        }

        /// <summary>
        /// 警報（伝送）を読み取る用
        /// </summary>
        /// <returns></returns>
        public IEnumerable<XmlData_AlarmRouteList> GetData_AlarmRouteList()
        {
            // Reads back every AlarmRouteList found under the Alarm element.
            return this.getListData<XmlElm_Alarm, XmlElm_AlarmRouteList, XmlElm_AlarmRouteRecord, XmlData_AlarmRouteList, XmlData_AlarmRouteRecord>();
        }
        #endregion

        #region "コンストラクタ"
        /// <summary>
        /// コンストラクタ
        /// </summary>
        public XMLParser_Alarm()
            : base()
        {
        }

        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="model"></param>
        /// <param name="ver"></param>
        public XMLParser_Alarm(ScModelTypes model, ScVersion ver)
            : base(model, ver)
        {
        }
        #endregion

        /// <summary>
        /// XML-XElement から、このXMLにおける XmlElement を取り込むところを定義する
        /// </summary>
        /// <param name="xElmRoot"></param>
        protected override void loadXElement(System.Xml.Linq.XElement xElmRoot)
        {
            // All existing data is cleared first, so a load replaces rather than merges.
            this.ClearData();

            // Only Alarm elements under the root are read; route and code lists are found inside
            // them.
            this.loadSubXElements<XmlElm_Alarm>(xElmRoot);
        }

        #region "警報（制御）"
        /// <summary>
        /// 警報（制御）を書き込む用
        /// </summary>
        /// <param name="data"></param>
        public void AddData_AlarmCodeList(XmlData_AlarmCodeList data)
        {
            // Code lists share the same Alarm parent element as route lists.
            this.addListData<XmlElm_Alarm, XmlElm_AlarmCodeList, XmlElm_AlarmCodeRecord, XmlData_AlarmCodeList, XmlData_AlarmCodeRecord>(data);
        }

        /// <summary>
        /// 警報（制御）を読み取る用
        /// </summary>
        /// <returns></returns>
        public IEnumerable<XmlData_AlarmCodeList> GetData_AlarmCodeList()
        {
            // Returns each AlarmCodeList under the Alarm element, converted to data objects.
            return this.getListData<XmlElm_Alarm, XmlElm_AlarmCodeList, XmlElm_AlarmCodeRecord, XmlData_AlarmCodeList, XmlData_AlarmCodeRecord>();
        }
        #endregion
    }
}
