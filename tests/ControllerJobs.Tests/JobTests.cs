using System;
using System.ComponentModel.Composition.Hosting;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Threading;
using CcModel;
using ISTool.GUI.Interfaces;
using Xunit;

namespace ControllerJobs.Tests
{
    // the controller stand-in (stubs/Controller, built with the solution) on 127.0.0.71 (main) and .72 (sub),
    // another one answering HTTP 500 on .73, and nothing on .74
    public class StandIn : IDisposable
    {
        readonly Process[] procs;
        public readonly string Data = Path.Combine(Path.GetTempPath(), "ctljobs-" + Guid.NewGuid().ToString("N") + ".xml");
        public StandIn() : this("127.0.0.71,127.0.0.72") { }
        protected StandIn(string ips)
        {
            var dir = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(typeof(StandIn).Assembly.Location), "../../../../stubs/Controller/bin"));
            File.Copy(Path.Combine(dir, "Site.xml"), Data, true);
            // the library's waits for the bus state NORMAL, shortened (Mono reads application settings from the entry
            // assembly's .config only, and the test host's AppDomain has none)
            var set = (System.Configuration.ApplicationSettingsBase)typeof(ISToolLibrary.Function.FunctionManager).Assembly
                .GetType("ISToolLibrary.Properties.Settings").GetProperty("Default").GetValue(null);
            set["MnetStatus_WatchInterval_ms"] = 200; set["MnetStatus_NormalCheckSpan_ms"] = 500; set["MnetStatus_NormalCheckTimeout_ms"] = 10000; set["SendTimeout_ms"] = 5000;
            procs = new[] { Start(dir, ips, "--data " + Data), Start(dir, "127.0.0.73", "--fail 500") };
        }
        static Process Start(string dir, string ips, string more)
        {
            var l = new TcpListener(IPAddress.Loopback, 0); l.Start(); int port = ((IPEndPoint)l.LocalEndpoint).Port; l.Stop();
            var p = Process.Start(new ProcessStartInfo("dotnet", $"\"{Path.Combine(dir, "ControllerStub.dll")}\" --http-port {port} --https-port 443 --ip {ips} {more}")
                { UseShellExecute = false, RedirectStandardOutput = true });
            var ready = new ManualResetEvent(false);
            p.OutputDataReceived += (o, e) => { if (e.Data == null) return; File.AppendAllText(Path.Combine(Path.GetTempPath(), "ctljobs-stand-in.log"), e.Data + "\n");
                if (e.Data.StartsWith("controller stand-in")) ready.Set(); };
            p.BeginOutputReadLine();
            Assert.True(ready.WaitOne(30000), "stand-in did not start");
            return p;
        }
        public void Dispose()
        {
            foreach (var p in procs) { try { p.Kill(); p.WaitForExit(5000); } catch (InvalidOperationException) { } }
            File.Delete(Data);
        }
    }

    public class JobTests : IClassFixture<StandIn>
    {
        static readonly IFunctionManager Manager = new CompositionContainer(new AssemblyCatalog(typeof(ISToolLibrary.Function.FunctionManager).Assembly))
            .GetExportedValue<IFunctionManager>("ISToolFunctionManager");

        // the composition screen's site: the main controller 1 and its sub controller 1-1
        static CcData Site(string pass = "maintenance")
        {
            var m = new CcData(CountryList.OTHER);
            var p = m.AddParentCC(CcKind.AE200_UseMnet, 1);
            var s = m.AddSubCC(1, 1);
            p.SystemData.IPAddress = "127.0.0.71";
            s.SystemData.IPAddress = "127.0.0.72";
            foreach (var cc in m.CCs) { cc.UserAuth.UserID = "maintenance"; cc.UserAuth.Password = pass; }
            return m;
        }

        // as ctlCommunicationBase.communicate: Start, then wait for OnCompleted
        static T Run<T>(Functions kind, System.Collections.Generic.IEnumerable<CC> ccs) where T : class =>
            Run<T>(kind, f => ((IFunc_OperateSc)f).Start(ccs));
        static T Run<T>(Functions kind, Action<IFunction> start) where T : class
        {
            var f = Manager.CreateFunction(kind);
            var done = new ManualResetEvent(false);
            f.OnCompleted += (o, e) => done.Set();
            start(f);
            Assert.True(done.WaitOne(60000), kind + " did not complete");
            return f as T;
        }

        static void AllOk(IFunction f) =>
            Assert.All(((IFuncCommunication)f).ScCommResults, r => Assert.Equal(CommResult.OK, r.Value));

        [Fact]
        public void ReadAuthenticatesChecksAndReadsTheSite()
        {
            var m = Site();
            var auth = Run<IFuncAuth>(Functions.Authenticate, m.CCs);
            Assert.All(auth.ScAuthResults, r => Assert.Equal(AuthResult.OK_Maintenance, r.Value));
            var wrong = Run<IFuncAuth>(Functions.Authenticate, Site("wrong").CCs);
            Assert.All(wrong.ScAuthResults, r => Assert.NotEqual(AuthResult.OK_Maintenance, r.Value));

            var check = Run<IFuncCheck>(Functions.MonitorCheck, m.CCs);
            AllOk((IFunction)check);
            Assert.All(check.CheckResult, r => Assert.Equal(CheckResult.OK, r.Value));
            AllOk(Run<IFunction>(Functions.Monitor, m.CCs));
            AllOk(Run<IFunction>(Functions.MonitorForParent, m.CCs.Where(c => c is ParentCC)));
            AllOk(Run<IFunction>(Functions.MonitorFloor, m.CCs));
            var main = m.FindCC(new CcID(1));
            Assert.StartsWith("Site", main.SystemData.Name);
            Assert.Equal(2, main.Group.Settings.Count());
            Assert.Equal(4, main.Units.Count(u => u is IC));
            // the read-outs of the screens on the read model
            main.RefSystem.ClearAllSettings();
            AllOk(Run<IFunction>(Functions.MonitorRefSystem, new[] { main }));
            Assert.Equal(4, main.RefSystem.Get(51).Ics.Count());
            main.SystemData.Version = null;
            AllOk(Run<IFunction>(Functions.GetVersion, new[] { main }));
            Assert.Equal("7.80", main.SystemData.Version);
        }

        // the full read of ctlMonitor into m
        static void Read(CcData m)
        {
            Assert.All(Run<IFuncAuth>(Functions.Authenticate, m.CCs).ScAuthResults, r => Assert.Equal(AuthResult.OK_Maintenance, r.Value));
            Assert.All(Run<IFuncCheck>(Functions.MonitorCheck, m.CCs).CheckResult, r => Assert.Equal(CheckResult.OK, r.Value));
            AllOk(Run<IFunction>(Functions.Monitor, m.CCs));
            AllOk(Run<IFunction>(Functions.MonitorForParent, m.CCs.Where(c => c is ParentCC)));
            AllOk(Run<IFunction>(Functions.MonitorFloor, m.CCs));
            foreach (var cc in m.CCs) cc.EnsureConsistencyOfMonitorResult();
        }

        // Send changes (ctlTransmit.DoTransmitIndividual): a new read is the comparison model; the controllers that differ
        static CC[] Changed(CcData m, CcData back)
        {
            m.CopyCommInfo(back);
            m.UpdateBeforeCcData(back);
            m.UpdateDifferentXmlFlag();
            return m.GetChangedCC().ToArray();
        }

        // the items of a controller that the comparison found different
        static string[] Differing(CC cc) => typeof(SettingDiff).GetFields()
            .Where(f => f.FieldType == typeof(SettingDiff.Item) && !((SettingDiff.Item)f.GetValue(cc.Diff)).Same).Select(f => f.Name).OrderBy(n => n).ToArray();

        [Fact]
        public void SendAllAndSendChangesStoreTheModelAndANewReadShowsIt()
        {
            var m = Site();
            Read(m);
            // Send changes after one change on the fresh site: controller 1's group names alone
            m.FindCC(new CcID(1)).Group.Get(2).GroupName = "Office 2b";
            var fresh = Site();
            Read(fresh);
            Assert.Equal(new[] { m.FindCC(new CcID(1)) }, Changed(m, fresh));
            Assert.Equal(new[] { "MnetList" }, Differing(m.FindCC(new CcID(1))));
            m.ClearBeforeCcData();
            m.ClearDifferentXmlFlag();
            m.FindCC(new CcID(1)).SystemData.Name = "Site B";
            var check = Run<IFuncCheck>(Functions.TransmitCheck, m.CCs);
            AllOk((IFunction)check);
            Assert.All(check.CheckResult, r => Assert.Equal(CheckResult.OK, r.Value));
            Assert.Empty(check.CeErrorAddress);
            Assert.Empty(check.ChmErrorAddress);
            AllOk(Run<IFunction>(Functions.TransmitFloor, m.CCs));
            AllOk(Run<IFunction>(Functions.Transmit, m.CCs));
            // the floor image uploaded (the default one: none was there to download) comes back in the new read
            var img = FloorImageUtility.GetFloorImagePath(1, new CcID(1).CcSubNo, FloorImageUtility.ComposeImageFileName(FloorImageUtility.FloorImageType.LCD, 1, "gif"), true);
            File.Delete(img);
            var back = Site();
            Read(back);
            Assert.Equal("Site B", back.FindCC(new CcID(1)).SystemData.Name);
            // group 1 holds the remote controller 101 besides its indoor units
            Assert.Contains(((UnitGroup)back.FindCC(new CcID(1)).Group.Get(1)).Units, u => u is RC && u.Address == 101);
            Assert.Equal(FloorImageUtility.GetDefaultFloorImage(FloorImageUtility.FloorImageType.LCD), File.ReadAllBytes(img));

            // Send changes (ctlTransmit.DoTransmitIndividual): the new read is the comparison model, the changed controllers are sent
            m.FindCC(new CcID(1)).SystemData.Name = "Site C";
            m.CopyCommInfo(back);
            m.UpdateBeforeCcData(back);
            m.UpdateDifferentXmlFlag();
            m.UpdateFloorImageDifference();
            var changed = m.GetChangedCC().ToList();
            Assert.Contains(m.FindCC(new CcID(1)), changed);
            AllOk(Run<IFunction>(Functions.Transmit, changed));
            m.ClearBeforeCcData();
            m.ClearDifferentXmlFlag();
            var again = Site();
            Assert.All(Run<IFuncCheck>(Functions.MonitorCheck, again.CCs).CheckResult, r => Assert.Equal(CheckResult.OK, r.Value));
            AllOk(Run<IFunction>(Functions.Monitor, again.CCs));
            Assert.Equal("Site C", again.FindCC(new CcID(1)).SystemData.Name);
        }

        [Fact]
        public void VerifyReportsTheDifferencesOfAChangedModel()
        {
            var m = Site();
            Read(m);
            var main = m.FindCC(new CcID(1));
            main.Group.Get(1).GroupName = "changed";
            AllOk(Run<IFunction>(Functions.Verify, new[] { main }));
            // only the change: what was read (icons and sensor names the controller has no record of, the refrigerant system) agrees
            Assert.Equal(new[] { "1-1-8" }, main.Verifier.DiffResult.InnerDataTable.Rows.Cast<System.Data.DataRow>().Select(r => r[1].ToString()));
        }

        [Fact]
        public void CurrentSensorValuesOfAnMCt()
        {
            var main = Site().FindCC(new CcID(1));
            var ch = ((MCt)main.Units.Add(typeof(MCt), 10)).GetChannel(1);
            AllOk(Run<IFunction>(Functions.GetMCtValue, f => ((IFunc_OperateChannel)f).Start(new McChannel[] { ch })));
            Assert.Equal(21.5m, ch.CurrentValue);
            Assert.Equal(0.5m, ch.MonitorOffset);
        }

        [Fact]
        public void NetworkOfOneController()
        {
            var m = Site();
            var main = m.FindCC(new CcID(1));
            AllOk(Run<IFunction>(Functions.GetNetwork, new[] { main }));
            Assert.Equal("255.0.0.0", main.NetworkData.NetworkData_LAN1.SubNetMask);
            main.NetworkData.NetworkData_LAN1.SubNetMask = "255.255.0.0";
            AllOk(Run<IFunction>(Functions.SetNetwork, new[] { main }));
            main.NetworkData.ClearNetworkData();
            AllOk(Run<IFunction>(Functions.GetNetwork, new[] { main }));
            Assert.Equal("255.255.0.0", main.NetworkData.NetworkData_LAN1.SubNetMask);
        }

        [Fact]
        public void LicenceRegistrationIsRefused()
        {
            var m = Site();
            var main = m.FindCC(new CcID(1));
            AllOk(Run<IFunction>(Functions.MonitorRegistPIN, new[] { main }));
            var idx = FunctionList.LicenseIndexList.Account;
            Assert.Equal(FunctionList.LicenseStatusList.Disable, main.FunctionList.GetLisenceInfo(idx).Status);
            main.FunctionList.SetLicenseNo(idx, "1234567890123456");
            AllOk(Run<IFunction>(Functions.TransmitRegistPIN, new[] { main }));
            Assert.Equal(FunctionList.RegistResultList.RegistErr, main.FunctionList.GetLisenceInfo(idx).RegistResult);
            Assert.Equal(FunctionList.LicenseStatusList.Disable, main.FunctionList.GetLisenceInfo(idx).Status);
        }

        [Fact]
        public void SilentAndFailingControllersAreCommErrorsAndTheOthersGoOn()
        {
            var m = new CcData(CountryList.OTHER);
            int no = 1;
            foreach (var ip in new[] { "127.0.0.71", "127.0.0.73", "127.0.0.74" })
                m.AddParentCC(CcKind.AE200_UseMnet, no++).SystemData.IPAddress = ip;
            var r = ((IFuncCommunication)Run<IFunction>(Functions.GetVersion, m.CCs)).ScCommResults;
            Assert.Equal(new[] { CommResult.OK, CommResult.CommError, CommResult.CommError }, r.OrderBy(p => p.Key.CcNo).Select(p => p.Value).ToArray());
        }

        // an independent controller (EW-50), whose Read brings its refrigerant systems, on a stand-in of its own at 127.0.0.74
        public class EW50StandIn : StandIn { public EW50StandIn() : base("127.0.0.71,127.0.0.72,127.0.0.74") { } }
        public class IndependentController : IClassFixture<EW50StandIn>
        {
            static CcData ReadSite()
            {
                var m = new CcData(CountryList.OTHER);
                var cc = m.AddParentCC(CcKind.EW50, 1);
                cc.SystemData.IPAddress = "127.0.0.74";
                cc.UserAuth.UserID = cc.UserAuth.Password = "maintenance";
                Read(m);
                return m;
            }

            [Fact]
            public void ChangesOnlySendAfterAReadSendsTheAutoChangeOverAndMeasurementChangesAlone()
            {
                var m = ReadSite();
                var cc = m.FindCC(new CcID(1));
                Assert.Empty(Changed(m, ReadSite()));

                // Apply on the auto change-over and outdoor-unit measurement screens
                var aco = new ISTool.GUI.FormData.ChangeOverData(m);
                aco.LoadFromModel(cc.ID);
                aco.GetChangeOverInfo(1).ChangeMode = ISTool.GUI.FormData.ChangeOverData.ChangeOverInfo.ChangeModeList.Auto;
                aco.SaveToModel();
                var oc = new ISTool.GUI.FormData.MeasureOCData(m);
                oc.LoadFromModel(cc.ID);
                oc.GetMeasureOCInfo(51).IsEnableMeasurement = true;
                oc.SaveToModel();
                Assert.Equal(new[] { cc }, Changed(m, ReadSite()));
                Assert.Equal(new[] { "ChangeoverList", "MeasureOC" }, Differing(cc));
                AllOk(Run<IFunction>(Functions.Transmit, new[] { cc }));

                var again = ReadSite().FindCC(new CcID(1));
                var block = again.AutoChangeOver.Settings.Single();
                Assert.Equal(ChangeoverMode.Auto, block.ChangeMode);
                Assert.Equal(new System.Collections.Generic.Dictionary<int, int> { { 1, 40 }, { 2, 60 } }, block.Groups);
                Assert.True(again.MeasureOC.Get(51).IsEnableMeasurement);
                Assert.Equal("Roof OC", again.MeasureOC.Get(51).OCName);
            }
        }
    }
}
