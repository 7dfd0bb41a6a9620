/*
 * Delegate signatures and argument classes for the events that XmlComm and HttpClient raise. The
 * XML-level arguments below carry the caller's id and the sent string. The Http delegates take
 * their own argument types.
 */
using System;

namespace CcCommunication
{
    public delegate void ReceiveXmlResponseEventHandler(object obj, ReceiveXmlResponseEventArgs e);
    public delegate void CommErrorEventHandler(object obj, CommErrorEventArgs e);
    public delegate void CommAbortedEventHandler(object obj, CommAbortedEventArgs e);

    public delegate void HttpSendCompletedEventHandler(object sender, HttpSendCompletedEventArgs e);
    public delegate void HttpCommCompletedEventHandler(object sender, HttpCommCompletedEventArgs e);
    public delegate void HttpCommErrorEventHandler(object sender, HttpCommErrorEventArgs e);
    public delegate void HttpCommAbortedEventHandler(object sender, HttpCommAbortedEventArgs e);


    /// <summary>
    /// Raised with the id that SendXml returned, the XML that was sent and the cause. The cause may
    /// be an HTTP failure, a mutex failure or the response watch timeout.
    /// </summary>
    public class CommErrorEventArgs : EventArgs
    {
        public object ID { get; set; }
        public string SendString { get; set; }
        public Exception InnerException { get; set; }

        public CommErrorEventArgs(object id, string sendStr, Exception ex)
        {
            ID = id;
            SendString = sendStr;
            InnerException = ex;
        }
    }

    /// <summary>
    /// Raised when a send stopped on request, with the same id and sent string.
    /// </summary>
    public class CommAbortedEventArgs : EventArgs
    {
        public object ID { get; set; }
        public string SendString { get; set; }

        public CommAbortedEventArgs(object id, string sendStr)
        {
            ID = id;
            SendString = sendStr;
        }
    }
}
