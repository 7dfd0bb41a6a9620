using System;
using static XmlParser.XML_GeneralEquipment.XmlElm_PLCRecord;

namespace XmlParser.XML_GeneralEquipment
{
    /// <summary>
    /// XmlElm_PLCRecord
    /// </summary>
    public class XmlData_PLCRecord : DataIfBase
    {
        /// <summary>
        /// ポート番号の初期値
        /// </summary>
        public const int PORTNO_DEFAULT = 49153;

        /// <summary>
        /// PLCのアドレス
        /// </summary>
        public int Address { get { return this.get<XmlAttr_Address>().Value; } private set { this.set(new XmlElm_PLCRecord.XmlAttr_Address() { Value = value }); } }

        /// <summary>
        /// PLCのIPアドレス
        /// </summary>
        public string IP { get { return this.get<XmlAttr_IP>().Value; } private set { this.set(new XmlElm_PLCRecord.XmlAttr_IP() { Value = value }); } }

        /// <summary>
        /// PLCアドレスのポート
        /// </summary>
        public string Port { get { return this.get<XmlAttr_Port>().Value; } private set { this.set(new XmlElm_PLCRecord.XmlAttr_Port() { Value = value }); } }

        /// <summary>
        /// NotIndex
        /// </summary>
        private void AddMonitorValue(Enum e)
        {

        }

        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="address"></param>
        /// <param name="ipAddress"></param>
        /// <param name="port"></param>
        public XmlData_PLCRecord(int address, string ipAddress, int port)
        {
            // Address is limited to 1 to 20 by its attribute.
            this.Address = address;
            this.IP = ipAddress;
            // The port is stored as a zero-padded 5-digit string, so 80 becomes "00080" and 49153
            // stays "49153". A port above 99999 would produce more than 5 characters, which
            // exceeds the attribute's MAX_LENGTH.
            this.Port = port.ToString("00000");
        }

        /// <summary>
        /// If no port is given, PORTNO_DEFAULT (49153) is used.
        /// </summary>
        public XmlData_PLCRecord(int address, string ipAddress) : this(address, ipAddress, PORTNO_DEFAULT)
        {
        }

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public XmlData_PLCRecord()
        {
        }
    }
}
