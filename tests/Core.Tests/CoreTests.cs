using System;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;
using CcCommunication;
using Framework.Log;
using XmlParser;
using XmlParser.XML_AccountSync;
using XmlParser.XML_SensibleControl;
using XmlParser.XML_SystemData;
using Xunit;

namespace Core.Tests
{
    public class FrameworkLogTests
    {
        [Fact]
        public void WrittenLineCanBeReadBackAndHigherLevelIsDropped()
        {
            var dir = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString());
            var log = new LogManager(LogOutLevel.Standard) { CreateDateDirectory = false };
            log.Write(dir, "a.log", LogOutLevel.Debug, "hidden");
            log.Write(dir, "a.log", LogOutLevel.Error, "value {0}", 42);
            var path = Path.Combine(dir, "a.log");
            for (int i = 0; i < 50 && !File.Exists(path); i++) Thread.Sleep(100);
            Thread.Sleep(200);
            var text = File.ReadAllText(path);
            Assert.EndsWith(" : value 42", text.TrimEnd());
            Assert.DoesNotContain("hidden", text);
        }
    }

    public class XmlParserTests
    {
        [Fact]
        public void GetRequestAsksForValueAndReplyIsParsed()
        {
            var data = new XmlData_SystemData();
            data.AddMonitorValue(XmlData_SystemData.MonitorValue.Name);
            var parser = new XMLParser_SystemData();
            parser.SetData_SystemData(data);
            var xml = parser.ToFullXmlString(XmlCommandType.GetRequest);
            Assert.Contains("<Command>getRequest</Command>", xml);
            Assert.Contains("<SystemData Name=\"*\"", xml);

            var reply = new XMLParser_SystemData();
            reply.LoadXml("<?xml version=\"1.0\" encoding=\"utf-8\"?><Packet><Command>getResponse</Command><DatabaseManager><SystemData Name=\"Site A\" /></DatabaseManager></Packet>");
            Assert.Equal("Site A", reply.GetData_SystemData().Name);
            reply.LoadXml("<Packet><broken");
            Assert.Equal("Site A", reply.GetData_SystemData().Name);
        }

        [Fact]
        public void DoubleValueIsSentWithItsDecimals()
        {
            var parser = new XMLParser_SensibleControl();
            parser.AddData_SensibleControl(new XmlData_SensibleControl(51) { TempDiff = 2 });
            Assert.Contains("TempDiff=\"2.0\"", parser.ToFullXmlString(XmlCommandType.SetRequest));
        }

        [Fact]
        public void LoadedAccountSyncKeepsCreateCoreTime()
        {
            var parser = new XMLParser_AccountSync(ScModelTypes.AE_200A, 7.2);
            parser.LoadXml("<Packet><Command>setRequest</Command><DatabaseManager><AccountSync CreateCoreTime=\"CORETIME\" /></DatabaseManager></Packet>");
            Assert.Contains("CreateCoreTime=\"CORETIME\"", parser.ToFullXmlString(XmlCommandType.SetRequest));
        }
    }

    public class CcCommunicationTests
    {
        static int FreePort()
        {
            var l = new TcpListener(IPAddress.Loopback, 0);
            l.Start();
            int port = ((IPEndPoint)l.LocalEndpoint).Port;
            l.Stop();
            return port;
        }

        static HttpClient Client(int port)
        {
            return new HttpClient { RemoteIpAddress = IPAddress.Loopback, RemotePort = port, Timeout = 5000 };
        }

        [Fact]
        public void SendRaisesResponseFromListener()
        {
            int port = FreePort();
            var listener = new HttpListener();
            listener.Prefixes.Add("http://127.0.0.1:" + port + "/");
            listener.Start();
            string received = null;
            var server = new Thread(() =>
            {
                var ctx = listener.GetContext();
                received = new StreamReader(ctx.Request.InputStream).ReadToEnd();
                var body = Encoding.UTF8.GetBytes("<Packet><Command>getResponse</Command></Packet>");
                ctx.Response.OutputStream.Write(body, 0, body.Length);
                ctx.Response.Close();
            });
            server.Start();
            var client = Client(port);
            var done = new ManualResetEvent(false);
            HttpData result = null;
            client.OnHttpCommCompleted += (s, e) => { result = e.Data; done.Set(); };
            client.OnHttpCommError += (s, e) => done.Set();
            client.Send("<Packet><Command>getRequest</Command></Packet>", 1, null);
            Assert.True(done.WaitOne(10000));
            listener.Stop();
            Assert.NotNull(result);
            Assert.Equal("<Packet><Command>getRequest</Command></Packet>", received);
            Assert.Equal(HttpStatusCode.OK, result.StatusCode);
            Assert.Contains("getResponse", result.RecvString);
        }

        [Fact]
        public void SendRaisesErrorWhenNothingListens()
        {
            var client = Client(FreePort());
            var done = new ManualResetEvent(false);
            Exception error = null;
            client.OnHttpCommError += (s, e) => { error = e.GetException(); done.Set(); };
            client.OnHttpCommCompleted += (s, e) => done.Set();
            client.Send("<Packet/>", 1, null);
            Assert.True(done.WaitOne(10000));
            Assert.IsType<WebException>(error);
        }
    }
}
