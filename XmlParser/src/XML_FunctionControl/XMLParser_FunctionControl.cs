using System.Collections.Generic;
using System.Xml.Linq;

namespace XmlParser.XML_FunctionControl
{
    /// <summary>
    /// ＸＭＬデータ用の解析クラス
    /// </summary>
    public class XMLParser_FunctionControl : XmlParser
    {
        #region "機能ｺﾝﾄﾛｰﾙ"
        /// <summary>
        /// 機能ｺﾝﾄﾛｰﾙを書き込む用
        /// </summary>
        /// <param name="data"></param>
        public void AddData_FunctionList(XmlData_FunctionList data)
        {
            // Function lists are written under the FunctionControl element.
            this.addListData<XmlElm_FunctionControl, XmlElm_FunctionList, XmlElm_FunctionRecord, XmlData_FunctionList, XmlData_FunctionRecord>(data);
        }

        /// <summary>
        /// 機能ｺﾝﾄﾛｰﾙを読み取る用
        /// </summary>
        /// <returns></returns>
        public IEnumerable<XmlData_FunctionList> GetData_FunctionList()
        {
            // Returns each FunctionList under FunctionControl.
            return this.getListData<XmlElm_FunctionControl, XmlElm_FunctionList, XmlElm_FunctionRecord, XmlData_FunctionList, XmlData_FunctionRecord>();
        }
        #endregion

        #region "コンストラクタ"
        /// <summary>
        /// コンストラクタ
        /// </summary>
        public XMLParser_FunctionControl() : base() { }

        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="model"></param>
        /// <param name="ver"></param>
        public XMLParser_FunctionControl(ScModelTypes model, ScVersion ver) : base(model, ver) { }
        #endregion

        /// <summary>
        /// XML-XElement から、このXMLにおける XmlElement を取り込むところを定義する
        /// </summary>
        /// <param name="xElmRoot"></param>
        protected override void loadXElement(System.Xml.Linq.XElement xElmRoot)
        {
            // All existing data is cleared first, so a load replaces rather than merges.
            this.ClearData();

            this.loadSubXElements<XmlElm_FunctionControl>(xElmRoot);
        }

        /// <summary>
        /// 全体制御設定を追加する
        /// </summary>
        /// <param name="data"></param>
        public void SetData_FunctionControl(XmlData_FunctionControl data)
        {
            // This appends a FunctionControl element. Elements without attributes are skipped when
            // reading.
            this.elements.Add(data.createXmlElm<XmlElm_FunctionControl>());
        }

        /// <summary>
        /// 全体制御設定を取得する
        /// </summary>
        /// <returns></returns>
        public XmlData_FunctionControl GetData_FunctionControl()
        {
            XmlData_FunctionControl data = new XmlData_FunctionControl();
            // Elements with no attributes, such as those holding only the function list, are
            // skipped. The first element that has attributes supplies the data; if none has
            // attributes, defaults are returned.
            foreach( XmlElm_FunctionControl elm in this.elements )
            {
                if( elm.Attributes.Count > 0 )
                {
                    data.load(elm.Attributes.Values);
                    break;
                }
            }

            return data;
        }
    }
}
