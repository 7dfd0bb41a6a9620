/*
 * Parses and builds the self-measurement document. loadXElement clears the stored data and
 * collects the root's MeasureSelf child elements, and AddData_MeasureSelfMcp turns a data object
 * into such an element and appends it. GetData_MeasureSelfMcp turns each stored element that has
 * attributes back into a data object. Loading and adding both fill the base class's elements
 * collection.
 */
using System.Collections.Generic;
using System.Xml.Linq;
using XmlParser.XML_Measure;

namespace XmlParser.XML_MeasureSelf
{
    // 機番1専用の自己計測値
    public class XMLParser_MeasureSelf : XmlParser
    {
        #region コンストラクタ
        /// <summary>
        /// コンストラクタ
        /// </summary>
        public XMLParser_MeasureSelf()
            : base()
        {
        }
        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="model">モデル</param>
        /// <param name="ver">バージョン</param>
        public XMLParser_MeasureSelf(ScModelTypes model, ScVersion ver)
            : base(model, ver)
        {
        }
        #endregion

        /// <summary>
        /// ClearData runs first, so loading a second document replaces rather than extends what the
        /// parser holds.
        /// </summary>
        protected override void loadXElement(XElement xElmRoot)
        {
            // 内部データをクリアする
            ClearData();

            // 要素を取り出す
            loadSubXElements<XmlElm_MeasureSelf>(xElmRoot);
        }

        #region 機能インターフェース

        /// <summary>
        /// 機番1:自己計測値パルス情報を追加する
        /// </summary>
        /// <param name="data">追加するデータ</param>
        public void AddData_MeasureSelfMcp(XmlData_MeasureSelfMCp data)
        {
            // The data object builds the element itself, so the new element carries the attributes
            // set on data at the time of the call.
            elements.Add(data.createXmlElm<XmlElm_MeasureSelf>());
        }
        /// <summary>
        /// 機番1:自己計測値パルス情報を取り出し、Enumerableを返す
        /// </summary>
        /// <returns>機番1:自己計測値パルス情報全て</returns>
        public IEnumerable<XmlData_MeasureSelfMCp> GetData_MeasureSelfMcp()
        {
            List<XmlData_MeasureSelfMCp> mcpList = new List<XmlData_MeasureSelfMCp>();

            foreach (XmlElm_MeasureSelf element in elements)
            {
                // An element with no attributes, such as an empty MeasureSelf tag, produces no
                // entry, so the result can be shorter than elements.
                if (element.Attributes.Count > 0)
                {
                    XmlData_MeasureSelfMCp top = new XmlData_MeasureSelfMCp();
                    // 属性から内容を流し込む
                    top.load(element.Attributes.Values);

                    mcpList.Add(top);
                }
            }

            // The list is filled completely before returning, so it does not follow later changes
            // to elements.
            return mcpList;
        }
        #endregion
    }
}
