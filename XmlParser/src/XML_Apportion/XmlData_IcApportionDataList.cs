/*
 * Holds one IcApportionDataList: the AeSubNo attribute and the IcApportionDataRecord entries kept
 * by the list base class. It has the same shape as the Oc and RefSystem list classes; only the
 * attribute type behind AeSubNo differs.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace XmlParser.XML_Apportion
{
    public class XmlData_IcApportionDataList : ListDataIfBase<XmlData_IcApportionDataRecord>
    {
        public static IEnumerable<int> GetAeSubNoRange()
        {
            var tmp = new XmlElm_IcApportionDataList.XmlAttr_AeSubNo ();
            // The bounds come from XmlElm_IcApportionDataList.XmlAttr_AeSubNo, and the count MAX -
            // MIN + 1 includes both ends.
            return Enumerable.Range ( tmp.MIN, tmp.MAX - tmp.MIN + 1 );
        }

        #region ValueMonitors

        public int AeSubNo
        {
            get { return get<XmlElm_IcApportionDataList.XmlAttr_AeSubNo> ().Value; }
            private set { set ( new XmlElm_IcApportionDataList.XmlAttr_AeSubNo () { Value = value } ); }
        }

        #endregion

        #region Event

        private void AddMonitorValue( Enum e )
        {

        }

        #endregion

        #region Constructor

        /// <summary>
        /// This constructor is the only way AeSubNo gets assigned, because its setter is private.
        /// </summary>
        public XmlData_IcApportionDataList( int aeSubNo )
        {
            AeSubNo = aeSubNo;
        }

        public XmlData_IcApportionDataList()
        {
        }

        #endregion
    }
}
