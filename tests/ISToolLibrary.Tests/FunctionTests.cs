using System;
using System.ComponentModel.Composition.Hosting;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Security;
using System.Net.Sockets;
using System.Security.Cryptography.X509Certificates;
using System.Text;
using System.Threading;
using CcModel;
using Ionic.Zip;
using ISTool.GUI.Interfaces;
using Xunit;

namespace ISToolLibrary.Tests
{
    public class FunctionTests
    {
        // the library's export, found as the setting tool finds it (MEF)
        static readonly IFunctionManager Manager = new CompositionContainer(new AssemblyCatalog(typeof(ISToolLibrary.Function.FunctionManager).Assembly))
            .GetExportedValue<IFunctionManager>("ISToolFunctionManager");

        static FunctionCompletedEventArgs Run(IFunction f, Action start)
        {
            FunctionCompletedEventArgs done = null;
            var ev = new ManualResetEvent(false);
            f.OnCompleted += (o, e) => { done = e; ev.Set(); };
            start();
            Assert.True(ev.WaitOne(30000));
            return done;
        }

        [Fact]
        public void SettingsFileRoundTripsThroughPasswordZip()
        {
            var model = new CcData(CountryList.JA);
            model.AddParentCC(CcKind.AE200_UseMnet, 3).SystemData.Name = "Site A";
            var file = new MemoryStream();
            var w = Manager.CreateFunction(Functions.SaveSettingFile);
            Assert.Equal(FunctionResult.OK, Run(w, () => ((IFunc_OperateFile)w).Start(file, model)).Result);
            using (var zip = ZipFile.Read(new MemoryStream(file.ToArray())))
                Assert.True(zip["3"].UsesEncryption);

            var back = new CcData(CountryList.JA);
            var r = Manager.CreateFunction(Functions.LoadSettingFile);
            Assert.Equal(FunctionResult.OK, Run(r, () => ((IFunc_OperateFile)r).Start(file, back)).Result);
            Assert.Equal("Site A", back.FindCC(3).SystemData.Name);

            r = Manager.CreateFunction(Functions.LoadSettingFile);
            var bad = Run(r, () => ((IFunc_OperateFile)r).Start(new MemoryStream(new byte[] { 1, 2, 3 }), back));
            Assert.Equal(FunctionResult.NG, bad.Result);
            Assert.IsType<ExtendedFuctionResultException>(bad.InnerException);
        }

        [Fact]
        public void ControllerThatAnswersIsOkAndSilentOneIsCommError()
        {
            var cert = new X509Certificate2(File.ReadAllBytes(Path.Combine(Path.GetDirectoryName(typeof(FunctionTests).Assembly.Location), "loopback.pfx")), "");
            var listener = new TcpListener(IPAddress.Parse("127.0.0.61"), 443);
            listener.Start();
            string request = null;
            new Thread(() =>
            {
                using (var c = listener.AcceptTcpClient())
                using (var s = new SslStream(c.GetStream()))
                {
                    s.AuthenticateAsServer(cert);
                    var rd = new StreamReader(s);
                    int len = 0;
                    for (string l; !string.IsNullOrEmpty(l = rd.ReadLine());)
                        if (l.StartsWith("Content-Length:", StringComparison.OrdinalIgnoreCase)) len = int.Parse(l.Substring(15));
                    var buf = new char[len];
                    rd.ReadBlock(buf, 0, len);
                    request = new string(buf);
                    var body = Encoding.UTF8.GetBytes("<?xml version=\"1.0\" encoding=\"utf-8\"?><Packet><Command>getResponse</Command><DatabaseManager>"
                        + "<SystemData IPAdrsLan=\"127.0.0.71\" SubnetMaskLan=\"255.255.255.0\" /></DatabaseManager></Packet>");
                    var head = Encoding.ASCII.GetBytes("HTTP/1.1 200 OK\r\nContent-Type: text/xml\r\nConnection: close\r\nContent-Length: " + body.Length + "\r\n\r\n");
                    s.Write(head, 0, head.Length);
                    s.Write(body, 0, body.Length);
                }
            }) { IsBackground = true }.Start();

            var model = new CcData(CountryList.JA);
            var ok = model.AddParentCC(CcKind.AE200_UseMnet, 1);
            var silent = model.AddParentCC(CcKind.AE200_UseMnet, 2);
            ok.SystemData.IPAddress = "127.0.0.61";
            silent.SystemData.IPAddress = "127.0.0.62";
            var f = Manager.CreateFunction(Functions.GetNetwork);
            try
            {
                Assert.Equal(FunctionResult.OK, Run(f, () => ((IFunc_OperateSc)f).Start(model.CCs)).Result);
            }
            finally { listener.Stop(); }
            var results = ((IFuncCommunication)f).ScCommResults;
            Assert.Equal(CommResult.OK, results.First(p => p.Key.Equals(ok.ID)).Value);
            Assert.Equal(CommResult.CommError, results.First(p => p.Key.Equals(silent.ID)).Value);
            Assert.Contains("<Command>getRequest</Command>", request);
            Assert.Equal("127.0.0.71", ok.NetworkData.NetworkData_LAN1.IPAddress);
        }
    }
}
