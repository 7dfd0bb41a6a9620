/*
 * Holds one IcApportionDataRecord: an address and three double values, each kept as an
 * XmlElm_IcApportionDataRecord attribute object. All values come from the four-argument
 * constructor, because every setter is private.
 */
using System;

namespace XmlParser.XML_Apportion
{
    public class XmlData_IcApportionDataRecord : DataIfBase
    {
        #region ValueMonitors

        public int Address
        {
            get { return get<XmlElm_IcApportionDataRecord.XmlAttr_Address> ().Value; }
            private set { set ( new XmlElm_IcApportionDataRecord.XmlAttr_Address () { Value = value } ); }
        }

        /// <summary>
        /// The property names differ from the attribute classes behind them: CoolingCapacity uses
        /// Cool, FanPowerConsumption uses Fan and StandbyPowerConsumption uses Standby.
        /// </summary>
        public double CoolingCapacity
        {
            get { return get<XmlElm_IcApportionDataRecord.XmlAttr_Cool> ().Value; }
            private set { set ( new XmlElm_IcApportionDataRecord.XmlAttr_Cool () { Value = value } ); }
        }

        public double FanPowerConsumption
        {
            get { return get<XmlElm_IcApportionDataRecord.XmlAttr_Fan> ().Value; }
            private set { set ( new XmlElm_IcApportionDataRecord.XmlAttr_Fan () { Value = value } ); }
        }

        public double StandbyPowerConsumption
        {
            get { return get<XmlElm_IcApportionDataRecord.XmlAttr_Standby> ().Value; }
            private set { set ( new XmlElm_IcApportionDataRecord.XmlAttr_Standby () { Value = value } ); }
        }

        #endregion

        #region Event

        private void AddMonitorValue( Enum e )
        {

        }

        #endregion

        #region Constructor

        /// <summary>
        /// Arguments are stored in the order address, cooling, fan, standby. The last three are all
        /// double, so passing them in the wrong order stores them without any error.
        /// </summary>
        public XmlData_IcApportionDataRecord( int address, double coolingCap,
            double fanPC, double standbyPC )
        {
            Address = address;
            CoolingCapacity = coolingCap;
            FanPowerConsumption = fanPC;
            StandbyPowerConsumption = standbyPC;
        }

        /// <summary>
        /// Leaves every attribute unset.
        /// </summary>
        public XmlData_IcApportionDataRecord()
        {
        }

        #endregion
    }
}
