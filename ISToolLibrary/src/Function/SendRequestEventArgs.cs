/*
 * Describes one send request from an XML manager: the data kind, the XML text, and the event the
 * reply should be delivered under.
 */
using System;

namespace ISToolLibrary.Function
{
    public class SendRequestEventArgs
    {
        public DataKind SendDataKind { get; private set; }
        public string SendData { get; private set; }
        /// <summary>
        /// stmScCommState hands this same event back to the manager along with the received string.
        /// </summary>
        public Enum ReceiveEvent { get; private set; }
        public SendRequestEventArgs(DataKind kind,string sendData,Enum receiveEvent)
        {
            SendDataKind = kind;
            SendData = sendData;
            ReceiveEvent = receiveEvent;
        }
    }
}
