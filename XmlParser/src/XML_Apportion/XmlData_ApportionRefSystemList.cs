/*
 * Holds one ApportionRefSystemList: its AeSubNo attribute plus the records kept by the list base
 * class. AeSubNo can be set only through the constructor, and GetAeSubNoRange lists the values
 * that its attribute class declares.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace XmlParser.XML_Apportion
{
    public class XmlData_ApportionRefSystemList : ListDataIfBase<XmlData_ApportionRefSystemRecord>
    {
        public static IEnumerable<int> GetAeSubNoRange()
        {
            var tmp = new XmlElm_ApportionRefSystemList.XmlAttr_AeSubNo ();
            // MIN 0 and MAX 4 give Range(0, 5), which is 0 through 4; the +1 keeps MAX itself in
            // the sequence.
            return Enumerable.Range ( tmp.MIN, tmp.MAX - tmp.MIN + 1 );
        }

        #region ValueMonitors

        public int AeSubNo
        {
            get { return get<XmlElm_ApportionRefSystemList.XmlAttr_AeSubNo> ().Value; }
            private set { set ( new XmlElm_ApportionRefSystemList.XmlAttr_AeSubNo () { Value = value } ); }
        }

        #endregion

        #region Event

        private void AddMonitorValue( Enum e )
        {

        }

        #endregion

        #region Constructor

        public XmlData_ApportionRefSystemList( int aeSubNo )
        {
            AeSubNo = aeSubNo;
        }

        /// <summary>
        /// Leaves AeSubNo unset.
        /// </summary>
        public XmlData_ApportionRefSystemList()
        {
        }

        #endregion
    }
}
