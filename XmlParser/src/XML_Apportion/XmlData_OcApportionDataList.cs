/*
 * Holds one OcApportionDataList: its AeSubNo attribute and the OcApportionDataRecord entries kept
 * by the list base class. AeSubNo is set only through the constructor.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace XmlParser.XML_Apportion
{
    public class XmlData_OcApportionDataList : ListDataIfBase<XmlData_OcApportionDataRecord>
    {
        public static IEnumerable<int> GetAeSubNoRange()
        {
            var tmp = new XmlElm_OcApportionDataList.XmlAttr_AeSubNo ();
            // Here XmlAttr_AeSubNo has MIN 1 and MAX 4, so Range(1, 4) yields 1, 2, 3 and 4. Zero
            // is not offered, unlike in the ApportionRefSystemList range.
            return Enumerable.Range ( tmp.MIN, tmp.MAX - tmp.MIN + 1 );
        }

        #region ValueMonitors

        public int AeSubNo
        {
            get { return get<XmlElm_OcApportionDataList.XmlAttr_AeSubNo> ().Value; }
            private set { set ( new XmlElm_OcApportionDataList.XmlAttr_AeSubNo () { Value = value } ); }
        }

        #endregion

        #region Event

        private void AddMonitorValue( Enum e )
        {

        }

        #endregion

        #region Constructor

        public XmlData_OcApportionDataList( int aeSubNo )
        {
            AeSubNo = aeSubNo;
        }

        /// <summary>
        /// Leaves AeSubNo unset.
        /// </summary>
        public XmlData_OcApportionDataList()
        {
        }

        #endregion
    }
}
