/*
 * Holds addressing data for two LAN interfaces as plain strings with no format checks.
 * ClearNetworkData, which the constructor also runs, replaces both with new instances whose fields
 * are empty strings, so neither starts out null.
 */
namespace CcModel
{
    [System.Serializable]
    public class NetworkSetting
    {
        public NetworkData NetworkData_LAN1 { get; set; }
        public NetworkData NetworkData_LAN2 { get; set; }
        public NetworkSetting()
        {
            ClearNetworkData();
        }
        public void ClearNetworkData()
        {
            NetworkData_LAN1 = new NetworkData();
            NetworkData_LAN2 = new NetworkData();
        }
    }

    [System.Serializable]
    public class NetworkData
    {
        public string IPAddress { get; set; }
        public string SubNetMask { get; set; }
        public string Gateway { get; set; }
        public string MACAddress { get; set; }
        public NetworkData()
        {
            IPAddress = "";
            SubNetMask = "";
            Gateway = "";
            MACAddress = "";
        }
    }
}
