using System.Collections.Generic;

namespace XmlParser.XML_AE50SystemData
{
    /// <summary>
    /// ＸＭＬデータ用の解析クラス
    /// </summary>
    public class XMLParser_AE50SystemData : XmlParser
    {
        #region "コンストラクタ"
        /// <summary>
        /// コンストラクタ
        /// </summary>
        public XMLParser_AE50SystemData() : base() { }

        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="model"></param>
        /// <param name="ver"></param>
        public XMLParser_AE50SystemData(ScModelTypes model, ScVersion ver) : base(model, ver) { }
        #endregion

        /// <summary>
        /// XML-XElement から、このXMLにおける XmlElement を取り込むところを定義する
        /// </summary>
        /// <param name="xElmRoot"></param>
        protected override void loadXElement(System.Xml.Linq.XElement xElmRoot)
        {
            // Only the child elements are cleared; other parser data is left as it is.
            this.elements.Clear();

            // Only AE50SystemData children of the root are read.
            this.loadSubXElements<XmlElm_AE50SystemData>(xElmRoot);
        }

        /// <summary>
        /// AEｻｰﾋﾞｽﾂｰﾙ本体データを追加する
        /// </summary>
        /// <param name="data"></param>
        public void AddData_AE50SystemData(XmlData_AE50SystemData data)
        {
            // Each call appends one more element. Several sub-units can be held, one per AeSubNo.
            this.elements.Add(data.createXmlElm<XmlElm_AE50SystemData>());
        }

        /// <summary>
        /// AEｻｰﾋﾞｽﾂｰﾙ本体データを取得する
        /// </summary>
        /// <returns></returns>
        public IEnumerable<XmlData_AE50SystemData> GetData_AE50SystemData()
        {
            // Returns one data object per element, in document order. With no elements, the list
            // is empty.
            List<XmlData_AE50SystemData> list = new List<XmlData_AE50SystemData>();

            foreach( XmlElm_AE50SystemData elm in this.elements )
            {
                XmlData_AE50SystemData data = new XmlData_AE50SystemData();
                data.load(elm.Attributes.Values);

                list.Add(data);
            }

            return list;
        }
    }
}
