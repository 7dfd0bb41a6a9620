/*
 * Event data for a finished XML exchange: the caller's id, the sent and received strings, and the
 * HTTP status. XmlComm fills these from the HTTP data once the response has been read. The status
 * fields can only be set through the constructor.
 */
using System;
using System.Net;

namespace CcCommunication
{
    public class ReceiveXmlResponseEventArgs : EventArgs
    {
        public object ID { get; set; }
        public string SendString { get; set; }
        public string RecvString { get; set; }
        public HttpStatusCode Status { get; private set; }
        public string StatusDesctiption { get; private set; }

        public ReceiveXmlResponseEventArgs(object id, string sendStr, string rcvStr,
            HttpStatusCode status, string statusStr)
        {
            ID = id;
            SendString = sendStr;
            RecvString = rcvStr;
            Status = status;
            StatusDesctiption = statusStr;
        }

    }

}
