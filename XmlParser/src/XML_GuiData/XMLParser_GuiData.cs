namespace XmlParser.XML_GuiData
{
    /// <summary>
    /// ＸＭＬデータ用の解析クラス
    /// </summary>
    public class XMLParser_GuiData : XmlParser
    {
        #region "コンストラクタ"
        /// <summary>
        /// コンストラクタ
        /// </summary>
        public XMLParser_GuiData() : base() { }

        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="model"></param>
        /// <param name="ver"></param>
        public XMLParser_GuiData(ScModelTypes model, ScVersion ver) : base(model, ver) { }
        #endregion

        /// <summary>
        /// XML-XElement から、このXMLにおける XmlElement を取り込むところを定義する
        /// </summary>
        /// <param name="xElmRoot"></param>
        protected override void loadXElement(System.Xml.Linq.XElement xElmRoot)
        {
            this.elements.Clear();

            // Only GuiData children of the root are taken in.
            this.loadSubXElements<XmlElm_GuiData>(xElmRoot);
        }

        /// <summary>
        /// GUIデータを追加する
        /// </summary>
        /// <param name="data"></param>
        public void SetData_GuiData(XmlData_GuiData data)
        {
            // This adds an element rather than replacing one; if it is called twice, both elements
            // are kept, but GetData_GuiData reads only the first.
            this.elements.Add(data.createXmlElm<XmlElm_GuiData>());
        }

        /// <summary>
        /// GUIデータを取得する
        /// </summary>
        /// <returns></returns>
        public XmlData_GuiData GetData_GuiData()
        {
            XmlData_GuiData data = new XmlData_GuiData();
            // Only the first GuiData element is read. With no elements, an empty data object is
            // returned.
            foreach( XmlElm_GuiData elm in this.elements )
            {
                data.load(elm.Attributes.Values);
                break;
            }

            return data;
        }
    }
}
