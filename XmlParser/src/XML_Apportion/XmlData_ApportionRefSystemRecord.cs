/*
 * Holds one ApportionRefSystemRecord with its OcAddress, Address and Model attributes, each stored
 * as the matching XmlElm_ApportionRefSystemRecord attribute object. Every setter is private, so
 * the values are fixed when the object is constructed.
 */
using System;

namespace XmlParser.XML_Apportion
{
    public class XmlData_ApportionRefSystemRecord : DataIfBase
    {
        #region ValueMonitors

        /// <summary>
        /// OcAddress and Address are both backed by attribute classes declared with a range of 1 to
        /// 100.
        /// </summary>
        public int OcAddress
        {
            get { return get<XmlElm_ApportionRefSystemRecord.XmlAttr_OcAddress> ().Value; }
            private set { set ( new XmlElm_ApportionRefSystemRecord.XmlAttr_OcAddress () { Value = value } ); }
        }

        public int Address
        {
            get { return get<XmlElm_ApportionRefSystemRecord.XmlAttr_Address> ().Value; }
            private set { set ( new XmlElm_ApportionRefSystemRecord.XmlAttr_Address () { Value = value } ); }
        }

        /// <summary>
        /// Model is one of IC, AIC, OS or PU, the four strings in the attribute's lookup table.
        /// </summary>
        public ApportionRefSystemModelValues Model
        {
            get { return get<XmlElm_ApportionRefSystemRecord.XmlAttr_Model> ().Value; }
            private set { set ( new XmlElm_ApportionRefSystemRecord.XmlAttr_Model () { Value = value } ); }
        }

        #endregion

        #region Event

        private void AddMonitorValue( Enum e )
        {

        }

        #endregion

        #region Constructor

        public XmlData_ApportionRefSystemRecord( int ocAddress, int address, ApportionRefSystemModelValues model )
        {
            OcAddress = ocAddress;
            Address = address;
            Model = model;
        }

        /// <summary>
        /// Leaves all three attributes unset.
        /// </summary>
        public XmlData_ApportionRefSystemRecord()
        {
        }

        #endregion
    }
}
