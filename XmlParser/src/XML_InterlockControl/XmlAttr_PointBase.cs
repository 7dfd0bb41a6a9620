using System;
using System.Collections.Generic;
using System.Linq;

namespace XmlParser.XML_InterlockControl
{
    /// <summary>
    /// 点数の選択状態を表す属性の基底クラス
    /// </summary>
    public abstract class XmlAttr_PointBase : XmlAttrBase
    {
        /// <summary>
        /// 設定値（１始まりのリストで、順番は問いません）
        /// </summary>
        public IEnumerable<int> Value { get; set; }

        /// <summary>
        /// 点数の表現に使う文字（チェックあり）
        /// </summary>
        protected const char POINT_SELECTED = '1';

        /// <summary>
        /// 点数の表現に使う文字（チェックなし）
        /// </summary>
        protected const char POINT_NOT_SELECTED = '-';

        /// <summary>
        /// 文字列の長さ
        /// </summary>
        public abstract int STR_LENGTH { get; }

        /// <summary>
        /// 属性内のデータ部分を返す。
        /// </summary>
        /// <param name="model"></param>
        /// <param name="ver"></param>
        protected override string toXmlString(ScModelTypes model, ScVersion ver)
        {
            // Builds one character per point from 1 to STR_LENGTH, so the result is always exactly
            // STR_LENGTH long. For example, with STR_LENGTH 4 and Value {1,3}, the output is
            // "1-1-".
            string rv = "";
            for( int i = 1; i <= this.STR_LENGTH; i++ )
            {
                // Value must not be null here. Numbers outside 1..STR_LENGTH and duplicates are
                // ignored silently.
                if( this.Value.Contains(i) )
                {
                    rv += POINT_SELECTED;
                }
                else
                {
                    rv += POINT_NOT_SELECTED;
                }
            }

            return rv;
        }

        /// <summary>
        /// 属性内の文字列を渡して、内部表現に置き変える。
        /// </summary>
        /// <param name="xmlString">XMLの該当部分から取り出した文字列</param>
        protected override void fromXmlString(string xmlString)
        {
            // The length is checked before parsing, so a string of the wrong length fails before
            // any character is read.
            string s = Utility.checkStringLengthEx(xmlString, this.STR_LENGTH);
            List<int> list = new List<int>();

            // Positions are 1-based to match Value, so "-1-1" gives {2,4}.
            for( int i = 1; i <= s.Length; i++ )
            {
                char c = s[i-1];
                if( c == POINT_NOT_SELECTED )
                {
                    ;
                }
                else if( c == POINT_SELECTED )
                {
                    list.Add(i);
                }
                else
                {
                    // Any character other than '1' or '-' rejects the whole attribute, and Value
                    // keeps its previous contents.
                    throw new Exception(string.Format("Point - unknown value : {0}", c));
                }
            }

            this.Value = list;
        }
    }
}
