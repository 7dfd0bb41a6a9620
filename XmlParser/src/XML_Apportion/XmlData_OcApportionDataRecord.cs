/*
 * Holds one OcApportionDataRecord with Address and StandbyPowerConsumption. Each is stored as an
 * XmlElm_OcApportionDataRecord attribute object and fixed at construction, because the setters are
 * private.
 */
using System;

namespace XmlParser.XML_Apportion
{
    public class XmlData_OcApportionDataRecord : DataIfBase
    {
        #region ValueMonitors

        public int Address
        {
            get { return get<XmlElm_OcApportionDataRecord.XmlAttr_Address> ().Value; }
            private set { set ( new XmlElm_OcApportionDataRecord.XmlAttr_Address () { Value = value } ); }
        }

        /// <summary>
        /// Backed by XmlAttr_Standby, which declares a range of 0 to 1.000 with three decimals.
        /// </summary>
        public double StandbyPowerConsumption
        {
            get { return get<XmlElm_OcApportionDataRecord.XmlAttr_Standby> ().Value; }
            private set { set ( new XmlElm_OcApportionDataRecord.XmlAttr_Standby () { Value = value } ); }
        }

        #endregion

        #region Event

        private void AddMonitorValue( Enum e )
        {

        }

        #endregion

        #region Constructor

        public XmlData_OcApportionDataRecord( int address, double standbyPC )
        {
            Address = address;
            StandbyPowerConsumption = standbyPC;
        }

        /// <summary>
        /// Leaves both attributes unset.
        /// </summary>
        public XmlData_OcApportionDataRecord()
        {
        }

        #endregion
    }
}
